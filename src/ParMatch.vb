' Compares the column names of an input data table with the PARAMETER_ID values of a guideline
' table and builds the tables and value list used to show and apply that match. MatchParameters
' first renames the guideline's ID column to exactly PARAMETER_ID, which MatchedUnmatchedPar and
' CompareMatchedData read by that name. GetPMExcelFile can load a one-row sheet of saved pairings,
' which CompareMatchedData checks against the sorted guideline IDs and writes into MatchedData.
' CheckDuplicate and FinalMatchedPar then use MatchedData's first row to rename the input columns.
' All methods share state through the fields behind the properties, so those must be set before
' the methods that read them.
Imports System.IO
Imports Excel

Public Class ParMatch
    ''' <summary>
    ''' Set by GetPMExcelFile only when the loaded sheet has exactly one row.
    ''' </summary>
    Private pmDat As DataTable
    Private pmfilename As String
    Private inpdat As DataTable
    Private inpGL As DataTable
    Private gdtype As String
    ''' <summary>
    ''' One-row table: column names are input column names, and row 0 holds the parameter ID chosen
    ''' for each; CheckDuplicate and FinalMatchedPar read row 0 and CompareMatchedData writes into
    ''' it.
    ''' </summary>
    Private matchedDat As DataTable
    Private matchedPar As DataTable
    Private finaldat As DataTable
    Private duplicatePar As String
    ''' <summary>
    ''' Compared with "Français" exactly; any other value, Nothing included, gives English headers
    ''' and messages.
    ''' </summary>
    Private language As String

    Property ParMatTable() As DataTable
        Get
            Return pmDat
        End Get
        Set(ByVal value As DataTable)
            pmDat = value
        End Set
    End Property
    Property ParMatFName() As String
        Get
            Return pmfilename
        End Get
        Set(ByVal value As String)
            pmfilename = value
        End Set
    End Property

    Property FinalData() As DataTable
        Get
            Return finaldat
        End Get
        Set(ByVal value As DataTable)
            finaldat = value
        End Set
    End Property
    Property DuplicateData() As String
        Get
            Return duplicatePar
        End Get
        Set(ByVal value As String)
            duplicatePar = value
        End Set
    End Property
    Property MatchedData() As DataTable
        Get
            Return matchedDat
        End Get
        Set(ByVal value As DataTable)
            matchedDat = value
        End Set
    End Property
    Property MatchedParameter
        Get
            Return matchedPar
        End Get
        Set(ByVal value)
            matchedPar = value
        End Set
    End Property
    Property Indata() As DataTable
        Get
            Return inpdat
        End Get
        Set(ByVal value As DataTable)
            inpdat = value
        End Set
    End Property
    Property InGdline() As DataTable
        Get
            Return inpGL
        End Get
        Set(ByVal value As DataTable)
            inpGL = value
        End Set
    End Property
    Property GLType() As String
        Get
            Return gdtype
        End Get
        Set(ByVal value As String)
            gdtype = value
        End Set
    End Property
    Property CheckLanguage() As String
        Get
            Return language
        End Get
        Set(ByVal value As String)
            language = value
        End Set
    End Property

    ''' <summary>
    ''' Item 0 is "Not Matched"; guideline row j gets data value j+1, so a selected value minus one
    ''' is the guideline row index.
    ''' </summary>
    Public Function LoadVList() As Infragistics.Win.ValueList
        Dim pmval As New Infragistics.Win.ValueList(-1)
        pmval.ValueListItems.Add(0, "Not Matched")
        Dim i, j As Integer

        For i = 0 To inpGL.Columns.Count - 1
            ' The Try wraps a whole column, so a cast failure stops adding that column's remaining
            ' rows while items already added stay in the list.
            Try
                If InStr(UCase(inpGL.Columns(i).ColumnName), (UCase("PARAMETER_ID"))) > 0 Then

                    For j = 0 To inpGL.Rows.Count - 1
                        pmval.ValueListItems.Add(j + 1, inpGL.Rows(j).Item(i))
                    Next
                End If
            Catch ex2 As InvalidCastException


            End Try
        Next

        pmval.DisplayStyle = Infragistics.Win.ValueListDisplayStyle.DisplayTextAndPicture
        pmval.SortStyle = Infragistics.Win.ValueListSortStyle.Ascending

        Return pmval
    End Function

    ''' <summary>
    ''' Returns False at the first chosen ID in MatchedData's row 0 that equals an input column
    ''' name, ignoring case, and leaves that ID in DuplicateData; otherwise True. Renaming a column
    ''' to a name the table already has raises DuplicateNameException, which FinalMatchedPar
    ''' swallows.
    ''' </summary>
    Public Function CheckDuplicate() As Boolean
        Dim i, j As Integer
        For i = 0 To inpdat.Columns.Count - 1
            For j = 0 To matchedDat.Columns.Count - 1
                ' If MatchedData has no rows, Rows(0) throws here; the exception is swallowed and
                ' the result is True.
                Try
                    If inpdat.Columns(i).ColumnName.ToLower = matchedDat.Rows(0)(j).ToString.ToLower Then
                        duplicatePar = matchedDat.Rows(0)(j)
                        Return False
                    End If

                Catch ex As Exception
                End Try

            Next

        Next
        Return True
    End Function

    ''' <summary>
    ''' Renames the columns of Indata itself, not a copy, then returns a copy of the renamed table.
    ''' </summary>
    Public Function FinalMatchedPar() As DataTable
        Dim tab As New DataTable("FinalMerged")
        Dim i, j As Integer


        For i = 0 To inpdat.Columns.Count - 1
            For j = 0 To matchedDat.Columns.Count - 1
                Try

                    ' Names are compared ignoring case; any failure, such as a null chosen value
                    ' or a name clash, leaves that column's name as it was.
                    If inpdat.Columns(i).ColumnName.ToLower = matchedDat.Columns(j).ColumnName.ToLower Then
                        inpdat.Columns(i).ColumnName = matchedDat.Rows(0)(j)
                    End If

                Catch ex As Exception

                End Try

            Next

        Next

        tab = inpdat.Copy()
        Return tab

    End Function
    ''' <summary>
    ''' Builds one status row with a column per input column, each set to "Matched" or "Not
    ''' Matched", headed by a label column.
    ''' </summary>
    Public Function MatchedUnmatchedPar() As DataTable
        Dim tab As DataTable = Nothing
        Dim col As DataColumn = Nothing
        tab = New DataTable("MatchedUnmatched")
        Dim inpPar As String
        Dim matchPar As String
        Dim allowed As Boolean = True
        Dim found As Boolean = True
        Dim i, j As Integer


        For i = 0 To inpdat.Columns.Count - 1
            Try
                col = New DataColumn()
                col.DataType = System.Type.GetType("System.String")
                col.ColumnName = inpdat.Columns(i).ColumnName
                col.Caption = inpdat.Columns(i).ColumnName
                col.ReadOnly = False
                col.Unique = False
                tab.Columns.Add(col)

            Catch ex As DuplicateNameException

                ' A repeated input column name is skipped here, so the table gets one column per
                ' distinct name.
                Continue For

            End Try
        Next

        ' The new table has no rows, so this always adds the single status row.
        If tab.Rows.Count <> 1 Then
            tab.Rows.Add()
        End If

        For i = 0 To inpdat.Columns.Count - 1
            inpPar = inpdat.Columns(i).ColumnName.ToLower

            tab.Rows(0)(i) = "Not Matched"
            For j = 0 To inpGL.Rows.Count - 1
                ' This read sits outside the Try, so the guideline table must already have a
                ' column named exactly PARAMETER_ID, which MatchParameters ensures.
                matchPar = inpGL.Rows(j)("PARAMETER_ID").ToString().ToLower
                Try
                    If inpPar = matchPar Then
                        tab.Rows(0)(i) = "Matched"
                    ElseIf inpPar = "station" Or inpPar = "date" Then
                        tab.Rows(0)(i) = "Matched"
                    End If
                Catch ex As Exception

                End Try
            Next
        Next

        If language = "Français" Then
            ' Inserting the label column at ordinal 0 moves each status cell one place right:
            ' input column i now sits at ordinal i+1.
            tab.Columns.Add("LISTE DE PARAMÈTRES", GetType(String), "").SetOrdinal(0)
            tab.AcceptChanges()
            tab.Rows(0)("LISTE DE PARAMÈTRES") = "ÉTAT"
        Else
            tab.Columns.Add("PARAMETER LIST", GetType(String), "").SetOrdinal(0)
            tab.AcceptChanges()
            tab.Rows(0)("PARAMETER LIST") = "STATUS"
        End If


        Return tab
    End Function
    ''' <summary>
    ''' Returns a table with no rows whose columns, after a leading label column, are the lowercased
    ''' names of input columns found among neither the guideline IDs nor "station" and "date".
    ''' </summary>
    Public Function MatchParameters() As DataTable
        Dim dt As New DataTable("UnmatchedTable")
        Dim inpPar As String
        Dim matchPar As String
        Dim i As Integer = 0
        Dim j As Integer = 0
        Dim k As Integer = 0

        Dim allowed As Boolean = True
        Dim col As DataColumn = Nothing
        Dim inpRowNumb As Integer = inpdat.Columns.Count
        Dim glColNumb As Integer = inpGL.Columns.Count
        Dim glRowNumb As Integer = inpGL.Rows.Count

        ' Any guideline column whose name contains PARAMETER_ID, in any case, is renamed to
        ' exactly that, so later lookups by that name succeed.
        For j = 0 To glColNumb - 1
            Dim val As String = inpGL.Columns(j).ColumnName.ToLower
            If InStr(UCase(val), (UCase("PARAMETER_ID"))) > 0 Then
                If inpGL.Columns(j).ColumnName <> "PARAMETER_ID" Then

                    inpGL.Columns(j).ColumnName = "PARAMETER_ID"
                End If
            End If
        Next

        While (i < inpRowNumb)
            inpPar = inpdat.Columns(i).ColumnName.ToLower()
            allowed = True
            ' k is reset after each input column, so every input name is checked against all
            ' guideline rows.
            While (k < glRowNumb)

                matchPar = inpGL.Rows(k)("PARAMETER_ID").ToString().ToLower

                If matchPar = inpPar Then
                    allowed = False

                Else
                    If inpPar = "station" Or inpPar = "date" Then
                        allowed = False

                    End If
                End If

                k = k + 1
            End While
            If allowed = True Then

                Try
                    col = New DataColumn()
                    col.DataType = System.Type.GetType("System.String")
                    col.ColumnName = inpPar
                    col.Caption = inpPar
                    col.ReadOnly = False
                    col.Unique = False
                    ' Input names that differ only in case give the same lowercased name; the
                    ' second add is swallowed, so each appears once.
                    dt.Columns.Add(col)
                Catch ex As DuplicateNameException

                End Try
            End If
            k = 0
            i = i + 1
        End While

        If language = "Français" Then
            dt.Columns.Add("PARAMÈTRES NON APPARIÉS", GetType(String), "").SetOrdinal(0)
            dt.AcceptChanges()
        Else

            dt.Columns.Add("UNMATCHED PARAMETER", GetType(String), "").SetOrdinal(0)
            dt.AcceptChanges()
        End If

        Return dt

    End Function
    ''' <summary>
    ''' Takes a one-row table of saved pairings and keeps each column whose value equals, ignoring
    ''' case, a guideline ID, then copies those values into MatchedData's same-named columns.
    ''' </summary>
    Private Function CompareMatchedData(ByVal dt As DataTable) As DataTable
        Dim i, j As Integer
        Dim x As Integer
        Dim inpdataPar As String
        Dim matchDataPar As String
        Dim matchdat As New DataTable("MatchedDataTable")

        Dim col As Data.DataColumn

        matchdat.Rows.Add()

        ' Sets the sort on the guideline table's own default view, which stays in place after this
        ' method.
        inpGL.DefaultView.Sort = "PARAMETER_ID ASC"
        Dim curpar As DataTable

        curpar = inpGL.DefaultView.ToTable()
        Dim curval As String = ""

        For i = 0 To dt.Columns.Count - 1


            inpdataPar = dt.Columns(i).ColumnName
            matchDataPar = dt.Rows(0)(i).ToString.ToLower
            For j = 0 To curpar.Rows.Count - 1
                Dim val2 As String = curpar.Rows(j)("PARAMETER_ID").ToString.ToLower
                ' curval is the next sorted ID, so a row equal to its successor is skipped and
                ' only the last of a run is tested. With sorted IDs a, a, b: j=0 sees curval a
                ' equal to val2 and skips; j=1 gets "a1" and j=2 gets "a11", so both are tested.
                If j + 1 < curpar.Rows.Count - 1 Then
                    curval = curpar.Rows(j + 1)("PARAMETER_ID").ToString.ToLower

                ElseIf j = curpar.Rows.Count - 1 Then
                    curval = curval & "1"

                ElseIf j = curpar.Rows.Count - 2 Then

                    curval = curval & "1"
                Else
                    curval = ""
                End If
                If curval <> "" And curval <> val2 Then
                    If matchDataPar = val2 Then

                        Try
                            col = New Data.DataColumn
                            col.DataType = System.Type.GetType("System.String")
                            col.ColumnName = inpdataPar
                            col.Caption = inpdataPar
                            col.ReadOnly = False
                            col.Unique = False
                            matchdat.Columns.Add(col)
                            ' x counts the columns added, so it is the ordinal of the column just
                            ' added; when a duplicate name is caught, x is not advanced.
                            matchdat.Rows(0)(x) = dt.Rows(0)(i).ToString
                            x = x + 1
                        Catch ex As DuplicateNameException

                        End Try

                    End If

                End If

            Next
        Next

        ' The name comparison here is case-sensitive, and MatchedData must already have a row 0 to
        ' receive the values.
        If x > 0 Then
            For i = 0 To matchdat.Columns.Count - 1
                For j = 0 To matchedDat.Columns.Count - 1
                    If matchdat.Columns(i).ColumnName = matchedDat.Columns(j).ColumnName Then
                        matchedDat.Rows(0)(j) = matchdat.Rows(0)(i)
                    End If

                Next
            Next
        End If

        matchdat.Reset()
        matchdat.Dispose()
        matchdat = Nothing

        ' Returns the MatchedData table itself, now updated, not a new table.
        Return matchedDat

    End Function
    Public Function GetPMExcelFile() As DataTable
        Dim fstream As System.IO.FileStream
        Dim excelReader As IExcelDataReader
        Dim result As DataSet
        Dim pmtab As DataTable
        Dim filename As String
        Try
            fstream = File.Open(pmfilename, IO.FileMode.Open, IO.FileAccess.Read)
            filename = IO.Path.GetExtension(pmfilename).ToLower

            ' Only ".xls", in any case, selects the binary reader; any other extension is read as
            ' Open XML.
            If filename = ".xls" Then
                excelReader = ExcelReaderFactory.CreateBinaryReader(fstream)
            Else
                excelReader = ExcelReaderFactory.CreateOpenXmlReader(fstream)
            End If

            ' The sheet's first row becomes the column names, so a pairing file is a header row of
            ' input names plus one row of chosen IDs.
            excelReader.IsFirstRowAsColumnNames = True

            result = excelReader.AsDataSet()
            excelReader.Close()
            ' Only the workbook's first sheet is read.
            pmtab = result.Tables(0)

        Catch ex As Exception
            If language = "Français" Then
                MsgBox("Erreur dans l'ouverture du fichier d'appariement des paramétres!!", , "Erreur dans le fichier d'appariement")
            Else
                MsgBox("Parameter Match File Opening Error!!", , "PM File Opening Error")
            End If
            ' The caller is told that no file was read.
            Throw
        Finally
            If fstream IsNot Nothing Then fstream.Close()
        End Try

        ' Only a sheet with exactly one data row is treated as pairings; any other sheet is
        ' returned as read, with only the label column added.
        If pmtab.Rows.Count = 1 Then
            pmDat = pmtab
            pmtab = CompareMatchedData(pmDat)
        End If
        ' The label column is added only if missing, so a table that already has it keeps one copy
        ' at ordinal 0.
        If language = "Français" Then
            If pmtab.Columns.Contains("PARAMÈTRES NON APPARIÉS") = False Then
                pmtab.Columns.Add("PARAMÈTRES NON APPARIÉS", GetType(String), "").SetOrdinal(0)
                pmtab.AcceptChanges()
            End If
        Else
            If pmtab.Columns.Contains("UNMATCHED PARAMETER") = False Then
                pmtab.Columns.Add("UNMATCHED PARAMETER", GetType(String), "").SetOrdinal(0)
                pmtab.AcceptChanges()
            End If
        End If
        Return pmtab


    End Function
    ''' <summary>
    ''' Releases a COM object's reference; any failure, such as passing a non-COM object, is
    ''' swallowed, and a full garbage collection runs either way.
    ''' </summary>
    Private Sub releaseObject(ByVal obj As Object)
        Try
            System.Runtime.InteropServices.Marshal.ReleaseComObject(obj)
            obj = Nothing
        Catch ex As Exception
            obj = Nothing
        Finally
            GC.Collect()
        End Try
    End Sub

End Class
