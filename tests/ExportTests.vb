Imports OBLELIN

''' <summary>
''' Tests that export grids to workbooks or CSV and read the written files back.
''' </summary>
Public Class ExportTests
    ''' <summary>
    ''' Each call makes a new folder under the temp path, named by a GUID, so tests never share or
    ''' overwrite a file. Only the path is returned; the file itself is not created.
    ''' </summary>
    Friend Shared Function TempFile(name As String) As String
        Dim dir = Path.Combine(Path.GetTempPath(), "oblelin-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(dir)
        Return Path.Combine(dir, name)
    End Function

    ''' <summary>
    ''' The reader is chosen by extension: the binary reader for .xls and the OpenXML reader for any
    ''' other file. With the first row used as column names, each sheet becomes a DataTable whose
    ''' columns carry the sheet's headers.
    ''' </summary>
    Friend Shared Function ReadBook(file As String) As DataSet
        Using stream = System.IO.File.OpenRead(file)
            Dim reader = If(file.EndsWith(".xls"), Excel.ExcelReaderFactory.CreateBinaryReader(stream), Excel.ExcelReaderFactory.CreateOpenXmlReader(stream))
            reader.IsFirstRowAsColumnNames = True
            Dim book = reader.AsDataSet()
            reader.Close()
            Return book
        End Using
    End Function

    ''' <summary>
    ''' A DBNull cell becomes "", which is why blank cells compare equal to "".
    ''' </summary>
    Private Shared Function Cells(t As DataTable, row As Integer) As String()
        Return t.Rows(row).ItemArray.Select(Function(v) v.ToString()).ToArray()
    End Function

    <Fact>
    Public Sub ExportedGuidelinesLoadBackWithTheSameRows()
        Using f = GuidelineTests.Loaded("wq_data.xlsx", "guidelines.csv")
            Dim file = TempFile("Guidelines.xlsx")
            ' The path given to Run is the file the export writes, and the browse below reads that
            ' same file back.
            Run(f, Sub() Click(f.ExportUsrGLbtn), file)
            ' Six columns of each row are joined with "|" before the round trip; only these
            ' columns are compared afterwards.
            Dim before = f.dgGL.Rows.Select(Function(r) String.Join("|", {"PARAMETER_ID", "EXCEED_IF", "LOWER_LIMIT", "UPPER_LIMIT", "HARDNESS_LOWER", "SEASON_START"}.Select(Function(k) r.Cells(k).Text))).ToArray()
            Run(f, Sub() Click(f.BrowseGLbtn), file)
            Assert.Empty(Messages)
            Assert.Equal("CHECK", f.dgGL.DisplayLayout.Bands(0).Columns(0).Key)
            Assert.Equal(before, f.dgGL.Rows.Select(Function(r) String.Join("|", {"PARAMETER_ID", "EXCEED_IF", "LOWER_LIMIT", "UPPER_LIMIT", "HARDNESS_LOWER", "SEASON_START"}.Select(Function(k) r.Cells(k).Text))).ToArray())
        End Using
    End Sub

    <Fact>
    Public Sub ExportedParameterMatchingLoadsBack()
        Using f = GuidelineTests.Loaded("wq_data.xlsx", "guidelines.csv")
            ' Select-all is ticked before exporting, so the matching covers every guideline and
            ' leaves three columns unmatched.
            f.GLselectchk.Checked = True
            Dim file = TempFile("ParMatch.xlsx")
            Run(f, Sub() Click(f.ExpPMBtn), file)
            Dim sheet = ReadBook(file).Tables(0)
            Assert.Equal({"UNMATCHED PARAMETER", "temp", "hardness", "nitrate_mg"}, sheet.Columns.Cast(Of DataColumn).Select(Function(c) c.ColumnName).ToArray())
            ' The first sheet row has a blank under UNMATCHED PARAMETER and "Not Matched" under
            ' each unmatched column.
            Assert.Equal({"", "Not Matched", "Not Matched", "Not Matched"}, Cells(sheet, 0))
            Run(f, Sub() Click(f.loadPMbtn), file)
            ' An empty warning label means the file was accepted as a matching file.
            Assert.Equal("", f.lblPMWarn.Text)
            Assert.Equal({"UNMATCHED PARAMETER", "temp", "hardness", "nitrate_mg"}, GuidelineTests.Keys(f.dgPM))
        End Using
    End Sub

    <Fact>
    Public Sub CancellingTheSaveDialogSavesNothing()
        For Each dataFile In {"wq_data.xlsx", "wq_data.csv"}
            ' The file name in the working directory that the export would fall back to. It is
            ' deleted first, so the check below sees only a file written during this run.
            Dim fallback = "WQIResults" & Path.GetExtension(dataFile)
            System.IO.File.Delete(fallback)
            Using f = GuidelineTests.Loaded(dataFile, "guidelines.csv")
                ' A single Nothing answer stands for a cancelled save dialog.
                Run(f, Sub() Click(f.ExpExcelbtn), New String() {Nothing})
                Assert.Empty(Messages)
                Assert.False(System.IO.File.Exists(fallback), fallback)
            End Using
        Next
    End Sub

    ''' <summary>
    ''' Runs the whole pipeline so that every output grid has content: load, tick all guidelines,
    ''' match nitrate_mg to NITRATE, compute over all years, then compute the interval with zero for
    ''' values below detection.
    ''' </summary>
    Private Shared Function Calculated(data As String) As Form1
        Dim f = GuidelineTests.Loaded(data, "guidelines.csv")
        f.GLselectchk.Checked = True
        GuidelineTests.PickInPM(f, "nitrate_mg", "NITRATE")
        f.IndexPeriodOpt.Value = "All Years"
        Run(f, Sub() Click(f.CompWQIbtn))
        f.DetLimitOpt.Value = "Zero"
        Run(f, Sub() Click(f.CIbtn))
        Return f
    End Function

    <Fact>
    Public Sub WorkbookInputGivesOneSheetPerGrid()
        For Each ext In {".xlsx", ".xls"}
            Using f = Calculated("wq_data" & ext)
                Dim file = TempFile("WQIResults" & ext)
                Run(f, Sub() Click(f.ExpExcelbtn), file)
                Assert.All(Messages, Sub(m) Assert.EndsWith("Do you want to create it?", m))
                Dim book = ReadBook(file)
                Assert.Equal({"Data", "Guidelines", "Parameter Matching", "Result Output", "Parameter Output", "Data Output", "Confidence Interval", "CI Data"},
                             book.Tables.Cast(Of DataTable).Select(Function(t) t.TableName).ToArray())
                ' The sample data has 16 rows and the guideline file has 10.
                Assert.Equal(16, book.Tables("Data").Rows.Count)
                Assert.Equal(10, book.Tables("Guidelines").Rows.Count)
                Dim pm = book.Tables("Parameter Matching")
                Assert.Equal("UNMATCHED PARAMETER", pm.Columns(0).ColumnName)
                Assert.Equal("PARAMETER LIST", pm.Rows(1)(0).ToString())
                Assert.Equal("STATUS", pm.Rows(2)(0).ToString())
                Dim result = book.Tables("Result Output")
                ' The first seven cells are station, index period, F1, F2, F3, index and category.
                Assert.Equal({"ST-1", "2013-2016", "100", "33.9", "55.3", "31.2", "Poor"}, Cells(result, 0).Take(7).ToArray())
                Assert.Equal(2, book.Tables("Confidence Interval").Rows.Count)
                Assert.Contains("CADMIUM_GL", book.Tables("Data Output").Columns.Cast(Of DataColumn).Select(Function(c) c.ColumnName))
            End Using
        Next
    End Sub

    <Fact>
    Public Sub CsvInputGivesAllGridsOneUnderAnotherInOneCsvFile()
        Using f = Calculated("wq_data.csv")
            Dim file = TempFile("WQIResults.csv")
            Run(f, Sub() Click(f.ExpExcelbtn), file)
            Dim lines = System.IO.File.ReadAllLines(file)
            Assert.StartsWith("Station,Date,pH,temp,Hardness,NITRATE", lines(0))
            Dim headers = {"CHECK,PARAMETER_ID", "UNMATCHED PARAMETER,temp,hardness", "PARAMETER LIST,Station,Date,pH,temp,Hardness,NITRATE",
                           "Station,Index Period,F1", "Station,Date,pH,NITRATE", "Station,Date,pH_GL,pH,NITRATE_GL", "Station No.,F1", "Station,Date,Year"}
            ' Each search starts just past the previous match, so the headers must appear in this
            ' order, each one below the last. A result of -1 fails the check at > 0.
            Dim at = 0
            For Each h In headers
                at = Array.FindIndex(lines, at + 1, Function(l) l.StartsWith(h))
                Assert.True(at > 0, h)
            Next
            Assert.Contains(lines, Function(l) l.StartsWith("ST-1,2013-2016,100,33.9,55.3,31.2,Poor,"))
        End Using
    End Sub
End Class
