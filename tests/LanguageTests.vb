Imports System.Globalization
Imports System.Threading

Public Class LanguageTests
    <Fact>
    Public Sub FrenchSwitchesCaptionsAndOutputsAndEnglishSwitchesBack()
        ' The culture is saved so that Finally can restore it for later tests.
        Dim culture = Thread.CurrentThread.CurrentCulture
        ' Under fr-CA, results show a comma decimal, as in "33,9" below.
        Thread.CurrentThread.CurrentCulture = New CultureInfo("fr-CA")
        Try
            Using f = NewForm()
                f.FrenchToolStripMenuItem.PerformClick()
                Assert.Equal("Étapes", f.StepsToolStripMenuItem.Text)
                Assert.Equal({"Importez les données", "Choisissez les recommandations", "Appariez les paramètres", "Choisissez la péridode de l'indice",
                              "Calculez l'IQE", "Calculez les IC", "Réglages actuels", "Exportez les données"}, f.WQIUTC.Tabs.Select(Function(t) t.Text).ToArray())
                Assert.Equal("Une année", f.IndexPeriodOpt.Items(0).DisplayText)
                ' Both the option's item text and its displayed control text must switch language.
                Assert.Equal("Une année", f.IndexPeriodOpt.Controls(0).Text)
                Assert.Equal("valeur zéro", f.DetLimitOpt.Controls(0).Text)
                Assert.Equal("Téléchargez le fichier de données", f.ImportBrowseFilebtn.Text)

                Run(f, Sub() Click(f.ImportBrowseFilebtn), Sample("wq_data.xlsx"))
                Assert.Equal("Fichier d'entrée: " & Sample("wq_data.xlsx"), f.cursettlbl2.Text)
                Run(f, Sub() Click(f.BrowseGLbtn), Sample("guidelines.csv"))
                ' The header row is followed by the three data columns that lack a guideline, and
                ' the warning counts those 3.
                Assert.Equal({"PARAMÈTRES NON APPARIÉS", "temp", "hardness", "nitrate_mg"}, GuidelineTests.Keys(f.dgPM))
                Assert.Equal("Reconnaissance des paramètres: 3", f.lblUnmatchedParWarn.Text)
                f.GLselectchk.Checked = True
                Assert.Equal("Désélectionner toutes les recommandations", f.GLselectchk.Text)
                ' This repeats WqiTests.Matched step by step, so the results below are the English
                ' all-years numbers with a comma decimal.
                GuidelineTests.PickInPM(f, "nitrate_mg", "NITRATE")
                f.IndexPeriodOpt.Value = "Toutes les années"
                Assert.Equal("Période de l'indice: 2013-2016", f.cursettlbl5.Text)
                Run(f, Sub() Click(f.CompWQIbtn))
                Assert.Empty(Messages)
                ' These are ST-1's figures of 100, 33.9, 55.3 and 31.2, written in French format.
                Assert.Equal({"ST-1", "2013-2016", "100", "33,9", "55,3", "31,2"},
                             {"Station", "Période de l'Indice", "F1", "F2", "F3", "IQE du CCME"}.Select(Function(k) f.dgwqi.Rows(0).Cells(k).Text).ToArray())
                Assert.Equal("Pourcentage raté", f.dgParOutput.Rows(3).Cells(0).Text)
                f.DetLimitOpt.Value = "la limite de détection"
                Run(f, Sub() Click(f.CIbtn))
                Assert.Equal({"Station No.", "F1", "F2", "F3", "IQE", "Intervalles de confiance"}, GuidelineTests.Keys(f.dgCIRow))
                Assert.Equal("0,01", f.dgCIInputData.Rows(2).Cells("CADMIUM").Text)
                Dim file = ExportTests.TempFile("WQIResults.xlsx")
                Run(f, Sub() Click(f.ExpExcelbtn), file)
                ' The exported sheet names follow the language that is active at export time.
                Assert.Equal({"Données", "Recommandation", "Couplage des paramètres", "Sortie du compte-rendu", "Sortie des paramètres", "Sortie des données", "Intervalle de confiance", "Données IC"},
                             ExportTests.ReadBook(file).Tables.Cast(Of DataTable).Select(Function(t) t.TableName).ToArray())

                ' Switching back restores the English captions on the same open form.
                f.EnglishToolStripMenuItem.PerformClick()
                Assert.Equal("Steps", f.StepsToolStripMenuItem.Text)
                Assert.Equal("Import Data", f.WQIUTC.Tabs(0).Text)
                Assert.Equal("One Year", f.IndexPeriodOpt.Controls(0).Text)
            End Using
        Finally
            ' The culture is restored even when an assertion fails, so later tests keep their
            ' number format.
            Thread.CurrentThread.CurrentCulture = culture
        End Try
    End Sub
End Class
