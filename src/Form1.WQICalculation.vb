' Runs the guideline-based water quality index for every station and shows the results in three
' grids. ComputeWQIByGL filters the rows of inp.AddYear to one station and the chosen period, then
' runs the calGL steps in a fixed order so that each station's output is merged into
' ParameterOutput, DataOutput, ResultOutput and LogicOutput. After binding, RemoveExtradgParam and
' RemoveExtradgDatOut hide every column whose key is not marked "Matched" in the first row of
' dgPMAll, and ChangeGridColor colours cells from the LogicOutput flags and from the "Percent
' Failed" row. The parameter-matching grids are rebuilt from pm only at the end, so the column
' visibility above is based on dgPMAll as it was before this run.
Option Strict Off
Option Explicit On

Imports System.IO
Imports Infragistics.Documents.Excel
Imports System.Drawing
Imports System.Math
Imports Infragistics.Win.UltraWinGrid.ExcelExport
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinTabControl
Imports System.Drawing.Printing 'Printing stuff here

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Region "Cells Color Changes"
    ''' <summary>
    ''' Colours dgDataOutput by position: the flag at LogicOutput row r, column c sets the colour of
    ''' grid row r, cell c, so both must keep the same row and column order. Any other value leaves
    ''' the cell's colour unchanged.
    ''' </summary>
    Private Sub ChangeGridColor()
        Dim dtPassFailDetail As New DataTable
        ' The new DataTable is discarded at once; the variable just refers to calGL.LogicOutput.
        dtPassFailDetail = calGL.LogicOutput
        'Change color for Data grid if the data are failed.

        For col As Integer = 0 To dtPassFailDetail.Columns.Count - 1
            '*********************************
            For row As Integer = 0 To dtPassFailDetail.Rows.Count - 1
                ' The flags are compared as exact text, giving three bands: under 10 gray, 10 to
                ' 25 yellow, over 25 red.
                If dtPassFailDetail.Rows(row).Item(col).ToString = "Less10failed" Then
                    dgDataOutput.Rows(row).Cells(col).Appearance.BackColor =
                                                                 Color.Gray
                ElseIf dtPassFailDetail.Rows(row).Item(col).ToString = "10to25failed" Then
                    dgDataOutput.Rows(row).Cells(col).Appearance.BackColor =
                                                                 Color.Yellow
                ElseIf dtPassFailDetail.Rows(row).Item(col).ToString = "More25failed" Then
                    dgDataOutput.Rows(row).Cells(col).Appearance.BackColor =
                                                             Color.Red
                End If
            Next row
        Next col
        '**************
        'Change color in parameter output grid: <= 25 green, between 25 and 50 yellow, else red
        For I As Integer = 0 To dgParOutput.Rows.Count - 1

            ' Both the English and the French label are checked, so the row is found in either
            ' interface language.
            If dgParOutput.Rows(I).Cells(0).Text = "Percent Failed" Or dgParOutput.Rows(I).Cells(0).Text = _
                                    "Pourcentage raté" Then

                For J As Integer = 0 To dgParOutput.DisplayLayout.Bands(0).Columns.Count - 1
                    ' IsNumeric skips the label cell and blank cells, so the numeric comparisons
                    ' below only see convertible text.
                    If IsNumeric(dgParOutput.Rows(I).Cells(J).Text) Then

                        ' With Option Strict Off, the cell text is converted to a number for the
                        ' comparison: "25" is green, "30" is yellow, and exactly "50" falls
                        ' through to red.
                        If dgParOutput.Rows(I).Cells(J).Text <= 25 Then
                            dgParOutput.Rows(I).Cells(J).Appearance.BackColor = Color.Green

                        ElseIf (dgParOutput.Rows(I).Cells(J).Text > 25 And _
                            dgParOutput.Rows(I).Cells(J).Text < 50) Then
                            dgParOutput.Rows(I).Cells(J).Appearance.BackColor = Color.Yellow
                        Else
                            dgParOutput.Rows(I).Cells(J).Appearance.BackColor = Color.Red
                        End If
                    End If
                Next J
            End If
        Next I
    End Sub

#End Region


#Region "Hide the unnecessary columns"
#Region "dgParOutput"
    ''' <summary>
    ''' Hides every column of dgParOutput except Station, then shows each column whose key is a
    ''' column of dgPMAll with "Matched" in row 0. It needs a "Station" column and at least one row
    ''' in dgPMAll.
    ''' </summary>
    Private Sub RemoveExtradgParam()
        Dim lookup_column As String
        'Before use the FixedHeaderIndicator property to denote the fixed headers, the UseFixedHeaders 
        'property of the DisplayLayout object needs to be set to true
        dgParOutput.DisplayLayout.UseFixedHeaders = True
        ' UseFixedHeaders is set first because the indicator and the Fixed header below only take
        ' effect once it is on.
        dgParOutput.DisplayLayout.Override.FixedHeaderIndicator = FixedHeaderIndicator.Button
        'Now fix the Column Header to the leftmost edge of the grid
        dgParOutput.DisplayLayout.Bands(0).Columns("Station").Header.Fixed = True

        For I As Integer = 0 To dgParOutput.DisplayLayout.Bands(0).Columns.Count - 1
            lookup_column = dgParOutput.DisplayLayout.Bands(0).Columns(I).Key
            ' ToLower makes the Station test case-insensitive, unlike the key match further down,
            ' which uses plain string equality.
            If lookup_column.ToLower <> "station" Then
                dgParOutput.DisplayLayout.Bands(0).Columns(I).Hidden = True
            End If
        Next I

        For I As Integer = 0 To dgPMAll.DisplayLayout.Bands(0).Columns.Count - 1
            lookup_column = dgPMAll.DisplayLayout.Bands(0).Columns(I).Key
            ' Only the first row of dgPMAll holds the match state; only the value "Matched" makes
            ' a column visible.
            If dgPMAll.Rows(0).Cells(lookup_column).Value = "Matched" Then
                For J As Integer = 0 To dgParOutput.DisplayLayout.Bands(0).Columns.Count - 1
                    Dim word As String = dgParOutput.DisplayLayout.Bands(0).Columns(J).Key
                    If lookup_column = word Then
                        dgParOutput.DisplayLayout.Bands(0).Columns(J).Hidden = False
                    End If
                Next J
            End If
        Next I
    End Sub
