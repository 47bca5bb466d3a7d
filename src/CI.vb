Imports System.Data
Imports System.Globalization
Imports System.Runtime.InteropServices
Imports System.Threading
Imports RDotNet

Public Class CI

#Region "Variables"
    ''' <summary>
    ''' Holds every table that CopyCIInput builds after its detection-limit substitution. Each call
    ''' merges into it, so it keeps rows from every station and every call until ClearAll empties
    ''' it.
    ''' </summary>
    Private CIinputdat As DataTable = New DataTable
    ''' <summary>
    ''' Starts as Nothing. No code here assigns it; it is read and written only through
    ''' CIInputDataCopy.
    ''' </summary>
    Private CIinputdatLG As DataTable
    ''' <summary>
    ''' Holds the single result row for the station that GetConfidenceInterval handled most
    ''' recently. GetCIResult reads it right after each call, before the next station replaces it.
    ''' </summary>
    Private CIRowtbl As DataTable = New DataTable
    ''' <summary>
    ''' Holds one result row per station. GetCIResult builds it up through repeated Merge calls.
    ''' </summary>
    Private CIOutRow As DataTable = New DataTable
#End Region

#Region "Properties"
    ''' <summary>
    ''' Property that holds CI Row Result  Calculation
    ''' </summary>
    ''' <value>The property holds single element variables.</value>
    ''' <returns>Returns value of CI Row results.</returns>
    ''' <remarks></remarks>
    Public Property CIOutputRow() As DataTable
        Get
            Return Me.CIOutRow
        End Get
        Set(ByVal value As DataTable)
            Me.CIOutRow = value
        End Set
    End Property
    ''' <summary>
    ''' Property that holds a copy of the CI Input Data
    ''' </summary>
    ''' <value>The property holds single element variables.</value>
    ''' <returns>Returns copy of CI Input Data.</returns>
    ''' <remarks></remarks>
    Public Property CIInputDataCopy() As DataTable
        Get
            Return Me.CIinputdatLG
        End Get
        Set(ByVal value As DataTable)
            Me.CIinputdatLG = value
        End Set
    End Property
    ''' <summary>
    ''' Property that holds CI Input Data
    ''' </summary>
    ''' <value>The property holds single element variables.</value>
    ''' <returns>Returns value of CI Input Data.</returns>
    ''' <remarks></remarks>
    Public Property CIInputData() As DataTable
        Get
            Return Me.CIinputdat
        End Get
        Set(ByVal value As DataTable)
            Me.CIinputdat = value
        End Set
    End Property
#End Region

