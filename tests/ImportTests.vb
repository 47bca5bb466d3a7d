''' <summary>
''' Tests how Form1 imports water-quality data. Load drives the Browse button through Run and Click,
''' answers the open dialog with the file, and reads the data grid back as "Station yyyy-MM-dd"
''' strings. Those strings let each case compare row order and content with a single Equal. The
''' cases cover CSV and workbook loads, the sheet dropdown that workbooks add, station headers that
''' only contain the word, dropped blank rows, and the error shown when a header is absent. Run
''' clears Messages, so each check sees only the boxes from that load.
''' </summary>
Public Class ImportTests
    Private Shared Function Load(f As OBLELIN.Form1, file As String) As String()
        Run(f, Sub() Click(f.ImportBrowseFilebtn), Sample(file))
        ' The ISO date format makes text order match date order. For example, "ST-1 2014-01-01"
        ' sorts before "ST-1 2015-01-01".
        Return Enumerable.Range(0, f.dgData.Rows.Count).Select(Function(i) f.dgData.Rows(i).Cells("Station").Text & " " & CDate(f.dgData.Rows(i).Cells("Date").Value).ToString("yyyy-MM-dd")).ToArray()
    End Function

    <Fact>
    Public Sub CsvFillsTheGridSortedByStationThenDate()
        Using f = NewForm()
            Dim rows = Load(f, "wq_data.csv")
            Assert.Equal(16, rows.Length)
            ' The rows equal their own ordinal sort, which proves they are ordered by station and
            ' then by date. The station comes first in each string, and a space sorts before a
            ' digit, so ST-1 still precedes ST-10.
            Assert.Equal(rows.OrderBy(Function(r) r, StringComparer.Ordinal).ToArray(), rows)
            Assert.Equal("Current data file: " & Sample("wq_data.csv"), f.WQIDataTab.Tabs(0).Text)
            Assert.Equal("Input file: " & Sample("wq_data.csv"), f.cursettlbl2.Text)
            Assert.False(f.loadTblDrop.Visible)
            Assert.Empty(Messages)
        End Using
    End Sub

    <Fact>
    Public Sub WorkbooksListTheirSheetsAndSwitchingSheetReloads()
        Using f = NewForm()
            Dim xls = Load(f, "wq_data.xls")
            Assert.Equal(16, xls.Length)
            Dim xlsx = Load(f, "wq_data.xlsx")
            ' The .xls and .xlsx samples hold the same rows, so their lists must match exactly.
            Assert.Equal(xls, xlsx)
            Assert.True(f.loadTblDrop.Visible)
            Dim sheets = CType(f.loadTblDrop.DataSource, String())
            Assert.Equal(2, sheets.Length)
            f.loadTblDrop.SelectedIndex = 1
            Assert.Equal(sheets(1), f.loadTblDrop.Text)
            ' Sheet 1 holds only ST-2 rows, fewer than sheet 0's 16. Going back to index 0 reloads
            ' all 16.
            Assert.InRange(f.dgData.Rows.Count, 1, 15)
            Assert.All(f.dgData.Rows, Sub(r) Assert.Equal("ST-2", r.Cells("Station").Text))
            f.loadTblDrop.SelectedIndex = 0
            Assert.Equal(16, f.dgData.Rows.Count)
        End Using
    End Sub

    <Fact>
    Public Sub HeadersHoldingTheWordStationAreFoundAndBlankRowsDropped()
        Using f = NewForm()
            Dim csv = ExportTests.TempFile("data.csv")
            ' The rows are written out of order. The result must come back sorted, with A before B
            ' and 2014 before 2015.
            File.WriteAllLines(csv, {"Station ID,Date,pH", "B,2014-01-01,7", "A,2015-01-01,8", "A,2014-01-01,6"})
            Assert.Equal({"A 2014-01-01", "A 2015-01-01", "B 2014-01-01"}, Load(f, csv))
            ' A workbook whose first sheet names its station column "Station ID", and whose second
            ' sheet has a blank row between its samples.
            Dim xlsx = ExportTests.TempFile("data.xlsx")
            Dim book As New NPOI.XSSF.UserModel.XSSFWorkbook()
            ' Each inner array is one sheet written as comma text. The empty string becomes a row
            ' with no cells.
            For Each sheet In {({"Station ID,Date,pH", "A,2014-01-01,7"}), ({"Station,Date,pH", "C,2014-01-01,7", "", "C,2015-01-01,8"})}
                Dim target = book.CreateSheet("S" & book.NumberOfSheets)
                For r = 0 To sheet.Length - 1
                    Dim row = target.CreateRow(r)
                    Dim cells = If(sheet(r) = "", {}, sheet(r).Split(","c))
                    For c = 0 To cells.Length - 1
                        row.CreateCell(c).SetCellValue(cells(c))
                    Next
                Next
            Next
            Using stream As New FileStream(xlsx, FileMode.Create)
                book.Write(stream)
            End Using
            ' Only the first sheet loads, until the dropdown changes.
            Assert.Equal({"A 2014-01-01"}, Load(f, xlsx))
            Assert.Empty(Messages)
            f.loadTblDrop.SelectedIndex = 1
            ' Two C rows from three written lines show that the blank row was dropped.
            Assert.Equal({"C", "C"}, f.dgData.Rows.Select(Function(r) r.Cells("Station").Text).ToArray())
        End Using
    End Sub

    <Fact>
    Public Sub FileWithoutStationHeaderIsReported()
        Using f = NewForm()
            Load(f, "wq_data_no_station.csv")
            ' Exactly one box is shown, so the error is reported once.
            Assert.Equal({"Station or Date column header is absent"}, Messages)
            Assert.True(f.lblinpErr.Visible)
            Assert.Equal("Station or Date column header is absent", f.lblinpErr.Text)
            Assert.Equal(Color.OrangeRed, f.lblinpErr.ForeColor)
        End Using
    End Sub
End Class
