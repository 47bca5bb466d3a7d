' Computes confidence intervals from the calculated data output and exports every result grid to a
' workbook, as part of the main form. The CI button maps the language and detection-limit option
' to short codes, runs ConfInt.GetCIResult, and binds copies of its output tables to dgCIRow and
' dgCIInputData. The export buttons push the grids through the dgExcel exporter. Its ExportEnding
' handler keeps lastExportRow, the row where the next grid can be appended on the same sheet, so
' each appending Export call depends on the one before it having finished. The input file's
' extension chooses between one sheet per grid and a single stacked sheet, and a save dialog
' supplies the path.
Imports System.IO
Imports Microsoft.Win32
Imports Infragistics.Documents.Excel
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinGrid.ExcelExport
Partial Public Class Form1
  Inherits System.Windows.Forms.Form


#Region "Confidence Interval"

  ''' <summary>
  ''' Runs the CI calculation and shows its results. Any exception shows a message in the current
  ''' language and hides the progress bar, while the CI grids stay visible with whatever they were
  ''' bound to before.
  ''' </summary>
  Private Sub CIbtn_Click(sender As System.Object, e As System.EventArgs) Handles CIbtn.Click
    Try
      ConfInt.ClearAll()
      ciprogbar.Visible = True
      ciprogbar.Value = 0

      dgCIRow.Visible = True
      dgCIInputData.Visible = True

      Dim ThresholdType As String = ""
      Dim Language As String = ""
      Dim Dtable1 As New DataTable

      Dtable1 = ConvertGridToTable(dgDataOutput)
      ' The CI input is calGL's copy of the data output, stored on ConfInt before GetCIResult is
      ' given it.
      ConfInt.CIInputDataCopy = calGL.DataOutputCopy

      ' Only the exact text "Français" selects French; any other value, including an empty one,
      ' falls back to English.
      If inp.CheckLanguage = "Français" Then
        Language = "FR"
      Else
        Language = "EN"
      End If

      ' Each English label and its French label map to the same code, so the result does not
      ' depend on the display language. For example, "1/2 de la limite de détection" gives "HDL".
      ' A label that matches none of the branches leaves ThresholdType empty, and the empty value
      ' is still passed on.
      If DetLimitOpt.Value = "Zero" Or DetLimitOpt.Value = "valeur zéro" Then
        ThresholdType = "Z"
      ElseIf DetLimitOpt.Value = "1/2 The Detection Limit" Or DetLimitOpt.Value = "1/2 de la limite de détection" Then
        ThresholdType = "HDL"
      ElseIf DetLimitOpt.Value = "Detection Limit" Or DetLimitOpt.Value = "la limite de détection" Then
        ThresholdType = "DL"
      End If
      ' The bar moves 0, 50, 100 in fixed steps around the calculation rather than tracking real
      ' progress.
      ciprogbar.Value = 50
      ConfInt.GetCIResult(ConfInt.CIInputDataCopy, ThresholdType, Language)

      ' Clearing the DataSource and refreshing before rebinding makes the grid drop the previous
      ' table. Binding a DataTable.Copy keeps edits made in the grid out of ConfInt's own tables.
      Me.dgCIRow.DataSource = Nothing
      Me.dgCIRow.Refresh()
      Me.dgCIRow.DataSource = ConfInt.CIOutputRow.Copy()
      Me.dgCIRow.DataBind()

      Me.dgCIInputData.DataSource = Nothing
      Me.dgCIInputData.Refresh()
      Me.dgCIInputData.DataSource = ConfInt.CIInputData.Copy()
      Me.dgCIInputData.DataBind()
      ciprogbar.Value = 100
      ciprogbar.Visible = False
      ciprogbar.Value = 0

      ' Switches to the CI tab by matching its caption in either language, so renaming that tab
      ' would stop the switch without any error.
      For Each tab As Infragistics.Win.UltraWinTabControl.UltraTab In WQIUTC.Tabs
        If tab.Text = "Calculate CI (optional)" Or tab.Text = "Calculez les IC (optionnel)" Then
          tab.Selected = True
        End If
      Next

    Catch ex As Exception
      If inp.CheckLanguage = "Français" Then
        MessageBox.Show("Erreur lors du calcul de l'IC!", "Erreur", MessageBoxButtons.OK, _
                        MessageBoxIcon.Exclamation)
      Else
        MessageBox.Show("Error in CI Computation!", "Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

      End If
      ciprogbar.Visible = False
      ciprogbar.Value = 0

    End Try

  End Sub
#End Region

#Region "ExportToExcel"

  ''' <summary>
  ''' Stores one past the row index reported when each grid export ends. The appending Export calls
  ''' read it as their start row, which places each grid below the previous one.
  ''' </summary>
  Private Sub dgExcel_ExportEnding(sender As Object, e As Infragistics.Win.UltraWinGrid.ExcelExport.ExportEndingEventArgs) Handles dgExcel.ExportEnding
    lastExportRow = e.CurrentRowIndex + 1
  End Sub

  ''' <summary>
  ''' Builds a workbook from all result grids and asks where to save it. Nothing is written if the
  ''' dialog is cancelled. Any input extension other than .xls, .xlsx or .csv, including none,
  ''' exports nothing and shows no message.
  ''' </summary>
  Private Sub ExpExcelbtn_Click(sender As System.Object, e As System.EventArgs) Handles ExpExcelbtn.Click
    Try

      Dim Xlworkbook As New Infragistics.Documents.Excel.Workbook
      Dim Xlworksheet As Infragistics.Documents.Excel.Worksheet
      Dim FileName As String = "WQIResults"
      Dim ExtFile As String

      ' ToLower makes ".XLSX" and ".xlsx" choose the same branch.
      ExtFile = System.IO.Path.GetExtension(inp.fName).ToLower

      ' The input file's extension, in any case, picks the output layout.
      If ExtFile = ".xls" Or ExtFile = ".xlsx" Then
        ' Only .xlsx switches the workbook to the Excel 2007 format; .xls keeps the workbook's
        ' default format.
        If ExtFile = ".xlsx" Then
          Xlworkbook.SetCurrentFormat(WorkbookFormat.Excel2007)
        End If
        ' Each grid gets its own named sheet in the interface language. The selected sheet is
        ' reset after each Add, so the last sheet added is the one selected in the saved file.
        If inp.CheckLanguage = "Français" Then
          Xlworksheet = Xlworkbook.Worksheets.Add("Données")
          Xlworkbook.WindowOptions.SelectedWorksheet = Xlworkbook.Worksheets("Données")
          dgExcel.Export(Me.dgData, Xlworksheet)
          Xlworksheet = Xlworkbook.Worksheets.Add("Recommandation")
          Xlworkbook.WindowOptions.SelectedWorksheet = Xlworkbook.Worksheets("Recommandation")
          dgExcel.Export(Me.dgGL, Xlworksheet)
          Xlworksheet = Xlworkbook.Worksheets.Add("Couplage des paramètres")
          Xlworkbook.WindowOptions.SelectedWorksheet = Xlworkbook.Worksheets("Couplage des paramètres")
          dgExcel.Export(Me.dgPM, Xlworksheet)
          ' dgPMAll shares the parameter-matching sheet. It starts at lastExportRow, which was set
          ' by the ExportEnding that fired while dgPM was exported.
          dgExcel.Export(Me.dgPMAll, Xlworksheet, lastExportRow, 0)
          Xlworksheet = Xlworkbook.Worksheets.Add("Sortie du compte-rendu")
          Xlworkbook.WindowOptions.SelectedWorksheet = Xlworkbook.Worksheets("Sortie du compte-rendu")
          dgExcel.Export(Me.dgwqi, Xlworksheet)
          Xlworksheet = Xlworkbook.Worksheets.Add("Sortie des paramètres")
          Xlworkbook.WindowOptions.SelectedWorksheet = Xlworkbook.Worksheets("Sortie des paramètres")
          dgExcel.Export(Me.dgParOutput, Xlworksheet)
          Xlworksheet = Xlworkbook.Worksheets.Add("Sortie des données")
          Xlworkbook.WindowOptions.SelectedWorksheet = Xlworkbook.Worksheets("Sortie des données")
          dgExcel.Export(Me.dgDataOutput, Xlworksheet)
          Xlworksheet = Xlworkbook.Worksheets.Add("Intervalle de confiance")
          Xlworkbook.WindowOptions.SelectedWorksheet = Xlworkbook.Worksheets("Intervalle de confiance")
          dgExcel.Export(Me.dgCIRow, Xlworksheet)
          Xlworksheet = Xlworkbook.Worksheets.Add("Données IC")
          Xlworkbook.WindowOptions.SelectedWorksheet = Xlworkbook.Worksheets("Données IC")
          dgExcel.Export(Me.dgCIInputData, Xlworksheet)
          Dim SavePath As String = FindSavePath(FileName)
          If SavePath <> "" Then Xlworkbook.Save(SavePath)
        Else
          Xlworksheet = Xlworkbook.Worksheets.Add("Data")
          Xlworkbook.WindowOptions.SelectedWorksheet = Xlworkbook.Worksheets("Data")
          dgExcel.Export(Me.dgData, Xlworksheet)
          Xlworksheet = Xlworkbook.Worksheets.Add("Guidelines")
          Xlworkbook.WindowOptions.SelectedWorksheet = Xlworkbook.Worksheets("Guidelines")
          dgExcel.Export(Me.dgGL, Xlworksheet)
          Xlworksheet = Xlworkbook.Worksheets.Add("Parameter Matching")
          Xlworkbook.WindowOptions.SelectedWorksheet = Xlworkbook.Worksheets("Parameter Matching")
          dgExcel.Export(Me.dgPM, Xlworksheet)
          dgExcel.Export(Me.dgPMAll, Xlworksheet, lastExportRow, 0)
          Xlworksheet = Xlworkbook.Worksheets.Add("Result Output")
          Xlworkbook.WindowOptions.SelectedWorksheet = Xlworkbook.Worksheets("Result Output")
          dgExcel.Export(Me.dgwqi, Xlworksheet)
          Xlworksheet = Xlworkbook.Worksheets.Add("Parameter Output")
          Xlworkbook.WindowOptions.SelectedWorksheet = Xlworkbook.Worksheets("Parameter Output")
          dgExcel.Export(Me.dgParOutput, Xlworksheet)
          Xlworksheet = Xlworkbook.Worksheets.Add("Data Output")
          Xlworkbook.WindowOptions.SelectedWorksheet = Xlworkbook.Worksheets("Data Output")
          dgExcel.Export(Me.dgDataOutput, Xlworksheet)
          Xlworksheet = Xlworkbook.Worksheets.Add("Confidence Interval")
          Xlworkbook.WindowOptions.SelectedWorksheet = Xlworkbook.Worksheets("Confidence Interval")
          dgExcel.Export(Me.dgCIRow, Xlworksheet)
          Xlworksheet = Xlworkbook.Worksheets.Add("CI Data")
          Xlworkbook.WindowOptions.SelectedWorksheet = Xlworkbook.Worksheets("CI Data")
          dgExcel.Export(Me.dgCIInputData, Xlworksheet)
          Dim SavePath As String = FindSavePath(FileName)
          If SavePath <> "" Then Xlworkbook.Save(SavePath)
        End If
      ElseIf ExtFile = ".csv" Then
        ' For .csv input, all grids are stacked on one sheet in a fixed order. dgData starts at
        ' the top, and each later grid starts at the row left by the export before it.
        If inp.CheckLanguage = "Français" Then
          Xlworksheet = Xlworkbook.Worksheets.Add("Sortie du compte-rendu")
          Xlworkbook.WindowOptions.SelectedWorksheet = Xlworkbook.Worksheets("Sortie du compte-rendu")
          dgExcel.Export(Me.dgData, Xlworksheet)
          dgExcel.Export(Me.dgGL, Xlworksheet, lastExportRow, 0)
          dgExcel.Export(Me.dgPM, Xlworksheet, lastExportRow, 0)
          dgExcel.Export(Me.dgPMAll, Xlworksheet, lastExportRow, 0)
          dgExcel.Export(Me.dgwqi, Xlworksheet, lastExportRow, 0)
          dgExcel.Export(Me.dgParOutput, Xlworksheet, lastExportRow, 0)
          dgExcel.Export(Me.dgDataOutput, Xlworksheet, lastExportRow, 0)
          dgExcel.Export(Me.dgCIRow, Xlworksheet, lastExportRow, 0)
          dgExcel.Export(Me.dgCIInputData, Xlworksheet, lastExportRow, 0)

          ' The dialog suggests "WQIResults" plus the input extension, for example
          ' "WQIResults.csv".
          Dim SavePath As String = FindSavePathCSV(FileName)
          If SavePath <> "" Then Xlworkbook.Save(SavePath)
        Else
          Xlworksheet = Xlworkbook.Worksheets.Add("WQI Result Output")
          dgExcel.Export(Me.dgData, Xlworksheet)
          dgExcel.Export(Me.dgGL, Xlworksheet, lastExportRow, 0)
          dgExcel.Export(Me.dgPM, Xlworksheet, lastExportRow, 0)
          dgExcel.Export(Me.dgPMAll, Xlworksheet, lastExportRow, 0)
          dgExcel.Export(Me.dgwqi, Xlworksheet, lastExportRow, 0)
          dgExcel.Export(Me.dgParOutput, Xlworksheet, lastExportRow, 0)
          dgExcel.Export(Me.dgDataOutput, Xlworksheet, lastExportRow, 0)
          dgExcel.Export(Me.dgCIRow, Xlworksheet, lastExportRow, 0)
          dgExcel.Export(Me.dgCIInputData, Xlworksheet, lastExportRow, 0)
          Dim SavePath As String = FindSavePathCSV(FileName)
          If SavePath <> "" Then Xlworkbook.Save(SavePath)
        End If
      End If

    Catch ex As Exception
      If inp.CheckLanguage = "Français" Then
        MessageBox.Show("Erreur lors de l'export du fichier!", "Erreur", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
      Else
        MessageBox.Show("Error in file Export!", "Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
      End If
    End Try
  End Sub

  ''' <summary>
  ''' Suggests "WQIResults" plus the input file's extension and returns the dialog's FileName, or ""
  ''' when the dialog is cancelled. AddExtension is off, so the name is used exactly as typed.
  ''' </summary>
  Private Function FindSavePath(ByVal fName As String) As String
    Dim ext As String = System.IO.Path.GetExtension(inp.fName)
    SaveFDExcel.Filter = "Excel files (*.xls,*.xlsx, *.csv)|*.xls;*.xlsx;*.csv"
    SaveFDExcel.InitialDirectory = "C:\Documents and Settings\Desktop"
    SaveFDExcel.AddExtension = False
    SaveFDExcel.OverwritePrompt = True
    SaveFDExcel.FileName = fName + ext
    ' A cancelled or closed dialog returns "", which the callers treat as a signal not to save.
    If SaveFDExcel.ShowDialog() <> DialogResult.OK Then Return ""
    ' Repaints the form after the dialog closes, before the caller starts saving.
    Refresh()
    Return SaveFDExcel.FileName
  End Function

  ''' <summary>
  ''' Works like FindSavePath but uses the CSV dialog. It suggests fName plus the input file's
  ''' extension, returns "" on cancel, and otherwise returns the name exactly as typed.
  ''' </summary>
  Private Function FindSavePathCSV(ByVal fName As String) As String
    Dim ext As String = System.IO.Path.GetExtension(inp.fName)
    SaveFileDialogCSV.Filter = "CSV files (*.xls,*.xlsx, *.csv)|*.xls;*.xlsx;*.csv"
    SaveFileDialogCSV.InitialDirectory = "C:\Documents and Settings\Desktop"
    SaveFileDialogCSV.AddExtension = False
    SaveFileDialogCSV.OverwritePrompt = True
    SaveFileDialogCSV.FileName = fName + ext
    If SaveFileDialogCSV.ShowDialog() <> DialogResult.OK Then Return ""
    Refresh()
    Return SaveFileDialogCSV.FileName
  End Function

  ''' <summary>
  ''' Exports every grid stacked on one sheet, whatever the input extension, using the same layout
  ''' as the .csv branch of ExpExcelbtn_Click.
  ''' </summary>
  Private Sub ExpCSVbtn_Click(sender As System.Object, e As System.EventArgs)
    Try
      Dim Xlworkbook As New Infragistics.Documents.Excel.Workbook
      Dim Xlworksheet As Infragistics.Documents.Excel.Worksheet
      Dim FileName As String = "WQIResults"

      If inp.CheckLanguage = "Français" Then
        Xlworksheet = Xlworkbook.Worksheets.Add("Sortie du compte-rendu")
        Xlworkbook.WindowOptions.SelectedWorksheet = Xlworkbook.Worksheets("Sortie du compte-rendu")
        dgExcel.Export(Me.dgData, Xlworksheet)
        dgExcel.Export(Me.dgGL, Xlworksheet, lastExportRow, 0)
        dgExcel.Export(Me.dgPM, Xlworksheet, lastExportRow, 0)
        dgExcel.Export(Me.dgPMAll, Xlworksheet, lastExportRow, 0)
        dgExcel.Export(Me.dgwqi, Xlworksheet, lastExportRow, 0)
        dgExcel.Export(Me.dgParOutput, Xlworksheet, lastExportRow, 0)
        dgExcel.Export(Me.dgDataOutput, Xlworksheet, lastExportRow, 0)
        dgExcel.Export(Me.dgCIRow, Xlworksheet, lastExportRow, 0)
        dgExcel.Export(Me.dgCIInputData, Xlworksheet, lastExportRow, 0)

        ' Uses the same lastExportRow chaining as the export button, so the grids must be exported
        ' in this order for each one to land below the previous one.
        Dim SavePath As String = FindSavePathCSV(FileName)
        If SavePath <> "" Then Xlworkbook.Save(SavePath)
      Else
        Xlworksheet = Xlworkbook.Worksheets.Add("WQI Result Output")
        dgExcel.Export(Me.dgData, Xlworksheet)
        dgExcel.Export(Me.dgGL, Xlworksheet, lastExportRow, 0)
        dgExcel.Export(Me.dgPM, Xlworksheet, lastExportRow, 0)
        dgExcel.Export(Me.dgPMAll, Xlworksheet, lastExportRow, 0)
        dgExcel.Export(Me.dgwqi, Xlworksheet, lastExportRow, 0)
        dgExcel.Export(Me.dgParOutput, Xlworksheet, lastExportRow, 0)
        dgExcel.Export(Me.dgDataOutput, Xlworksheet, lastExportRow, 0)
        dgExcel.Export(Me.dgCIRow, Xlworksheet, lastExportRow, 0)
        dgExcel.Export(Me.dgCIInputData, Xlworksheet, lastExportRow, 0)
        Dim SavePath As String = FindSavePathCSV(FileName)
        If SavePath <> "" Then Xlworkbook.Save(SavePath)

      End If

    Catch ex As Exception
      If inp.CheckLanguage = "Français" Then
        MessageBox.Show("Erreur lors de l'export du fichier!", "Erreur", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
      Else
        MessageBox.Show("Error in file Export!", "Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
      End If
    End Try
  End Sub

  ''' <summary>
  ''' Unbinds the result grids, including dgPMAll1, which neither export writes, so a new run starts
  ''' from empty grids.
  ''' </summary>
  Private Sub ClearAllGrid()
    Me.dgData.DataSource = Nothing
    Me.dgData.Refresh()
    Me.dgGL.DataSource = Nothing
    Me.dgGL.Refresh()
    Me.dgPM.DataSource = Nothing
    Me.dgPM.Refresh()
    Me.dgPMAll.DataSource = Nothing
    Me.dgPMAll.Refresh()
    Me.dgPMAll1.DataSource = Nothing
    Me.dgPMAll1.Refresh()
    Me.dgwqi.DataSource = Nothing
    Me.dgwqi.Refresh()
    Me.dgParOutput.DataSource = Nothing
    Me.dgParOutput.Refresh()
    Me.dgDataOutput.DataSource = Nothing
    Me.dgDataOutput.Refresh()
    Me.dgCIInputData.DataSource = Nothing
    Me.dgCIInputData.Refresh()
    Me.dgCIRow.DataSource = Nothing
    Me.dgCIInputData.Refresh()
  End Sub

  ''' <summary>
  ''' Copies the displayed text of a grid's first band into a DataTable of string columns named by
  ''' the band's column keys. For example, a grid with 3 rows and 2 columns gives a 3x2 table whose
  ''' cells hold the formatted text shown on screen, not the underlying values.
  ''' </summary>
  Private Function ConvertGridToTable(dg As UltraGrid) As System.Data.DataTable
    Dim x As Integer
    Dim i As Integer
    Dim dt As New DataTable
    Dim dcol As DataColumn
    ' Rows.Count counts only top-level rows, so rows of child bands are not copied.
    i = dg.Rows.Count
    x = dg.DisplayLayout.Bands(0).Columns.Count
    ' Every column is typed as String, so numbers and dates come back as their display text.
    For col = 0 To x - 1
      dcol = New DataColumn
      dcol.DataType = System.Type.GetType("System.String")
      dcol.ColumnName = dg.DisplayLayout.Bands(0).Columns(col).Key
      dcol.Caption = dg.DisplayLayout.Bands(0).Columns(col).Key
      dcol.ReadOnly = False
      dcol.Unique = False
      dt.Columns.Add(dcol)
    Next

    ' Empty rows are added first so that the next loop can assign each cell by row and column
    ' index.
    For row = 0 To i - 1
      dt.Rows.Add()
    Next
    For r = 0 To dt.Rows.Count - 1
      For c = 0 To dt.Columns.Count - 1
        ' Cells are read by position, so this relies on each row's cell order matching the column
        ' order of band 0.
        dt.Rows(r)(c) = dg.Rows(r).Cells(c).Text
      Next
    Next
    Return dt
  End Function

#End Region

  ''' <summary>
  ''' Sizes the form to its content and installs the custom menu renderer when the form loads.
  ''' </summary>
  Private Sub Form1_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
    Me.AutoSize = True
    Me.Refresh()
    NORTEMEXMenu.Renderer = New clsMenuRenderer()
  End Sub

End Class