#End Region

#Region "dgDataOutput"
    ''' <summary>
    ''' Hides all columns of dgDataOutput, then shows each matched column together with its left
    ''' neighbour when that neighbour's key contains "_GL". For example, with columns "pH_GL" and
    ''' "pH" and "pH" matched, both are shown.
    ''' </summary>
    Private Sub RemoveExtradgDatOut()
        Dim lookup_column As String
        For I As Integer = 0 To dgDataOutput.DisplayLayout.Bands(0).Columns.Count - 1
            lookup_column = dgDataOutput.DisplayLayout.Bands(0).Columns(I).Key
            dgDataOutput.DisplayLayout.Bands(0).Columns(I).Hidden = True
        Next I

        For I As Integer = 0 To dgPMAll.DisplayLayout.Bands(0).Columns.Count - 1
            lookup_column = dgPMAll.DisplayLayout.Bands(0).Columns(I).Key
            If dgPMAll.Rows(0).Cells(lookup_column).Value = "Matched" Then
                For J As Integer = 0 To dgDataOutput.DisplayLayout.Bands(0).Columns.Count - 1
                    Dim word As String = dgDataOutput.DisplayLayout.Bands(0).Columns(J).Key
                    If lookup_column = word Then
                        ' Column 0 has no left neighbour, so it is shown on its own, which avoids
                        ' reading Columns(-1).
                        If J = 0 Then
                            dgDataOutput.DisplayLayout.Bands(0).Columns(J).Hidden = False
                        ElseIf InStr(dgDataOutput.DisplayLayout.Bands(0).Columns(J - 1).Key, "_GL") <> 0 Then
                            dgDataOutput.DisplayLayout.Bands(0).Columns(J - 1).Hidden = False
                            dgDataOutput.DisplayLayout.Bands(0).Columns(J).Hidden = False
                        Else
                            dgDataOutput.DisplayLayout.Bands(0).Columns(J).Hidden = False
                        End If
                    End If
                Next J
            End If
        Next I
    End Sub
#End Region
#End Region

#Region "Calculate WQI by Guideline"
    ''' <summary>
    ''' Order of work: reset calGL, load the user guideline, loop over stations for the selected
    ''' period, bind and trim the three output grids, then rebuild the parameter-matching grids from
    ''' pm.
    ''' </summary>
    Private Sub ComputeWQIByGL()
        Dim dtData As DataTable
        Dim season As String = loadIndexdrop.Text
        Dim myarraylist As New ArrayList
        ' Each entry is a station name that becomes one pass of the calculation loop.
        myarraylist = inp.GetUniqueStation()

        ' First we have to clear caldatabase before filling up again.
        calGL.ClearGL()
        ' The guideline and result state is cleared once, before any station runs, so the tables
        ' bound after the loop hold only this run's stations.
        calGL.ClearResult()
        'associate guideline from User guideline
        calGL.SpecialGL = LoadUserGuideline()
        pm.InGdline = calGL.SpecialGL

        'Need to associate indata file from read in file procedure for calculation.
        pm.Indata = inp.InData.Copy

        Dim dtIn As DataTable
        Dim dtIn_gl As DataTable
        Dim dtCopyIn As DataTable
        Dim sStationName As String
        '**********************
        If IndexPeriodOpt.Value <> "" And loadIndexdrop.Text <> "" Then
            ' The period options are compared with both the English and the French text of each
            ' choice.
            Dim OneYear As Boolean = ((IndexPeriodOpt.Value = "One Year") Or _
                        (IndexPeriodOpt.Value = "Une année"))
            If OneYear Then
                '************ display the one year files.************'
                'For each station (only one year for each station). Year are in string.
                For Each sStationName In myarraylist

                    ' First we have to reset caldatabase before filling up again.
                    calGL.ClearData()
                    dtIn = New DataTable
                    dtCopyIn = New DataTable
                    ' The New DataTable above is replaced by the table from inp.AddYear, whose
                    ' Year column the filter below uses.
                    dtCopyIn = inp.AddYear

                    ' IndexPeriod gets the raw selection text, whatever period option is chosen.
                    calGL.IndexPeriod = season
                    ' Doubling single quotes keeps a name like O'Neil valid inside the RowFilter
                    ' literal, while calGL.StationName later gets the name as it is.
                    ' Year is compared as text, so season must equal the Year value exactly.
                    dtCopyIn.DefaultView.RowFilter = "Station = '" & sStationName.Replace("'", "''") & "' AND Year = '" & season & "'"
                    ' ToTable copies only the rows that pass the filter, giving a table for one
                    ' station and one period.
                    dtIn = dtCopyIn.DefaultView.ToTable

                    ' calGL works on a copy, so the filtered table is not shared with it.
                    calGL.Indata = dtIn.Copy

                    ' CopyInputData and ComputeCalculatedGL run before StationName is set, while
                    ' PassFail and the Merge steps run after it, so keep this order when adding
                    ' steps.
                    calGL.CopyInputData()
                    calGL.ComputeCalculatedGL()

                    calGL.StationName = sStationName

                    calGL.PassFail()
                    calGL.CompParData()
                    calGL.MergeParamTable()
                    calGL.MergeDataTable()
                    calGL.MergeDataTableCopy()
                    calGL.MergeResultTable()
                    calGL.MergeLogicTable()
                Next
                '*****************
                dgParOutput.DataSource = Nothing
                ' Clearing DataSource and refreshing before assigning the new table makes the grid
                ' rebind to calGL.ParameterOutput instead of keeping the previous binding.
                dgParOutput.Refresh()
                dgParOutput.DataSource = calGL.ParameterOutput
                dgParOutput.DataBind()

                ' This must follow DataBind because it looks up the bound columns by key.
                RemoveExtradgParam()

                dgDataOutput.DataSource = Nothing
                dgDataOutput.Refresh()
                dgDataOutput.DataSource = calGL.DataOutput
                dgDataOutput.DataBind()

                RemoveExtradgDatOut()
                ' Colouring comes after binding because it indexes dgDataOutput rows and cells
                ' directly.
                ChangeGridColor()

                dgwqi.DataSource = Nothing
                dgwqi.Refresh()
                dgwqi.DataSource = calGL.ResultOutput
                dgwqi.DataBind()


            Else
                '**************Display for three years'  **********'
                Dim ThreeYears As Boolean = ((IndexPeriodOpt.Value = "Three Years") Or _
                       (IndexPeriodOpt.Value = "Chaque trois années"))
                ' The three-year branch differs from the one-year branch only in its row filter,
                ' which uses a year range.
                If ThreeYears Then
                    For Each sStationName In myarraylist
                        ' First we have to reset caldatabase before filling up again.
                        calGL.ClearData()
                        dtData = New DataTable
                        dtIn_gl = New DataTable
                        dtIn_gl = inp.AddYear

                        calGL.IndexPeriod = season

                        ' The season text is read as two four-digit years at positions 0 and 5.
                        ' For example, "2005-2007" keeps Year from '2005' to '2007'. The text
                        ' comparison orders correctly for four-digit years, and a season shorter
                        ' than 9 characters makes Substring throw.
                        dtIn_gl.DefaultView.RowFilter = "Station = '" & sStationName.Replace("'", "''") & "' AND Year >= '" & season.Substring(0, 4) & "' AND Year <= '" & season.Substring(5, 4) & "'"
                        dtData = dtIn_gl.DefaultView.ToTable

                        calGL.Indata = dtData.Copy

                        '*************
                        calGL.CopyInputData()
                        calGL.ComputeCalculatedGL()

                        calGL.StationName = sStationName

                        calGL.PassFail()
                        calGL.CompParData()
                        calGL.MergeParamTable()
                        calGL.MergeDataTable()
                        calGL.MergeDataTableCopy()
                        calGL.MergeResultTable()
                        calGL.MergeLogicTable()
                    Next
                    dgParOutput.DataSource = Nothing
                    dgParOutput.Refresh()
                    dgParOutput.DataSource = calGL.ParameterOutput
                    dgParOutput.DataBind()
                    RemoveExtradgParam()


                    dgDataOutput.DataSource = Nothing
                    dgDataOutput.Refresh()
                    dgDataOutput.DataSource = calGL.DataOutput
                    dgDataOutput.DataBind()
                    RemoveExtradgDatOut()
                    ChangeGridColor()


                    dgwqi.DataSource = Nothing
                    dgwqi.Refresh()
                    dgwqi.DataSource = calGL.ResultOutput
                    dgwqi.DataBind()

                Else
                    'If not ThreeYears, it is for all Years'**************
                    Dim AllYears As Boolean = ((IndexPeriodOpt.Value = "All Years") Or _
                       (IndexPeriodOpt.Value = "Toutes les années"))
                    ' All Years uses the same range filter, so season must hold the full span in
                    ' the same "YYYY?YYYY" form.
                    If AllYears Then
                        ' Loop to show everything.
                        For Each sStationName In myarraylist
                            ' First we have to reset caldatabase before filling up again.
                            calGL.ClearData()
                            dtData = New DataTable
                            dtIn_gl = New DataTable
                            dtIn_gl = inp.AddYear

                            calGL.IndexPeriod = season

                            dtIn_gl.DefaultView.RowFilter = "Station = '" & sStationName.Replace("'", "''") & "' AND Year >= '" & season.Substring(0, 4) & "' AND Year <= '" & season.Substring(5, 4) & "'"
                            dtData = dtIn_gl.DefaultView.ToTable
                            calGL.Indata = dtData.Copy
                            calGL.CopyInputData()
                            calGL.ComputeCalculatedGL()

                            calGL.StationName = sStationName
                            calGL.PassFail()
                            calGL.CompParData()
                            calGL.MergeParamTable()
                            calGL.MergeDataTable()
                            calGL.MergeDataTableCopy()
                            calGL.MergeResultTable()
                            calGL.MergeLogicTable()
                        Next
                        dgParOutput.DataSource = Nothing
                        dgParOutput.Refresh()
                        dgParOutput.DataSource = calGL.ParameterOutput
                        dgParOutput.DataBind()
                        RemoveExtradgParam()


                        dgDataOutput.DataSource = Nothing
                        dgDataOutput.Refresh()
                        dgDataOutput.DataSource = calGL.DataOutput
                        dgDataOutput.DataBind()
                        RemoveExtradgDatOut()
                        ChangeGridColor()

                        dgwqi.DataSource = Nothing
                        dgwqi.Refresh()
                        dgwqi.DataSource = calGL.ResultOutput
                        dgwqi.DataBind()
                    End If
                End If
            End If
        End If

        ' This test sits outside the first If, so the user-defined period runs even when
        ' IndexPeriodOpt or loadIndexdrop is empty.
        Dim StartEndDate As Boolean = ((IndexPeriodOpt.Value = "User Defined Period") Or _
                                (IndexPeriodOpt.Value = "Période définie par l'usager"))

        If StartEndDate Then
            '**************
            For Each sStationName In myarraylist
                ' First we have to reset caldatabase before filling up again.
                calGL.ClearData()
                dtData = New DataTable
                dtIn_gl = New DataTable
                dtIn_gl = inp.AddYear
                calGL.IndexPeriod = season
                'prevent station name include special char....like'.

                dtIn_gl.DefaultView.RowFilter = "Station = '" & sStationName.Replace("'", "''") & "' AND Date >= '" & inp.StartDate.ToString & "' AND Date <= '" & inp.EndDate.ToString & "'"

                ' Here the range comes from inp.StartDate and inp.EndDate rather than season,
                ' though season is still stored in IndexPeriod.
                dtData = dtIn_gl.DefaultView.ToTable

                calGL.Indata = dtData.Copy
                calGL.CopyInputData()
                calGL.ComputeCalculatedGL()

                calGL.StationName = sStationName
                calGL.PassFail()
                calGL.CompParData()
                calGL.MergeParamTable()
                calGL.MergeDataTable()
                calGL.MergeDataTableCopy()
                calGL.MergeResultTable()
                calGL.MergeLogicTable()
            Next
            '*****************
            dgParOutput.DataSource = Nothing
            dgParOutput.Refresh()
            dgParOutput.DataSource = calGL.ParameterOutput
            dgParOutput.DataBind()

            RemoveExtradgParam()

            dgDataOutput.DataSource = Nothing
            dgDataOutput.Refresh()
            dgDataOutput.DataSource = calGL.DataOutput
            dgDataOutput.DataBind()

            RemoveExtradgDatOut()
            ChangeGridColor()

            dgwqi.DataSource = Nothing
            dgwqi.Refresh()
            dgwqi.DataSource = calGL.ResultOutput
            dgwqi.DataBind()

        End If
        '**************
        dgPM.DataSource = Nothing
        dgPM.Refresh()
        dgPM_dt = Nothing
        ' The matching grid is built from scratch after each calculation run.
        dgPM_dt = pm.MatchParameters()
        ' An empty result gets a row added, so row 0 exists for the drop-downs below. Any count
        ' other than one also gets an extra row.
        If dgPM_dt.Rows.Count <> 1 Then
            dgPM_dt.Rows.Add()
        End If
        dgPM.DataSource = dgPM_dt
        dgPM.DataBind()
        'Use drop-down combo box to determine the column matched
        For index As Integer = 0 To (dgPM.Rows.Band.Columns.Count - 1)
            ' Every column becomes a drop-down list that uses pm.LoadVList as its choices.
            dgPM.DisplayLayout.Bands(0).Columns(index).Style = Infragistics.Win.UltraWinGrid.ColumnStyle.DropDownList
            dgPM.DisplayLayout.Bands(0).Columns(index).ValueList = pm.LoadVList
            ' Each column's first-row value is set to "Not Matched", so matching starts over after
            ' every calculation.
            dgPM.Rows(0).Cells(index).Value = "Not Matched"
        Next index

        dgPMAll1.DataSource = Nothing
        dgPMAll1.Refresh()
        ' dgPMAll1 and dgPMAll each get their own call to MatchedUnmatchedPar rather than one
        ' shared table.
        dgPMAll1.DataSource = pm.MatchedUnmatchedPar()
        dgPMAll1.DataBind()

        dgPMAll.DataSource = Nothing
        dgPMAll.Refresh()
        dgPMAll.DataSource = pm.MatchedUnmatchedPar()
        dgPMAll.DataBind()

        ' dgPMAll is recoloured after it is rebound, since rebinding replaces its rows.
        ChangedgPMAllColor()
        ' The warning is given the column count of a new MatchParameters call, not of dgPM_dt.
        ParamMatchWarn(pm.MatchParameters().Columns.Count)


    End Sub

#End Region

End Class
