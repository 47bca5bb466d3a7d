Imports System.Xml.Serialization
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinTabControl
Imports System.Resources
Imports Infragistics.Win.UltraWinGrid.ExcelExport
Imports Infragistics.Win.UltraWinSchedule
Imports Infragistics.Win.Misc
Imports Infragistics.Win

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Private Sub IndexPeriodOpt_ValueChanged(sender As Object, e As EventArgs) Handles IndexPeriodOpt.ValueChanged
        'Added 2016-12-16
        'This section of the code allows the user outputs to change based on the Index Period selected (One Year, Three Years, All Years, User Defined Period)
        Try

            CompWQIbtn.Visible = True

            ' The period controls are rearranged only when inp.dMiss is empty. Otherwise this
            ' handler only shows the compute button.
            If inp.dMiss = "" Then

                'For users selecting One Year Index Period
                If IndexPeriodOpt.Value = "One Year" Or IndexPeriodOpt.Value = "Une année" Then

                    'Hide Start and End date dropdowns and labels and displays an index Period label and date values based on last year in data
                    startDtcal.Visible = False
                    enddtcal.Visible = False
                    indperlbl3.Visible = False
                    indperlbl4.Visible = False

                    'load the data index period data into the loadIndexdrop dropdown
                    loadIndexdrop.Visible = True
                    ' Clearing DataSource and refreshing before rebinding drops the previous
                    ' period's list, so the dropdown shows only the newly chosen period.
                    loadIndexdrop.DataSource = Nothing
                    loadIndexdrop.Refresh()
                    loadIndexdrop.DataSource = inp.OneYearIndex()

                    If inp.CheckLanguage = "Français" Then
                        ' The label shows the first entry of the list. This calls OneYearIndex a
                        ' second time instead of reading the bound list.
                        cursettlbl5.Text = "Période de l'indice: " + inp.OneYearIndex(0).ToString
                    Else
                        cursettlbl5.Text = "Index Period: " + inp.OneYearIndex(0).ToString
                    End If


                    'For users selecting Three Year Index Period
                ElseIf IndexPeriodOpt.Value = "Three Years" Or IndexPeriodOpt.Value = "Chaque trois années" Then

                    'Hide Start and End date dropdowns and labels and displays an index Period label and date values based on last 3 years in data
                    startDtcal.Visible = False
                    enddtcal.Visible = False
                    indperlbl3.Visible = False
                    indperlbl4.Visible = False

                    'Loads the data index period data into the loadIndexdrop dropdown
                    loadIndexdrop.Visible = True
                    loadIndexdrop.DataSource = Nothing
                    loadIndexdrop.Refresh()
                    loadIndexdrop.DataSource = inp.ThreeYearIndex()
                    If inp.CheckLanguage = "Français" Then
                        cursettlbl5.Text = "Période de l'indice: " + inp.ThreeYearIndex(0).ToString
                    Else
                        ' This English branch reads the dropdown's current selection, while the
                        ' French branch reads the first entry of ThreeYearIndex.
                        cursettlbl5.Text = "Index Period: " & loadIndexdrop.SelectedItem
                    End If
                    'For users selecting All Years
                ElseIf IndexPeriodOpt.Value = "All Years" Or IndexPeriodOpt.Value = "Toutes les années" Then

                    'Hide Start and End date dropdowns and labels and displays an index Period label and date values based on start and end dates in data
                    startDtcal.Visible = False
                    enddtcal.Visible = False
                    indperlbl3.Visible = False
                    indperlbl4.Visible = False

                    'loads the data index period data into the loadIndexdrop dropdown
                    loadIndexdrop.Visible = True
                    loadIndexdrop.DataSource = Nothing
                    loadIndexdrop.Refresh()
                    loadIndexdrop.DataSource = inp.AllYearIndex()

                    If inp.CheckLanguage = "Français" Then
                        cursettlbl5.Text = "Période de l'indice: " + inp.AllYearIndex(0).ToString
                    Else
                        cursettlbl5.Text = "Index Period: " + inp.AllYearIndex(0).ToString
                    End If

                    'For users selecting User Defined Period
                ElseIf IndexPeriodOpt.Value = "User Defined Period" Or IndexPeriodOpt.Value = "Période définie par l'usager" Then

                    'Users have the option to select the Start and End date option based on first and last dates of data
                    startDtcal.Visible = True
                    enddtcal.Visible = True
                    indperlbl3.Visible = True
                    indperlbl4.Visible = True

                    'Hide the Index Period
                    loadIndexdrop.Visible = False
                    loadIndexdrop.DataSource = Nothing
                    loadIndexdrop.Refresh()

                End If
            End If
        Catch ex As Exception

            ' Any exception raised while rearranging the controls ends up here and is reported as
            ' an invalid index period.
            If inp.CheckLanguage = "Français" Then
                MessageBox.Show("Veuillez choisir une période de l’indice valide.", "Erreur", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Else
                MessageBox.Show("Please enter valid Index Period", "Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If

        End Try
    End Sub

    Private Sub loadIndexdrop_SelectedIndexChanged(sender As Object, e As EventArgs) Handles loadIndexdrop.SelectedIndexChanged
        ' Add 2016-12-16
        ' This section of the code allows users to select from specified Index Periods from the dropdown list

        'Shows the index period that has users have selected from the dropdown list and displays it on start and end date labels (that replace the start/end dates)
        If inp.CheckLanguage = "Français" Then
            ' Concatenating with & turns a missing selection (Nothing) into an empty string, so
            ' the label then shows only the prefix.
            cursettlbl5.Text = "Période de l'indice: " & loadIndexdrop.SelectedItem
        Else
            cursettlbl5.Text = "Index Period: " & loadIndexdrop.SelectedItem
        End If

    End Sub

    Private Sub startDtcal_ValueChanged(sender As Object, e As EventArgs) Handles startDtcal.ValueChanged

        'Checks if the start date selected is valid based on data and input from the user directly (therefore, checks if start date is after the end date selected by the user)
        If startDtcal.Value IsNot DBNull.Value And enddtcal.Value IsNot DBNull.Value Then
            If startDtcal.Value IsNot Nothing And enddtcal.Value IsNot Nothing Then
                If startDtcal.Value.ToString <> "" And enddtcal.Value.ToString <> "" Then
                    ' Equality compares the full values, including the time of day. DateValue in
                    ' the next test compares the calendar day only. So the same day with different
                    ' times raises neither warning.
                    If startDtcal.Value = enddtcal.Value Then
                        If inp.CheckLanguage = "Français" Then
                            datewarninglbl.Text = "La date du début ne peut être égale à la date de la fin"
                        Else
                            datewarninglbl.Text = "Start Date cannot be equal to End Date"
                        End If
                    ElseIf DateValue(startDtcal.Value) > DateValue(enddtcal.Value) Then
                        If inp.CheckLanguage = "Français" Then
                            datewarninglbl.Text = "La date du début ne peut être plus grande que la date de la fin"
                        Else
                            datewarninglbl.Text = "Start Date cannot be greater than End Date"
                        End If
                    Else
                        datewarninglbl.Text = ""
                    End If
                End If
            End If
        End If

        'Checks if the start date selected fits within the start and end dates present in data
        If startDtcal.Value IsNot DBNull.Value Then
            If startDtcal.Value IsNot Nothing Then
                If startDtcal.Value.ToString <> "" Then
                    ' The range check assumes InData has at least one row and is sorted by Date
                    ' ascending, so row 0 is the earliest date and the last row is the latest.
                    ' This handler has no Try, so an empty InData table throws here.
                    If startDtcal.Value < inp.InData.Rows(0).Item("Date") Then
                        If inp.CheckLanguage = "Français" Then
                            datewarninglbl1.Text = "La date du début est en dehors de la plage"
                        Else
                            datewarninglbl1.Text = "Start date is out of range"
                        End If
                    ElseIf startDtcal.Value > inp.InData.Rows(inp.InData.Rows.Count - 1).Item("Date") Then
                        If inp.CheckLanguage = "Français" Then
                            datewarninglbl1.Text = "La date du début est en dehors de la plage"
                        Else
                            datewarninglbl1.Text = "Start date is out of range"
                        End If
                    Else
                        ' The start date is stored whenever it lies within the data range, even if
                        ' it comes after the end date. In that case the only signal is the warning
                        ' label set above.
                        inp.StartDate = startDtcal.Value
                        datewarninglbl1.Text = ""
                    End If
                End If
            End If
        End If

    End Sub

    Private Sub enddtcal_ValueChanged(sender As Object, e As EventArgs) Handles enddtcal.ValueChanged

        'Checks the start and end dates selected by the user (checks if end date is before the start date selected by the user)
        If startDtcal.Value IsNot DBNull.Value And enddtcal.Value IsNot DBNull.Value Then
            If startDtcal.Value IsNot Nothing And enddtcal.Value IsNot Nothing Then
                If startDtcal.Value.ToString <> "" And enddtcal.Value.ToString <> "" Then
                    If startDtcal.Value = enddtcal.Value Then
                        If inp.CheckLanguage = "Français" Then
                            datewarninglbl.Text = "La date du début ne peut être égale à la date de la fin"
                        Else
                            datewarninglbl.Text = "Start Date cannot be equal to End Date"
                        End If
                    ElseIf DateValue(startDtcal.Value) > DateValue(enddtcal.Value) Then
                        If inp.CheckLanguage = "Français" Then
                            datewarninglbl.Text = "La date du début ne peut être plus grande que la date de la fin"
                        Else
                            datewarninglbl.Text = "Start Date cannot be greater than End Date"
                        End If
                    Else
                        datewarninglbl.Text = ""
                    End If
                End If
            End If
        End If

        'Checks if the end date selected fits within the start and end date present in data
        If enddtcal.Value IsNot DBNull.Value Then
            If enddtcal.Value IsNot Nothing Then
                If enddtcal.Value.ToString <> "" Then
                    ' Same range rule as for the start date: the bounds are the Date values of the
                    ' first and last rows of InData.
                    If enddtcal.Value < inp.InData.Rows(0).Item("Date") Then
                        If inp.CheckLanguage = "Français" Then
                            datewarninglbl1.Text = "La date de la fin est en dehors de la plage"
                        Else
                            datewarninglbl1.Text = "End date is out of range"
                        End If

                    ElseIf enddtcal.Value > inp.InData.Rows(inp.InData.Rows.Count - 1).Item("Date") Then

                        If inp.CheckLanguage = "Français" Then
                            datewarninglbl1.Text = "La date de la fin est en dehors de la plage"
                        Else
                            datewarninglbl1.Text = "End date is out of range"
                        End If
                    Else
                        ' Only an in-range end date is stored. An out-of-range one leaves
                        ' inp.EndDate at its previous value.
                        inp.EndDate = enddtcal.Value

                        If inp.CheckLanguage = "Français" Then
                            ' The label uses inp.StartDate as stored, which keeps its earlier
                            ' value if the last start date picked was out of range.
                            cursettlbl5.Text = "Période de l'indice: " + inp.StartDate.ToString + " - " + inp.EndDate.ToString
                        Else
                            cursettlbl5.Text = "Index Period: " + inp.StartDate.ToString + " - " + inp.EndDate.ToString
                        End If

                        datewarninglbl1.Text = ""

                    End If
                End If
            End If
        End If

    End Sub

    Private Sub dgwqi_InitializeLayout(sender As Object, e As InitializeLayoutEventArgs) Handles dgwqi.InitializeLayout
        ' Each result row is shown as a card. MaxCardAreaRows = 1 keeps all cards in a single row,
        ' and the caption is hidden.
        e.Layout.Bands(0).CardView = True
        e.Layout.Bands(0).CardSettings.MaxCardAreaRows = 1
        e.Layout.Bands(0).CardSettings.ShowCaption = False
    End Sub

    Private Sub CompWQIbtn_Click(sender As Object, e As EventArgs) Handles CompWQIbtn.Click

        Try

            Dim tb As Infragistics.Win.UltraWinTabControl.UltraTab

            ' InputErrorCheck returns False when the inputs pass. True leads to the Date/Station
            ' header error message below.
            If InputErrorCheck() = False Then
                WQIResultsProgbar.Visible = True

                dgwqi.Visible = True
                ExpExcelbtn.Visible = True


                ' The language is copied to both guideline objects before computing, so their
                ' output matches the interface language.
                gl.CheckLanguage = inp.CheckLanguage
                calGL.CheckLanguage = inp.CheckLanguage

                ' The progress steps are set synchronously between the stages: 25 before
                ' ParamMatchOp/InputErrors, 50 before ComputeWQIByGL, 75 before switching tabs.
                WQIResultsProgbar.Value = 25
                ParamMatchOp()
                InputErrors()

                WQIResultsProgbar.Value = 50
                ComputeWQIByGL()

                WQIResultsProgbar.Value = 75
                For Each tb In WQIResults.Tabs
                    ' The results tab is found by its caption in either language. A renamed
                    ' caption means no tab gets selected.
                    If tb.Text = "WQI Results" Or tb.Text = "Résultats IQE" Then
                        tb.Selected = True
                    End If
                Next
            Else
                If inp.CheckLanguage = "Français" Then
                    MessageBox.Show("Erreur dans l'un des en-têtes/échantillons: Date, Station", "Erreur", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Else
                    MessageBox.Show("Error in one of the following headers/samples: Date, Station", "Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
            End If
            ' This runs after both branches, so the bar is completed, hidden and reset even when
            ' the input check failed.
            WQIResultsProgbar.Value = 100

            WQIResultsProgbar.Visible = False
            WQIResultsProgbar.Value = 0


            ' The confidence interval controls are shown after either branch, including when the
            ' computation was skipped because of an input error.
            citxt.Visible = True
            lblDetLimSel.Visible = True
            DetLimitOpt.Visible = True
            CIbtn.Visible = True
            cursettlbl4.Visible = True

        Catch ex As Exception

            If inp.CheckLanguage = "Français" Then
                MessageBox.Show("Erreur lors du calcul de l'IQE!", "Erreur", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Else
                MessageBox.Show("Error in WQI Computation!", "Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If

            WQIResultsProgbar.Visible = False
            WQIResultsProgbar.Value = 0

        End Try

        ' The card layout is reapplied outside the Try, so the grid keeps it after a successful
        ' run and after a failed one.
        dgwqi.DisplayLayout.Bands(0).CardView = True
        dgwqi.DisplayLayout.Bands(0).CardSettings.MaxCardAreaRows = 1
        dgwqi.DisplayLayout.Bands(0).CardSettings.ShowCaption = False


    End Sub

End Class
