' Checks each sample value against a guideline, some computed per sample from hardness, pH,
' temperature or date, then turns the pass and fail results into the F1, F2 and F3 factors, the
' index labelled CCME WQI, and summary tables. A caller sets Indata and SpecialGL, then runs
' CopyInputData, ComputeCalculatedGL, PassFail and CompParData in that order, each reading string
' tables the previous step filled. Those tables and shared counters feed SummDataFinalized,
' ResultTable and the Merge methods, which append to output tables that grow across runs until
' ClearResult; ClearData and ClearGL reset counters and guidelines.
Imports Infragistics.Win.UltraWinSchedule
Imports Infragistics.Win
Imports RDotNet
Imports Infragistics.Win.UltraWinGrid
Imports System.Math

Public Class CalculatedGL

    Private Calglfilename, Calgltablename As String
    ''' <summary>
    ''' Guideline rows matched to input columns by PARAMETER_ID; ComputeCalculatedGL reads
    ''' EXCEED_IF, UPPER_LIMIT, LOWER_LIMIT, HARDNESS_LOWER, HARDNESS_UPPER, SEASON_START and
    ''' SEASON_FINISH from them, and leaves a RowFilter on this table's DefaultView.
    ''' </summary>
    Private glspecial As DataTable
    Private inpdat As DataTable
    ''' <summary>
    ''' Per-cell guideline text written by ComputeCalculatedGL: empty when the cell has no
    ''' guideline, one token for an upper limit, SM and a number for a lower limit, or low - high
    ''' for a range. PassFail picks its test from this token count.
    ''' </summary>
    Private tempdat As DataTable
    ''' <summary>
    ''' Starts as a space-stripped copy of the input; PassFail overwrites tested cells with passed,
    ''' Less10failed, 10to25failed or More25failed, and CompParData counts only those four strings.
    ''' </summary>
    Private dtlogic As DataTable
    ''' <summary>
    ''' Season bounds written by ConvertDate and read by IsInRange, so each IsInRange call depends
    ''' on the ConvertDate call made just before it.
    ''' </summary>
    Private startdate As Date
    Private enddate As Date
    ''' <summary>
    ''' Running total of excursions that PassFail adds for every failed test; ComputeF3 divides it
    ''' by totTests.
    ''' </summary>
    Private sumExcursion As Double
    ''' <summary>
    ''' String copies of the input values. After PassFail, indatstr holds bare guideline numbers in
    ''' its _GL columns, while indatstrcopy keeps the full guideline text, including the SM prefix
    ''' of a lower limit.
    ''' </summary>
    Private indatstr, indatstrcopy As DataTable
    Private inputdat As New DataTable
    Private parOut As DataTable
    Private datOut As DataTable
    Private datOutcopy As DataTable
    Private resOut As DataTable
    Private logicOut As DataTable
    Private Station As String
    Private language As String
    Private IndPer As String
    ''' <summary>
    ''' Counts less-than results that had a guideline; PassFail records each of them as passed.
    ''' </summary>
    Private LessThanCount As Integer
    Private lessThandet As Integer
    Private lessThandetSymb As String

    Private nse As Double
    Private totSample As Integer
    ''' <summary>
    ''' Columns that had at least one guideline cell, counted by PassFail.
    ''' </summary>
    Private totVar As Integer
    ''' <summary>
    ''' Columns that had at least one cell with both a guideline and a value, counted once per
    ''' column by PassFail; ComputeF1 divides by it.
    ''' </summary>
    Private totTestedvar As Integer
    ''' <summary>
    ''' Factors cached by ComputeF1, ComputeF2 and ComputeF3; ComputeWQI reads these fields rather
    ''' than computing them again.
    ''' </summary>
    Private f1 As Double
    Private f2 As Double
    Private f3 As Double
    Private wqi As Double
    Private wqicategory As DataTable
    ''' <summary>
    ''' Overall test counts that CompParData adds to; only ClearData sets them back to zero.
    ''' </summary>
    Private totTests, totfailedTests, totpassedTests As Integer

    Private message As String

    ''' <summary>
    ''' Per-column arrays filled by CompParData and indexed by dtlogic's ordinals after PassFail; a
    ''' column with no tests holds N/A in all three.
    ''' </summary>
    Private totpartest As Object()
    Private parfailedtest As Object()
    Private parPercfailed As Object()

    Public Property CheckLanguage() As String
        Get
            Return language
        End Get
        Set(ByVal value As String)
            language = value
        End Set
    End Property
    Public Property StationName() As String
        Get
            Return Station
        End Get
        Set(ByVal value As String)
            Station = value
        End Set
    End Property

    ''' <summary>
    ''' Source samples, one row per sample and one column per parameter. Columns named Hardness,
    ''' date, pH and temp are read by name when a guideline category needs them.
    ''' </summary>
    Public Property Indata() As DataTable
        Get
            Return inpdat
        End Get
        Set(ByVal value As DataTable)
            inpdat = value
        End Set
    End Property
    Public Property glfName() As String
        Get
            Return Calglfilename
        End Get
        Set(ByVal value As String)
            Calglfilename = value
        End Set

    End Property
    Public Property gltName() As String
        Get
            Return Calgltablename
        End Get
        Set(ByVal value As String)
            Calgltablename = value
        End Set

    End Property

    Public Property SpecialGL() As DataTable
        Get
            Return glspecial
        End Get
        Set(ByVal value As DataTable)
            glspecial = value
        End Set
    End Property

    Public Property TempData() As DataTable
        Get
            Return tempdat
        End Get
        Set(ByVal value As DataTable)
            tempdat = value
        End Set
    End Property

    Public Property IndexPeriod() As String
        Get
            Return IndPer
        End Get
        Set(ByVal value As String)
            IndPer = value
        End Set
    End Property

    Public Property SumOfExcusion() As Double
        Get
            Return sumExcursion
        End Get
        Set(value As Double)
            sumExcursion = value
        End Set
    End Property

    Public Property LessThanDetection() As Integer
        Get
            Return lessThandet
        End Get
        Set(value As Integer)
            lessThandet = value
        End Set
    End Property

    ''' <summary>
    ''' PassFail sets this to L whenever it counts a less-than result; ClearData leaves it
    ''' unchanged.
    ''' </summary>
    Public Property LessThanDetectionSymbol() As String
        Get
            Return lessThandetSymb
        End Get
        Set(value As String)
            lessThandetSymb = value
        End Set
    End Property
    Public Property LogicOutput() As DataTable
        Get
            Return logicOut
        End Get
        Set(ByVal value As DataTable)
            logicOut = value
        End Set
    End Property

    Public Property ParameterOutput() As DataTable
        Get
            Return parOut
        End Get
        Set(ByVal value As DataTable)
            parOut = value
        End Set
    End Property
    Public Property DataOutput() As DataTable
        Get
            Return datOut
        End Get
        Set(ByVal value As DataTable)
            datOut = value
        End Set
    End Property
    Public Property ResultOutput() As DataTable
        Get
            Return resOut
        End Get
        Set(ByVal value As DataTable)
            resOut = value
        End Set
    End Property
    Public Property DataOutputCopy() As DataTable
        Get
            Return datOutcopy
        End Get
        Set(ByVal value As DataTable)
            datOutcopy = value
        End Set
    End Property
    ''' <summary>
    ''' Resets the per-run counters and factors. The three arrays are ReDimmed to a single empty
    ''' element until CompParData sizes them. Language, tables and the less-than symbol keep their
    ''' values, and this must run before each new run because CompParData adds onto the totals.
    ''' </summary>
    Public Sub ClearData()
        Station = ""
        IndPer = ""
        message = ""
        f1 = 0
        f2 = 0
        f3 = 0
        wqi = 0
        sumExcursion = 0
        nse = 0
        totSample = 0
        totVar = 0
        totTestedvar = 0
        totTests = 0
        totfailedTests = 0
        totpassedTests = 0
        LessThanCount = 0

        ReDim totpartest(0)
        ReDim parfailedtest(0)
        ReDim parPercfailed(0)

    End Sub
    ''' <summary>
    ''' Replaces every output table with an empty table that has no columns. The Merge methods then
    ''' take their columns from the first table merged in and append rows, so output accumulates
    ''' across runs until this is called again.
    ''' </summary>
    Public Sub ClearResult()
        parOut = Nothing
        parOut = New DataTable

        datOut = Nothing
        datOut = New DataTable

        datOutcopy = Nothing
        datOutcopy = New DataTable

        resOut = Nothing
        resOut = New DataTable

        logicOut = Nothing
        logicOut = New DataTable
    End Sub
    ''' <summary>
    ''' Gives SpecialGL a new empty table, which also drops the RowFilter left on the old table's
    ''' view.
    ''' </summary>
    Public Sub ClearGL()
        glspecial = Nothing
        glspecial = New DataTable
    End Sub
    ''' <summary>
    ''' Builds four string tables with the same column names and row count as Indata. Turning every
    ''' value into a string lets later steps test first characters such as &lt; and compare cells
    ''' with the empty string. This must run before ComputeCalculatedGL, which indexes all four
    ''' tables by the same ordinals as Indata.
    ''' </summary>
    Public Sub CopyInputData()

        tempdat = Nothing
        tempdat = New DataTable

        indatstr = Nothing
        indatstr = New DataTable

        indatstrcopy = Nothing
        indatstrcopy = New DataTable

        dtlogic = Nothing
        dtlogic = New DataTable

        Dim intCols, intRows As Integer
        For intCols = 0 To inpdat.Columns.Count - 1
            Dim columnName As DataColumn = New DataColumn
            columnName.DataType = System.Type.GetType("System.String")
            columnName.ColumnName = Indata.Columns(intCols).ColumnName
            columnName.Caption = Indata.Columns(intCols).ColumnName
            columnName.ReadOnly = False
            columnName.Unique = False
            tempdat.Columns.Add(columnName)
        Next
        For intRows = 0 To inpdat.Rows.Count - 1
            tempdat.Rows.Add()
        Next

        ' Every guideline cell starts empty, and PassFail reads an empty cell as having no
        ' guideline.
        For intCols = 0 To inpdat.Columns.Count - 1
            For intRows = 0 To inpdat.Rows.Count - 1
                tempdat.Rows(intRows)(intCols) = ""
            Next
        Next

        Dim colCounter, rowCounter As Integer
        For colCounter = 0 To inpdat.Columns.Count - 1
            Dim columnName As DataColumn = New DataColumn
            columnName.DataType = System.Type.GetType("System.String")
            columnName.ColumnName = Indata.Columns(colCounter).ColumnName
            columnName.Caption = Indata.Columns(colCounter).ColumnName
            columnName.ReadOnly = False
            columnName.Unique = False
            indatstr.Columns.Add(columnName)
        Next
        For colCounter = 0 To inpdat.Columns.Count - 1
            Dim columnName As DataColumn = New DataColumn
            columnName.DataType = System.Type.GetType("System.String")
            columnName.ColumnName = Indata.Columns(colCounter).ColumnName
            columnName.Caption = Indata.Columns(colCounter).ColumnName
            columnName.ReadOnly = False
            columnName.Unique = False
            indatstrcopy.Columns.Add(columnName)
        Next
        For intRows = 0 To inpdat.Rows.Count - 1
            indatstr.Rows.Add()
            indatstrcopy.Rows.Add()
        Next
        For intCols = 0 To inpdat.Columns.Count - 1
            For intRows = 0 To inpdat.Rows.Count - 1


                ' Dates keep only their date part. Every other value loses all its spaces, so <
                ' 0.5 becomes <0.5 and its first character can be checked later.
                If inpdat.Rows(intRows)(intCols).GetType.Name = "DateTime" Then
                    indatstr.Rows(intRows)(intCols) = CStr(inpdat.Rows(intRows)(intCols).Date)
                    indatstrcopy.Rows(intRows)(intCols) = CStr(inpdat.Rows(intRows)(intCols).Date)
                Else
                    indatstr.Rows(intRows)(intCols) = inpdat.Rows(intRows)(intCols).ToString.Replace(" ", "")
                    indatstrcopy.Rows(intRows)(intCols) = inpdat.Rows(intRows)(intCols).ToString.Replace(" ", "")
                End If
            Next
        Next
        Dim iCol, irRow As Integer
        For iCol = 0 To inpdat.Columns.Count - 1
            Dim columnName As DataColumn = New DataColumn
            columnName.DataType = System.Type.GetType("System.String")
            columnName.ColumnName = Indata.Columns(iCol).ColumnName
            columnName.Caption = Indata.Columns(iCol).ColumnName
            columnName.ReadOnly = False
            columnName.Unique = False
            dtlogic.Columns.Add(columnName)
        Next
        For irRow = 0 To inpdat.Rows.Count - 1
            dtlogic.Rows.Add()
        Next
        Dim iCols, irows As Integer
        For iCols = 0 To inpdat.Columns.Count - 1
            For irows = 0 To inpdat.Rows.Count - 1
                ' The logic table starts with the raw values. Cells that PassFail never tests keep
                ' them, and CompParData ignores any text that is not one of its four result
                ' strings.
                dtlogic.Rows(irows)(iCols) = Indata.Rows(irows)(iCols).ToString.Replace(" ", "")
            Next
        Next

    End Sub
    ''' <summary>
    ''' Fills tempdat with a guideline for every sample in every input column that has rows in
    ''' SpecialGL. The EXCEED_IF text of the first matching guideline row selects the rule. Computed
    ''' rules use the same sample's hardness or pH, and the ammonia rule also rescales the measured
    ''' value. Columns without guideline rows keep empty guideline cells.
    ''' </summary>
    Public Sub ComputeCalculatedGL()

        Dim counterColl, j, k As Integer
        For counterColl = 0 To inpdat.Columns.Count - 1
            For j = 0 To glspecial.Rows.Count - 1


                '### NOT ALL PARAMETERS WILL BE IN THE SPECIAL GUIDELINE TABLE THERE ARE ONLY 23 SO IT IS EXPECTED THAT SOME PARAMETER GUIDELINES REMAIN CONSTANT, REASON WHY THERE IS A NULL "ELSE" VALUE

                If indatstr.Columns(counterColl).ColumnName.ToUpper = glspecial.Rows(j).Item("PARAMETER_ID").ToString.ToUpper Then

                    ' Collects every guideline row of this parameter into glSubset. Single quotes
                    ' are doubled so that a name containing one still parses as a filter literal.
                    ' The filter stays on glspecial's DefaultView after the method returns.
                    glspecial.DefaultView.RowFilter = "PARAMETER_ID = " & "'" & inpdat.Columns(counterColl).ColumnName.ToUpper.Replace("'", "''") & "'"
                    Dim glSubset As DataTable = glspecial.DefaultView.ToTable

                    ' Each sample row is processed on its own, so an error in one row is reported
                    ' and the loop goes on with the next.
                    For k = 0 To inpdat.Rows.Count - 1

                        Try

                            '################################################################## HARDNESS - CATEGORY 1

                            If UCase(glspecial.Rows(j).Item("EXCEED_IF")) = UCase("hardness") Then

                                ' Hardness rule: the guideline is the UPPER_LIMIT of the subset
                                ' row whose hardness band contains this sample's Hardness value.
                                tempdat.Rows(k)(counterColl) = CalculateHardness(indatstr.Rows(k)(counterColl), indatstr.Rows(k).Item("Hardness").ToString.ToLower, glSubset)

                                '################################################################## SEASONAL - CATEGORY 2

                            ElseIf InStr(UCase(glspecial.Rows(j).Item("EXCEED_IF")), UCase("season")) <> 0 Then
                                ' Seasonal rule: the date column's string is converted to Date as
                                ' it is passed, so a value that is not a date throws into the
                                ' Catch below.
                                tempdat.Rows(k)(counterColl) = CalculateSeasonal(indatstr.Rows(k)(counterColl), indatstr.Rows(k).Item("date"), glSubset)

                                '################################################################## AMMONIA - CATEGORY 3
                            ElseIf UCase(glspecial.Rows(j).Item("EXCEED_IF")) = UCase("compute") Then
                                Dim ammoniavalue As String
                                ' Calc_Ammonia runs before the empty-value check; an empty or
                                ' non-numeric pH or temp gives the fraction 1.81. Temperature is
                                ' read from inpdat, where spaces are not removed.
                                ammoniavalue = Calc_Ammonia(indatstr.Rows(k)(counterColl), indatstr.Rows(k).Item("pH").ToString.ToLower, inpdat.Rows(k).Item("temp").ToString.ToLower)
                                ' Only a non-empty value that does not start with l or < is
                                ' multiplied by the fraction, in both value copies, so less-than
                                ' results stay as text. Example: 2 with a fraction of 0.0382
                                ' becomes about 0.0764.
                                If indatstr.Rows(k)(counterColl) <> "" Then
                                    If indatstr.Rows(k)(counterColl).ToString.Substring(0, 1).ToLower <> "l" And indatstr.Rows(k)(counterColl).ToString.Substring(0, 1) <> "<" Then
                                        indatstr.Rows(k)(counterColl) = CStr(CDbl(indatstr.Rows(k)(counterColl) * CDbl(ammoniavalue)))
                                        indatstrcopy.Rows(k)(counterColl) = CStr(CDbl(indatstrcopy.Rows(k)(counterColl) * CDbl(ammoniavalue)))
                                    End If
                                End If
                                ' The guideline itself stays the fixed UPPER_LIMIT; only the
                                ' measured value was rescaled.
                                tempdat.Rows(k)(counterColl) = glspecial.Rows(j).Item("UPPER_LIMIT")

                                '################################################################## EXCEEDENCE CATEGORIES

                                ' LOTS OF DIFFERENT PARAMETER CAN FALL UNDER THIS CATEGORY, EACH HAVE AN UPPER OR LOWER GUIDELINE VALUE OR BOTH.
                                ' THE SAME DISTINCTION FOR UPPER AND LOWER VALUES AS PREVIOUSLY DISCUSSED APPLIES ALSO HERE.
                                '################################################################## LESS THAN - CATEGORY 4

                            ElseIf UCase(glspecial.Rows(j).Item("EXCEED_IF")) = UCase(">") Then
                                ' One token, which PassFail reads as an upper limit.
                                tempdat.Rows(k)(counterColl) = glspecial.Rows(j).Item("UPPER_LIMIT")

                                '################################################################## GREATER THAN - CATEGORY 5

                            ElseIf UCase(glspecial.Rows(j).Item("EXCEED_IF")) = UCase("<") Then
                                ' The SM prefix produces two tokens, and PassFail reads the second
                                ' token as a lower limit.
                                tempdat.Rows(k)(counterColl) = "SM " & glspecial.Rows(j).Item("LOWER_LIMIT")

                                '################################################################## RANGE - CATEGORY 6
                            ElseIf UCase(glspecial.Rows(j).Item("EXCEED_IF")) = UCase("<>") Then
                                ' Three space-separated tokens, which PassFail reads as the lower
                                ' and upper bounds of a range.
                                tempdat.Rows(k)(counterColl) = glspecial.Rows(j).Item("LOWER_LIMIT") & " - " & glspecial.Rows(j).Item("UPPER_LIMIT")

                            ElseIf UCase(glspecial.Rows(j).Item("EXCEED_IF")) = UCase("pHDependBC") Then

                                ' The pH rules below read the sample's pH column and the hardness
                                ' rules read its Hardness column. A non-numeric value in either
                                ' column throws into the Catch.
                                tempdat.Rows(k)(counterColl) = Calc_AlBC(indatstr.Rows(k)(counterColl), indatstr.Rows(k).Item("pH").ToString.ToLower)

                            ElseIf UCase(glspecial.Rows(j).Item("EXCEED_IF")) = UCase("pHDependCCME") Then

                                tempdat.Rows(k)(counterColl) = Calc_AlCCME(indatstr.Rows(k)(counterColl), indatstr.Rows(k).Item("pH").ToString.ToLower)

                            ElseIf UCase(glspecial.Rows(j).Item("EXCEED_IF")) = UCase("MB pH dependant") Then

                                tempdat.Rows(k)(counterColl) = Calc_Ammonia_Mb(indatstr.Rows(k)(counterColl), indatstr.Rows(k).Item("pH").ToString.ToLower)

                            ElseIf UCase(glspecial.Rows(j).Item("EXCEED_IF")) = UCase("CdHardness") Then

                                tempdat.Rows(k)(counterColl) = Calc_Cd(indatstr.Rows(k)(counterColl), indatstr.Rows(k).Item("Hardness").ToString.ToLower)

                            ElseIf UCase(glspecial.Rows(j).Item("EXCEED_IF")) = UCase("AB CdHardness") Then

                                tempdat.Rows(k)(counterColl) = Calc_Cd_Alb(indatstr.Rows(k)(counterColl), indatstr.Rows(k).Item("Hardness").ToString.ToLower)

                            ElseIf UCase(glspecial.Rows(j).Item("EXCEED_IF")) = UCase("MB CdHardness") Then

                                tempdat.Rows(k)(counterColl) = Calc_Cd_Mb(indatstr.Rows(k)(counterColl), indatstr.Rows(k).Item("Hardness").ToString.ToLower)

                            ElseIf UCase(glspecial.Rows(j).Item("EXCEED_IF")) = UCase("CuHardness") Then

                                tempdat.Rows(k)(counterColl) = Calc_Cu(indatstr.Rows(k)(counterColl), indatstr.Rows(k).Item("Hardness").ToString.ToLower)

                            ElseIf UCase(glspecial.Rows(j).Item("EXCEED_IF")) = UCase("MB CuHardness") Then

                                tempdat.Rows(k)(counterColl) = Calc_Cu_Mb(indatstr.Rows(k)(counterColl), indatstr.Rows(k).Item("Hardness").ToString.ToLower)

                            ElseIf UCase(glspecial.Rows(j).Item("EXCEED_IF")) = UCase("NiHardness") Then

                                tempdat.Rows(k)(counterColl) = Calc_Ni(indatstr.Rows(k)(counterColl), indatstr.Rows(k).Item("Hardness").ToString.ToLower)

                            ElseIf UCase(glspecial.Rows(j).Item("EXCEED_IF")) = UCase("MB NiHardness") Then

                                tempdat.Rows(k)(counterColl) = Calc_Ni_Mb(indatstr.Rows(k)(counterColl), indatstr.Rows(k).Item("Hardness").ToString.ToLower)

                            ElseIf UCase(glspecial.Rows(j).Item("EXCEED_IF")) = UCase("PbHardness") Then

                                tempdat.Rows(k)(counterColl) = Calc_Pb(indatstr.Rows(k)(counterColl), indatstr.Rows(k).Item("Hardness").ToString.ToLower)

                            ElseIf UCase(glspecial.Rows(j).Item("EXCEED_IF")) = UCase("MB PbHardness") Then

                                tempdat.Rows(k)(counterColl) = Calc_Pb_Mb(indatstr.Rows(k)(counterColl), indatstr.Rows(k).Item("Hardness").ToString.ToLower)

                            ElseIf UCase(glspecial.Rows(j).Item("EXCEED_IF")) = UCase("ZnHardness") Then

                                tempdat.Rows(k)(counterColl) = Calc_Zn(indatstr.Rows(k)(counterColl), indatstr.Rows(k).Item("Hardness").ToString.ToLower)

                            ElseIf UCase(glspecial.Rows(j).Item("EXCEED_IF")) = UCase("MB ZnHardness") Then

                                tempdat.Rows(k)(counterColl) = Calc_Zn_Mb(indatstr.Rows(k)(counterColl), indatstr.Rows(k).Item("Hardness").ToString.ToLower)

                            End If

                        Catch ex As Exception
                            ' The column index is zero-based and the row number one-based. The
                            ' guideline cell stays empty, so PassFail skips that cell.
                            If language = "Français" Then
                                MsgBox("Erreur á cet endroit:  Colonne= " & counterColl & " rangée= " & k + 1 & " valeur= " & indatstr.Rows(k)(counterColl), MsgBoxStyle.Information, "Message d'erreur des données")
                            Else
                                MsgBox("Error at these value:  Column= " & counterColl & " Row= " & k + 1 & " value= " & indatstr.Rows(k)(counterColl), MsgBoxStyle.Information, "Data Error Message")
                            End If
                        End Try

                    Next k
                    ' Together with the loop's own step, this skips the other rows of the same
                    ' parameter. Example: a subset of 3 rows found at j = 4 sets j to 6, and Next
                    ' moves on to 7. The skip relies on all rows of one parameter being adjacent
                    ' in glspecial.
                    j = j + glSubset.Rows.Count - 1
                End If


            Next j
        Next counterColl

    End Sub
    ''' <summary>
    ''' Compares each value with its guideline text, writes the result into dtlogic and adds
    ''' excursions to sumExcursion. For each column that had any guideline, it then inserts a _GL
    ''' column in front of that column in all four tables and moves the guideline into the value
    ''' tables, so the four tables keep matching ordinals. It must follow ComputeCalculatedGL.
    ''' </summary>
    Public Sub PassFail()

        Dim counterColl As Integer = 0
        Dim exist = False
        Dim existCurrentCol = True
        Dim totalRows As Integer = 0

        ' The bound is read again on every pass, so it takes in the columns inserted further down.
        While counterColl < indatstr.Columns.Count

            Dim rowIndex As Integer = 0

            While rowIndex < tempdat.Rows.Count

                If (tempdat.Rows(rowIndex)(counterColl) <> "") And (indatstr.Rows(rowIndex)(counterColl) <> "") Then

                    ' A column counts toward totTestedvar once, at its first cell that has both a
                    ' guideline and a value.
                    If existCurrentCol = True Then
                        totTestedvar += 1
                        existCurrentCol = False
                    End If

                    ' Split with no arguments splits on whitespace. The token count gives the
                    ' guideline's shape: 1 for an upper limit, 2 for SM with a lower limit, 3 for
                    ' lower - upper.
                    Dim tempString() As String = tempdat.Rows(rowIndex)(counterColl).ToString.Split()

                    If tempString.Length = 1 Then

                        ' Less-than values such as <0.5 are not numeric, so they skip this
                        ' comparison and are handled after it.
                        If IsNumeric(tempdat.Rows(rowIndex)(counterColl)) And IsNumeric(indatstr.Rows(rowIndex)(counterColl)) Then

                            If CDbl(indatstr.Rows(rowIndex)(counterColl)) > CDbl(tempdat.Rows(rowIndex)(counterColl)) Then

                                Dim percentage As Double = (CDbl(indatstr.Rows(rowIndex)(counterColl)) / CDbl(tempdat.Rows(rowIndex)(counterColl)))
                                ' The band is set by the ratio, not by a percent. Example: value
                                ' 30 against limit 2 gives 15, which is 10to25failed; value 3
                                ' against limit 2 gives 1.5, which is Less10failed.
                                If percentage < 10 Then
                                    dtlogic.Rows(rowIndex)(counterColl) = "Less10failed"
                                ElseIf percentage >= 10 And percentage < 25 Then
                                    dtlogic.Rows(rowIndex)(counterColl) = "10to25failed"
                                Else
                                    dtlogic.Rows(rowIndex)(counterColl) = "More25failed"
                                End If
                                ' IF LIMIT IS ZERO UNIT >UPPER LIMIT OR UPPER RANGE
                                If CDbl(tempdat.Rows(rowIndex)(counterColl)) = 0 Then
                                    ' With a zero limit the ratio would be infinite, so the raw
                                    ' value is added instead.
                                    sumExcursion = sumExcursion + CDbl(indatstr.Rows(rowIndex)(counterColl))
                                Else
                                    ' The excursion is the ratio minus one. Example: value 3
                                    ' against limit 2 adds 0.5.
                                    sumExcursion = sumExcursion + (CDbl(indatstr.Rows(rowIndex)(counterColl)) / CDbl(tempdat.Rows(rowIndex)(counterColl))) - 1
                                End If
                            Else
                                dtlogic.Rows(rowIndex)(counterColl) = "passed"
                            End If
                        End If
                    ElseIf tempString.Length = 2 Then

                        ' Lower-limit case: only a numeric value is tested, and the limit is the
                        ' token after SM.
                        If IsNumeric(indatstr.Rows(rowIndex)(counterColl)) Then

                            ' For a lower limit the ratio is limit / value. Example: limit 6.5 and
                            ' value 5 give 1.3 and an excursion of 0.3. A measured zero gives an
                            ' infinite ratio, so the limit itself is added as the excursion.
                            If CDbl(indatstr.Rows(rowIndex)(counterColl)) < CDbl(tempString(1)) Then

                                Dim percentage As Double = (CDbl(tempString(1)) / CDbl(indatstr.Rows(rowIndex)(counterColl)))

                                If percentage < 10 Then
                                    dtlogic.Rows(rowIndex)(counterColl) = "Less10failed"
                                ElseIf percentage >= 10 And percentage < 25 Then
                                    dtlogic.Rows(rowIndex)(counterColl) = "10to25failed"
                                Else
                                    dtlogic.Rows(rowIndex)(counterColl) = "More25failed"
                                End If

                                If CDbl(tempString(1)) = 0 Then
                                    sumExcursion = sumExcursion + CDbl(indatstr.Rows(rowIndex)(counterColl))
                                ElseIf CDbl(indatstr.Rows(rowIndex)(counterColl)) = 0 Then
                                    sumExcursion = sumExcursion + CDbl(tempString(1))
                                Else
                                    sumExcursion = sumExcursion + (CDbl(tempString(1)) / CDbl(indatstr.Rows(rowIndex)(counterColl))) - 1
                                End If
                            Else
                                dtlogic.Rows(rowIndex)(counterColl) = "passed"
                            End If
                        End If
                    Else
                        If IsNumeric(indatstr.Rows(rowIndex)(counterColl)) Then

                            ' Range case: a value below the lower bound fails with limit divided
                            ' by value, and a value above the upper bound fails with value divided
                            ' by limit; a value equal to a bound passes. Example: range 6.5 - 9
                            ' with value 10 gives 1.11 and an excursion of 0.11.
                            If CDbl(indatstr.Rows(rowIndex)(counterColl)) < CDbl(tempString(0)) Then

                                ' FOR PASS OR FAIL LOGIC PURPOSES WE CONSIDER IT A FAIL IF ACTUAL VALUE IS OUTSIDE THE LOWER OR UPPER LIMIT.
                                '' FIRST CONDITION IS ACTUAL VALUE LESS THAN THE LOWER LIMIT WHICH WOULD MAKE IT AN EXCEEDENCE AS WELL.

                                Dim percentage As Double = (CDbl(tempString(0)) / CDbl(indatstr.Rows(rowIndex)(counterColl)))

                                If percentage < 10 Then
                                    dtlogic.Rows(rowIndex)(counterColl) = "Less10failed"
                                ElseIf percentage >= 10 And percentage < 25 Then
                                    dtlogic.Rows(rowIndex)(counterColl) = "10to25failed"
                                Else
                                    dtlogic.Rows(rowIndex)(counterColl) = "More25failed"
                                End If

                                If CDbl(tempString(0)) = 0 Then
                                    sumExcursion = sumExcursion + CDbl(indatstr.Rows(rowIndex)(counterColl))
                                ElseIf CDbl(indatstr.Rows(rowIndex)(counterColl)) = 0 Then
                                    sumExcursion = sumExcursion + CDbl(tempString(0))
                                Else
                                    sumExcursion = sumExcursion + (CDbl(tempString(0)) / CDbl(indatstr.Rows(rowIndex)(counterColl))) - 1
                                End If

                            ElseIf CDbl(indatstr.Rows(rowIndex)(counterColl)) > CDbl(tempString(2)) Then

                                ' SECOND CONDITION UPPER LIMIT

                                Dim percentage As Double = (CDbl(indatstr.Rows(rowIndex)(counterColl)) / CDbl(tempString(2)))

                                If percentage < 10 Then
                                    dtlogic.Rows(rowIndex)(counterColl) = "Less10failed"
                                ElseIf percentage >= 10 And percentage < 25 Then
                                    dtlogic.Rows(rowIndex)(counterColl) = "10to25failed"
                                Else
                                    dtlogic.Rows(rowIndex)(counterColl) = "More25failed"
                                End If

                                If CDbl(tempString(2)) = 0 Then
                                    sumExcursion = sumExcursion + CDbl(indatstr.Rows(rowIndex)(counterColl))
                                Else
                                    sumExcursion = sumExcursion + (CDbl(indatstr.Rows(rowIndex)(counterColl)) / CDbl(tempString(2))) - 1
                                End If
                            Else
                                dtlogic.Rows(rowIndex)(counterColl) = "passed"
                            End If
                        End If
                    End If
                End If

                ' A less-than value that has a guideline counts as passed and as one less-than
                ' detection. This check runs after the comparison, which skipped the value as
                ' non-numeric.
                If indatstr.Rows(rowIndex)(counterColl).ToString.Length > 0 Then
                    If indatstr.Rows(rowIndex)(counterColl).ToString.Substring(0, 1).ToLower = "l" Or indatstr.Rows(rowIndex)(counterColl).ToString.Substring(0, 1) = "<" Then
                        If tempdat.Rows(rowIndex)(counterColl) <> "" Then
                            dtlogic.Rows(rowIndex)(counterColl) = "passed"
                            LessThanCount = LessThanCount + 1
                            lessThandetSymb = "L"
                        End If
                    End If
                End If

                ' totalRows counts the column's guideline cells whether or not the sample had a
                ' value.
                If tempdat.Rows(rowIndex)(counterColl) <> "" Then
                    totalRows += 1
                End If
                rowIndex += 1
            End While
            existCurrentCol = True

            ' Only a column with some guideline gets a companion _GL column and counts toward
            ' totVar.
            If totalRows > 0 Then

                totVar = totVar + 1
                ' ADD AND RENAME LOGIC COLUMN NEW

                Dim columnName1 As DataColumn = New DataColumn
                columnName1.DataType = System.Type.GetType("System.String")
                columnName1.ColumnName = indatstr.Columns(counterColl).ColumnName & "_GL"
                columnName1.Caption = indatstr.Columns(counterColl).ColumnName & "_GL"
                columnName1.ReadOnly = False
                columnName1.Unique = False
                ' The new column is added at the end and then moved to counterColl, which pushes
                ' the data column one place to the right.
                indatstr.Columns.Add(columnName1)
                columnName1.SetOrdinal(counterColl)
                indatstr.AcceptChanges()

                ' ADD AND RENAME INDATSTRCOPY COLUMN NEW

                Dim columnName2 As DataColumn = New DataColumn
                columnName2.DataType = System.Type.GetType("System.String")
                ' indatstr's column at counterColl is now the _GL column, so indatstrcopy's new
                ' column gets the same _GL name.
                columnName2.ColumnName = indatstr.Columns(counterColl).ColumnName
                columnName2.Caption = indatstr.Columns(counterColl).ColumnName
                columnName2.ReadOnly = False
                columnName2.Unique = False
                indatstrcopy.Columns.Add(columnName2)
                columnName2.SetOrdinal(counterColl)
                indatstrcopy.AcceptChanges()

                ' EXTRACT TEMP DATA [TEMPDAT] RESULTS AND LODGE IT TO APPROPRIATE COLUMNS

                Dim rowIndex1 As Integer
                ' tempdat's guideline column is still at counterColl, where the new _GL columns of
                ' the value tables now sit. For SM 6.5, indatstr gets 6.5 and indatstrcopy keeps
                ' SM 6.5; one-token and three-token text goes into both unchanged.
                For rowIndex1 = 0 To indatstr.Rows.Count - 1
                    Dim guideline() As String = tempdat.Rows(rowIndex1)(counterColl).ToString.Split()
                    If guideline.Length = 2 Then
                        indatstr.Rows(rowIndex1)(counterColl) = guideline(1)
                        indatstrcopy.Rows(rowIndex1)(counterColl) = tempdat.Rows(rowIndex1)(counterColl)
                    Else
                        indatstr.Rows(rowIndex1)(counterColl) = tempdat.Rows(rowIndex1)(counterColl)
                        indatstrcopy.Rows(rowIndex1)(counterColl) = tempdat.Rows(rowIndex1)(counterColl)

                    End If
                Next

                ' ADD NEW GUIDELINE VALUE 

                Dim columnName3 As DataColumn = New DataColumn
                columnName3.DataType = System.Type.GetType("System.String")
                columnName3.ColumnName = tempdat.Columns(counterColl).ColumnName & "_GL"
                columnName3.Caption = tempdat.Columns(counterColl).ColumnName & "_GL"
                columnName3.ReadOnly = False
                columnName3.Unique = False
                ' tempdat and dtlogic each get an empty _GL column at counterColl, which pushes
                ' their data one place right, so all four tables share ordinals again.
                tempdat.Columns.Add(columnName3)
                columnName3.SetOrdinal(counterColl)
                tempdat.AcceptChanges()

                ' ADD NEW DTLOGIC VALUE

                Dim columnName4 As DataColumn = New DataColumn
                columnName4.DataType = System.Type.GetType("System.String")
                columnName4.ColumnName = dtlogic.Columns(counterColl).ColumnName & "_GL"
                columnName4.Caption = dtlogic.Columns(counterColl).ColumnName & "_GL"
                columnName4.ReadOnly = False
                columnName4.Unique = False
                dtlogic.Columns.Add(columnName4)
                columnName4.SetOrdinal(counterColl)
                dtlogic.AcceptChanges()

                ' Together with the increment below, this moves past both the _GL column and the
                ' data column just handled.
                counterColl = counterColl + 1
            End If
            totalRows = 0
            counterColl += 1
        End While

    End Sub

    ''' <summary>
    ''' Returns the fraction that ComputeCalculatedGL multiplies measured ammonia by; the result
    ''' depends only on pH and temperature. Example: temp 20 and pH 8 give an exponent of about
    ''' 1.401, so 10 ^ 1.401 is about 25.17 and the fraction is 1 / 26.17, about 0.0382.
    ''' </summary>
    Private Function Calc_Ammonia(ByVal test_value As String, ByVal pH As String, ByVal temp As String) As String

        Dim Co As Double

        If Not IsNumeric(pH) Or Not IsNumeric(temp) Then
            Return 1.81
        End If

        ' Temperatures above 30 are capped at 30, and a positive pH is held between 6.9 and 9; a
        ' pH of zero is passed through unchanged.
        If CDbl(temp) > 30 Then
            temp = 30
        End If
        If CDbl(pH) < 6.9 And CDbl(pH) > 0 Then
            pH = 6.9
        ElseIf CDbl(pH) > 9 Then
            pH = 9
        End If
        ' A negative temperature, or a negative pH that the clamp above did not touch, returns the
        ' default 1.81.
        If CDbl(temp) < 0 Or CDbl(pH) < 0 Then
            Return 1.81
        End If

        'Ammonia in mg/L as N
        Co = 1 / ((10 ^ (0.09018 + (2729.92 / (273.2 + CDbl(temp))) - CDbl(pH))) + 1)

        ' The result is rounded to six decimals and returned through the String result type, which
        ' the caller stores as text and later parses with CDbl.
        Co = Math.Round(Co, 6)
        Return Co

    End Function
    ''' <summary>
    ''' Depends only on pH and has no clamp. Example: at pH 7.688 both denominators are 2, giving
    ''' (0.02885 + 1.2435) × 2.85, about 3.626. As pH rises, the result falls from about 7.09 toward
    ''' about 0.164.
    ''' </summary>
    Private Function Calc_Ammonia_Mb(ByVal test_value As String, ByVal pH As String) As String

        Dim A, B, Co As Double

        A = 1 + (10 ^ (7.688 - CDbl(pH)))
        B = 1 + (10 ^ (CDbl(pH) - 7.688))
        Co = ((0.0577 / A) + (2.487 / B)) * 2.85

        Co = Math.Round(Co, 6)
        Return Co

    End Function
    ''' <summary>
    ''' A pH of 6.5 or more gives the fixed 0.05. Below that the exponent is quadratic in pH.
    ''' Example: pH 6 gives 1.6 − 19.962 + 14.472 = −3.89, and exp(−3.89) is about 0.0204.
    ''' </summary>
    Private Function Calc_AlBC(ByVal test_value As String, ByVal pH As String) As String
        Dim Co As Double

        If CDbl(pH) >= 6.5 Then
            Return 0.05
        End If

        Co = Math.Exp(1.6 - (3.327 * CDbl(pH)) + (0.402 * CDbl(pH) ^ 2))

        Co = Math.Round(Co, 6)
        Return Co

    End Function
    ''' <summary>
    ''' A step in pH: below 6.5 gives 0.005, and anything else gives 0.1.
    ''' </summary>
    Private Function Calc_AlCCME(ByVal test_value As String, ByVal pH As String) As String


        If CDbl(pH) < 6.5 Then
            Return 0.005
        Else
            Return 0.1
        End If


    End Function
    ''' <summary>
    ''' Log is the natural log from System.Math, so Log(h) / Log(10) is the base-10 log. Example:
    ''' hardness 100 gives 0.83 × 2 − 2.46 = −0.8, and 10 ^ −0.8 is about 0.158. Outside 17 to 280
    ''' the value is fixed at 0.04 or 0.37.
    ''' </summary>
    Private Function Calc_Cd(ByVal test_value As String, ByVal hardness As String) As String
        Dim Co As Double

        If CDbl(hardness) < 17 Then
            Co = 0.04
        ElseIf CDbl(hardness) >= 17 And CDbl(hardness) <= 280 Then
            Co = (10 ^ ((0.83 * (Log(CDbl(hardness)) / Log(10))) - 2.46))
        Else
            Co = 0.37
        End If

        Co = Math.Round(Co, 6)
        Return Co

    End Function
    ''' <summary>
    ''' Has no hardness bounds. Example: hardness 100, whose natural log is 4.605, gives
    ''' exp(−1.307), about 0.2706, times 0.909, about 0.246.
    ''' </summary>
    Private Function Calc_Cd_Mb(ByVal test_value As String, ByVal hardness As String) As String
        Dim Co As Double

        Co = (Math.Exp((0.7409 * Log(CDbl(hardness))) - 4.719) * ((1.101672 - (Log(CDbl(hardness)) * 0.041838))))

        Co = Math.Round(Co, 6)
        Return Co

    End Function
    ''' <summary>
    ''' Has no hardness bounds. Example: hardness 100 gives exp(0.7576), about 2.133.
    ''' </summary>
    Private Function Calc_Cd_Alb(ByVal test_value As String, ByVal hardness As String) As String
        Dim Co As Double

        Co = Math.Exp((1.0166 * Log(CDbl(hardness))) - 3.924)

        Co = Math.Round(Co, 6)
        Return Co

    End Function
    ''' <summary>
    ''' Dividing by Log(2.718282) divides by almost exactly 1, so the middle band is about exp(0.76
    ''' ln h + 1.06). Example: hardness 100 gives about 95.6. At or below 60 the value is 25, and
    ''' above 180 it is 150.
    ''' </summary>
    Private Function Calc_Ni(ByVal test_value As String, ByVal hardness As String) As String
        Dim Co As Double

        If CDbl(hardness) <= 60 Then
            Co = 25
        ElseIf CDbl(hardness) > 60 And CDbl(hardness) <= 180 Then
            Co = Math.Exp((0.76 * Log(CDbl(hardness)) / Log(2.718282)) + 1.06)
        Else
            Co = 150
        End If

        Co = Math.Round(Co, 6)
        Return Co

    End Function
    ''' <summary>
    ''' Has no hardness bounds. Example: hardness 100 gives exp(3.954), about 52.2.
    ''' </summary>
    Private Function Calc_Ni_Mb(ByVal test_value As String, ByVal hardness As String) As String
        Dim Co As Double
        Co = Math.Exp((0.846 * Log(CDbl(hardness))) + 0.0584)
        Co = Math.Round(Co, 6)
        Return Co
    End Function
    ''' <summary>
    ''' Same band shape as Calc_Ni: 1 up to hardness 60, the exponential up to 180, then 7. Example:
    ''' hardness 100 gives exp(1.157), about 3.18.
    ''' </summary>
    Private Function Calc_Pb(ByVal test_value As String, ByVal hardness As String) As String
        Dim Co As Double

        If CDbl(hardness) <= 60 Then
            Co = 1
        ElseIf CDbl(hardness) > 60 And CDbl(hardness) <= 180 Then
            Co = Math.Exp((1.273 * Log(CDbl(hardness)) / Log(2.718282)) - 4.705)
        Else
            Co = 7
        End If

        Co = Math.Round(Co, 6)
        Return Co

    End Function
    ''' <summary>
    ''' Uses the same exponent as Calc_Pb's middle band, with no hardness bounds.
    ''' </summary>
    Private Function Calc_Pb_Mb(ByVal test_value As String, ByVal hardness As String) As String
        Dim Co As Double
        Co = Math.Exp((1.273 * Log(CDbl(hardness)) - 4.705))
        Co = Math.Round(Co, 6)
        Return Co
    End Function
    ''' <summary>
    ''' Computes the exponential first and replaces it with 1 when hardness is below 50; there is no
    ''' upper cap.
    ''' </summary>
    Private Function Calc_Pb_Alb(ByVal test_value As String, ByVal hardness As String) As String
        Dim Co As Double

        Co = Math.Exp((1.273 * Log(CDbl(hardness)) / Log(2.718282)) - 4.705)

        If CDbl(hardness) < 50 Then
            Co = 1
        End If

        Co = Math.Round(Co, 6)
        Return Co

    End Function
    ''' <summary>
    ''' Linear in hardness from 90 up. Example: hardness 100 gives 7.5 + 0.75 × 10 = 15. Below 90,
    ''' 7.5 is returned early without rounding.
    ''' </summary>
    Private Function Calc_Zn(ByVal test_value As String, ByVal hardness As String) As String
        Dim Co As Double

        If CDbl(hardness) < 90 Then
            Co = 7.5
            Return Co
        End If

        Co = 7.5 + (0.75 * (CDbl(hardness) - 90))   '### =(7.5+0.75*(J22-90))
        Co = Math.Round(Co, 6)
        Return Co

    End Function
    ''' <summary>
    ''' Has no hardness bounds. Example: hardness 100 gives exp(4.786), about 119.8.
    ''' </summary>
    Private Function Calc_Zn_Mb(ByVal test_value As String, ByVal hardness As String) As String
        Dim Co As Double

        Co = Math.Exp((0.8473 * Log(CDbl(hardness)) + 0.884))   '### EXP(0.8473*LN(J22)+0.884)
        Co = Math.Round(Co, 6)

        Return Co
    End Function
    ''' <summary>
    ''' The middle band is scaled by 0.2. Example: hardness 100 gives exp(2.470), about 11.82, times
    ''' 0.2, about 2.36. Below 82 the value is 2, and above 180 it is 4.
    ''' </summary>
    Private Function Calc_Cu(ByVal test_value As String, ByVal hardness As String) As String
        Dim Co As Double

        If CDbl(hardness) < 82 Then
            Co = 2

        ElseIf CDbl(hardness) >= 82 And CDbl(hardness) <= 180 Then
            Co = Math.Exp((0.8545 * Log(CDbl(hardness)) / Log(2.718282)) - 1.465) * 0.2    '### EXP(W16*((LN(J22)/LN(EXP(1)))-1.465)*0.2)
        Else
            Co = 4

        End If
        Co = Math.Round(Co, 6)

        Return Co
    End Function
    ''' <summary>
    ''' Has no hardness bounds. Example: hardness 100 gives exp(2.233), about 9.33.
    ''' </summary>
    Private Function Calc_Cu_Mb(ByVal test_value As String, ByVal hardness As String) As String

        Dim Co As Double
        Co = Math.Exp((0.8545 * Log(CDbl(hardness)) - 1.702))
        Co = Math.Round(Co, 6)
        Return Co

    End Function
    ''' <summary>
    ''' Scans the parameter's guideline rows in order and returns the UPPER_LIMIT of the first row
    ''' whose hardness band holds the sample. The lower bound is exclusive, the upper bound
    ''' inclusive, and an empty bound is open. Example: with a band up to 60 and a band above 60,
    ''' hardness 60 picks the first. A row with both bounds empty is never chosen.
    ''' </summary>
    Private Function CalculateHardness(ByVal testvalue As String, ByVal hardnessvalue As String, ByVal dt As DataTable) As String

        Dim val As Double
        Dim results As String = ""

        For j = 0 To dt.Rows.Count - 1
            If dt.Rows(j).Item("HARDNESS_LOWER").ToString.ToLower <> "" And dt.Rows(j).Item("HARDNESS_UPPER").ToString.ToLower <> "" Then
                If CDbl(hardnessvalue) > CDbl(dt.Rows(j).Item("HARDNESS_LOWER").ToString.ToLower) And CDbl(hardnessvalue) <= CDbl(dt.Rows(j).Item("HARDNESS_UPPER").ToString.ToLower) Then
                    results = dt.Rows(j).Item("UPPER_LIMIT")
                    Exit For
                End If
            ElseIf dt.Rows(j).Item("HARDNESS_LOWER").ToString.ToLower <> "" And dt.Rows(j).Item("HARDNESS_UPPER").ToString.ToLower = "" Then
                If CDbl(hardnessvalue) > CDbl(dt.Rows(j).Item("HARDNESS_LOWER").ToString.ToLower) Then
                    results = dt.Rows(j).Item("UPPER_LIMIT")
                    Exit For
                End If
            ElseIf dt.Rows(j).Item("HARDNESS_UPPER").ToString.ToLower <> "" And dt.Rows(j).Item("HARDNESS_LOWER").ToString.ToLower = "" Then
                If CDbl(hardnessvalue) <= CDbl(dt.Rows(j).Item("HARDNESS_UPPER").ToString.ToLower) Then
                    results = dt.Rows(j).Item("UPPER_LIMIT")
                    Exit For
                End If
            End If
        Next
        ' If no band matches, a message asks for the table to be corrected. Converting the empty
        ' result then throws, so the caller's Catch reports the cell as well.
        If results = "" Then
            If language = "Français" Then
                MessageBox.Show("Veuillez s’il vous plait vous assurer que l’étendue correcte de dureté soit inscrite dans le tableau des recommandations", "Erreur quant à la dureté", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Else
                MessageBox.Show("Please ensure that correct hardness range is entered in the Guideline Table", "Hardness Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If
        End If

        val = CDbl(results)
        val = Math.Round(val, 6)

        results = CStr(val)

        Return results


    End Function

    ''' <summary>
    ''' Checks every seasonal row without stopping at a match, so the last matching row wins. Within
    ''' a row, a non-empty LOWER_LIMIT replaces the upper one as SM plus the lower limit. An empty
    ''' result shows a message and is returned as is, leaving the guideline cell empty so PassFail
    ''' skips it.
    ''' </summary>
    Private Function CalculateSeasonal(ByVal testvalue As String, ByVal datevalue As Date, ByVal dt As DataTable) As String
        Dim val As Double = 0
        Dim results As String = ""
        For j = 0 To dt.Rows.Count - 1
            If dt.Rows(j).Item("SEASON_START") <> "" And dt.Rows(j).Item("SEASON_FINISH") <> "" Then
                ' ConvertDate writes the shared startdate and enddate fields, which IsInRange
                ' reads on the next line.
                ConvertDate(dt.Rows(j).Item("SEASON_START").ToString.ToLower, dt.Rows(j).Item("SEASON_FINISH").ToString.ToLower)
                If IsInRange(datevalue) Then
                    If dt.Rows(j).Item("UPPER_LIMIT") IsNot DBNull.Value Then
                        If dt.Rows(j).Item("UPPER_LIMIT") <> "" Then
                            results = dt.Rows(j).Item("UPPER_LIMIT")
                        End If
                    End If
                    If dt.Rows(j).Item("LOWER_LIMIT") IsNot DBNull.Value Then
                        If dt.Rows(j).Item("LOWER_LIMIT") <> "" Then
                            results = "SM " & dt.Rows(j).Item("LOWER_LIMIT")
                        End If
                    End If
                End If
            End If
        Next
        If results = "" Then
            If language = "Français" Then
                MessageBox.Show("Veuillez vérifier si les dates pour les recommendations saisonniéres soit correctement entrées", "Erreur dans les saisons", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Else
                MessageBox.Show("Please ensure that correct seasonal date range is entered in the Guideline Table", "Seasonal Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If
        End If
        Return results

    End Function

    ''' <summary>
    ''' Parses the season bounds as dates. When the start month is later than the end month, the end
    ''' moves one year on, so a season from November to March spans the year end. Equal months are
    ''' left unchanged.
    ''' </summary>
    Public Sub ConvertDate(ByVal dateval1 As String, ByVal dateval2 As String)
        startdate = CDate(dateval1)
        enddate = CDate(dateval2)
        If startdate.Month > enddate.Month Then
            enddate = enddate.AddYears(1)
        End If
    End Sub
    ''' <summary>
    ''' Only the sample's month and day are used, placed in the start date's year from the start
    ''' month on and in the end date's year before it, so the sample's own year plays no part. A 29
    ''' February sample throws when that year is not a leap year; the caller's Catch reports it.
    ''' </summary>
    Public Function IsInRange(dateToCheck As Date) As Boolean
        ' Example: for a November to March season already wrapped by ConvertDate, a January sample
        ' has month 1, which is below 11, so it takes the end year and falls inside the range.
        Dim convert As New Date(If(dateToCheck.Month >= startdate.Month, startdate.Year, enddate.Year), dateToCheck.Month, dateToCheck.Day)
        If convert >= startdate And convert <= enddate Then
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' Builds an Infragistics value list of EXCEED_IF categories with data values 1 to 20 and
    ''' upper-case display text. ComputeCalculatedGL compares categories case-insensitively and
    ''' matches SEASON as a substring, so each text here selects one of its branches.
    ''' </summary>
    Public Function Vlist() As ValueList

        Dim ValL As New ValueList(-1)
        With ValL
            .ValueListItems.Add(1, "<")
            .ValueListItems.Add(2, ">")
            .ValueListItems.Add(3, "<>")
            .ValueListItems.Add(4, "HARDNESS")
            .ValueListItems.Add(5, "SEASON")
            .ValueListItems.Add(6, "PHDEPENDBC")
            .ValueListItems.Add(7, "PHDEPENDCCME")
            .ValueListItems.Add(8, "COMPUTE")
            .ValueListItems.Add(9, "CDHARDNESS")
            .ValueListItems.Add(10, "CUHARDNESS")
            .ValueListItems.Add(11, "NIHARDNESS")
            .ValueListItems.Add(12, "PBHARDNESS")
            .ValueListItems.Add(13, "ZNHARDNESS")
            .ValueListItems.Add(14, "AB CDHARDNESS")
            .ValueListItems.Add(15, "MB PH DEPENDANT")
            .ValueListItems.Add(16, "MB CDHARDNESS")
            .ValueListItems.Add(17, "MB CUHARDNESS")
            .ValueListItems.Add(18, "MB NIHARDNESS")
            .ValueListItems.Add(19, "MB PBHARDNESS")
            .ValueListItems.Add(20, "MB ZNHARDNESS")

        End With

        Return ValL

    End Function

    ''' <summary>
    ''' Counts passed and failed results per dtlogic column and overall. It must follow PassFail,
    ''' because it sizes the three arrays to dtlogic's column count, including the _GL columns.
    ''' </summary>
    Public Sub CompParData()

        Dim fail, pass As Integer
        Dim LOGICDATA As New DataTable
        ' Counting runs on a copy, so dtlogic itself is not touched.
        LOGICDATA = dtlogic.Copy

        ReDim parfailedtest(LOGICDATA.Columns.Count - 1)

        ReDim totpartest(LOGICDATA.Columns.Count - 1)

        ReDim parPercfailed(LOGICDATA.Columns.Count - 1)

        Dim colIndex, rowIndex As Integer
        For colIndex = 0 To LOGICDATA.Columns.Count - 1
            For rowIndex = 0 To LOGICDATA.Rows.Count - 1
                If LOGICDATA.Rows(rowIndex)(colIndex).ToString = "passed" Then
                    pass = pass + 1
                    ' The overall totals are added to rather than reset here, so ClearData must
                    ' run between runs.
                    totpassedTests = totpassedTests + 1
                End If
                If LOGICDATA.Rows(rowIndex)(colIndex).ToString = "Less10failed" Or LOGICDATA.Rows(rowIndex)(colIndex).ToString = "10to25failed" Or LOGICDATA.Rows(rowIndex)(colIndex).ToString = "More25failed" Then
                    fail = fail + 1
                    totfailedTests = totfailedTests + 1
                End If
            Next
            totpartest(colIndex) = pass + fail
            ' A column with no passed or failed cell, which includes every _GL column, gets N/A in
            ' all three arrays.
            If totpartest(colIndex) = 0 Then
                parfailedtest(colIndex) = "N/A"
                totpartest(colIndex) = "N/A"
                parPercfailed(colIndex) = "N/A"
            Else
                parfailedtest(colIndex) = fail
                totpartest(colIndex) = pass + fail
                ' Example: 3 passed and 1 failed give a total of 4 and 25.0 percent failed.
                parPercfailed(colIndex) = (fail / CDbl(totpartest(colIndex))) * 100
                parPercfailed(colIndex) = Math.Round(parPercfailed(colIndex), 1)
            End If
            pass = 0
            fail = 0
        Next
        totTests = totfailedTests + totpassedTests

    End Sub
    ''' <summary>
    ''' Returns a copy without the columns whose names end in _GL. After a removal k still advances,
    ''' so the column that slid into position k is not checked; in the X_GL, X pairs that PassFail
    ''' builds, that column is the data column.
    ''' </summary>
    Private Function RemoveGL(ByVal dttbl As DataTable) As DataTable

        Dim copydt As New DataTable
        Dim k As Integer = 0
        copydt = dttbl.Copy
        While k < copydt.Columns.Count
            Dim columnname As String = copydt.Columns(k).ColumnName
            If columnname.Length > 3 Then
                If columnname.Substring(columnname.Length - 3) = "_GL" Then
                    copydt.Columns.RemoveAt(k)
                End If
            End If
            k += 1
        End While

        Return copydt

    End Function

    ''' <summary>
    ''' Builds a four-row summary using TempData's column names. Row 0 holds the station in column
    ''' 0, and rows 1 to 3 hold failed tests, total tests and percent failed. Column 0 is used for
    ''' labels, so index 0 of the arrays is never shown. It must follow CompParData, whose arrays
    ''' share TempData's ordinals after PassFail.
    ''' </summary>
    Public Function SummDataFinalized() As DataTable

        Dim count As Integer
        Dim resultcheck As Boolean

        Dim tempSummaryTable As New DataTable("SummaryTable")
        Dim intrnlTable As New DataTable

        intrnlTable = TempData.Copy()

        Dim columnCounter As Integer = 0
        While (columnCounter <= intrnlTable.Columns.Count - 1)
            Dim columnName As DataColumn = New DataColumn
            columnName.DataType = System.Type.GetType("System.String")
            columnName.ColumnName = intrnlTable.Columns(columnCounter).ColumnName
            columnName.Caption = intrnlTable.Columns(columnCounter).ColumnName
            columnName.ReadOnly = False
            columnName.Unique = False
            tempSummaryTable.Columns.Add(columnName)
            columnCounter = columnCounter + 1
        End While

        tempSummaryTable.Rows.Add()
        tempSummaryTable.Rows.Add()
        tempSummaryTable.Rows.Add()
        tempSummaryTable.Rows.Add()

        count = intrnlTable.Rows.Count
        resultcheck = False


        Dim crntColname As String
        Dim colIndex As Integer = 0
        While colIndex <= intrnlTable.Columns.Count - 1
            crntColname = intrnlTable.Columns(colIndex).ColumnName
            If colIndex = 0 Then
                ' Labels are written only for English, an empty language or Français; any other
                ' language leaves column 0 empty.
                If language = "English" Or language = "" Then
                    tempSummaryTable.Rows(0)(colIndex) = Station
                    tempSummaryTable.Rows(1)(colIndex) = "Failed Tests"
                    tempSummaryTable.Rows(2)(colIndex) = "Total Tests"
                    tempSummaryTable.Rows(3)(colIndex) = "Percent Failed"
                ElseIf language = "Français" Then
                    tempSummaryTable.Rows(0)(colIndex) = Station
                    tempSummaryTable.Rows(1)(colIndex) = "Tests Ratés"
                    tempSummaryTable.Rows(2)(colIndex) = "Testés totaux"
                    tempSummaryTable.Rows(3)(colIndex) = "Pourcentage raté"
                End If
            Else
                tempSummaryTable.Rows(1)(colIndex) = parfailedtest(colIndex)
                tempSummaryTable.Rows(2)(colIndex) = totpartest(colIndex)
                tempSummaryTable.Rows(3)(colIndex) = parPercfailed(colIndex)

            End If

            colIndex += 1
        End While

        Return tempSummaryTable

    End Function

    ''' <summary>
    ''' Percent of tested columns that have at least one failure. The loop walks columns despite its
    ''' variable's name, and IsNumeric skips the N/A entries. Example: 2 failing columns out of 8
    ''' tested give 25. A failure implies a tested column, so totTestedvar is nonzero whenever the
    ''' division runs.
    ''' </summary>
    Public Function ComputeF1() As Double

        Dim rowIndex As Integer
        Dim countFaildParameter As Integer

        Dim logicdata As New DataTable
        logicdata = dtlogic.Copy

        For rowIndex = 0 To logicdata.Columns.Count - 1
            If IsNumeric(parfailedtest(rowIndex)) Then
                If parfailedtest(rowIndex) > 0 Then
                    countFaildParameter = countFaildParameter + 1
                End If
            End If
        Next

        If countFaildParameter > 0 Then
            f1 = (CDbl(countFaildParameter) / CDbl(totTestedvar)) * 100
        Else
            f1 = 0
        End If

        Return Math.Round(f1, 1)
    End Function

    ''' <summary>
    ''' Percent of all tests that failed. Example: 5 failures out of 40 tests give 12.5. With no
    ''' failures it returns 0 without dividing.
    ''' </summary>
    Public Function ComputeF2() As Double
        If totfailedTests > 0 Then
            f2 = CDbl(totfailedTests) / CDbl(totTests) * 100
        Else
            f2 = 0
        End If
        Return Math.Round(f2, 1)
    End Function

    ''' <summary>
    ''' Sets nse to the excursion sum per test and scales it, for a non-negative sum, into the range
    ''' 0 to just under 100. Example: a sum of 10 over 40 tests gives nse 0.25, and 0.25 / 0.0125 =
    ''' 20. With zero tests the Double division gives NaN instead of throwing. GetNSE reads nse, so
    ''' this must run first.
    ''' </summary>
    Public Function ComputeF3() As Double
        nse = sumExcursion / totTests
        f3 = nse / ((0.01 * nse) + 0.01)

        Return Math.Round(f3, 1)
    End Function

    ''' <summary>
    ''' Combines the cached f1, f2 and f3, so ComputeF1 to ComputeF3 must run first. 1.732 is about
    ''' the square root of 3, so all three at 100 give about 0. Example: 25, 12.5 and 20 give
    ''' √1181.25 ≈ 34.37, divided by 1.732 ≈ 19.84, so the WQI is 80.2.
    ''' </summary>
    Public Function ComputeWQI() As String

        Dim val As Double

        val = CDbl(CStr(100 - (Math.Sqrt(f1 ^ 2 + f2 ^ 2 + f3 ^ 2) / 1.732)))

        wqi = CDbl(CStr(Math.Round(val, 1)))

        Return wqi

    End Function
    '##########################################################
    '###   get the WQI category for a particular themes     ###
    '### needed xml files: WQICategory.xsd and Wqicategory.xml
    '##########################################################
    Public Sub GetWQICategoryXML()

        Dim ds As New DataSet
        ds.ReadXmlSchema(Application.StartupPath() & "/WQICategory.xsd")
        ds.ReadXml(Application.StartupPath() & "/WQICategory.xml", XmlReadMode.ReadSchema)

        wqicategory = ds.Tables(0).Copy
    End Sub

    '##########################################################
    '###   set the WQI category for a particular themes     ###
    '##########################################################
    Public Function SetWQICategory() As String
        Dim wqiCategory_ As String = ""
        For i = 0 To wqicategory.Rows.Count - 1
            If wqi <= CDbl(wqicategory.Rows(i).Item("WQISCORE")) Then
                wqiCategory_ = wqicategory.Rows(i).Item("WQICATEGORY")
                Exit For
            End If
        Next
        Return wqiCategory_
    End Function

    ''' <summary>
    ''' This getter and the ones below return the stored counter; the Else branch, which resets the
    ''' counter to 0, runs only when IsNumeric rejects the field's value.
    ''' </summary>
    Public Function GetSumExcursion() As Double
        If IsNumeric(sumExcursion) Then
        Else
            sumExcursion = 0
        End If
        Return sumExcursion
    End Function

    Public Function GetNSE() As Double
        If IsNumeric(nse) Then
        Else
            nse = 0
        End If
        Return nse
    End Function

    Public Function GetTotalVar() As Integer                                'This is done on the initial dat
        If IsNumeric(totVar) Then
        Else
            totVar = 0
        End If
        Return totVar
    End Function

    Public Function GetTotalTestedVar() As Integer                           'This is done on the final order.
        If IsNumeric(totTestedvar) Then
        Else
            totTestedvar = 0
        End If
        Return totTestedvar
    End Function
    Public Function GetTotalTest() As Integer                               'done on final order
        If IsNumeric(totTests) Then
        Else
            totTests = 0
        End If
        Return totTests
    End Function
    Public Function GetTotalPassedTest() As Integer                         'done on final order
        If IsNumeric(totpassedTests) Then
        Else
            totpassedTests = 0
        End If
        Return totpassedTests
    End Function
    Public Function GetTotalFailedTest() As Integer                         'done on final order
        If IsNumeric(totfailedTests) Then
        Else
            totfailedTests = 0
        End If
        Return totfailedTests
    End Function

    Public Function GetLessThanCount() As Integer                         'done on final order
        If IsNumeric(LessThanCount) Then
        Else
            LessThanCount = 0
        End If
        Return LessThanCount
    End Function

    ''' <summary>
    ''' Builds a one-row table of 16 string columns, naming and filling each column in the chosen
    ''' language. Order matters: F1, F2 and F3 are computed before the WQI in column 5, and
    ''' ComputeF3 sets nse before column 8 reads it. Any language other than English, an empty
    ''' language or Français leaves the default column names and an empty row.
    ''' </summary>
    Public Function ResultTable() As DataTable

        Dim resultTbl As New DataTable("ResultTable")
        Dim column As DataColumn
        For i = 0 To 15
            column = New DataColumn
            column.DataType = System.Type.GetType("System.String")
            column.ReadOnly = False
            column.Unique = False
            resultTbl.Columns.Add(column)
        Next
        resultTbl.Rows.Add()

        Dim j As Integer
        For j = 0 To resultTbl.Columns.Count - 1
            If language = "English" Or language = "" Then


                If j = 0 Then
                    resultTbl.Columns(j).ColumnName = "Station"
                    resultTbl.Columns(j).Caption = "Station"
                    resultTbl.Rows(0)(j) = StationName
                ElseIf j = 1 Then
                    resultTbl.Columns(j).ColumnName = "Index Period"
                    resultTbl.Columns(j).Caption = "Index Period"
                    resultTbl.Rows(0)(j) = IndexPeriod
                ElseIf j = 2 Then
                    resultTbl.Columns(j).ColumnName = "F1"
                    resultTbl.Columns(j).Caption = "F1"
                    resultTbl.Rows(0)(j) = CStr(ComputeF1())
                ElseIf j = 3 Then
                    resultTbl.Columns(j).ColumnName = "F2"
                    resultTbl.Columns(j).Caption = "F2"
                    resultTbl.Rows(0)(j) = CStr(ComputeF2())
                ElseIf j = 4 Then
                    resultTbl.Columns(j).ColumnName = "F3"
                    resultTbl.Columns(j).Caption = "F3"
                    resultTbl.Rows(0)(j) = CStr(ComputeF3())
                ElseIf j = 5 Then
                    resultTbl.Columns(j).ColumnName = "CCME WQI"
                    resultTbl.Columns(j).Caption = "CCME WQI"
                    resultTbl.Rows(0)(j) = ComputeWQI()
                ElseIf j = 6 Then
                    resultTbl.Columns(j).ColumnName = "WQI Category"
                    resultTbl.Columns(j).Caption = "WQI Category"
                    ' The category file is reloaded on each call, just before the lookup uses the
                    ' WQI computed in column 5.
                    GetWQICategoryXML()
                    resultTbl.Rows(0)(j) = SetWQICategory()
                ElseIf j = 7 Then
                    resultTbl.Columns(j).ColumnName = "Sum of Failed Tests"
                    resultTbl.Columns(j).Caption = "Sum of Failed Tests"
                    resultTbl.Rows(0)(j) = CStr(Math.Round(GetSumExcursion(), 1))
                ElseIf j = 8 Then
                    resultTbl.Columns(j).ColumnName = "Normalized Sum of Excursion"
                    resultTbl.Columns(j).Caption = "Normalized Sum of Excursion"
                    resultTbl.Rows(0)(j) = CStr(Math.Round(GetNSE(), 1))
                ElseIf j = 9 Then
                    resultTbl.Columns(j).ColumnName = "Total Samples"
                    resultTbl.Columns(j).Caption = "Total Samples"
                    ' Total samples is the number of input rows, whether or not they were tested.
                    resultTbl.Rows(0)(j) = CStr(dtlogic.Rows.Count)
                ElseIf j = 10 Then
                    resultTbl.Columns(j).ColumnName = "Total Variables"
                    resultTbl.Columns(j).Caption = "Total Variables"
                    resultTbl.Rows(0)(j) = CStr(GetTotalVar())
                ElseIf j = 11 Then
                    resultTbl.Columns(j).ColumnName = "Actual Variables Tested"
                    resultTbl.Columns(j).Caption = "Actual Variables Tested"
                    resultTbl.Rows(0)(j) = CStr(GetTotalTestedVar())
                ElseIf j = 12 Then
                    resultTbl.Columns(j).ColumnName = "Total Tests"
                    resultTbl.Columns(j).Caption = "Total Tests"
                    resultTbl.Rows(0)(j) = CStr(GetTotalTest())
                ElseIf j = 13 Then
                    resultTbl.Columns(j).ColumnName = "Number of Failed Tests"
                    resultTbl.Columns(j).Caption = "Number of Failed Tests"
                    resultTbl.Rows(0)(j) = CStr(GetTotalFailedTest())
                ElseIf j = 14 Then
                    resultTbl.Columns(j).ColumnName = "Number of Passed Tests"
                    resultTbl.Columns(j).Caption = "Number of Passed Tests"
                    resultTbl.Rows(0)(j) = CStr(GetTotalPassedTest())
                ElseIf j = 15 Then
                    resultTbl.Columns(j).ColumnName = "Number of Less than Detected"
                    resultTbl.Columns(j).Caption = "Number of Less than Detected"
                    resultTbl.Rows(0)(j) = CStr(GetLessThanCount())

                End If
            ElseIf language = "Français" Then


                If j = 0 Then
                    resultTbl.Columns(j).ColumnName = "Station"
                    resultTbl.Columns(j).Caption = "Station"
                    resultTbl.Rows(0)(j) = StationName
                ElseIf j = 1 Then
                    resultTbl.Columns(j).ColumnName = "Période de l'Indice"
                    resultTbl.Columns(j).Caption = "Période de l'Indice"
                    resultTbl.Rows(0)(j) = IndexPeriod
                ElseIf j = 2 Then
                    resultTbl.Columns(j).ColumnName = "F1"
                    resultTbl.Columns(j).Caption = "F1"
                    resultTbl.Rows(0)(j) = CStr(ComputeF1())
                ElseIf j = 3 Then
                    resultTbl.Columns(j).ColumnName = "F2"
                    resultTbl.Columns(j).Caption = "F2"
                    resultTbl.Rows(0)(j) = CStr(ComputeF2())
                ElseIf j = 4 Then
                    resultTbl.Columns(j).ColumnName = "F3"
                    resultTbl.Columns(j).Caption = "F3"
                    resultTbl.Rows(0)(j) = CStr(ComputeF3())
                ElseIf j = 5 Then
                    resultTbl.Columns(j).ColumnName = "IQE du CCME"
                    resultTbl.Columns(j).Caption = "IQE du CCME"
                    resultTbl.Rows(0)(j) = ComputeWQI()
                ElseIf j = 6 Then
                    resultTbl.Columns(j).ColumnName = "Catégorisation IQE"
                    resultTbl.Columns(j).Caption = "Catégorisation IQE"
                    GetWQICategoryXML()
                    resultTbl.Rows(0)(j) = SetWQICategory()
                ElseIf j = 7 Then
                    resultTbl.Columns(j).ColumnName = "Somme des tests ratés"
                    resultTbl.Columns(j).Caption = "Somme des tests ratés"
                    resultTbl.Rows(0)(j) = CStr(Math.Round(GetSumExcursion(), 1))
                ElseIf j = 8 Then
                    resultTbl.Columns(j).ColumnName = "Somme normalisée des excursions"
                    resultTbl.Columns(j).Caption = "Somme normalisée des excursions"
                    resultTbl.Rows(0)(j) = CStr(Math.Round(GetNSE(), 1))
                ElseIf j = 9 Then
                    resultTbl.Columns(j).ColumnName = "Échantillons totaux"
                    resultTbl.Columns(j).Caption = "Échantillons totaux"
                    resultTbl.Rows(0)(j) = CStr(dtlogic.Rows.Count)
                ElseIf j = 10 Then
                    resultTbl.Columns(j).ColumnName = "Variables totales"
                    resultTbl.Columns(j).Caption = "Variables totales"
                    resultTbl.Rows(0)(j) = CStr(GetTotalVar())
                ElseIf j = 11 Then
                    resultTbl.Columns(j).ColumnName = "Variables effectivement testées"
                    resultTbl.Columns(j).Caption = "Variables effectivement testées"
                    resultTbl.Rows(0)(j) = CStr(GetTotalTestedVar())
                ElseIf j = 12 Then
                    resultTbl.Columns(j).ColumnName = "Tests totaux"
                    resultTbl.Columns(j).Caption = "Tests totaux"
                    resultTbl.Rows(0)(j) = CStr(GetTotalTest())
                ElseIf j = 13 Then
                    resultTbl.Columns(j).ColumnName = "Nombre de tests ratés"
                    resultTbl.Columns(j).Caption = "Nombre de tests ratés"
                    resultTbl.Rows(0)(j) = CStr(GetTotalFailedTest())
                ElseIf j = 14 Then
                    resultTbl.Columns(j).ColumnName = "Nombre de tests réussis"
                    resultTbl.Columns(j).Caption = "Nombre de tests réussis"
                    resultTbl.Rows(0)(j) = CStr(GetTotalPassedTest())
                ElseIf j = 15 Then
                    resultTbl.Columns(j).ColumnName = "Valeur sous la limite de détection"
                    resultTbl.Columns(j).Caption = "Valeur sous la limite de détection"
                    resultTbl.Rows(0)(j) = CStr(GetLessThanCount())

                End If
            End If
        Next


        Return resultTbl

    End Function

    ''' <summary>
    ''' Appends the summary rows to parOut. After ClearResult parOut has no columns, so Merge takes
    ''' them from the first summary.
    ''' </summary>
    Public Sub MergeParamTable()
        Dim sumData As DataTable = SummDataFinalized()
        parOut.Merge(sumData)
    End Sub
    ''' <summary>
    ''' Appends the value copy that holds the full guideline text, including SM prefixes, to
    ''' datOutcopy.
    ''' </summary>
    Public Sub MergeDataTableCopy()
        Dim sumData As DataTable = indatstrcopy
        datOutcopy.Merge(sumData)

    End Sub
    ''' <summary>
    ''' Appends the value table, whose _GL columns hold bare guideline numbers, to datOut.
    ''' </summary>
    Public Sub MergeDataTable()
        Dim sumData As DataTable = indatstr
        datOut.Merge(sumData)
    End Sub

    ''' <summary>
    ''' Building the result row recomputes F1 to F3 and the WQI before the row is appended to
    ''' resOut.
    ''' </summary>
    Public Sub MergeResultTable()
        Dim resData As DataTable = ResultTable()
        resOut.Merge(resData)
    End Sub

    ''' <summary>
    ''' Appends this run's pass and fail table to logicOut.
    ''' </summary>
    Public Sub MergeLogicTable()
        Dim logicData As DataTable = dtlogic
        logicOut.Merge(logicData)
    End Sub
End Class
