Imports Infragistics.Win.UltraWinTabControl

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' The assembly attribute runs tests one at a time. Ui's shared Messages list and its timer, which
''' scans every open form, rely on this.
''' </summary>
Public Class StartTests
    <Fact>
    Public Sub MainWindowHasMenuAndEightStepTabsWithTheFirstShown()
        Using f = NewForm()
            Assert.Equal("NORTEMEX Calculator", f.Text)
            Assert.IsType(Of OBLELIN.clsMenuRenderer)(f.NORTEMEXMenu.Renderer)
            Assert.Equal({"Steps", "Language", "Help"}, f.NORTEMEXMenu.Items.Cast(Of ToolStripItem).Select(Function(i) i.Text).ToArray())
            Assert.Equal({"Import Data", "Select Guidelines", "Match Parameters", "Select Index Period",
                          "Calculate WQI", "Calculate CI", "Current Settings", "Export Data"},
                         f.WQIUTC.Tabs.Select(Function(t) t.Text).ToArray())
            ' At start, tab 0 is selected and UltraTabPageControl8 is visible.
            Assert.True(f.WQIUTC.Tabs(0).Selected)
            Assert.True(f.UltraTabPageControl8.Visible)
        End Using
    End Sub

    <Fact>
    Public Sub StepsMenuSelectsEachStepTab()
        Using f = NewForm()
            ' The items are in tab order, so items(i) must select tab i.
            Dim items = {f.ImportDataToolStripMenuItem, f.SelectGuidelinesToolStripMenuItem, f.MatchParametersToolStripMenuItem,
                         f.SelectIndexPeriodToolStripMenuItem, f.CalculateWQIToolStripMenuItem, f.CalculateCIoptionalToolStripMenuItem,
                         f.CurrentSettingsToolStripMenuItem, f.ExportDataToolStripMenuItem}
            ' The indexes come in mixed order, so each click starts from a different tab instead
            ' of simply moving to the next one.
            For Each i In {7, 3, 0, 5, 1, 6, 2, 4}
                items(i).PerformClick()
                Assert.Equal(i, f.WQIUTC.Tabs.IndexOf(f.WQIUTC.SelectedTab))
                ' This checks that the page is really shown, not only that the tab is marked
                ' selected.
                Assert.True(f.WQIUTC.Tabs(i).TabPage.Visible)
            Next
        End Using
    End Sub
End Class
