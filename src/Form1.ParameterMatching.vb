' Implements the form's parameter-matching workflow. The checked rows of dgGL become a string
' table, which is handed to pm together with a copy of inp.InData. pm's result is shown in dgPM as
' one card, and every column after the first is a drop-down that starts at "Not Matched". Three
' triggers drive the flow: editing a guideline cell, loading a matching spreadsheet, and closing a
' drop-down in dgPM. The last two call ParamMatchOp to push the user's picks into pm before dgPM,
' dgPMAll and dgPMAll1 are rebuilt, so the picks must be read before dgPM is rebound.
Option Explicit On

Imports RDotNet
Imports System.IO
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win
Imports System.Data
Imports System.Globalization
Imports Microsoft.Office.Interop

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds a table with one String column per dgGL column, named by header caption. It gets one
    ''' row per grid row whose first cell is True, and rows where that cell is DBNull or False are
    ''' left out. Each value is the cell's display text, and decimal separators are then normalised
    ''' for the current culture.
    ''' </summary>
    Private Function LoadUserGuideline() As DataTable
        Dim x As Integer
        Dim CultureInfo As System.Globalization.CultureInfo
        Dim dt As New DataTable
        Dim icol As Integer = 0
        ' icol is 0, so the first (selection) column is copied as well.
        For x = icol To (dgGL.Rows.Band.Columns.Count - 1)
            Dim dtc As New DataColumn
            dtc.DataType = System.Type.GetType("System.String")
            dtc.ColumnName = Me.dgGL.DisplayLayout.Bands(0).Columns(x).Header.Caption
            dtc.Caption = Me.dgGL.DisplayLayout.Bands(0).Columns(x).Header.Caption

            dtc.ReadOnly = False
            dtc.Unique = False
            dt.Columns.Add(dtc)
        Next

        Dim i As Integer
        ' This pass only adds one empty row per selected grid row; the rows are filled by index
        ' further down.
        For i = 0 To (dgGL.Rows.Count - 1)
            If dgGL.Rows(i).Cells(0).Value IsNot DBNull.Value Then
                If dgGL.Rows(i).Cells(0).Value = True Then dt.Rows.Add()
            End If
        Next

        Dim j As Integer
        ' Pre-filling with "" ensures no item stays DBNull before the separator pass casts every
        ' item to String.
        For j = 0 To (dgGL.Rows.Band.Columns.Count - 1)
            Dim x1 As Integer
            For x1 = 0 To (dt.Rows.Count - 1)
                dt.Rows(x1).Item(j) = ""
            Next
        Next

        ' k is the next output row and advances only after a selected grid row has been copied, so
        ' output order follows grid order. For example, if grid rows 0 and 2 are checked, they
        ' land in table rows 0 and 1.
        Dim k As Integer = 0
        For x = 0 To dgGL.Rows.Count - 1
            For i = 0 To dgGL.Rows.Band.Columns.Count - 1
                If dgGL.Rows(x).Cells(0).Value IsNot DBNull.Value Then
                    If dgGL.Rows(x).Cells(0).Value = True Then
                        dt.Rows(k).Item(i) = dgGL.Rows(x).Cells(i).Text
                    End If
                End If
            Next

            If dgGL.Rows(x).Cells(0).Value IsNot DBNull.Value Then
                If dgGL.Rows(x).Cells(0).Value = True Then
                    k += 1
                End If
            End If
        Next

        ' Under a French UI culture every "." becomes ","; otherwise every "," becomes ".". This
        ' touches every column, text ones included, so "1,5" becomes "1.5" outside French.
        CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
        If CultureInfo.TwoLetterISOLanguageName.ToLower = "fr" Then

            For i = 0 To dt.Columns.Count - 1
                Dim j1 As Integer
                For j1 = 0 To dt.Rows.Count - 1
                    dt.Rows(j1).Item(i) = CType(dt.Rows(j1).Item(i), String).Replace(".", ",")
                Next
            Next
        Else
            For i = 0 To dt.Columns.Count - 1
                Dim j1 As Integer
                For j1 = 0 To dt.Rows.Count - 1
                    dt.Rows(j1).Item(i) = CType(dt.Rows(j1).Item(i), String).Replace(",", ".")
                Next
            Next
        End If

        Return dt
    End Function

    ''' <summary>
    ''' Reruns matching on any guideline cell change, but only once glnametxt has text. pm gets a
    ''' fresh guideline table and a copy of inp.InData rather than the table itself.
    ''' </summary>
    Private Sub dgGL_AfterCellUpdate(sender As Object, e As CellEventArgs) Handles dgGL.AfterCellUpdate
        If glnametxt.Text <> "" Then
            pm.InGdline = LoadUserGuideline()
            pm.Indata = inp.InData.Copy

            dgPM_dt = Nothing
            dgPM_dt = pm.MatchParameters()
            ' Row 0 is read and written below, so an empty result gets a blank row here.
            If dgPM_dt.Rows.Count <> 1 Then dgPM_dt.Rows.Add()
            dgPM.DataSource = dgPM_dt
            dgPM.DataBind()

            Dim x1 As Integer
            ' Column 0 is skipped. Each other column becomes a validated drop-down fed by
            ' pm.LoadVList and is reset to "Not Matched".
            For x1 = 1 To dgPM.Rows.Band.Columns.Count - 1
                dgPM.DisplayLayout.Bands(0).Columns(x1).Style = ColumnStyle.DropDownValidate
                dgPM.DisplayLayout.Bands(0).Columns(x1).ValueList = pm.LoadVList()
                dgPM.Rows(0).Cells(x1).Value = "Not Matched"
            Next

            ' Snapshots dgPM row 0 as a one-row table keyed by header captions and stores it in
            ' pm.MatchedData before the summary grids are built from pm.
            Dim dt As New DataTable
            dt.Rows.Add()
            Dim y As Integer
            For y = 0 To (dgPM.Rows.Band.Columns.Count - 1)
                dt.Columns.Add()
                dt.Columns(y).ColumnName = Me.dgPM.DisplayLayout.Bands(0).Columns(y).Header.Caption
                dt.Rows(0).Item(y) = Me.dgPM.Rows(0).Cells(y).Text
            Next
            pm.MatchedData = dt.Copy
            dt.Dispose()
            dt.Reset()
            dt = Nothing


            ' MatchedUnmatchedPar is called once per grid, so each summary grid is bound to its
            ' own result.
            dgPMAll.DataSource = pm.MatchedUnmatchedPar()
            dgPMAll.DataBind()

            dgPMAll1.DataSource = pm.MatchedUnmatchedPar()
            dgPMAll1.DataBind()

            ChangedgPMAllColor()
            ' ParamMatchWarn subtracts one from this column count, so 4 columns report 3 unmatched
            ' parameters.
            ParamMatchWarn(pm.MatchParameters.Columns.Count)

        End If

    End Sub

    ''' <summary>
    ''' Writes the guideline grid to the path returned by FindSavePath.
    ''' </summary>
    Private Sub ExportUsrGLbtn_Click(sender As Object, e As EventArgs) Handles ExportUsrGLbtn.Click
        dgExcel.Export(Me.dgGL, FindSavePath("Guidelines"))
    End Sub

    ''' <summary>
    ''' Lets the user pick a spreadsheet of saved matches and accepts it only if it yields exactly
    ''' one row. The row is shown in dgPM, and the same rebuild used after a drop-down change then
    ''' follows.
    ''' </summary>
    Private Sub loadPMbtn_Click(sender As Object, e As EventArgs) Handles loadPMbtn.Click
        Try
            ' Reset returns the dialog to default settings, clearing any previous file name before
            ' the title and filter are set.
            OpenFDPM.Dispose()
            OpenFDPM.Reset()
            OpenFDPM.InitialDirectory = "C:\"
            If inp.CheckLanguage = "Français" Then
                OpenFDPM.Title = "Ouvrez  le fichier d'appariement des paramètres"
            Else : OpenFDPM.Title = "Open Parameter Matching File"
            End If

            OpenFDPM.Filter = "Excel files (*.xls,*.xlsx, *.csv)|*.xls;*.xlsx;*.csv"
            OpenFDPM.ShowDialog()
            Me.Refresh()

            ' A cancelled dialog leaves FileName empty, which leads to the "select a file" message
            ' below.
            pm.ParMatFName = OpenFDPM.FileName
            pmloadtxt.Text = pm.ParMatFName

            Dim dt As New DataTable("ParMatchTable")
            pm.InGdline = LoadUserGuideline()

            If pmloadtxt.Text <> "" Then
                ' The spreadsheet is read here only to count its rows and is read again for
                ' binding.
                Dim matchnum As Integer = pm.GetPMExcelFile().Rows.Count
                If matchnum <> 1 Then
                    If inp.CheckLanguage = "Français" Then
                        lblPMWarn.Text = "Fichier invalide d'appariement de paramètres"
                    Else : lblPMWarn.Text = "Invalid Parameter Matching file"
                    End If
                    dt = Nothing
                    dgPM.DataSource = Nothing
                    dgPM.Refresh()
                Else : lblPMWarn.Text = ""

                    dgPM.DataSource = pm.GetPMExcelFile()
                    dgPM.DataBind()

                    dt.Rows.Add()
                    Dim y As Integer
                    For y = 0 To (dgPM.Rows.Band.Columns.Count - 1)
                        dt.Columns.Add()
                        dt.Columns(y).ColumnName = Me.dgPM.DisplayLayout.Bands(0).Columns(y).Header.Caption
                        dt.Rows(0).Item(y) = Me.dgPM.Rows(0).Cells(y).Text
                    Next
                    pm.MatchedData = dt.Copy
                    dt.Dispose()
                    dt.Reset()
                    dt = Nothing
                End If
            Else
                If inp.CheckLanguage = "Français" Then
                    lblPMWarn.Text = "Choisissez s'il vous plaît Excel"
                Else : lblPMWarn.Text = "Please select an Excel Input File"
                End If

            End If
            ' The warning label is visible only when one of the branches above set a message.
            lblPMWarn.Visible = lblPMWarn.Text <> ""

        Catch ex As Exception
            ' Any exception while loading shows the invalid-file message. Execution still
            ' continues to the rebuild below.
            If inp.CheckLanguage = "Français" Then
                lblPMWarn.Text = "Fichier invalide d'appariement de paramètres"
            Else : lblPMWarn.Text = "Invalid Parameter Matching file"
            End If
            lblPMWarn.Visible = True
        End Try

        ' Picks are taken from dgPM before it is cleared and rebound; swapping these steps would
        ' lose them.
        ParamMatchOp()

        dgPM.DataSource = Nothing
        dgPM.Refresh()

        Me.dgPM_dt = Nothing
        dgPM_dt = pm.MatchParameters()
        ' As in dgGL_AfterCellUpdate, an empty match result gets a blank row because row 0 is used
        ' next.
        If dgPM_dt.Rows.Count <> 1 Then dgPM_dt.Rows.Add()
        dgPM.DataSource = dgPM_dt
        dgPM.DataBind()

        Dim x1 As Integer
        For x1 = 1 To dgPM.Rows.Band.Columns.Count - 1
            dgPM.DisplayLayout.Bands(0).Columns(x1).Style = ColumnStyle.DropDownValidate
            dgPM.DisplayLayout.Bands(0).Columns(x1).ValueList = pm.LoadVList()
            dgPM.Rows(0).Cells(x1).Value = "Not Matched"
        Next

        ' Each summary grid is unbound and refreshed before rebinding, so it picks up the new
        ' result.
        dgPMAll.DataSource = Nothing
        dgPMAll.Refresh()
        dgPMAll.DataSource = pm.MatchedUnmatchedPar()
        dgPMAll.DataBind()

        dgPMAll1.DataSource = Nothing
        dgPMAll1.Refresh()
        dgPMAll1.DataSource = pm.MatchedUnmatchedPar()
        dgPMAll1.DataBind()

        ChangedgPMAllColor()
        ' Card-view settings are reapplied after rebinding: one row of cards per grid, with no
        ' caption.
        dgPM.DisplayLayout.Bands(0).CardView = True
        dgPM.DisplayLayout.Bands(0).CardSettings.MaxCardAreaRows() = 1
        dgPM.DisplayLayout.Bands(0).CardSettings.ShowCaption = False

        dgPMAll.DisplayLayout.Bands(0).CardView = True
        dgPMAll.DisplayLayout.Bands(0).CardSettings.MaxCardAreaRows() = 1
        dgPMAll.DisplayLayout.Bands(0).CardSettings.ShowCaption = False

        dgPMAll1.DisplayLayout.Bands(0).CardView = True
        dgPMAll1.DisplayLayout.Bands(0).CardSettings.MaxCardAreaRows() = 1
        dgPMAll1.DisplayLayout.Bands(0).CardSettings.ShowCaption = False

        ParamMatchWarn(pm.MatchParameters.Columns.Count)
        ' Runs after the unmatched-count label has been updated.
        InputErrors()

    End Sub

    Private Sub ExpPMBtn_Click(sender As Object, e As EventArgs) Handles ExpPMBtn.Click
        dgExcel.Export(Me.dgPM, FindSavePath("ParMatch"))
    End Sub

    ''' <summary>
    ''' Runs when a drop-down in dgPM closes and follows the same order as loading a file: apply the
    ''' picks, then rebuild. The rebuild resets every drop-down to "Not Matched", so the picks are
    ''' applied through ParamMatchOp before that reset.
    ''' </summary>
    Private Sub dgPM_AfterCellListCloseUp(sender As Object, e As CellEventArgs) Handles dgPM.AfterCellListCloseUp
        ParamMatchOp()

        dgPM.DataSource = Nothing
        dgPM.Refresh()

        Me.dgPM_dt = Nothing
        dgPM_dt = pm.MatchParameters()
        If dgPM_dt.Rows.Count <> 1 Then dgPM_dt.Rows.Add()
        dgPM.DataSource = dgPM_dt
        dgPM.DataBind()

        Dim x1 As Integer
        For x1 = 1 To dgPM.Rows.Band.Columns.Count - 1
            dgPM.DisplayLayout.Bands(0).Columns(x1).Style = ColumnStyle.DropDownValidate
            dgPM.DisplayLayout.Bands(0).Columns(x1).ValueList = pm.LoadVList()
            dgPM.Rows(0).Cells(x1).Value = "Not Matched"
        Next

        dgPMAll.DataSource = Nothing
        dgPMAll.Refresh()
        dgPMAll.DataSource = pm.MatchedUnmatchedPar()
        dgPMAll.DataBind()

        dgPMAll1.DataSource = Nothing
        dgPMAll1.Refresh()
        dgPMAll1.DataSource = pm.MatchedUnmatchedPar()
        dgPMAll1.DataBind()

        ChangedgPMAllColor()
        dgPM.DisplayLayout.Bands(0).CardView = True
        dgPM.DisplayLayout.Bands(0).CardSettings.MaxCardAreaRows() = 1
        dgPM.DisplayLayout.Bands(0).CardSettings.ShowCaption = False

        dgPMAll.DisplayLayout.Bands(0).CardView = True
        dgPMAll.DisplayLayout.Bands(0).CardSettings.MaxCardAreaRows() = 1
        dgPMAll.DisplayLayout.Bands(0).CardSettings.ShowCaption = False

        dgPMAll1.DisplayLayout.Bands(0).CardView = True
        dgPMAll1.DisplayLayout.Bands(0).CardSettings.MaxCardAreaRows() = 1
        dgPMAll1.DisplayLayout.Bands(0).CardSettings.ShowCaption = False

        ParamMatchWarn(pm.MatchParameters.Columns.Count)
        InputErrors()
    End Sub

    ''' <summary>
    ''' Whenever dgPM's layout initialises, band 0 becomes a single row of uncaptioned cards; the
    ''' two summary grids below do the same.
    ''' </summary>
    Private Sub dgPM_InitializeLayout(sender As Object, e As InitializeLayoutEventArgs) Handles dgPM.InitializeLayout
        e.Layout.Bands(0).CardView = True
        e.Layout.Bands(0).CardSettings.MaxCardAreaRows() = 1
        e.Layout.Bands(0).CardSettings.ShowCaption = False
    End Sub

    ''' <summary>
    ''' Copies every dgPM column whose row-0 text is not "Not Matched" into a one-row table (caption
    ''' to chosen text). matchedCol packs these to the left, so captions A, B, C with B unmatched
    ''' give columns A and C at positions 0 and 1.
    ''' </summary>
    Private Sub ParamMatchOp()
        Dim matchedCol As Integer = 0
        Dim dt As New DataTable("PMTable")
        dt.Rows.Add()
        Dim gridCol As Integer
        Dim duplicatepar As String
        For gridCol = 0 To (dgPM.Rows.Band.Columns.Count - 1)
            If dgPM.Rows(0).Cells(gridCol).Text <> "Not Matched" Then

                dt.Columns.Add()
                dt.Columns(matchedCol).ColumnName = Me.dgPM.DisplayLayout.Bands(0).Columns(gridCol).Header.Caption
                dt.Rows(0).Item(matchedCol) = Me.dgPM.Rows(0).Cells(gridCol).Text
                matchedCol += 1
            End If
        Next

        ' With no picks at all, nothing is sent to pm and both labels and dgData stay as they
        ' were.
        If dt.Columns.Count > 0 Then

            pm.MatchedData = dt
            ' When CheckDuplicate returns True, FinalMatchedPar replaces inp.InData and is shown
            ' in dgData. Otherwise the input data is untouched and the label names
            ' pm.DuplicateData.
            If (pm.CheckDuplicate()) Then
                Me.lblduplicatecheck.Text = ""
                Me.lblduplicatecheck.Visible = False

                inp.InData = pm.FinalMatchedPar

                dgData.DataSource = Nothing
                dgData.Refresh()
                dgData.DataSource = pm.FinalMatchedPar()
                dgData.DataBind()
            Else
                duplicatepar = pm.DuplicateData
                If inp.CheckLanguage = "Français" Then
                    lblduplicatecheck.Text = "Le paramètre suivant existe déjà dans l'en-tête de la colonne:" + duplicatepar
                Else : lblduplicatecheck.Text = "The following parameter already exists in the column header: " + duplicatepar
                End If
                Me.lblduplicatecheck.Visible = True

            End If
        Else
        End If

    End Sub

    ''' <summary>
    ''' Colours row 0 of both summary grids cell by cell: green when the text is exactly "Matched",
    ''' white for anything else.
    ''' </summary>
    Private Sub ChangedgPMAllColor()

        Dim i As Integer
        For i = 0 To (dgPMAll.Rows.Band.Columns.Count - 1)
            If Me.dgPMAll.Rows(0).Cells(i).Text = "Matched" Then
                Me.dgPMAll.Rows(0).Cells(i).Appearance.BackColor = Color.Green
            Else
                Me.dgPMAll.Rows(0).Cells(i).Appearance.BackColor = Color.White
            End If
        Next

        For i = 0 To (dgPMAll1.Rows.Band.Columns.Count - 1)
            If Me.dgPMAll1.Rows(0).Cells(i).Text = "Matched" Then
                Me.dgPMAll1.Rows(0).Cells(i).Appearance.BackColor = Color.Green
            Else
                Me.dgPMAll1.Rows(0).Cells(i).Appearance.BackColor = Color.White
            End If
        Next

    End Sub

    Private Sub dgPMAll_InitializeLayout(sender As Object, e As InitializeLayoutEventArgs) Handles dgPMAll.InitializeLayout
        e.Layout.Bands(0).CardView = True
        e.Layout.Bands(0).CardSettings.MaxCardAreaRows() = 1
        e.Layout.Bands(0).CardSettings.ShowCaption = False
    End Sub

    Private Sub dgPMAll1_InitializeLayout(sender As Object, e As InitializeLayoutEventArgs) Handles dgPMAll1.InitializeLayout
        e.Layout.Bands(0).CardView = True
        e.Layout.Bands(0).CardSettings.MaxCardAreaRows() = 1
        e.Layout.Bands(0).CardSettings.ShowCaption = False
    End Sub

    ''' <summary>
    ''' Drops one from the given column count and shows the remainder as the unmatched count in the
    ''' label and its tooltip. A result of zero or less clears and hides the label.
    ''' </summary>
    Private Sub ParamMatchWarn(numunmatched As Integer)
        numunmatched = numunmatched - 1
        If numunmatched > 0 Then
            Me.lblUnmatchedParWarn.ForeColor = Color.OrangeRed
            lblUnmatchedParWarn.Font = New Font("Arial", 8, FontStyle.Bold)
            If inp.CheckLanguage = "Français" Then
                Dim txt = "Reconnaissance des paramètres" + ": " + CStr(numunmatched)
                ToolTip1.SetToolTip(Me.lblUnmatchedParWarn, txt)
                lblUnmatchedParWarn.Text = txt
                Me.lblUnmatchedParWarn.Visible = True
            Else
                Dim txt = CStr(numunmatched) + " " + "parameters did not match!"
                ToolTip1.SetToolTip(Me.lblUnmatchedParWarn, txt)
                lblUnmatchedParWarn.Text = txt
                Me.lblUnmatchedParWarn.Visible = True
            End If
        Else
            lblUnmatchedParWarn.Text = ""
            Me.lblUnmatchedParWarn.Visible = False
        End If

    End Sub

End Class
