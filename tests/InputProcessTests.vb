Imports OBLELIN

Public Class InputProcessTests
    <Fact>
    Public Sub YearListsNeedThreeYearsForAThreeYearWindow()
        Dim inp As New InputProcess
        Dim t As New DataTable
        t.Columns.Add("Station", GetType(String))
        t.Columns.Add("Date", GetType(DateTime))
        t.Rows.Add("B", #2011-05-01#)
        t.Rows.Add("A", #2010-05-01#)
        t.Rows.Add("A", #2011-06-01#)
        inp.InData = t
        Assert.Equal({"2010", "2011"}, inp.OneYearIndex().Cast(Of String).ToArray())
        ' Only two distinct years exist, 2010 and 2011, so no three-year window fits and the list
        ' is empty.
        Assert.Empty(inp.ThreeYearIndex())
        Assert.Equal({"2010-2011"}, inp.AllYearIndex().Cast(Of String).ToArray())
        Assert.Equal({"A", "B"}, inp.GetUniqueStation().Cast(Of String).ToArray())
        ' The row goes into the table that inp already holds, so the next call sees it without
        ' setting InData again.
        t.Rows.Add("A", #2012-01-01#)
        Assert.Equal({"2010-2012"}, inp.ThreeYearIndex().Cast(Of String).ToArray())
        Dim withYear = inp.AddYear()
        Assert.Equal("Year", withYear.Columns(2).ColumnName)
        ' Rows come back ordered by station and then year, not in the order they were added, since
        ' B was added first.
        Assert.Equal({"A 2010", "A 2011", "A 2012", "B 2011"}, withYear.Rows.Cast(Of DataRow).Select(Function(r) r("Station") & " " & r("Year")).ToArray())
    End Sub
End Class
