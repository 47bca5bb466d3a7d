' Switches the main form's interface between English and French, and handles the menu commands
' that move between workflow steps or open help documents. Each language handler stores the choice
' in inp.CheckLanguage and pm.CheckLanguage, then rewrites menu captions, tab captions, labels,
' instructions and option-set items in place. Tabs are renamed by matching their current caption
' against the other language's wording, but the step menu items select tabs by fixed position, so
' the tab order and both caption lists must stay in agreement. The help handlers and the guideline
' select-all check box read inp.CheckLanguage to choose French or English text or PDF, and use
' English for any value other than "Français".
Imports Infragistics.Win.UltraWinTabControl

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Changes form to English language
    ''' </summary>
    Private Sub EnglishToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles EnglishToolStripMenuItem.Click
        ' The handlers in this file only read inp.CheckLanguage; pm.CheckLanguage is set alongside
        ' it so both hold the same language.
        inp.CheckLanguage = "English"
        pm.CheckLanguage = "English"
        ' Menu captions are assigned outright rather than matched, so they come out right whatever
        ' language was showing before.
        StepsToolStripMenuItem.Text = "Steps"
        LanguageToolStripMenuItem.Text = "Language"
        HelpToolStripMenuItem.Text = "Help"
        ImportDataToolStripMenuItem.Text = "Import Data"
        SelectGuidelinesToolStripMenuItem.Text = "Select Guidelines"
        MatchParametersToolStripMenuItem.Text = "Match Parameters"
        SelectIndexPeriodToolStripMenuItem.Text = "Select Index Period"
        CalculateWQIToolStripMenuItem.Text = "Calculate WQI"
        CalculateCIoptionalToolStripMenuItem.Text = "Calculate CI"
        CurrentSettingsToolStripMenuItem.Text = "Current Settings"
        ExportDataToolStripMenuItem.Text = "Export Data"
        AboutToolStripMenuItem.Text = "About The Calculator"
        UsingCalculatorToolStripMenuItem.Text = "Using the WQI Calculator"
        CIInstallToolStripMenuItem.Text = "Installation instructions for Confidence Intervals"
        DisclaimerToolStripMenuItem.Text = "Disclaimer"
        AcknowledgementsToolStripMenuItem.Text = "Acknowledgements"
        ' A tab is renamed only when its caption exactly equals one of the French captions that
        ' FrenchToolStripMenuItem_Click assigns, character for character, including spelling. For
        ' example, a tab showing "Calculez l'IQE" becomes "Calculate WQI". A tab already in
        ' English matches nothing and keeps its text, so clicking English twice changes nothing.
        For Each tab As UltraTab In WQIUTC.Tabs
            If tab.Text = "Importez les données" Then
                tab.Text = "Import Data"
            ElseIf tab.Text = "Choisissez les recommandations" Then
                tab.Text = "Select Guidelines"
            ElseIf tab.Text = "Appariez les paramètres" Then
                tab.Text = "Match Parameters"
            ElseIf tab.Text = "Choisissez la péridode de l'indice" Then
                tab.Text = "Select Index Period"
            ElseIf tab.Text = "Calculez l'IQE" Then
                tab.Text = "Calculate WQI"
            ElseIf tab.Text = "Calculez les IC" Then
                tab.Text = "Calculate CI"
            ElseIf tab.Text = "Réglages actuels" Then
                tab.Text = "Current Settings"
            ElseIf tab.Text = "Exportez les données" Then
                tab.Text = "Export Data"
            End If
        Next

        ' Uses the same exact-text mapping for the result sub-tabs. A caption that is not one of
        ' these three French strings is left as it is.
        For Each resultstab As UltraTab In WQIResults.Tabs
            If resultstab.Text = "Résultats IQE" Then
                resultstab.Text = "WQI Results"
            ElseIf resultstab.Text = "Résultats par paramètre" Then
                resultstab.Text = "Parameter Results"
            ElseIf resultstab.Text = "Données traitées" Then
                resultstab.Text = "Tested Data"
            End If
        Next

        ' The confidence interval tab captions are long sentences matched verbatim. A wording
        ' change in one language handler must be copied into the other, or these tabs stop
        ' switching language.
        For Each ciTabItem As UltraTab In CITab.Tabs
            If ciTabItem.Text = "Intervalles de confiance à 95% basées sur l'approche des rangées utilisant 1000 itérations" Then
                ciTabItem.Text = "Row based 95th percentile confidence intervals using 1000 iterations"
            ElseIf ciTabItem.Text = "Téléchargez les données et les recommandations suivant la sélection de la méthode pour traiter les valeurs inférieures à la limite de détection" Then
                ciTabItem.Text = "Input Data and Guideline after Less Than Detection Limit Method is Selected"
            End If
        Next

        importlbl1.Text = "Import Data"

        ' Paragraphs are separated by a blank line, made from two consecutive Environment.NewLine
        ' values.
        Dim strsimport As String = _
            "Import the Excel file containing water quality data." & _
            Environment.NewLine & Environment.NewLine & _
            "Select the appropriate worksheet." & _
            Environment.NewLine & Environment.NewLine & _
            "Data must be formatted correctly prior to import."
        ' The rich text box gets plain text, so any earlier formatting in it is replaced along
        ' with the French wording.
        impdtrichtxt.Text = strsimport
        importlnklbl.Text = "Help on preformatting data"
        ImportBrowseFilebtn.Text = "Load Data File"
        importdataloadlbl.Text = "Select a worksheet"


        gLlbl1.Text = "Select Guidelines"

        Dim strsgl As String = _
            "Import a Guidelines file." & _
            Environment.NewLine & Environment.NewLine & _
            "The default file contains NORTEMEX guidelines." & _
            Environment.NewLine & Environment.NewLine & _
            "Guidelines can be configured in the Calculator and exported for future use."
        glrichtxt.Text = strsgl
        gllnklbl.Text = "Help on configuring guidelines"
        BrowseGLbtn.Text = "Load Guidelines File"
        ' Sets the caption for the checked state without touching it.
        GLselectchk.Text = If(GLselectchk.Checked, "Deselect All Guidelines", "Select All Guidelines, or")
        ' Assigned directly rather than through a local variable, unlike the other instruction
        ' blocks; the result is the same.
        glrichtxt1.Text = _
            "Select individual parameters using the check boxes" & _
            Environment.NewLine & Environment.NewLine & _
            "Do not check parameters used only for calculating guidelines." & _
            Environment.NewLine & Environment.NewLine & _
            "NOTE: Any changes to guideline file will not be saved automatically. Export edited guideline file for future use."
        ExportUsrGLbtn.Text = "Export Guidelines"

        pmlbl1.Text = "Match Parameters"

        Dim strspm As String = _
            "Only the parameters selected in the Select Guidelines step need to match the parameter names from the Data file." & _
            Environment.NewLine & Environment.NewLine & _
            "Options for unmatched parameters:" & _
            Environment.NewLine & Environment.NewLine & _
            "1- Edit original Data file or Guideline file and re-import." & _
            Environment.NewLine & Environment.NewLine & _
            "2- Manually match by clicking the empty  field under Unmatched Parameters." & _
            Environment.NewLine & Environment.NewLine & _
            "3- Load a previously saved Matching file."
        pmtxt.Text = strspm
        loadPMbtn.Text = "Load Parameter Matching"
        ExpPMBtn.Text = "Export Parameter Matching"


        indperlbl1.Text = "Index Period"
        indperlbl2.Text = "Select appropriate index period for your analysis."
        indperlbl3.Text = "Start Date"
        indperlbl4.Text = "End Date"
        ' DataValue is rewritten along with DisplayText, so the stored value of the selected index
        ' period follows the current language. Anything comparing that value to a literal sees
        ' "One Year" in English but "Une année" in French. Items 0 to 3 must exist in this order.
        IndexPeriodOpt.Items(0).DisplayText = "One Year"
        IndexPeriodOpt.Items(0).DataValue = "One Year"
        IndexPeriodOpt.Items(1).DisplayText = "Three Years"
        IndexPeriodOpt.Items(1).DataValue = "Three Years"
        IndexPeriodOpt.Items(2).DisplayText = "All Years"
        IndexPeriodOpt.Items(2).DataValue = "All Years"
        IndexPeriodOpt.Items(3).DisplayText = "User Defined Period"
        IndexPeriodOpt.Items(3).DataValue = "User Defined Period"
        ' Marks the option set's child UI elements dirty so the new item texts are laid out and
        ' repainted straight away.
        IndexPeriodOpt.UIElement.DirtyChildElements(True)

        calcwqilbl.Text = "WQI Results"
        calcwqilbl1.Text = "View WQI Results"
        CompWQIbtn.Text = "Calculate WQI"

        cilbl.Text = "Confidence Intervals"

        Dim strsci As String = _
            "Calculate confidence intervals for WQI results." & _
            Environment.NewLine & Environment.NewLine & _
            "Requires R and StatconnDCOM." & _
            Environment.NewLine & Environment.NewLine & _
            "Select method for replacing non-detect values:"
        citxt.Text = strsci
        ' Holds a note that matters only for the two detection-limit replacement methods, not for
        ' zero replacement.
        lblDetLimSel.Text = "(NOTE: If using DL or 1/2 DL method, WQI value(s) may change when guidelines are below the DL.)"
        CIbtn.Text = "Compute CI"

        ' As with the index period, the detection-limit method's DataValue changes with the
        ' language. Index 0 is zero replacement, 1 is half the limit and 2 is the full limit, and
        ' all three items must exist.
        DetLimitOpt.Items(0).DisplayText = "Zero"
        DetLimitOpt.Items(0).DataValue = "Zero"
        DetLimitOpt.Items(1).DisplayText = "1/2 The Detection Limit"
        DetLimitOpt.Items(1).DataValue = "1/2 The Detection Limit"
        DetLimitOpt.Items(2).DisplayText = "Detection Limit"
        DetLimitOpt.Items(2).DataValue = "Detection Limit"
        ' Repaints the detection-limit options so the new captions show without waiting for
        ' another redraw.
        DetLimitOpt.UIElement.DirtyChildElements(True)

        curSettlbl.Text = "Settings"
        curSettlbl1.Text = "Current settings used to calculate your WQI values. This will be included in exported data."
        ' Only the caption is set here; the label is made visible by GLselectchk_CheckedChanged.
        cursettlbl4.Text = "Parameter Matching"
        Exportlbl.Text = "Export Data"
        exportlbl1.Text = "Export WQI results to an Excel workbook with separate worksheets for all data used and generated by the Calculator."
        ExpExcelbtn.Text = "Create export file"

    End Sub

    ''' <summary>
    ''' Changes form to French language
    ''' </summary>
    Private Sub FrenchToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles FrenchToolStripMenuItem.Click
        ' "Français" with the cedilla is the exact value every language test in this file compares
        ' against. Any other spelling would send those tests to the English branch.
        inp.CheckLanguage = "Français"
        pm.CheckLanguage = "Français"
        StepsToolStripMenuItem.Text = "Étapes"
        LanguageToolStripMenuItem.Text = "Langue"
        HelpToolStripMenuItem.Text = "Aide"
        ImportDataToolStripMenuItem.Text = "Importez les données"
        SelectGuidelinesToolStripMenuItem.Text = "Choisissez les recommandations"
        MatchParametersToolStripMenuItem.Text = "Appariez les paramètres"
        SelectIndexPeriodToolStripMenuItem.Text = "Choisissez la péridode de l'indice"
        CalculateWQIToolStripMenuItem.Text = "Calculez l'IQE"
        CalculateCIoptionalToolStripMenuItem.Text = "Calculez les IC"
        CurrentSettingsToolStripMenuItem.Text = "Réglages actuels"
        ExportDataToolStripMenuItem.Text = "Exportez les données"
        AboutToolStripMenuItem.Text = "À propos du Calculateur"
        UsingCalculatorToolStripMenuItem.Text = "Usage du Calculateur IQE"
        CIInstallToolStripMenuItem.Text = "Instructions d’Installation pour les Intervalles de Confiance"
        DisclaimerToolStripMenuItem.Text = "Dégagement de Responsabilité"
        AcknowledgementsToolStripMenuItem.Text = "Remerciements"

        ' This is the reverse of the English mapping. The French captions assigned here must equal
        ' the French strings that EnglishToolStripMenuItem_Click looks for, or switching back to
        ' English leaves these tabs in French.
        For Each tab As UltraTab In WQIUTC.Tabs
            If tab.Text = "Import Data" Then
                tab.Text = "Importez les données"
            ElseIf tab.Text = "Select Guidelines" Then
                tab.Text = "Choisissez les recommandations"
            ElseIf tab.Text = "Match Parameters" Then
                tab.Text = "Appariez les paramètres"
            ElseIf tab.Text = "Select Index Period" Then
                tab.Text = "Choisissez la péridode de l'indice"
            ElseIf tab.Text = "Calculate WQI" Then
                tab.Text = "Calculez l'IQE"
            ElseIf tab.Text = "Calculate CI" Then
                tab.Text = "Calculez les IC"
            ElseIf tab.Text = "Current Settings" Then
                tab.Text = "Réglages actuels"
            ElseIf tab.Text = "Export Data" Then
                tab.Text = "Exportez les données"
            End If
        Next

        ' Changes the results sub-tabs from English to French. A caption already in French matches
        ' no branch and is kept.
        For Each resultstab As UltraTab In WQIResults.Tabs
            If resultstab.Text = "WQI Results" Then
                resultstab.Text = "Résultats IQE"
            ElseIf resultstab.Text = "Parameter Results" Then
                resultstab.Text = "Résultats par paramètre"
            ElseIf resultstab.Text = "Tested Data" Then
                resultstab.Text = "Données traitées"
            End If
        Next

        ' Matches the English captions exactly as EnglishToolStripMenuItem_Click writes them,
        ' including case and the phrase "1000 iterations".
        For Each ciTabItem As UltraTab In CITab.Tabs
            If ciTabItem.Text = "Row based 95th percentile confidence intervals using 1000 iterations" Then
                ciTabItem.Text = "Intervalles de confiance à 95% basées sur l'approche des rangées utilisant 1000 itérations"
            ElseIf ciTabItem.Text = "Input Data and Guideline after Less Than Detection Limit Method is Selected" Then
                ciTabItem.Text = "Téléchargez les données et les recommandations suivant la sélection de la méthode pour traiter les valeurs inférieures à la limite de détection"
            End If
        Next

        importlbl1.Text = "Importez les données"

        Dim strsimport As String = _
            "Importez le fichier Excel qui contient les données de la qualité de l'eau." & _
            Environment.NewLine & Environment.NewLine & _
            "Choisissez l'onglet approprié." & _
            Environment.NewLine & Environment.NewLine & _
            "Les données doivent être formatées correctement avant d'être importées."
        impdtrichtxt.Text = strsimport
        importlnklbl.Text = "Aide sur le pré-formatage des données"
        ' Only the button caption changes; the browse behaviour behind it is the same in both
        ' languages.
        ImportBrowseFilebtn.Text = "Téléchargez le fichier de données"
        importdataloadlbl.Text = "Sélectionnez un onglet"

        gLlbl1.Text = "Choisissez les recommandations"

        Dim strsgl As String = _
            "Importez le fichier des recommandations." & _
            Environment.NewLine & Environment.NewLine & _
            "Le fichier par défaut contient les recommandations du NORTEMEX." & _
            Environment.NewLine & Environment.NewLine & _
            "Les recommandations peuvent être modifiées dans le Calculateur ou exportées pour utilisation ultérieure."
        glrichtxt.Text = strsgl
        gllnklbl.Text = "Aide pour la configuration des recommandations."
        BrowseGLbtn.Text = "Téléchargez le fichier des recommandations"
        ' GLselectchk_CheckedChanged replaces the unchecked caption with its own French wording the
        ' next time the checked state changes.
        GLselectchk.Text = If(GLselectchk.Checked, "Désélectionner toutes les recommandations", "Sélectionner tous les paramètres, ou")
        glrichtxt1.Text = _
            "Sélectionner les paramètres individuels en cliquant les cases à cocher" & _
            Environment.NewLine & Environment.NewLine & _
            "Ne cochez pas les paramètres qui servent à calculer des recommandations." & _
            Environment.NewLine & Environment.NewLine & _
            "Notez: Les changements au fichier de recommandations ne seront pas sauvegardé automatiquement. Exportez le fichier modifié pour utilisation ultérieure."
        ExportUsrGLbtn.Text = "Exportez les recommandations"


        pmlbl1.Text = "Appariez les paramètres"

        Dim strspm As String = _
            "Seul les paramètres sélectionnés durant l’étape Choisissez les recommandations doivent être appariés à ceux du fichier de données." & _
            Environment.NewLine & Environment.NewLine & _
            "Options pour le paramètres non-appariés:" & _
            Environment.NewLine & Environment.NewLine & _
            "1. Éditez le fichier de Données ou de Recommandations et réimportez." & _
            Environment.NewLine & Environment.NewLine & _
            "2. Appariez les paramètres en cliquant sur les champs vides sous Paramètres non appariés." & _
            Environment.NewLine & Environment.NewLine & _
            "3. Téléchargez le fichier de paramètres appariés sauvegardé auparavant."
        pmtxt.Text = strspm
        loadPMbtn.Text = "Téléchargez l'appariement des paramètres"
        ExpPMBtn.Text = "Exportez l'appariement des paramètres"

        indperlbl1.Text = "Période de l'indice"
        indperlbl2.Text = "Choisissez la période de l'indice appropriée pour votre analyse"
        indperlbl3.Text = "Date de départ"
        indperlbl4.Text = "Date de fin"
        ' In French the stored values become the French phrases, so the selected option's value
        ' differs by language, as in the English handler.
        IndexPeriodOpt.Items(0).DisplayText = "Une année"
        IndexPeriodOpt.Items(0).DataValue = "Une année"
        IndexPeriodOpt.Items(1).DisplayText = "Chaque trois années"
        IndexPeriodOpt.Items(1).DataValue = "Chaque trois années"
        IndexPeriodOpt.Items(2).DisplayText = "Toutes les années"
        IndexPeriodOpt.Items(2).DataValue = "Toutes les années"
        IndexPeriodOpt.Items(3).DisplayText = "Période définie par l'usager"
        IndexPeriodOpt.Items(3).DataValue = "Période définie par l'usager"
        ' Redraws the four index-period options after their texts change.
        IndexPeriodOpt.UIElement.DirtyChildElements(True)

        calcwqilbl.Text = "Résultats IQE"
        calcwqilbl1.Text = "Affichez les résultats de l'IQE"
        CompWQIbtn.Text = "Calculez l'IQE"

        cilbl.Text = "Intervalles de confiance"

        Dim strsci As String = _
            "Calculez les intervalles de confiance pour les résultats de l'IQE." & _
            Environment.NewLine & Environment.NewLine & _
            "Nécessite R et StatconnDCOM." & _
            Environment.NewLine & Environment.NewLine & _
            "Sélectionnez la méthode pour traiter les valeurs inférieures à la limite de détection:"
        citxt.Text = strsci

        ' The detection-limit values switch to French wording here, keeping the same item order as
        ' the English handler: zero, half, full limit.
        DetLimitOpt.Items(0).DisplayText = "valeur zéro"
        DetLimitOpt.Items(0).DataValue = "valeur zéro"
        DetLimitOpt.Items(1).DisplayText = "1/2 de la limite de détection"
        DetLimitOpt.Items(1).DataValue = "1/2 de la limite de détection"
        DetLimitOpt.Items(2).DisplayText = "la limite de détection"
        DetLimitOpt.Items(2).DataValue = "la limite de détection"
        ' Repaints the method options so the French captions appear immediately.
        DetLimitOpt.UIElement.DirtyChildElements(True)
        lblDetLimSel.Text = "Notez: Si vous utilisez la méthode limite de détection ou 1/2, les valeurs IQE peuvent changer lorsque les recommandations sont inférieures á la limite de détection."
        CIbtn.Text = "Calculez les IC"

        curSettlbl.Text = "Réglages"
        ' Describes what the current-settings tab shows; the text does not affect which settings
        ' are exported.
        curSettlbl1.Text = "Réglages actuels utilisés pour calculer les valeurs de l'IQE. Ceux-ci seront inclus dans les données exportées."
        cursettlbl4.Text = "Appariement des paramètres"
        Exportlbl.Text = "Exportez les données"
        exportlbl1.Text = "Exportez les résultats de l'IQE et toutes les données utilisées et produites par le Calculateur dans un fichier Excel"
        ExpExcelbtn.Text = "Créez le fichier de sortie"

    End Sub

    ''' <summary>
    ''' Helper function to select "step" on tabs
    ''' </summary>
    Private Sub ImportDataToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ImportDataToolStripMenuItem.Click
        ' Each step menu item selects a tab by position, not by caption, so it works in either
        ' language. Index 0 is the import step and indices 1 to 7 follow in menu order. Reordering
        ' the tabs in WQIUTC means changing all eight handlers.
        WQIUTC.Tabs.Item(0).Selected = True
    End Sub

    ''' <summary>
    ''' Helper function to select "step" on tabs
    ''' </summary>
    Private Sub SelectGuidelinesToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles SelectGuidelinesToolStripMenuItem.Click
        ' Position 1 is assumed to be the guideline selection tab.
        WQIUTC.Tabs.Item(1).Selected = True
    End Sub

    ''' <summary>
    ''' Helper function to select "step" on tabs
    ''' </summary>
    Private Sub MatchParametersToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MatchParametersToolStripMenuItem.Click
        ' Position 2 is assumed to be the parameter matching tab.
        WQIUTC.Tabs.Item(2).Selected = True
    End Sub

    ''' <summary>
    ''' Helper function to select "step" on tabs
    ''' </summary>
    Private Sub SelectIndexPeriodToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles SelectIndexPeriodToolStripMenuItem.Click
        ' Position 3 is assumed to be the index period tab.
        WQIUTC.Tabs.Item(3).Selected = True
    End Sub

    ''' <summary>
    ''' Helper function to select "step" on tabs
    ''' </summary>
    Private Sub CalculateWQIToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles CalculateWQIToolStripMenuItem.Click
        ' Position 4 is assumed to be the WQI calculation tab.
        WQIUTC.Tabs.Item(4).Selected = True
    End Sub

    ''' <summary>
    ''' Helper function to select "step" on tabs
    ''' </summary>
    Private Sub CalculateCIoptionalToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles CalculateCIoptionalToolStripMenuItem.Click
        ' Position 5 is assumed to be the confidence interval tab. The menu still navigates there
        ' even though that step needs extra software.
        WQIUTC.Tabs.Item(5).Selected = True
    End Sub

    ''' <summary>
    ''' Helper function to select "step" on tabs
    ''' </summary>
    Private Sub CurrentSettingsToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles CurrentSettingsToolStripMenuItem.Click
        ' Position 6 is assumed to be the current settings tab.
        WQIUTC.Tabs.Item(6).Selected = True
    End Sub

    ''' <summary>
    ''' Helper function to select "step" on tabs
    ''' </summary>
    Private Sub ExportDataToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ExportDataToolStripMenuItem.Click
        ' Position 7 is assumed to be the last tab, export. An index beyond the tab count would
        ' raise an exception from the Tabs collection.
        WQIUTC.Tabs.Item(7).Selected = True
    End Sub

    ''' <summary>
    '''Select all check boxes for guidelines
    ''' </summary>
    Private Sub GLselectchk_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles GLselectchk.CheckedChanged
        ' The caption names the action the next click will perform. When checked it offers to
        ' deselect; when unchecked it offers to select all.
        If GLselectchk.Checked = True Then
            If inp.CheckLanguage = "Français" Then
                GLselectchk.Text = "Désélectionner toutes les recommandations"
            Else
                GLselectchk.Text = "Deselect All Guidelines"
            End If

            ' Writes True into the "CHECK" cell of every guideline row, so the grid needs a column
            ' with that key. With three rows, i runs 0, 1, 2; with an empty grid the loop body
            ' never runs.
            For i As Integer = 0 To dgGL.Rows.Count - 1
                dgGL.Rows(i).Cells("CHECK").Value = True
            Next
        Else
            If inp.CheckLanguage = "Français" Then
                GLselectchk.Text = "Sélectionner toutes les recommandations, ou"
            Else
                GLselectchk.Text = "Select All Guidelines, or"
            End If
            ' Clears the "CHECK" cell of every row, undoing both the select-all and any individual
            ' ticks made before.
            For i As Integer = 0 To dgGL.Rows.Count - 1
                dgGL.Rows(i).Cells("CHECK").Value = False
            Next
        End If
        ' Shows the parameter matching settings label whenever the box is toggled, in either
        ' direction.
        cursettlbl4.Visible = True
    End Sub

    Private Sub WQIUTC_SelectedTabChanged(ByVal sender As Object, ByVal e As SelectedTabChangedEventArgs) Handles WQIUTC.SelectedTabChanged
        ' Forces an immediate repaint of the step tab control after the selected tab changes.
        WQIUTC.Refresh()
    End Sub

    ''' <summary>
    ''' Links user to relevant help pdfs for setting/editing guidelines
    ''' </summary>
    Private Sub gllnklbl_LinkClicked(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs) Handles gllnklbl.LinkClicked
        ' Any CheckLanguage value other than "Français", including one never set, opens the
        ' English guide.
        If inp.CheckLanguage = "Français" Then
            ' Process.Start with a file path opens the document in whatever application is
            ' associated with .pdf files. The file must sit in Application.StartupPath, beside the
            ' executable. A missing file or missing viewer makes Process.Start throw, and nothing
            ' here catches it.
            System.Diagnostics.Process.Start(Application.StartupPath & "\ParamAndGL_fr.pdf")
        Else
            System.Diagnostics.Process.Start(Application.StartupPath & "\ParamAndGL_en.pdf")
        End If
    End Sub

    ''' <summary>
    ''' Links user to relevant help pdfs for importing/editing WQMDAT
    ''' </summary>
    Private Sub importlnklbl_LinkClicked(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs) Handles importlnklbl.LinkClicked
        ' Same language test and startup-folder lookup as the guideline help, pointing at the data
        ' import guide.
        If inp.CheckLanguage = "Français" Then
            System.Diagnostics.Process.Start(Application.StartupPath & "\ImportWQMDat_fr.pdf")
        Else
            System.Diagnostics.Process.Start(Application.StartupPath & "\ImportWQMDat_en.pdf")
        End If
    End Sub

    ''' <summary>
    '''  Links user to relevant help pdf for about the WQI calculator
    ''' </summary>
    Private Sub AboutToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles AboutToolStripMenuItem.Click
        ' Opens the About document in the chosen language. The menu caption was set by the
        ' language handlers, but the file choice depends only on inp.CheckLanguage.
        If inp.CheckLanguage = "Français" Then
            System.Diagnostics.Process.Start(Application.StartupPath & "\About_fr.pdf")
        Else
            System.Diagnostics.Process.Start(Application.StartupPath & "\About_en.pdf")
        End If
    End Sub

    ''' <summary>
    '''  Links user to relevant help pdf for calculations within the WQI calculator
    ''' </summary>
    Private Sub UsingCalculatorToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles UsingCalculatorToolStripMenuItem.Click
        ' The "Using the WQI Calculator" menu item opens the Requirements PDF for the current
        ' language.
        If inp.CheckLanguage = "Français" Then
            System.Diagnostics.Process.Start(Application.StartupPath & "\Requirements_fr.pdf")
        Else
            System.Diagnostics.Process.Start(Application.StartupPath & "\Requirements_en.pdf")
        End If
    End Sub


    ''' <summary>
    ''' Links user to relevant help pdfs for installing R and needed packages
    ''' </summary>
    Private Sub CIInstallToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles CIInstallToolStripMenuItem.Click
        ' Opens the R installation instructions needed before the confidence interval step can be
        ' used.
        If inp.CheckLanguage = "Français" Then
            System.Diagnostics.Process.Start(Application.StartupPath & "\R_Prog_Instruction_fr.pdf")
        Else
            System.Diagnostics.Process.Start(Application.StartupPath & "\R_Prog_Instruction_en.pdf")
        End If
    End Sub

    Private Sub DisclaimerToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles DisclaimerToolStripMenuItem.Click
        ' Opens the disclaimer in French only when CheckLanguage is exactly "Français"; otherwise
        ' it opens the English file.
        If inp.CheckLanguage = "Français" Then
            System.Diagnostics.Process.Start(Application.StartupPath & "\Disclaimer_fr.pdf")
        Else
            System.Diagnostics.Process.Start(Application.StartupPath & "\Disclaimer_en.pdf")
        End If
    End Sub
End Class