#Region "Function/Methods"
    ''' <summary>
    ''' Get the Results for CI (Confidence Interval) value 
    ''' </summary>
    ''' <param name="indat">holds input table</param>
    ''' <param name="ltdet">holds "Z','DL','HDL','EDL', value</param>
    ''' <remarks></remarks>
    Public Sub GetCIResult(ByVal indat As DataTable, ByVal ltdet As String, ByVal lang As String)
        ' Stations come back sorted with duplicates removed, so the output has one row per
        ' distinct station in sort order. A Nothing or empty input gives an empty list, which
        ' leaves CIOutRow with its six named columns and no rows.
        Dim arrstn As ArrayList = GetUniqueStation(indat)
        Dim inc As Integer = 0
        Dim rowtbl As DataTable
        Dim selstatn As String
        ' These names must match the ones GetConfidenceInterval gives its row table, because Merge
        ' pairs columns by name. A different spelling here would make Merge add extra columns
        ' instead of filling these six.
        While inc < 6
            CIOutRow.Columns.Add()
            inc += 1
        End While
        If lang = "FR" Then
            CIOutRow.Columns(0).ColumnName = "Station No."
            CIOutRow.Columns(1).ColumnName = "F1"
            CIOutRow.Columns(2).ColumnName = "F2"
            CIOutRow.Columns(3).ColumnName = "F3"
            CIOutRow.Columns(4).ColumnName = "IQE"
            CIOutRow.Columns(5).ColumnName = "Intervalles de confiance"
        Else
            CIOutRow.Columns(0).ColumnName = "Station No."
            CIOutRow.Columns(1).ColumnName = "F1"
            CIOutRow.Columns(2).ColumnName = "F2"
            CIOutRow.Columns(3).ColumnName = "F3"
            CIOutRow.Columns(4).ColumnName = "WQI"
            CIOutRow.Columns(5).ColumnName = "Confidence Interval"
        End If
        '' For each unique station "arrstn" collection selects each row grouped by station number
        For Each selstatn In arrstn
            ' The filter stays set on the caller's DefaultView after the loop ends. A single quote
            ' in a station value is doubled so that the filter expression reads it as a literal,
            ' not as the end of the string.
            indat.DefaultView.RowFilter = "Station = '" & selstatn.ToString.Replace("'", "''") & "'" 'replace all single quotes with doubled quotes for a query

            ' ToTable copies only the rows that pass the current filter, so GetConfidenceInterval
            ' sees one station's samples at a time.
            GetConfidenceInterval(selstatn, indat.DefaultView.ToTable, ltdet, lang)

            ' CIRowtbl is replaced on every GetConfidenceInterval call, so its row is copied here
            ' before the next station overwrites it.
            rowtbl = CIRowtbl.Copy
            CIOutRow.Merge(rowtbl.Copy)

        Next
    End Sub
    ''' <summary>
    ''' Get the Row Results for CI (Confidence Interval) value 
    ''' </summary>
    ''' <param name="statname">holds station number </param>
    ''' <param name="indat">holds input table</param>
    ''' <param name="ltdet">holds "Z','DL','HDL','EDL', value</param>
    ''' <remarks></remarks>
    Private Sub GetConfidenceInterval(ByVal statname As String, ByVal indat As DataTable, ByVal ltdet As String, ByVal language As String)
        ' A single-row table shaped like CIOutRow, so that GetCIResult can merge it by column
        ' name.
        Dim rtable As DataTable = New DataTable
        Dim inc As Integer = 0
        While inc < 6
            rtable.Columns.Add()
            inc += 1
        End While
        rtable.Rows.Add()
        If language = "FR" Then
            rtable.Columns(0).ColumnName = "Station No."
            rtable.Columns(1).ColumnName = "F1"
            rtable.Columns(2).ColumnName = "F2"
            rtable.Columns(3).ColumnName = "F3"
            rtable.Columns(4).ColumnName = "IQE"
            rtable.Columns(5).ColumnName = "Intervalles de confiance"
        Else
            rtable.Columns(0).ColumnName = "Station No."
            rtable.Columns(1).ColumnName = "F1"
            rtable.Columns(2).ColumnName = "F2"
            rtable.Columns(3).ColumnName = "F3"
            rtable.Columns(4).ColumnName = "WQI"
            rtable.Columns(5).ColumnName = "Confidence Interval"
        End If

        ' REngine.GetInstance returns the process-wide R engine, so every station and every call
        ' share the same R session and its global variables.
        REngine.SetEnvironmentVariables()
        Dim enginer As REngine = REngine.GetInstance
        enginer.Initialize()

        Dim fnctable As DataTable


        Dim rfunfile As String


        ' Gives one column per guideline column of the input, holding value/guideline ratios as
        ' strings, or "NA".
        fnctable = FormatCITable(indat, ltdet, language)

        rfunfile = Application.StartupPath & "/CIfunctions.R"
        ' R reads backslashes inside a string literal as escape characters, so the Windows path is
        ' switched to forward slashes before it goes into source().
        rfunfile = rfunfile.Replace("\", "/")

        ' Loads the R file that defines BootCIRow and AllInd, which are called below. The file has
        ' to sit next to the executable.
        enginer.Evaluate("source('" & rfunfile & "')")

        '' R data frame structure is 
        '' Sample 1 ,Sample 2
        '' a1,b1
        '' a2,b2
        '' a3,b3
        '' Set up R data set


        For kinc As Integer = 0 To fnctable.Columns.Count - 1
            ' Rows form the inner loop, so values are appended one column at a time. This matches
            ' R's column-by-column fill when the vector is turned into a matrix, which keeps the
            ' table's layout.
            For jinc As Integer = 0 To fnctable.Rows.Count - 1

                ' Ratios were turned into strings under the current culture and may carry a
                ' decimal comma, for example "1,5" under a French culture. R needs "1.5", and a
                ' comma would instead split the value into two arguments.
                fnctable.Rows(jinc)(kinc) = CType(fnctable.Rows(jinc)(kinc), String).Replace(",", ".")
                ' The first cell creates dtObj, which also discards any dtObj left by the previous
                ' station in the shared session. Every later cell is appended to it.
                If kinc = 0 And jinc = 0 Then
                    Try
                        ' The cell text is evaluated as an R expression, so the string "NA"
                        ' becomes R's missing value and numbers become numerics.
                        enginer.Evaluate("dtObj<-" & fnctable.Rows(jinc)(kinc))

                    Catch ex As Exception
                        MsgBox("Error at these values 1 i= " & kinc & " j= " & jinc & " value= " & fnctable.Rows(jinc)(kinc), MsgBoxStyle.Information, "CI Message")
                        ' Putting NA in place of a value R rejected keeps the vector length at
                        ' rows × columns, so the reshape below stays aligned.
                        enginer.Evaluate("dtObj<-NA")


                    End Try
                Else
                    Try
                        enginer.Evaluate("dtObj<-append(dtObj, c(" & fnctable.Rows(jinc)(kinc) & "))")

                    Catch ex As Exception
                        MsgBox("Error at these values 2 i= " & kinc & " j= " & jinc & " value= " & fnctable.Rows(jinc)(kinc), MsgBoxStyle.Information, "CI Message")
                        enginer.Evaluate("dtObj<-append(dtObj, NA)")

                    End Try
                End If

            Next

        Next

        enginer.Evaluate("rowsize<-" & fnctable.Rows.Count)
        enginer.Evaluate("columnsize<-" & fnctable.Columns.Count)
        ' Turns the flat vector, filled column by column, back into the station's table using the
        ' row and column counts set just above.
        enginer.Evaluate("dtObj<-matrix(dtObj, c(rowsize, columnsize))")

        ' x1 and z1 are read back below. x1 supplies the interval bounds and z1 supplies F1, F2,
        ' F3 and the index.
        enginer.Evaluate("x1<-BootCIRow(dtObj)")
        enginer.Evaluate("z1<-AllInd(dtObj)")
        enginer.Evaluate("y1<-matrix(x1)")

        rtable.Rows(0)(0) = statname

        ' The first four entries of z1's first column fill F1, F2, F3 and the index, each rounded
        ' to one decimal. CType formats the numbers under the current culture, so a French culture
        ' shows a decimal comma.
        rtable.Rows(0)(1) = CType(Math.Round(enginer.Evaluate("z1").AsNumericMatrix()(0, 0), 1), String)
        rtable.Rows(0)(2) = CType(Math.Round(enginer.Evaluate("z1").AsNumericMatrix()(1, 0), 1), String)
        rtable.Rows(0)(3) = CType(Math.Round(enginer.Evaluate("z1").AsNumericMatrix()(2, 0), 1), String)
        rtable.Rows(0)(4) = CType(Math.Round(enginer.Evaluate("z1").AsNumericMatrix()(3, 0), 1), String)
        ' The first two entries of x1 become the text "lower - upper". For example, 12.34 and
        ' 45.67 give "12.3 - 45.7". Math.Round rounds midpoints to even.
        rtable.Rows(0)(5) = CType(Math.Round(enginer.Evaluate("matrix(x1)").AsNumericMatrix()(0, 0), 1), String) & " - " & CType(Math.Round(enginer.Evaluate("matrix(x1)").AsNumericMatrix()(1, 0), 1), String)

        ' A copy is stored so that GetCIResult can merge it. The local table is then emptied.
        CIRowtbl = rtable.Copy
        rtable.Clear()
        rtable.Reset()

    End Sub
    ''' <summary>
    ''' Function for the Calculation of CI (Confidence Interval) value with formatting
    ''' </summary>
    ''' <param name="indat">holds input table</param>
    ''' <param name="ltdet">holds "Z','DL','HDL','EDL', value</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function FormatCITable(ByVal indat As DataTable, ByVal ltdet As String, ByVal lan As String) As DataTable
        Dim ftable As New DataTable

        Dim k As Integer
        Dim itable As DataTable
        Dim outputtable As New DataTable
        itable = New DataTable
        k = 0
        '' this code part segment of single result only.
        Dim CurrentCulture As CultureInfo = Thread.CurrentThread.CurrentCulture
        ' Detection-limit substitution runs first, on every column. CopyCITable then keeps only
        ' each "_GL" column and the column right after it.
        itable = CopyCIInput(indat, ltdet)

        outputtable = CopyCITable(itable)

        ' Every column whose name contains "_GL" (any case) adds one output column. That output
        ' column is named after the value column that follows the "_GL" column, so the result
        ' shows parameter names.
        For ic As Integer = 0 To outputtable.Columns.Count - 1
            If InStr(UCase(outputtable.Columns.Item(ic).ColumnName), UCase("_GL")) > 0 Then
                Dim column As New DataColumn
                column.DataType = System.Type.GetType("System.String")
                column.ColumnName = outputtable.Columns.Item(ic + 1).ColumnName
                column.Caption = outputtable.Columns.Item(ic + 1).ColumnName
                ' A cell that gets no ratio below is not a test: an empty value, a failed
                ' conversion, or a guideline format with a token count other than 1, 2 or 3 all
                ' leave "NA".
                column.DefaultValue = "NA" '' a cell that gets no ratio below is no test
                column.ReadOnly = False
                column.Unique = False
                ftable.Columns.Add(column)

            End If

        Next
        For jc As Integer = 0 To outputtable.Rows.Count - 1
            ftable.Rows.Add()
        Next

        For jc As Integer = 0 To outputtable.Columns.Count - 1
            If InStr(UCase(outputtable.Columns.Item(jc).ColumnName), UCase("_GL")) > 0 Then
                '' select active column
                Dim tempstring() As String
                ' The guideline in the first row sets the branch for the whole column, by counting
                ' its space-separated tokens. The 2- and 3-token branches split each row again but
                ' assume every row has the same shape.
                tempstring = Split(outputtable.Rows(0)(jc).ToString, " ")

                ' One token is a plain guideline, and the ratio is value / guideline. For example,
                ' value 5 with guideline 2 gives "2.5". A guideline of "0" gives "0" instead of
                ' dividing.
                If tempstring.Length = 1 Then  '' only L
                    For ic As Integer = 0 To outputtable.Rows.Count - 1
                        Try

                            If outputtable.Rows(ic)(jc + 1) = "NA" Then

                                ftable.Rows(ic)(k) = "NA"

                            ElseIf CType(outputtable.Rows(ic)(jc), String) = "0" Then
                                ftable.Rows(ic)(k) = "0"

                            Else
                                ' If either side cannot be read as a number, the exception is
                                ' caught below and the cell stays "NA".
                                ftable.Rows(ic)(k) = CType(CType(outputtable.Rows(ic)(jc + 1), Double) / CType(outputtable.Rows(ic)(jc), Double), String)

                            End If


                        Catch exp As Exception
                            MsgBox("Error at these values 1 i= " & jc & " j= " & ic & " k= " & k & " value= " & outputtable.Rows(ic)(jc + 1), MsgBoxStyle.Information, "CI Message")


                        End Try


                    Next
                ElseIf tempstring.Length = 2 Then ''  L , DL

                    ' For two tokens, the second token is the guideline and the ratio is guideline
                    ' / value, so smaller values give larger ratios. For example, guideline 4 with
                    ' value 2 gives "2".
                    For ic As Integer = 0 To outputtable.Rows.Count - 1
                        Try

                            If outputtable.Rows(ic)(jc + 1) = "NA" Then
                                ftable.Rows(ic)(k) = "NA"
                            ElseIf CType(outputtable.Rows(ic)(jc + 1), String) = "0" Then

                                ' A value of zero would make this ratio divide by zero, so the
                                ' sample is treated as no test.
                                ftable.Rows(ic)(k) = "NA"
                            ElseIf outputtable.Rows(ic)(jc + 1) IsNot DBNull.Value Then
                                If outputtable.Rows(ic)(jc + 1) <> "" Then
                                    If CType(outputtable.Rows(ic)(jc + 1), Double) <> 0 Then
                                        tempstring = Split(outputtable.Rows(ic)(jc).ToString, " ") '' when active value
                                        ftable.Rows(ic)(k) = CType(CType(tempstring(1), Double) / CType(outputtable.Rows(ic)(jc + 1), Double), String)
                                    End If

                                End If

                            End If


                        Catch exp As Exception
                            MsgBox("Check for zeros i= " & jc & " j= " & ic & " k= " & k & " value= " & outputtable.Rows(ic)(jc), MsgBoxStyle.Information, "CI Message")

                        End Try


                    Next

                ElseIf tempstring.Length = 3 Then ''  < , <=

                    ' Three tokens are read as a range: token 0 is the low bound and token 2 is
                    ' the high bound. Below the low bound the ratio is low / value. Otherwise it
                    ' is value / high.
                    For ic As Integer = 0 To outputtable.Rows.Count - 1
                        Try


                            If outputtable.Rows(ic)(jc + 1) = "NA" Then
                                ftable.Rows(ic)(k) = "NA"
                            Else
                                tempstring = Split(outputtable.Rows(ic)(jc).ToString, " ") '' when active value
                                If CType(outputtable.Rows(ic)(jc + 1), Double) < CType(tempstring(0), Double) Then
                                    ftable.Rows(ic)(k) = CType(CType(tempstring(0), Double) / CType(outputtable.Rows(ic)(jc + 1), Double), String)
                                Else
                                    ' For example, with the range "6.5 - 8.5": value 5 gives 6.5/5
                                    ' = 1.3, and value 9 gives 9/8.5 ≈ 1.06. A value inside the
                                    ' range gives a ratio below 1.
                                    ftable.Rows(ic)(k) = CType(CType(outputtable.Rows(ic)(jc + 1), Double) / CType(tempstring(2), Double), String)
                                End If
                            End If


                        Catch exp As Exception
                            MsgBox("Error at these values 3 i= " & jc & " j= " & ic & " k= " & k & " value= " & outputtable.Rows(ic)(jc), MsgBoxStyle.Information, "CI Message")

                        End Try


                    Next
                End If
                ' k moves forward once for each "_GL" column, whichever branch ran, so ftable's
                ' column k always matches the k-th guideline column.
                k += 1
            End If
        Next

        Return ftable
    End Function
    ''' <summary>
    ''' Function that copy cells from one datatable to another -apply filter  for CI 
    ''' </summary>
    ''' <param name="indatstr">holds input table</param>
    ''' <param name="ltdet"> holds value for 'Z, DL ,HDL,EDL,</param>
    ''' <returns>Returns datatable</returns>
    ''' <remarks></remarks>
    Private Function CopyCIInput(ByVal indatstr As DataTable, ByVal ltdet As String) As DataTable

        Dim column As DataColumn
        Dim copytable As DataTable = New DataTable

        ' Every column is copied as String, so numeric input is handled as text from here on.
        For i As Integer = 0 To indatstr.Columns.Count - 1

            column = New DataColumn
            column.DataType = System.Type.GetType("System.String")
            column.ColumnName = indatstr.Columns(i).ColumnName
            column.Caption = indatstr.Columns(i).ColumnName
            column.ReadOnly = False
            column.Unique = False
            copytable.Columns.Add(column)
        Next

        For i As Integer = 0 To indatstr.Rows.Count - 1
            copytable.Rows.Add()
        Next


        For ic As Integer = 0 To indatstr.Rows.Count - 1
            For jc As Integer = 0 To indatstr.Columns.Count - 1

                ' DBNull and empty cells become "NA". This also makes sure the first-character
                ' test below always has at least one character.
                If indatstr.Rows(ic)(jc) Is DBNull.Value Then
                    copytable.Rows(ic)(jc) = "NA"

                ElseIf indatstr.Rows(ic)(jc) Is String.Empty Then
                    copytable.Rows(ic)(jc) = "NA"
                ElseIf indatstr.Rows(ic)(jc) = "" Then
                    copytable.Rows(ic)(jc) = "NA"
                Else
                    copytable.Rows(ic)(jc) = CType(indatstr.Rows(ic)(jc), String)

                End If


                ' A leading "l" or "<" (any case) marks a value below the detection limit. The
                ' test runs on every column, the station and "_GL" columns included. "NA" starts
                ' with "n" and is left alone.
                If copytable.Rows(ic)(jc).ToString.Substring(0, 1).ToLower() = "l" Or copytable.Rows(ic)(jc).ToString.Substring(0, 1).ToLower() = "<" Then ' test for limit detection cases
                    If ltdet = "Z" Then
                        copytable.Rows(ic)(jc) = "0" '' set to zero
                    ElseIf ltdet = "DL" Then
                        ' DL removes the marker and keeps the limit, so "<0.5" becomes "0.5". HDL
                        ' halves that limit, giving 0.25. Any other ltdet value, such as "EDL",
                        ' leaves the marked text as it is.
                        copytable.Rows(ic)(jc) = indatstr.Rows(ic)(jc).ToString.Substring(1, indatstr.Rows(ic)(jc).ToString.Length - 1) '' set to detection limit
                    ElseIf ltdet = "HDL" Then
                        copytable.Rows(ic)(jc) = CType(CType(indatstr.Rows(ic)(jc).ToString.Substring(1, indatstr.Rows(ic)(jc).ToString.Length - 1), Double) * 0.5, String) '' set to half detection limit
                    End If
                End If


            Next
        Next

        ' Adds this station's processed rows to CIinputdat, which is exposed through CIInputData.
        CIinputdat.Merge(copytable)
        Return copytable
    End Function
    ''' <summary>
    ''' Function that copy cells from one datatable to another -apply filter  for CI formatting step
    ''' </summary>
    ''' <param name="indatstr">holds input table</param>
    ''' <returns>Returns datatable</returns>
    ''' <remarks></remarks>
    Private Function CopyCITable(ByVal indatstr As DataTable) As DataTable
        Dim k As Integer
        Dim copytable As DataTable = New DataTable
        k = 0

        ' Builds the columns in pairs: each "_GL" column, then the column right after it in the
        ' input. This depends on every guideline column being directly followed by its value
        ' column.
        For ic As Integer = 0 To indatstr.Columns.Count - 1
            If InStr(UCase(indatstr.Columns(ic).ColumnName), UCase("_GL")) > 0 Then
                Dim column As New DataColumn
                column.DataType = System.Type.GetType("System.String")
                column.ColumnName = indatstr.Columns(ic).ColumnName
                column.Caption = indatstr.Columns(ic).ColumnName
                column.ReadOnly = False
                column.Unique = False
                copytable.Columns.Add(column)

                column = New DataColumn
                column.DataType = System.Type.GetType("System.String")
                column.ColumnName = indatstr.Columns(ic + 1).ColumnName
                column.Caption = indatstr.Columns(ic + 1).ColumnName
                column.ReadOnly = False
                column.Unique = False
                copytable.Columns.Add(column)
            End If

        Next

        For i As Integer = 0 To indatstr.Rows.Count - 1
            copytable.Rows.Add()
        Next

        For jc As Integer = 0 To indatstr.Columns.Count - 1

            If InStr(UCase(indatstr.Columns(jc).ColumnName), UCase("_GL")) > 0 Then

                For ic As Integer = 0 To indatstr.Rows.Count - 1
                    copytable.Rows(ic)(k) = indatstr.Rows(ic)(jc)
                    copytable.Rows(ic)(k + 1) = indatstr.Rows(ic)(jc + 1)

                Next

                ' Each pair takes up two output columns, so the write position moves forward by
                ' two.
                k += 2
            End If
        Next
        Return copytable

    End Function
    ''' <summary>
    ''' Clear and reset data to CI table.
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub ClearAll()

        ' Reset removes the columns as well as the rows. That lets the next GetCIResult add its
        ' six columns to an empty table. CIinputdatLG is not touched.
        CIRowtbl.Clear()
        CIRowtbl.Reset()
        CIRowtbl.Dispose()

        CIOutRow.Clear()
        CIOutRow.Reset()
        CIOutRow.Dispose()

        CIinputdat.Clear()
        CIinputdat.Reset()
        CIinputdat.Dispose()

    End Sub
    ''' <summary>
    ''' Collects the station of every row, then sorts the list and removes duplicates. Stations are
    ''' compared by their ToString text.
    ''' </summary>
    Private Function GetUniqueStation(ByVal inputtbl As DataTable) As ArrayList

        Dim stncount As Integer
        Dim jinc As Integer
        Dim stinc As String
        Dim unqstn As New ArrayList

        If (Not inputtbl Is Nothing) Then

            For ic As Integer = 0 To inputtbl.Rows.Count - 1
                If (inputtbl Is DBNull.Value) Then
                Else

                    For jc As Integer = 0 To inputtbl.Columns.Count - 1


                        ' The station column is found by a case-insensitive name test, then read
                        ' as "Station". DataTable falls back to a case-insensitive lookup when no
                        ' exact match exists.
                        If inputtbl.Columns(jc).ColumnName.ToLower = "station" Then
                            stinc = inputtbl.Rows(ic)("Station")
                            unqstn.Add(stinc)
                            Exit For
                        End If
                    Next


                End If
            Next
        End If

        unqstn.Sort()
        stncount = unqstn.Count
        ' After sorting, duplicates sit next to each other. Walking backward lets RemoveAt drop
        ' one without shifting the items still to be checked. For example, B, A, B sorts to A, B,
        ' B and ends as A, B.
        For jinc = stncount - 1 To 1 Step -1
            If unqstn.Item(jinc).ToString = unqstn.Item(jinc - 1).ToString Then
                unqstn.RemoveAt(jinc)
            End If
        Next

        unqstn.Sort()
        Return unqstn

    End Function
#End Region

End Class
