' Stand-in for Infragistics.Documents.Excel and the grid's Excel exporter. A workbook holds its
' sheets' cells as text; Save hands the file writing on to NPOI (.xls by default, .xlsx after
' SetCurrentFormat(Excel2007)), or writes the sheet as CSV text when the path ends in .csv.
Imports System.ComponentModel
Imports System.IO
Imports System.Text
Imports Infragistics.Win.UltraWinGrid

Namespace Infragistics.Documents.Excel

    Public Enum WorkbookFormat
        Excel97To2003
        Excel2007
    End Enum

    Public Class Worksheet
        Friend ReadOnly Cells As New SortedDictionary(Of Integer, SortedDictionary(Of Integer, String))
        Friend Sub New(name As String)
            Me.Name = name
        End Sub
        Public ReadOnly Property Name As String

        Friend Sub SetText(row As Integer, column As Integer, text As String)
            If Not Cells.ContainsKey(row) Then Cells(row) = New SortedDictionary(Of Integer, String)
            Cells(row)(column) = text
        End Sub
    End Class

    Public Class WorksheetCollection
        Inherits System.Collections.ObjectModel.Collection(Of Worksheet)

        Public Overloads Function Add(name As String) As Worksheet
            Dim sheet As New Worksheet(name)
            Add(sheet)
            Return sheet
        End Function

        Default Public Overloads ReadOnly Property Item(name As String) As Worksheet
            Get
                Return Me.First(Function(s) s.Name = name)
            End Get
        End Property
    End Class

    Public Class WindowOptions
        Public Property SelectedWorksheet As Worksheet
    End Class

    Public Class Workbook
        Private _format As WorkbookFormat = WorkbookFormat.Excel97To2003

        Public ReadOnly Property Worksheets As New WorksheetCollection
        Public ReadOnly Property WindowOptions As New WindowOptions

        Public Sub SetCurrentFormat(format As WorkbookFormat)
            _format = format
        End Sub

        Public Sub Save(fileName As String)
            If Path.GetExtension(fileName).ToLowerInvariant() = ".csv" Then
                SaveCsv(fileName)
                Return
            End If
            Dim book As NPOI.SS.UserModel.IWorkbook
            If _format = WorkbookFormat.Excel2007 Then
                book = New NPOI.XSSF.UserModel.XSSFWorkbook()
            Else
                book = New NPOI.HSSF.UserModel.HSSFWorkbook()
            End If
            For Each sheet In Worksheets
                Dim target = book.CreateSheet(sheet.Name)
                For Each r In sheet.Cells
                    Dim row = target.CreateRow(r.Key)
                    For Each c In r.Value
                        row.CreateCell(c.Key).SetCellValue(c.Value)
                    Next
                Next
            Next
            If WindowOptions.SelectedWorksheet IsNot Nothing Then
                book.SetActiveSheet(Worksheets.IndexOf(WindowOptions.SelectedWorksheet))
            End If
            Using stream As New FileStream(fileName, FileMode.Create, FileAccess.Write)
                book.Write(stream)
            End Using
        End Sub

        Private Sub SaveCsv(fileName As String)
            Dim sheet = If(WindowOptions.SelectedWorksheet, Worksheets(0))
            Dim text As New StringBuilder
            Dim lastRow = If(sheet.Cells.Count = 0, -1, sheet.Cells.Keys.Max())
            For r = 0 To lastRow
                Dim cells As SortedDictionary(Of Integer, String) = Nothing
                If sheet.Cells.TryGetValue(r, cells) Then
                    Dim lastCol = cells.Keys.Max()
                    Dim fields As New List(Of String)
                    For c = 0 To lastCol
                        Dim v As String = Nothing
                        cells.TryGetValue(c, v)
                        fields.Add(CsvField(If(v, "")))
                    Next
                    text.Append(String.Join(",", fields))
                End If
                text.AppendLine()
            Next
            File.WriteAllText(fileName, text.ToString(), New UTF8Encoding(False))
        End Sub

        Private Shared Function CsvField(value As String) As String
            If value.IndexOfAny({","c, """"c, ControlChars.Cr, ControlChars.Lf}) < 0 Then Return value
            Return """" & value.Replace("""", """""") & """"
        End Function
    End Class

End Namespace

Namespace Infragistics.Win.UltraWinGrid.ExcelExport

    Public Class ExportEndingEventArgs
        Inherits EventArgs
        Public Sub New(currentRowIndex As Integer)
            Me.CurrentRowIndex = currentRowIndex
        End Sub
        ''' <summary>The last row the export wrote.</summary>
        Public ReadOnly Property CurrentRowIndex As Integer
    End Class

    ''' <summary>
    ''' Writes a grid's visible columns into a worksheet: the header captions, then each row's cell
    ''' texts.
    ''' </summary>
    Public Class UltraGridExcelExporter
        Inherits Component

        Public Event ExportEnding As EventHandler(Of ExportEndingEventArgs)

        Public Sub New()
        End Sub
        Public Sub New(container As IContainer)
            container.Add(Me)
        End Sub

        Public Sub Export(grid As UltraGrid, fileName As String)
            Dim book As New Documents.Excel.Workbook
            If Path.GetExtension(fileName).ToLowerInvariant() = ".xlsx" Then
                book.SetCurrentFormat(Documents.Excel.WorkbookFormat.Excel2007)
            End If
            Export(grid, book.Worksheets.Add("Sheet1"))
            book.Save(fileName)
        End Sub

        Public Sub Export(grid As UltraGrid, sheet As Documents.Excel.Worksheet)
            Export(grid, sheet, 0, 0)
        End Sub

        Public Sub Export(grid As UltraGrid, sheet As Documents.Excel.Worksheet, startRow As Integer, startColumn As Integer)
            ' Only band 0 is read, and every cell is written as plain text. The Infragistics
            ' exporter also writes child bands and carries the grid's formatting into the sheet.
            Dim columns = grid.DisplayLayout.Bands(0).Columns.Where(Function(c) Not c.Hidden).ToList()
            For i = 0 To columns.Count - 1
                sheet.SetText(startRow, startColumn + i, columns(i).Header.Caption)
            Next
            Dim row = startRow
            For Each gridRow In grid.Rows
                row += 1
                For i = 0 To columns.Count - 1
                    sheet.SetText(row, startColumn + i, gridRow.Cells(columns(i).Key).Text)
                Next
            Next
            ' ExportEnding is the only event this stub raises. The Infragistics exporter also
            ' raises events as it exports each row and cell.
            RaiseEvent ExportEnding(Me, New ExportEndingEventArgs(row))
        End Sub
    End Class

End Namespace
