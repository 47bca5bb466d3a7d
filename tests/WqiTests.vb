Imports OBLELIN

Public Class WqiTests
    ''' <summary>Data and guidelines loaded, every guideline ticked, nitrate_mg matched to NITRATE.</summary>
    Friend Shared Function Matched() As Form1
        Dim f = GuidelineTests.Loaded("wq_data.csv", "guidelines.csv")
        ' Ticking the box selects every guideline, which WQI needs before it can be computed.
        f.GLselectchk.Checked = True
        ' The data names nitrate nitrate_mg while the guideline names it NITRATE, so the pair is
        ' set by hand.
        GuidelineTests.PickInPM(f, "nitrate_mg", "NITRATE")
        Return f
    End Function

    Private Shared Function Results(f As Form1) As String()
        ' Each grid row becomes one string of its cells in this fixed order, so one Equal checks a
        ' whole row. An example is "ST-2 2013 14.3 7.1 0.6 90.8 Good 14 1".
        Return f.dgwqi.Rows.Select(Function(r) String.Join(" ", {"Station", "Index Period", "F1", "F2", "F3", "CCME WQI", "WQI Category", "Total Tests", "Number of Failed Tests"}.Select(Function(k) r.Cells(k).Text))).ToArray()
    End Function

    Private Shared Function Periods(f As Form1) As String()
        Return f.loadIndexdrop.Items.Cast(Of Object).Select(Function(i) i.ToString()).ToArray()
    End Function

    <Fact>
    Public Sub IndexPeriodsListTheDataYears()
        Using f = Matched()
            f.IndexPeriodOpt.Value = "One Year"
            ' The data covers 2013 to 2016, which gives four one-year periods. Picking the kind
            ' selects the first period, so the label already reads 2013.
            Assert.Equal({"2013", "2014", "2015", "2016"}, Periods(f))
            Assert.Equal("Index Period: 2013", f.cursettlbl5.Text)
            f.IndexPeriodOpt.Value = "Three Years"
            ' Three-year windows slide by one year, so four years give two windows. Selecting
            ' index 1 moves the label to the second window.
            Assert.Equal({"2013-2015", "2014-2016"}, Periods(f))
            f.loadIndexdrop.SelectedIndex = 1
            Assert.Equal("Index Period: 2014-2016", f.cursettlbl5.Text)
            f.IndexPeriodOpt.Value = "All Years"
            Assert.Equal({"2013-2016"}, Periods(f))
            Assert.Equal("Index Period: 2013-2016", f.cursettlbl5.Text)
        End Using
    End Sub

    <Fact>
    Public Sub CurrentSettingsShowTheFilesThePeriodAndTheMatching()
        Using f = Matched()
            f.IndexPeriodOpt.Value = "All Years"
            f.CurrentSettingsToolStripMenuItem.PerformClick()
            Assert.Equal("Input file: " & Sample("wq_data.csv"), f.cursettlbl2.Text)
            Assert.Equal("Guideline file: " & Sample("guidelines.csv"), f.cursettlbl3.Text)
            Assert.Equal("Index Period: 2013-2016", f.cursettlbl5.Text)
            ' cssc must end above the top of the period label, or it covers the label.
            Assert.True(f.cssc.Bottom <= f.cursettlbl5.Top, "the index period is covered by cssc")
            Assert.True(f.cursettlbl4.Visible)
            Assert.Equal("Parameter Matching", f.cursettlbl4.Text)
            Dim card = f.dgPMAll1.Rows(0)
            ' NITRATE is matched through Matched and is shown green. temp has no guideline and is
            ' shown as Not Matched.
            Assert.Equal("Matched", card.Cells("NITRATE").Text)
            Assert.Equal(Color.Green, card.Cells("NITRATE").Appearance.BackColor)
            Assert.Equal("Not Matched", card.Cells("temp").Text)
            Assert.True(f.dgPMAll1.DisplayLayout.Bands(0).CardView)
        End Using
    End Sub

    <Fact>
    Public Sub UserDefinedPeriodWarnsOfReversedAndOutOfRangeDates()
        Using f = Matched()
            ' The index-period tab is shown first, since a control on a hidden page reports
            ' Visible as False.
            f.WQIUTC.Tabs(3).Selected = True
            f.IndexPeriodOpt.Value = "User Defined Period"
            Assert.True(f.startDtcal.Visible)
            Assert.True(f.enddtcal.Visible)
            Assert.False(f.loadIndexdrop.Visible)
            ' The end date is set first, so setting the start date to 2015-01-01 after an end of
            ' 2014-01-01 triggers the reversed-date warning.
            f.enddtcal.Value = #2014-01-01#
            f.startDtcal.Value = #2015-01-01#
            Assert.Equal("Start Date cannot be greater than End Date", f.datewarninglbl.Text)
            ' 2012-01-01 comes before the first data year, 2013, so it is out of range. 2013-06-01
            ' lies inside the range and clears both warnings.
            f.startDtcal.Value = #2012-01-01#
            Assert.Equal("Start date is out of range", f.datewarninglbl1.Text)
            f.startDtcal.Value = #2013-06-01#
            Assert.Equal("", f.datewarninglbl.Text)
            Assert.Equal("", f.datewarninglbl1.Text)
            ' 2017-01-01 is past 2016, the last year with data.
            f.enddtcal.Value = #2017-01-01#
            Assert.Equal("End date is out of range", f.datewarninglbl1.Text)
        End Using
    End Sub

    <Fact>
    Public Sub CalculatesTheIndexPerStationForEachPeriodKind()
        Using f = Matched()
            f.IndexPeriodOpt.Value = "All Years"
            Run(f, Sub() Click(f.CompWQIbtn))
            Assert.Empty(Messages)
            ' Across all years each station has 56 tests, which is 14 per year times 4 years. ST-1
            ' failed 19 of them and ST-2 failed 5.
            Assert.Equal({"ST-1 2013-2016 100 33.9 55.3 31.2 Poor 56 19", "ST-2 2013-2016 57.1 8.9 1.6 66.6 Fair 56 5"}, Results(f))

            f.IndexPeriodOpt.Value = "One Year"
            Run(f, Sub() Click(f.CompWQIbtn))
            Assert.Equal({"ST-1 2013 57.1 28.6 40.2 56.4 Marginal 14 4", "ST-2 2013 14.3 7.1 0.6 90.8 Good 14 1"}, Results(f))

            f.IndexPeriodOpt.Value = "Three Years"
            ' This selects the second window, 2014-2016. Its 42 tests are 14 times 3 years.
            f.loadIndexdrop.SelectedIndex = 1
            Run(f, Sub() Click(f.CompWQIbtn))
            Assert.Equal({"ST-1 2014-2016 100 35.7 58.8 29.9 Poor 42 15", "ST-2 2014-2016 42.9 9.5 2 74.6 Fair 42 4"}, Results(f))

            f.IndexPeriodOpt.Value = "User Defined Period"
            f.startDtcal.Value = #2014-01-01#
            f.enddtcal.Value = #2016-07-07#
            Run(f, Sub() Click(f.CompWQIbtn))
            ' Only F1 through the index are compared, because Skip(2) drops the station and
            ' period. Cutting at 2016-07-07 changes ST-1's figures from the 2014-2016 run but
            ' leaves ST-2's unchanged.
            Assert.Equal({"100 25.7 46.2 34.7", "42.9 9.5 2 74.6"}, Results(f).Select(Function(r) String.Join(" ", r.Split(" "c).Skip(2).Take(4))).ToArray())
        End Using
    End Sub

    <Fact>
    Public Sub ParameterAndDataOutputsAreColouredByFailure()
        Using f = Matched()
            f.IndexPeriodOpt.Value = "All Years"
            Run(f, Sub() Click(f.CompWQIbtn))
            Dim par = f.dgParOutput
            ' Row 3 holds each parameter's failed percentage, coloured by value: 12.5 is green,
            ' 37.5 is yellow and 50 is red.
            Dim pct = par.Rows(3)
            Assert.Equal("Percent Failed", pct.Cells(0).Text)
            Assert.Equal("12.5", pct.Cells("pH").Text)
            Assert.Equal(Color.Green, pct.Cells("pH").Appearance.BackColor)
            Assert.Equal("50", pct.Cells("ZINC").Text)
            Assert.Equal(Color.Red, pct.Cells("ZINC").Appearance.BackColor)
            Assert.Equal("37.5", pct.Cells("AMMONIA").Text)
            Assert.Equal(Color.Yellow, pct.Cells("AMMONIA").Appearance.BackColor)
            ' temp has no guideline, so its column is hidden. NITRATE is matched, so its column
            ' stays visible.
            Assert.True(par.DisplayLayout.Bands(0).Columns("temp").Hidden)
            Assert.False(par.DisplayLayout.Bands(0).Columns("NITRATE").Hidden)

            Dim data = f.dgDataOutput
            ' The _GL columns hold the guideline applied to each sample. pH shows its range as
            ' text.
            Assert.Equal("6.5 - 9", data.Rows(3).Cells("pH_GL").Text)
            Assert.Equal("13", data.Rows(3).Cells("NITRATE_GL").Text)
            Assert.Equal("6.5", data.Rows(3).Cells("DO_GL").Text)
            Assert.Equal("0.019", data.Rows(3).Cells("AMMONIA_GL").Text)
            Assert.Equal("50", data.Rows(3).Cells("ZINC_GL").Text)
            ' The phosphorus guideline is 0.03 in row 3 but 0.05 in row 2, so it is looked up for
            ' each sample row.
            Assert.Equal("0.03", data.Rows(3).Cells("PHOSPHORUS_GL").Text)
            Assert.Equal("0.05", data.Rows(2).Cells("PHOSPHORUS_GL").Text)
            ' The cadmium guideline is computed as 10^(0.83·log10(150) − 2.46) and rounded to 6
            ' places. That gives 0.83·2.176 − 2.46 ≈ −0.654, which is about 0.2219.
            Assert.Equal(Math.Round(10 ^ (0.83 * Math.Log10(150) - 2.46), 6).ToString(), data.Rows(3).Cells("CADMIUM_GL").Text)
            ' The cells differ in state: row 3's pH is gray, row 0's pH has no colour set, and row
            ' 3's AMMONIA is red.
            Assert.Equal(Color.Gray, data.Rows(3).Cells("pH").Appearance.BackColor)
            Assert.Equal(Color.Empty, data.Rows(0).Cells("pH").Appearance.BackColor)
            Assert.Equal(Color.Red, data.Rows(3).Cells("AMMONIA").Appearance.BackColor)
            Assert.Equal(Color.Gray, data.Rows(3).Cells("NITRATE").Appearance.BackColor)
        End Using
    End Sub
End Class
