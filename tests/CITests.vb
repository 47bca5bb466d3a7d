Public Class CITests
    <Fact>
    Public Sub IndexAndRowResampledIntervalOfAKnownTable()
        Dim t As New DataTable
        For Each c In {"Station", "X_GL", "X", "Y_GL", "Y"}
            t.Columns.Add(c)
        Next
        t.Rows.Add("A", "10", "5", "SM 2", "4")
        t.Rows.Add("A", "10", "20", "SM 2", "")
        t.Rows.Add("B", "10", "<1", "1 - 3", "0.5")
        Dim ci As New OBLELIN.CI
        ci.GetCIResult(t, "Z", "EN")
        Dim rows = ci.CIOutputRow.Rows.Cast(Of DataRow).Select(Function(r) String.Join(" ", r.ItemArray)).ToArray()
        ' A: X fails once (excursion 1) in three tests, Y passes: index 62.4; resampling its two rows
        ' gives all-pass (100) and all-fail (13.4) draws, the interval's ends. B: X below detection
        ' counts as 0, Y under its range fails with ratio 2; one row, so the interval is one point.
        Assert.Equal({"A 50 33.3 25 62.4 13.4 - 100", "B 50 50 33.3 54.9 54.9 - 54.9"}, rows)
        Assert.Equal("0", ci.CIInputData.Rows(2)("X"))
    End Sub

    <Fact>
    Public Sub ARatioCellLeftUnfilledCountsAsNoTest()
        Dim t As New DataTable
        For Each c In {"Station", "X_GL", "X"}
            t.Columns.Add(c)
        Next
        t.Rows.Add("A", "SM 2", "0.0")
        t.Rows.Add("A", "SM 2", "1")
        Dim ci As New OBLELIN.CI
        ci.GetCIResult(t, "Z", "EN")
        ' 0.0 under the lower limit gets no ratio, as "0" does; 1 fails with ratio 2: one test.
        Assert.Equal({"A", "100", "100", "50", "13.4"}, ci.CIOutputRow.Rows(0).ItemArray.Take(5).Select(Function(v) v.ToString()).ToArray())
    End Sub

    <Fact>
    Public Sub ComputesTheIndexAndItsIntervalPerStationInR()
        Using f = WqiTests.Matched()
            f.IndexPeriodOpt.Value = "All Years"
            Run(f, Sub() Click(f.CompWQIbtn))
            For Each method In {"Zero", "1/2 The Detection Limit", "Detection Limit"}
                f.DetLimitOpt.Value = method
                Run(f, Sub() Click(f.CIbtn))
                Assert.Empty(Messages)
                Assert.Equal({"Station No.", "F1", "F2", "F3", "WQI", "Confidence Interval"}, GuidelineTests.Keys(f.dgCIRow))
                Assert.Equal({"ST-1", "ST-2"}, f.dgCIRow.Rows.Select(Function(r) r.Cells(0).Text).ToArray())
                Dim cadmium = f.dgCIInputData.Rows(2).Cells("CADMIUM").Text
                Assert.Equal(If(method = "Zero", "0", If(method = "Detection Limit", "0.01", "0.005")), cadmium)
            Next
            f.DetLimitOpt.Value = "Zero"
            Run(f, Sub() Click(f.CIbtn))
            For i = 0 To 1
                Dim ci = f.dgCIRow.Rows(i)
                Dim result = f.dgwqi.Rows(i)
                For Each k In {"F1", "F2", "F3"}
                    Assert.Equal(result.Cells(k).Text, ci.Cells(k).Text)
                Next
                Assert.Equal(result.Cells("CCME WQI").Text, ci.Cells("WQI").Text)
                Dim ends = ci.Cells("Confidence Interval").Text.Split({" - "}, StringSplitOptions.None).Select(Function(s) CDbl(s)).ToArray()
                Assert.InRange(CDbl(ci.Cells("WQI").Text), ends(0), ends(1))
            Next
        End Using
    End Sub
End Class
