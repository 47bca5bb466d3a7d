Public Class ImportTests
    Private Shared Function Load(f As OBLELIN.Form1, file As String) As String()
        Run(f, Sub() Click(f.ImportBrowseFilebtn), Sample(file))
        Return Enumerable.Range(0, f.dgData.Rows.Count).Select(Function(i) f.dgData.Rows(i).Cells("Station").Text & " " & CDate(f.dgData.Rows(i).Cells("Date").Value).ToString("yyyy-MM-dd")).ToArray()
    End Function

    <Fact>
    Public Sub CsvFillsTheGridSortedByStationThenDate()
        Using f = NewForm()
            Dim rows = Load(f, "wq_data.csv")
            Assert.Equal(16, rows.Length)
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
            Assert.Equal(xls, xlsx)
            Assert.True(f.loadTblDrop.Visible)
            Dim sheets = CType(f.loadTblDrop.DataSource, String())
            Assert.Equal(2, sheets.Length)
            f.loadTblDrop.SelectedIndex = 1
            Assert.Equal(sheets(1), f.loadTblDrop.Text)
            Assert.InRange(f.dgData.Rows.Count, 1, 15)
            Assert.All(f.dgData.Rows, Sub(r) Assert.Equal("ST-2", r.Cells("Station").Text))
            f.loadTblDrop.SelectedIndex = 0
            Assert.Equal(16, f.dgData.Rows.Count)
        End Using
    End Sub

    <Fact>
    Public Sub FileWithoutStationHeaderIsReported()
        Using f = NewForm()
            Load(f, "wq_data_no_station.csv")
            Assert.Equal({"Station or Date column header is absent"}, Messages)
            Assert.True(f.lblinpErr.Visible)
            Assert.Equal("Station or Date column header is absent", f.lblinpErr.Text)
            Assert.Equal(Color.OrangeRed, f.lblinpErr.ForeColor)
        End Using
    End Sub
End Class
