Imports OBLELIN

''' <summary>
''' Tests for CalculatedGL that run small hand-built tables through it and check the guideline
''' columns and index results it fills in.
''' </summary>
Public Class CalculatedGLTests
    ''' <summary>
    ''' Every column is typed String, so values such as "&lt;1" or an empty cell reach the
    ''' calculation exactly as written.
    ''' </summary>
    Private Shared Function Table(ParamArray columns As String()) As DataTable
        Dim t As New DataTable
        For Each c In columns
            t.Columns.Add(c, GetType(String))
        Next
        Return t
    End Function

    ''' <summary>Runs one station through the steps in the order ComputeWQIByGL calls them.</summary>
    Private Shared Function Calculate(data As DataTable, guidelines As DataTable) As CalculatedGL
        Dim calGL As New CalculatedGL
        calGL.ClearGL()
        calGL.ClearResult()
        calGL.SpecialGL = guidelines
        calGL.ClearData()
        calGL.Indata = data
        calGL.CopyInputData()
        calGL.ComputeCalculatedGL()
        calGL.StationName = "S"
        calGL.PassFail()
        calGL.CompParData()
        calGL.MergeParamTable()
        calGL.MergeDataTable()
        calGL.MergeDataTableCopy()
        calGL.MergeResultTable()
        calGL.MergeLogicTable()
        Return calGL
    End Function

    ''' <summary>
    ''' The eight headers of a guideline table; each guideline row below passes its values in this
    ''' order.
    ''' </summary>
    Private Shared ReadOnly GuidelineColumns As String() = {"PARAMETER_ID", "EXCEED_IF", "LOWER_LIMIT", "UPPER_LIMIT", "HARDNESS_LOWER", "HARDNESS_UPPER", "SEASON_START", "SEASON_FINISH"}

    <Fact>
    Public Sub EveryPhAndHardnessDependentKindGivesItsGuideline()
        ' Each key is an EXCEED_IF kind. Its three values are the guidelines expected for the
        ' three data rows in order: pH 6.0 with hardness 100, pH 7.5 with 200, and pH 8.0 with 50.
        Dim expected As New Dictionary(Of String, String()) From {
            {"PHDEPENDBC", {"0.020445", "0.05", "0.05"}},
            {"PHDEPENDCCME", {"0.005", "0.1", "0.1"}},
            {"MB PH DEPENDANT", {"6.948792", "4.363984", "2.433582"}},
            {"CDHARDNESS", {"0.158489", "0.281744", "0.089155"}},
            {"AB CDHARDNESS", {"2.133185", "4.315743", "1.05439"}},
            {"MB CDHARDNESS", {"0.245996", "0.397998", "0.151892"}},
            {"CUHARDNESS", {"2.364768", "4", "2"}},
            {"MB CUHARDNESS", {"9.328908", "16.867896", "5.159417"}},
            {"NIHARDNESS", {"95.576705", "150", "25"}},
            {"MB NIHARDNESS", {"52.163028", "93.763579", "29.0196"}},
            {"PBHARDNESS", {"3.181591", "7", "1"}},
            {"MB PBHARDNESS", {"3.181592", "7.688748", "1.316538"}},
            {"ZNHARDNESS", {"15", "90", "7.5"}},
            {"MB ZNHARDNESS", {"119.816415", "215.565392", "66.596838"}}}
        ' One parameter column per kind, P0, P1 and so on, so each kind fills its own _GL column
        ' and no two kinds share a guideline.
        Dim names = expected.Keys.Select(Function(k, i) "P" & i).ToArray()
        Dim data = Table({"Station", "Date", "pH", "Hardness"}.Concat(names).ToArray())
        For Each r In {({"6.0", "100"}), ({"7.5", "200"}), ({"8.0", "50"})}
            ' Every measurement is the same 0.001, so only pH and Hardness differ between rows,
            ' and the guideline differences come from them alone.
            data.Rows.Add({"S", "2015-06-01", r(0), r(1)}.Concat(names.Select(Function(n) "0.001")).Cast(Of Object).ToArray())
        Next
        Dim guidelines = Table(GuidelineColumns)
        For i = 0 To names.Length - 1
            ' Limits, hardness bounds and season are left blank, so each guideline comes from its
            ' kind and the row's pH and hardness.
            guidelines.Rows.Add(names(i), expected.Keys(i), "", "", "", "", "", "")
        Next
        ' Vlist offers exactly these kinds and the ones the sample guidelines use.
        Assert.Equal(expected.Keys.Concat({"<", ">", "<>", "HARDNESS", "SEASON", "COMPUTE"}).OrderBy(Function(k) k),
                     New CalculatedGL().Vlist().ValueListItems.Select(Function(i) i.DisplayText).OrderBy(Function(k) k))

        ' DataOutput holds a name_GL column for each parameter, with one value per data row, in
        ' the data's row order.
        Dim output = Calculate(data, guidelines).DataOutput
        For i = 0 To names.Length - 1
            Dim column = names(i) & "_GL"
            Assert.Equal(expected.Values(i), output.Rows.Cast(Of DataRow).Select(Function(r) r(column).ToString()).ToArray())
        Next
    End Sub

    <Fact>
    Public Sub IndexFactorsFollowTheFailedParametersTestsAndExcursions()
        ' A: upper limit 10; B: lower limit 4; C: range 1 - 3; D has no guideline and is not tested.
        Dim data = Table("Station", "Date", "A", "B", "C", "D")
        data.Rows.Add("S", "2015-01-01", "20", "5", "2", "9")
        data.Rows.Add("S", "2015-02-01", "5", "2", "6", "9")
        ' B's empty cell gives no test, so B has two tests and the total is 8, not 9. D has no
        ' guideline, so 3 variables are tested.
        data.Rows.Add("S", "2015-03-01", "<1", "", "0.5", "9")
        Dim guidelines = Table(GuidelineColumns)
        guidelines.Rows.Add("A", ">", "", "10", "", "", "", "")
        guidelines.Rows.Add("B", "<", "4", "", "", "", "", "")
        guidelines.Rows.Add("C", "<>", "1", "3", "", "", "", "")
        Dim result = Calculate(data, guidelines).ResultOutput.Rows(0)
        ' Tests: A 20 (ratio 2), 5, <1 (below detection: passed); B 5, 2 (ratio 2); C 2, 6 (ratio 2),
        ' 0.5 (ratio 2). 8 tests, 4 failed, excursions 1 each: nse 0.5.
        Assert.Equal("100", result("F1"))
        Assert.Equal("50", result("F2"))
        Assert.Equal("33.3", result("F3"))
        ' F3 = 0.5 / (0.01 × 0.5 + 0.01) = 33.3. The index is 100 − √(100² + 50² + 33.3²) / 1.732
        ' = 100 − 116.67 / 1.732 ≈ 32.6, which falls in Poor.
        Assert.Equal(Math.Round(100 - Math.Sqrt(100 ^ 2 + 50 ^ 2 + (0.5 / 0.015) ^ 2) / 1.732, 1).ToString(), result("CCME WQI"))
        Assert.Equal("Poor", result("WQI Category"))
        Assert.Equal("8", result("Total Tests"))
        Assert.Equal("4", result("Number of Failed Tests"))
        ' The "<1" for A is counted here, and it passes rather than failing.
        Assert.Equal("1", result("Number of Less than Detected"))
        Assert.Equal("3", result("Actual Variables Tested"))
    End Sub

    <Fact>
    Public Sub SeasonsAcrossTheNewYearAndAmmoniaWithoutTemperatureGetTheirGuidelines()
        Dim data = Table("Station", "Date", "pH", "temp", "P", "AMMONIA")
        data.Rows.Add("S", "2015-12-15", "7.0", "", "0.04", "1")
        data.Rows.Add("S", "2015-02-10", "7.0", "10", "0.06", "1")
        Dim guidelines = Table(GuidelineColumns)
        ' The season runs from November to March across the new year. Both the December and the
        ' February rows are expected to get 0.05, although the season's dates fall in 2000 and the
        ' samples in 2015.
        guidelines.Rows.Add("P", "SEASON", "", "0.05", "", "", "2000-11-01", "2000-03-31")
        guidelines.Rows.Add("AMMONIA", "COMPUTE", "", "0.019", "", "", "", "")
        Dim output As DataTable = Nothing
        ' The calculation runs through Run on a fresh form, and the check that follows requires
        ' that no message was recorded.
        Using f = NewForm()
            Run(f, Sub() output = Calculate(data, guidelines).DataOutput)
        End Using
        Assert.Empty(Messages)
        Assert.Equal({"0.05", "0.05"}, output.Rows.Cast(Of DataRow).Select(Function(r) r("P_GL").ToString()).ToArray())
        ' Without a temperature the fraction falls back to 1.81.
        Assert.Equal("0.019", output.Rows(0)("AMMONIA_GL").ToString())
        Assert.Equal("1.81", output.Rows(0)("AMMONIA").ToString())
    End Sub

    <Fact>
    Public Sub AMeasuredZeroUnderALowerLimitAddsTheLimitAsItsExcursion()
        ' B: lower limit 4; C: range 1 - 3. Each fails once with a zero: excursions 4 and 1 in 4 tests.
        Dim data = Table("Station", "Date", "B", "C")
        data.Rows.Add("S", "2015-01-01", "0", "2")
        data.Rows.Add("S", "2015-02-01", "5", "0")
        Dim guidelines = Table(GuidelineColumns)
        guidelines.Rows.Add("B", "<", "4", "", "", "", "", "")
        guidelines.Rows.Add("C", "<>", "1", "3", "", "", "", "")
        Dim result = Calculate(data, guidelines).ResultOutput.Rows(0)
        ' The excursions are 4 for B's zero and 1 for C's zero, so nse = 5 / 4 = 1.25. Then F3 =
        ' 1.25 / 0.0225 = 55.6, and the index is 100 − √(100² + 50² + 55.6²) / 1.732 ≈ 27.9.
        Assert.Equal("55.6", result("F3"))
        Assert.Equal(Math.Round(100 - Math.Sqrt(100 ^ 2 + 50 ^ 2 + (1.25 / 0.0225) ^ 2) / 1.732, 1).ToString(), result("CCME WQI"))
    End Sub
End Class
