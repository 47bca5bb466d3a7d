' Loads a guideline table from an Excel workbook, or from a DataTable already filled from a CSV
' file, then checks its headers. SEASON_START and SEASON_FINISH are rebuilt as DateTime columns
' and every other column as text. When the language is Français and the extension matches, periods
' in non-date values become commas. Callers set glfName, CheckLanguage and, for the CSV path,
' CSVtoTable, then call GetGlExcelFile or GetGlCSVFile. Either method stores its result, with a
' leading CHECK column, in gluser and returns a separate copy. ErrorMsgCheck then inspects gluser
' and returns a localized message unless all eight required headers are present.
Imports OBLELIN.CalculateIndex
Imports Infragistics.Documents.Excel
Imports System.IO
Imports Excel
Imports System.Data


Public Class Gdline
    ''' <summary>
    ''' Path of the source file; GetGlExcelFile opens it, and both loaders take their extension test
    ''' from it.
    ''' </summary>
    Private glfilename As String
    Private gltablename As String
    ''' <summary>
    ''' Last loaded or supplied table; HeaderCheck and GLFormatCheck read it, so it must be set
    ''' before ErrorMsgCheck is called.
    ''' </summary>
    Private gluser As DataTable
    ''' <summary>
    ''' Compared against "Français" to enable decimal-comma conversion and against "English" to pick
    ''' the message language.
    ''' </summary>
    Private language As String
    ''' <summary>
    ''' Source rows for GetGlCSVFile; it must be filled through CSVtoTable before that method runs.
    ''' </summary>
    Private csvData As DataTable
    Property CSVtoTable() As DataTable
        Get
            Return csvData
        End Get
        Set(GDCSV As DataTable)
            csvData = GDCSV
        End Set
    End Property
    Property CheckLanguage() As String
        Get
            Return language
        End Get
        Set(GDLanguage As String)
            language = GDLanguage
        End Set
    End Property
    Property glfName() As String
        Get
            Return glfilename
        End Get
        Set(GDFile As String)
            glfilename = GDFile
        End Set
    End Property

    Property gltName() As String
        Get
            Return gltablename
        End Get
        Set(GDTable As String)
            gltablename = GDTable
        End Set
    End Property

    ''' <summary>
    ''' Setting this replaces the table that ErrorMsgCheck validates, so a table can be checked
    ''' without loading a file.
    ''' </summary>
    Property UserGL() As DataTable
        Get
            Return gluser
        End Get
        Set(GDUser As DataTable)
            gluser = GDUser
        End Set
    End Property

   
    ''' <summary>
    ''' Reads the first sheet of the workbook at glfName into a new table, with typed date columns
    ''' and text for all other columns. It adds a CHECK column, stores the result in gluser and
    ''' returns a copy of it.
    ''' </summary>
    Public Function GetGlExcelFile() As DataTable
        Dim datatable As New DataTable
        Dim excelReader As IExcelDataReader
        Dim FilePath As String = glfilename
        ' Opened read-only; a missing or locked file makes File.Open throw before any reader is
        ' created.
        Dim StreamObj As FileStream = File.Open(FilePath, FileMode.Open, FileAccess.Read)
        Dim ExtentionStr As String
        ExtentionStr = Path.GetExtension(FilePath).ToLower
        ' Only a .xls extension, in any case, gets the binary reader; every other extension is
        ' opened as Open XML.
        If ExtentionStr = ".xls" Then
            excelReader = Excel.ExcelReaderFactory.CreateBinaryReader(StreamObj)
        Else
            excelReader = Excel.ExcelReaderFactory.CreateOpenXmlReader(StreamObj)
        End If

        ' The first spreadsheet row supplies the column names that the SEASON_START and
        ' SEASON_FINISH tests and GLFormatCheck rely on.
        excelReader.IsFirstRowAsColumnNames = True

        ' Only Tables(0), the first sheet, is used below; any other sheets are ignored.
        Dim result As DataSet = excelReader.AsDataSet()

        excelReader.Close()


        '**************Creating table with headers****************
        Dim columncount As Integer = 0

        ' Creating Columns and assign column names.  

        For columncount = 0 To result.Tables(0).Columns.Count - 1
            Dim dc As New DataColumn
            ' Header names are matched exactly here, so a header spelled "season_start" stays a
            ' String column and its values take the text path.
            If result.Tables(0).Columns(columncount).ColumnName = "SEASON_START" Then
                dc.DataType = System.Type.GetType("System.DateTime")
                dc.ColumnName = result.Tables(0).Columns(columncount).ColumnName
                dc.Caption = result.Tables(0).Columns(columncount).ColumnName
                dc.ReadOnly = False
                dc.Unique = False

                ' Add the column tO the table.
                datatable.Columns.Add(dc)
            ElseIf result.Tables(0).Columns(columncount).ColumnName = "SEASON_FINISH" Then
                dc.DataType = System.Type.GetType("System.DateTime")
                dc.ColumnName = result.Tables(0).Columns(columncount).ColumnName
                dc.Caption = result.Tables(0).Columns(columncount).ColumnName
                dc.ReadOnly = False
                dc.Unique = False

                ' Add the column tO the table.
                datatable.Columns.Add(dc)
            Else
                dc.DataType = System.Type.GetType("System.String")
                dc.ColumnName = result.Tables(0).Columns(columncount).ColumnName
                dc.Caption = result.Tables(0).Columns(columncount).ColumnName
                dc.ReadOnly = False
                dc.Unique = False

                ' Add the column tO the table.
                datatable.Columns.Add(dc)
            End If
        Next
        '****************************************Add rows to the datatable
        For rowcount = 0 To result.Tables(0).Rows.Count - 1
            ' Empty rows are created up front so the column-by-column loop below can address each
            ' cell by index; cells it skips stay DBNull.
            datatable.Rows.Add()
        Next

        ' Filling runs column by column, down every row, using matching indexes in the source and
        ' target tables.
        For columncount = 0 To result.Tables(0).Columns.Count - 1
            For rowcount = 0 To result.Tables(0).Rows.Count - 1

                ' French decimal commas apply only when the extension is .xlsx, in any case; .xls
                ' files keep their periods.
                If (language = "Français" And ExtentionStr = ".xlsx") Then

                    ' Date columns are handled identically in the French and default branches;
                    ' only the other columns differ between them.
                    If (datatable.Columns(columncount).ColumnName = "SEASON_START") Then
                        ' DBNull and empty-text cells are skipped, leaving the target cell DBNull.
                        If (result.Tables(0).Rows(rowcount)(columncount) IsNot DBNull.Value) Then
                            If (result.Tables(0).Rows(rowcount)(columncount).ToString() <> "") Then
                                'Check if the SEASON_START is of type double value, if so, convert to datetime
                                If result.Tables(0).Rows(rowcount)(columncount).GetType().ToString() = "System.Double" Then
                                    ' A numeric cell holds an Excel serial day number, which
                                    ' Date.FromOADate turns into the DateTime the column expects.
                                    datatable.Rows(rowcount)("SEASON_START") = Date.FromOADate(result.Tables(0).Rows(rowcount)(columncount))
                                Else
                                    'If the excel cell contents are in mm/dd format, leave as general
                                    datatable.Rows(rowcount)("SEASON_START") = result.Tables(0).Rows(rowcount)(columncount)
                                End If
                            End If
                        End If

                    ElseIf (datatable.Columns(columncount).ColumnName = "SEASON_FINISH") Then
                        If (result.Tables(0).Rows(rowcount)(columncount) IsNot DBNull.Value) Then
                            If (result.Tables(0).Rows(rowcount)(columncount).ToString() <> "") Then
                                'Check if the SEASON_FINISH is of type double value, if so, convert to datetime
                                If result.Tables(0).Rows(rowcount)(columncount).GetType().ToString() = "System.Double" Then
                                    datatable.Rows(rowcount)("SEASON_FINISH") = Date.FromOADate(result.Tables(0).Rows(rowcount)(columncount))
                                Else
                                    'If the excel cell contents are in mm/dd format, leave as general
                                    datatable.Rows(rowcount)("SEASON_FINISH") = result.Tables(0).Rows(rowcount)(columncount)
                                End If
                            End If
                        End If

                    Else
                        If result.Tables(0).Rows(rowcount)(columncount) IsNot DBNull.Value Then
                            If Not result.Tables(0).Rows(rowcount)(columncount).ToString() = "" Then
                                ' Every period in the text becomes a comma, so "0.25" is stored as
                                ' "0,25"; a period inside a non-numeric value such as "A.1" also
                                ' becomes "A,1".
                                datatable.Rows(rowcount)(columncount) = result.Tables(0).Rows(rowcount)(columncount).ToString().Replace(".", ",")
                            End If
                        End If

                    End If
                Else
                    'Parameter value will have . decimal
                    If datatable.Columns(columncount).ColumnName = "SEASON_START" Then
                        If (result.Tables(0).Rows(rowcount)(columncount) IsNot DBNull.Value) Then
                            If (result.Tables(0).Rows(rowcount)(columncount).ToString() <> "") Then
                                'Check if the SEASON_START is of type double value, if so, convert to datetime
                                If result.Tables(0).Rows(rowcount)(columncount).GetType().ToString() = "System.Double" Then
                                    datatable.Rows(rowcount)("SEASON_START") = Date.FromOADate(result.Tables(0).Rows(rowcount)(columncount))
                                Else
                                    ' A non-numeric value is assigned as is, so it must convert to
                                    ' DateTime for the typed column to accept it.
                                    datatable.Rows(rowcount)("SEASON_START") = result.Tables(0).Rows(rowcount)(columncount)
                                End If
                            End If
                        End If
                    ElseIf datatable.Columns(columncount).ColumnName = "SEASON_FINISH" Then
                        If (result.Tables(0).Rows(rowcount)(columncount) IsNot DBNull.Value) Then
                            If (result.Tables(0).Rows(rowcount)(columncount).ToString() <> "") Then
                                'Check if the SEASON_FINISH is of type double value, if so, convert to datetime
                                If result.Tables(0).Rows(rowcount)(columncount).GetType().ToString() = "System.Double" Then
                                    datatable.Rows(rowcount)("SEASON_FINISH") = Date.FromOADate(result.Tables(0).Rows(rowcount)(columncount))
                                Else
                                    datatable.Rows(rowcount)("SEASON_FINISH") = result.Tables(0).Rows(rowcount)(columncount)
                                End If
                            End If
                        End If
                    Else
                        If (result.Tables(0).Rows(rowcount)(columncount) IsNot DBNull.Value) Then
                            If (result.Tables(0).Rows(rowcount)(columncount).ToString() <> "") Then
                                ' The value is stored as its string form, so a numeric cell is
                                ' written the way ToString renders it under the current culture.
                                datatable.Rows(rowcount)(columncount) = result.Tables(0).Rows(rowcount)(columncount).ToString()
                            End If
                        End If
                    End If

                End If

            Next
        Next
        ' gluser receives its own copy so that HeaderCheck and GLFormatCheck inspect the freshly
        ' loaded headers.
        gluser = datatable.Copy()

        'Add CHECK column as the first column
        If HeaderCheck() Then
            ' HeaderCheck prevents a second CHECK column when the source already had one; the new
            ' text column is moved to position 0.
            gluser.Columns.Add("CHECK", GetType(String), "").SetOrdinal(0)
            gluser.AcceptChanges()
        End If

        ' The caller receives a copy, so edits to the returned table do not change gluser.
        datatable = gluser.Copy()
        Return datatable
    End Function
    ''' <summary>
    ''' Builds the same typed table as GetGlExcelFile, but from csvData instead of a workbook. It
    ''' stores the result in gluser and returns a copy.
    ''' </summary>
    Public Function GetGlCSVFile() As DataTable
        Dim ExtentionStr As String
        ' glfilename is used only for this extension test here; the data comes from csvData.
        ExtentionStr = Path.GetExtension(glfilename).ToLower
        Dim datatable As New DataTable

        '**************Creating table with headers****************
        Dim columncount As Integer = 0

        ' Creating Columns and assign column names.  

        For columncount = 0 To csvData.Columns.Count - 1
            Dim dc As New DataColumn
            If csvData.Columns(columncount).ColumnName = "SEASON_START" Then
                dc.DataType = System.Type.GetType("System.DateTime")
                dc.ColumnName = csvData.Columns(columncount).ColumnName
                dc.Caption = csvData.Columns(columncount).ColumnName
                dc.ReadOnly = False
                dc.Unique = False

                ' Add the column tO the table.
                datatable.Columns.Add(dc)
            ElseIf csvData.Columns(columncount).ColumnName = "SEASON_FINISH" Then
                dc.DataType = System.Type.GetType("System.DateTime")
                dc.ColumnName = csvData.Columns(columncount).ColumnName
                dc.Caption = csvData.Columns(columncount).ColumnName
                dc.ReadOnly = False
                dc.Unique = False

                ' Add the column tO the table.
                datatable.Columns.Add(dc)
            Else
                dc.DataType = System.Type.GetType("System.String")
                dc.ColumnName = csvData.Columns(columncount).ColumnName
                dc.Caption = csvData.Columns(columncount).ColumnName
                dc.ReadOnly = False
                dc.Unique = False

                ' Add the column tO the table.
                datatable.Columns.Add(dc)
            End If
        Next
        '****************************************Add rows to the datatable
        For rowcount = 0 To csvData.Rows.Count - 1
            datatable.Rows.Add()
        Next


        For columncount = 0 To csvData.Columns.Count - 1
            For rowcount = 0 To csvData.Rows.Count - 1

                ' French decimal commas apply only to a .csv extension, in any case.
                If (language = "Français" And ExtentionStr = ".csv") Then

                    If (datatable.Columns(columncount).ColumnName = "SEASON_START") Then
                        ' DBNull and empty-text cells are skipped, so those target cells stay
                        ' DBNull.
                        If (csvData.Rows(rowcount)(columncount) IsNot DBNull.Value) Then
                            If (csvData.Rows(rowcount)(columncount).ToString() <> "") Then
                                'Check if the SEASON_START is of type double value, if so, convert to datetime
                                If csvData.Rows(rowcount)(columncount).GetType().ToString() = "System.Double" Then
                                    ' Date.FromOADate runs only when the source column delivered a
                                    ' Double; text values take the direct-assignment branch.
                                    datatable.Rows(rowcount)("SEASON_START") = Date.FromOADate(csvData.Rows(rowcount)(columncount))
                                Else
                                    'If the excel cell contents are in mm/dd format, leave as general
                                    datatable.Rows(rowcount)("SEASON_START") = csvData.Rows(rowcount)(columncount)
                                End If


                            End If
                        End If
                    ElseIf (datatable.Columns(columncount).ColumnName = "SEASON_FINISH") Then
                        If (csvData.Rows(rowcount)(columncount) IsNot DBNull.Value) Then
                            If (csvData.Rows(rowcount)(columncount).ToString() <> "") Then
                                'Check if the SEASON_FINISH is of type double value, if so, convert to datetime
                                If csvData.Rows(rowcount)(columncount).GetType().ToString() = "System.Double" Then
                                    datatable.Rows(rowcount)("SEASON_FINISH") = Date.FromOADate(csvData.Rows(rowcount)(columncount))
                                Else
                                    ' Assigned as is; the value must convert to DateTime for the
                                    ' typed column to accept it.
                                    datatable.Rows(rowcount)("SEASON_FINISH") = csvData.Rows(rowcount)(columncount)
                                End If
                            End If
                        End If
                    Else
                        If csvData.Rows(rowcount)(columncount) IsNot DBNull.Value Then
                            If Not csvData.Rows(rowcount)(columncount).ToString() = "" Then
                                ' Same period-to-comma rewrite as the Excel path: "1.5" becomes
                                ' "1,5".
                                datatable.Rows(rowcount)(columncount) = csvData.Rows(rowcount)(columncount).ToString().Replace(".", ",")
                            End If
                        End If
                    End If
                Else
                    'Parameter value will have . decimal
                    If datatable.Columns(columncount).ColumnName = "SEASON_START" Then
                        If (csvData.Rows(rowcount)(columncount) IsNot DBNull.Value) Then
                            If (csvData.Rows(rowcount)(columncount).ToString() <> "") Then
                                'Check if the SEASON_START is of type double value, if so, convert to datetime
                                If csvData.Rows(rowcount)(columncount).GetType().ToString() = "System.Double" Then
                                    datatable.Rows(rowcount)("SEASON_START") = Date.FromOADate(csvData.Rows(rowcount)(columncount))
                                Else
                                    datatable.Rows(rowcount)("SEASON_START") = csvData.Rows(rowcount)(columncount)
                                End If
                            End If
                        End If
                    ElseIf datatable.Columns(columncount).ColumnName = "SEASON_FINISH" Then
                        If (csvData.Rows(rowcount)(columncount) IsNot DBNull.Value) Then
                            If (csvData.Rows(rowcount)(columncount).ToString() <> "") Then
                                'Check if the SEASON_FINISH is of type double value, if so, convert to datetime
                                If csvData.Rows(rowcount)(columncount).GetType().ToString() = "System.Double" Then
                                    datatable.Rows(rowcount)("SEASON_FINISH") = Date.FromOADate(csvData.Rows(rowcount)(columncount))
                                Else
                                    datatable.Rows(rowcount)("SEASON_FINISH") = csvData.Rows(rowcount)(columncount)
                                End If
                            End If
                        End If
                    Else
                        If (csvData.Rows(rowcount)(columncount) IsNot DBNull.Value) Then
                            If (csvData.Rows(rowcount)(columncount).ToString() <> "") Then
                                ' Non-date values are stored as their string form, unchanged.
                                datatable.Rows(rowcount)(columncount) = csvData.Rows(rowcount)(columncount).ToString()
                            End If
                        End If
                    End If

                End If

            Next
        Next
        ' gluser takes a copy so the header checks below and ErrorMsgCheck see this table.
        gluser = datatable.Copy()

        'Add CHECK column as the first column
        If HeaderCheck() Then
            ' The CHECK column is added only when HeaderCheck finds none, then moved to the first
            ' position.
            gluser.Columns.Add("CHECK", GetType(String), "").SetOrdinal(0)
            gluser.AcceptChanges()
        End If

        ' Returning a separate copy keeps caller edits out of gluser.
        datatable = gluser.Copy()
        Return datatable
    End Function
    '****************************************************************
    Private Sub releaseObject(obj As Object)
        Try
            System.Runtime.InteropServices.Marshal.ReleaseComObject(obj)
            obj = Nothing
        Catch ex As Exception
            obj = Nothing
        Finally
            GC.Collect()
        End Try
    End Sub
    ''' <summary>
    ''' Returns True when gluser has no column named CHECK; it needs gluser to be set first.
    ''' </summary>
    Private Function HeaderCheck() As Boolean

        For j As Integer = 0 To (gluser.Columns.Count - 1)
            If gluser.Columns(j).ColumnName = "CHECK" Then
                Return False
            End If
        Next
        Return True
    End Function
    ''' <summary>
    ''' Counts how many of the eight required guideline headers appear in gluser, ignoring case
    ''' through UCase. It returns True only when the count reaches exactly 8. Extra columns such as
    ''' CHECK do not affect the count: all eight plus CHECK and NOTES gives 8 and passes, while a
    ''' table missing SEASON_FINISH reaches only 7 and fails.
    ''' </summary>
    Private Function GLFormatCheck() As Boolean
        Dim chkColumnName As String
        Dim correct As Integer = 0
        GLFormatCheck = False
        Dim LowerLimit, UpperLimit, HardnessUpper, HardnessLower As String

        chkColumnName = "PARAMETER_ID"
        chkColumnName = chkColumnName.ToLower()

        LowerLimit = "LOWER_LIMIT"
        LowerLimit = LowerLimit.ToLower()

        UpperLimit = "UPPER_LIMIT"
        UpperLimit = UpperLimit.ToLower()

        HardnessUpper = "HARDNESS_UPPER"
        HardnessUpper = HardnessUpper.ToLower()

        HardnessLower = "HARDNESS_LOWER"
        HardnessLower = HardnessLower.ToLower()

        Dim SeasonStart As String
        SeasonStart = "SEASON_START"
        SeasonStart = SeasonStart.ToLower()

        Dim SeasonFinish As String
        SeasonFinish = "SEASON_FINISH"
        SeasonFinish = SeasonFinish.ToLower

        Dim Exceedif As String
        Exceedif = "EXCEED_IF"
        Exceedif = Exceedif.ToLower

        ' When no table is present the result is set to True here and stays True, because the
        ' count test below can only set True, never False.
        If gluser Is Nothing OrElse gluser Is DBNull.Value Then
            GLFormatCheck = True
        Else
            ' Each column is tested against every required name, so each matching header adds one
            ' to correct.
            For j As Integer = 0 To (gluser.Columns.Count - 1)
                If UCase(gluser.Columns(j).ColumnName) = UCase("LOWER_LIMIT") Or UCase(gluser.Columns(j).ColumnName) = UCase(LowerLimit) Then
                    correct = correct + 1
                End If

                If UCase(gluser.Columns(j).ColumnName) = UCase("UPPER_LIMIT") Or UCase(gluser.Columns(j).ColumnName) = UCase(UpperLimit) Then
                    correct = correct + 1
                End If
                If UCase(gluser.Columns(j).ColumnName) = UCase("HARDNESS_UPPER") Or UCase(gluser.Columns(j).ColumnName) = UCase(HardnessUpper) Then
                    correct = correct + 1
                End If
                If UCase(gluser.Columns(j).ColumnName) = UCase("HARDNESS_LOWER") Or UCase(gluser.Columns(j).ColumnName) = UCase(HardnessLower) Then
                    correct = correct + 1
                End If

                If UCase(gluser.Columns(j).ColumnName) = UCase("SEASON_START") Or UCase(gluser.Columns(j).ColumnName) = UCase(SeasonStart) Then
                    correct = correct + 1
                End If
                If UCase(gluser.Columns(j).ColumnName) = UCase("SEASON_FINISH") Or UCase(gluser.Columns(j).ColumnName) = UCase(SeasonFinish) Then
                    correct = correct + 1
                End If
                If UCase(gluser.Columns(j).ColumnName) = UCase("PARAMETER_ID") Then
                    correct = correct + 1
                End If
                If UCase(gluser.Columns(j).ColumnName) = UCase("EXCEED_IF") Or UCase(gluser.Columns(j).ColumnName) = UCase(Exceedif) Then
                    correct = correct + 1
                End If

            Next
        End If

        ' The count must equal 8 exactly; any other total leaves the result False for a non-empty
        ' table.
        If correct = 8 Then
            GLFormatCheck = True
        End If

        Return GLFormatCheck
    End Function
    ''' <summary>
    ''' Returns an empty string when the headers pass GLFormatCheck; otherwise it returns a message
    ''' listing all eight required headers.
    ''' </summary>
    Public Function ErrorMsgCheck() As String
        Dim ErrMsg As String

        ErrMsg = ""
        If Not GLFormatCheck() Then
            ' "English" or an empty value selects the English message, and under VB string
            ' comparison a Nothing value counts as empty too; any other value, including
            ' "Français", gives the French text.
            If (CheckLanguage = "English" Or CheckLanguage = "") Then
                ErrMsg = "The following guideline headers must exist: PARAMETER_ID, EXCEED_IF, LOWER_LIMIT, UPPER_LIMIT, HARDNESS_LOWER, HARDNESS_UPPER, SEASON_START, SEASON_FINISH"
            Else
                ErrMsg = "Les en-têtes suivants pour les recommandations doivent exister: PARAMETER_ID, EXCEED_IF, LOWER_LIMIT, UPPER_LIMIT, HARDNESS_LOWER, HARDNESS_UPPER, SEASON_START, SEASON_FINISH"
            End If

        Else
            ErrMsg = ""
        End If
        Return ErrMsg
    End Function
End Class
