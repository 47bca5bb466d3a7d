Imports Infragistics.Win.UltraWinGrid
Imports OBLELIN

''' <summary>
''' Form-level tests of loading guidelines and matching data columns to guideline parameters.
''' </summary>
Public Class GuidelineTests
    ''' <summary>
    ''' The data file is loaded first and the guideline file second. Each browse click is answered
    ''' with the sample file's path.
    ''' </summary>
    Friend Shared Function Loaded(data As String, guidelines As String) As Form1
        Dim f = NewForm()
        Run(f, Sub() Click(f.ImportBrowseFilebtn), Sample(data))
        Run(f, Sub() Click(f.BrowseGLbtn), Sample(guidelines))
        Return f
    End Function

    ''' <summary>
    ''' The column keys of the grid's first band, in layout order.
    ''' </summary>
    Friend Shared Function Keys(grid As UltraGrid) As String()
        Return grid.DisplayLayout.Bands(0).Columns.Select(Function(c) c.Key).ToArray()
    End Function

    ''' <summary>
    ''' Chooses the drop-down item shown as text in the matching grid's first row. First throws if
    ''' no such item exists.
    ''' </summary>
    Friend Shared Sub PickInPM(f As Form1, column As String, text As String)
        Dim cell = f.dgPM.Rows(0).Cells(column)
        f.dgPM.PickItem(cell, cell.Column.ValueList.ValueListItems.First(Function(i) i.DisplayText = text))
    End Sub

    <Fact>
    Public Sub LoadingGuidelinesShowsThemAndTheUnmatchedColumns()
        For Each file In {"guidelines.csv", "guidelines.xlsx"}
            Using f = Loaded("wq_data.csv", file)
                Assert.Empty(Messages)
                Assert.Equal(10, f.dgGL.Rows.Count)
                Dim check = f.dgGL.DisplayLayout.Bands(0).Columns(0)
                Assert.Equal("CHECK", check.Key)
                Assert.Equal(ColumnStyle.CheckBox, check.Style)
                Dim exceed = f.dgGL.DisplayLayout.Bands(0).Columns("EXCEED_IF")
                Assert.Equal(ColumnStyle.DropDownList, exceed.Style)
                Assert.Contains(exceed.ValueList.ValueListItems, Function(i) i.DisplayText = "CDHARDNESS")
                Assert.Equal("COMPUTE", f.dgGL.Rows(3).Cells("EXCEED_IF").Text)
                Assert.Equal({"UNMATCHED PARAMETER", "temp", "hardness", "nitrate_mg"}, Keys(f.dgPM))
                ' The label counts the columns after UNMATCHED PARAMETER; here those are temp,
                ' hardness and nitrate_mg.
                Assert.Equal("3 parameters did not match!", f.lblUnmatchedParWarn.Text)
                ' Both status grids must agree: Matched is shown on green and Not Matched on
                ' white.
                For Each grid In {f.dgPMAll, f.dgPMAll1}
                    Assert.Equal("Matched", grid.Rows(0).Cells("pH").Text)
                    Assert.Equal(Color.Green, grid.Rows(0).Cells("pH").Appearance.BackColor)
                    Assert.Equal("Not Matched", grid.Rows(0).Cells("Nitrate_mg").Text)
                    Assert.Equal(Color.White, grid.Rows(0).Cells("Nitrate_mg").Appearance.BackColor)
                Next
            End Using
        Next
    End Sub

    <Fact>
    Public Sub AFileWithoutTheGuidelineHeadersIsRefused()
        Using f = Loaded("wq_data.csv", "guidelines_bad.csv")
            Assert.Single(Messages)
            Assert.StartsWith("Error in loading guidelines!", Messages(0))
        End Using
    End Sub

    <Fact>
    Public Sub TickingRerunsTheMatchingOverTheTickedRowsAndSelectAllTicksEveryRow()
        Using f = Loaded("wq_data.csv", "guidelines.csv")
            ' With one row ticked, the matching uses only that guideline, so eight data columns
            ' become unmatched.
            f.dgGL.Rows(0).Cells("CHECK").Value = True
            Assert.Equal({"UNMATCHED PARAMETER", "temp", "hardness", "nitrate_mg", "do", "ammonia", "cadmium", "zinc", "phosphorus"}, Keys(f.dgPM))
            Assert.Equal("8 parameters did not match!", f.lblUnmatchedParWarn.Text)
            ' Select-all ticks every row, which brings the count back to three and switches the
            ' box's text. Unticking clears every row.
            f.GLselectchk.Checked = True
            Assert.Equal("Deselect All Guidelines", f.GLselectchk.Text)
            Assert.All(f.dgGL.Rows, Sub(r) Assert.Equal("True", r.Cells("CHECK").Text))
            Assert.Equal("3 parameters did not match!", f.lblUnmatchedParWarn.Text)
            f.GLselectchk.Checked = False
            Assert.Equal("Select All Guidelines, or", f.GLselectchk.Text)
            Assert.All(f.dgGL.Rows, Sub(r) Assert.Equal("False", r.Cells("CHECK").Text))
        End Using
    End Sub

    <Fact>
    Public Sub PickingAGuidelineRenamesTheDataColumn()
        Using f = Loaded("wq_data.csv", "guidelines.csv")
            f.GLselectchk.Checked = True
            f.WQIUTC.Tabs(2).Selected = True
            ' Picking NITRATE renames the data column, drops it from the unmatched list and marks
            ' it Matched.
            PickInPM(f, "nitrate_mg", "NITRATE")
            Assert.Contains("NITRATE", Keys(f.dgData))
            Assert.DoesNotContain("Nitrate_mg", Keys(f.dgData))
            Assert.Equal({"UNMATCHED PARAMETER", "temp", "hardness"}, Keys(f.dgPM))
            Assert.Equal("Matched", f.dgPMAll.Rows(0).Cells("NITRATE").Text)
            Assert.False(f.lblduplicatecheck.Visible)
            ' pH already exists as a column, so the pick is refused with a warning and temp keeps
            ' its name.
            PickInPM(f, "temp", "pH")
            Assert.True(f.lblduplicatecheck.Visible)
            Assert.Equal("The following parameter already exists in the column header: pH", f.lblduplicatecheck.Text)
            Assert.Contains("temp", Keys(f.dgData))
        End Using
    End Sub

    <Fact>
    Public Sub LoadingAMatchingFileAppliesItsRenames()
        Using f = Loaded("wq_data.csv", "guidelines.csv")
            f.GLselectchk.Checked = True
            f.WQIUTC.Tabs(2).Selected = True
            ' The sample matching file renames columns, so only two remain unmatched.
            Run(f, Sub() Click(f.loadPMbtn), Sample("parmatch.xlsx"))
            Assert.Equal("", f.lblPMWarn.Text)
            Assert.Contains("NITRATE", Keys(f.dgData))
            Assert.Equal("2 parameters did not match!", f.lblUnmatchedParWarn.Text)
            ' A guideline workbook is read but refused as a matching file.
            Run(f, Sub() Click(f.loadPMbtn), Sample("guidelines.xlsx"))
            Assert.Equal("Invalid Parameter Matching file", f.lblPMWarn.Text)
            Assert.True(f.lblPMWarn.Visible)
            Run(f, Sub() Click(f.loadPMbtn), New String() {Nothing})
            Assert.Equal("Please select an Excel Input File", f.lblPMWarn.Text)
            Assert.True(f.lblPMWarn.Visible)
            ' A file with an .xlsx name that is not a workbook raises a message and leaves the
            ' invalid-file warning showing.
            Dim corrupt = ExportTests.TempFile("ParMatch.xlsx")
            File.WriteAllText(corrupt, "not a workbook")
            Run(f, Sub() Click(f.loadPMbtn), corrupt)
            Assert.Equal({"Parameter Match File Opening Error!!"}, Messages)
            Assert.Equal("Invalid Parameter Matching file", f.lblPMWarn.Text)
            Assert.True(f.lblPMWarn.Visible)
        End Using
    End Sub
End Class
