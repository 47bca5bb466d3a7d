' Loads measurement tables from a CSV-derived DataTable or from an Excel workbook into a typed
' DataTable sorted by Station and then Date, and derives year and station lists from it. For
' Excel, GetSheetName must run first: it opens fName, fills dsExcel with one table per sheet and
' returns the sheet names, and ExcelSheet then picks the table that GetExcelFileFromSheet
' converts. For CSV, CSVtoTable must be set before GetCSVFile is called. Both loaders rename
' headers containing "date" or "station" to Date and Station, drop rows without a station, and
' store the sorted result in inputdat, which InData exposes. OneYearIndex, ThreeYearIndex,
' AllYearIndex, AddYear and GetUniqueStation all read inputdat, so they need a successful load
' first.
Imports System.IO
Imports Excel
Public Class InputProcess
    ''' <summary>
    ''' Filled by GetSheetName with one table per workbook sheet, with the first row of each sheet
    ''' used as the column names; GetExcelFileFromSheet reads from it by the ExcelSheet index.
    ''' </summary>
    Private dsExcel As DataSet
    ''' <summary>
    ''' Raw CSV rows supplied through CSVtoTable; GetCSVFile renames the headers and deletes the
    ''' station-less rows of this same table in place.
    ''' </summary>
    Private csvData As DataTable
    Private pathname, filename, tablename As String
    ''' <summary>
    ''' Header message exposed as dMiss. It is empty when both the Date and Station headers were
    ''' found, and otherwise holds a missing-header text. CheckBlank and CheckBlankDT add their own
    ''' message only while it is still empty.
    ''' </summary>
    Private misdatest As String
    ''' <summary>
    ''' Load error text, cleared at the start of each loader and set only by the Catch blocks of the
    ''' loaders and GetSheetName.
    ''' </summary>
    Private fileerr As String
    ''' <summary>
    ''' Sorted result of the last load; the year, station and AddYear methods all read it.
    ''' </summary>
    Private inputdat As DataTable
    Private oneyearindat As DataTable
    Private threeyearindat As DataTable
    Private unitRow() As String
    Private flagtbl As DataTable
    ''' <summary>
    ''' Only the exact value "Français" switches messages to French and turns on the decimal-point
    ''' swap; any other value, including empty, means English.
    ''' </summary>
    Private language As String
    ''' <summary>
    ''' Zero-based index into dsExcel.Tables, set through ExcelSheet.
    ''' </summary>
    Private selectedsheetcount As Integer
    Private nutrientdat As DataTable
    Private stdate, edate As DateTime

    ''' <summary>
    ''' Resets the names, messages, unit row and data tables; dsExcel, fileerr, the sheet index and
    ''' the start and end dates keep their values. ReDim unitRow(0) leaves a one-element array
    ''' holding Nothing, not an empty array.
    ''' </summary>
    Sub ClearAllData()
        pathname = ""
        filename = ""
        tablename = ""
        misdatest = ""
        inputdat = Nothing
        inputdat = New DataTable
        oneyearindat = Nothing
        oneyearindat = New DataTable
        threeyearindat = Nothing
        threeyearindat = New DataTable
        ReDim unitRow(0)
        language = ""
        csvData = Nothing
        csvData = New DataTable
    End Sub

#Region "Properties"
    ''' <summary>
    ''' Must be set before GetCSVFile is called; the setter stores the caller's table reference, so
    ''' the header renames and row deletions made there show up in that table.
    ''' </summary>
    Public Property CSVtoTable() As DataTable
        Get
            Return csvData
        End Get
        Set(ByVal value As DataTable)
            csvData = value
        End Set
    End Property
    ''' <summary>
    ''' Zero-based, so it matches positions in the array returned by GetSheetName.
    ''' </summary>
    Public Property ExcelSheet() As Integer
        Get
            Return selectedsheetcount
        End Get
        Set(ByVal value As Integer)
            selectedsheetcount = value
        End Set
    End Property

    Public Property CheckLanguage() As String
        Get
            Return language
        End Get
        Set(ByVal value As String)
            language = value
        End Set
    End Property
    'for every year
    Public Property OneYrInd() As DataTable
        Get
            Return oneyearindat
        End Get
        Set(ByVal value As DataTable)
            oneyearindat = value
        End Set
    End Property
    'for every 3 years
    Public Property ThreeYrInd() As DataTable
        Get
            Return threeyearindat
        End Get
        Set(ByVal value As DataTable)
            threeyearindat = value
        End Set
    End Property


#Region "Output from form"
    Public Property pName() As String
        Get
            Return pathname
        End Get
        Set(ByVal value As String)
            pathname = value
        End Set
    End Property

    ''' <summary>
    ''' GetSheetName opens this value directly as the file path and picks the reader type from its
    ''' extension.
    ''' </summary>
    Public Property fName() As String
        Get
            Return filename
        End Get
        Set(ByVal value As String)
            filename = value
        End Set
    End Property

    Public Property tName() As String
        Get
            Return tablename
        End Get
        Set(ByVal value As String)
            tablename = value
        End Set
    End Property

    Public Property dMiss() As String
        Get
            Return misdatest
        End Get
        Set(ByVal value As String)
            misdatest = value
        End Set
    End Property

    Public Property InData() As DataTable
        Get
            Return inputdat
        End Get
        Set(ByVal value As DataTable)
            inputdat = value
        End Set
    End Property

    Public Property Unit() As String()
        Get
            Return unitRow
        End Get
        Set(ByVal value As String())
            unitRow = value
        End Set
    End Property

    Public Property StartDate() As DateTime
        Get
            Return stdate
        End Get
        Set(ByVal value As DateTime)
            stdate = value
        End Set
    End Property

    Public Property EndDate() As DateTime
        Get
            Return edate
        End Get
        Set(ByVal value As DateTime)
            edate = value
        End Set
    End Property

#End Region


#End Region
#Region "Copy CVS file to datatable"
    ''' <summary>
    ''' Builds a typed copy of csvData. "Date" becomes a DateTime column and every other column a
    ''' String column. Columns are matched to csvData by position.
    ''' </summary>
    Function GetCSVFile() As DataTable
        ' dt2 only mirrors the csvData header names so they can be normalised; dt receives the
        ' typed columns and the converted rows. inputdat is reset first, so a failed load leaves
        ' it as an empty table.
        Dim dt, dt2 As New DataTable
        inputdat = Nothing
        inputdat = New DataTable
        fileerr = ""

        Try


            ' Columns.Add() creates a default-named column, which is then renamed to the source
            ' header, so dt2 keeps the column order of csvData.
            For i As Integer = 0 To csvData.Columns.Count - 1
                dt2.Columns.Add()
                dt2.Columns(i).ColumnName = csvData.Columns(i).ColumnName
            Next
            ' Renaming happens on dt2 and on csvData, so the Date and Station tests below and
            ' the empty-row check see the normalised names.
            CheckStationDateDTCSV(dt2)
            ' Each call clears misdatest first, so after these two calls it reflects the csvData
            ' headers.
            CheckStationDateDTCSV(csvData)
            ' Rows whose Station cell is empty are deleted here; if there is no Station column,
            ' the Item("Station") lookup throws and the load ends in the Catch with fileerr set.
            CheckEmptyRowsDT(csvData)
            Dim dc As DataColumn

            'ADD columns from csv file
            For j As Integer = 0 To dt2.Columns.Count - 1
                dc = New DataColumn()

                ' Only the Date column is typed DateTime; Station and every value column stay
                ' String and are filled from ToString, so mixed text and numbers need no
                ' conversion.
                If dt2.Columns(j).ColumnName = "Date" Then
                    dc.DataType = System.Type.GetType("System.DateTime")
                    dc.ColumnName = "Date"
                    dc.Caption = "Date"
                    dc.ReadOnly = False
                    dc.Unique = False
                    ' Add the column to the table.
                    dt.Columns.Add(dc)
                ElseIf dt2.Columns(j).ColumnName = "Station" Then
                    dc.DataType = System.Type.GetType("System.String")
                    dc.ColumnName = "Station"
                    dc.Caption = "Station"
                    dc.ReadOnly = False
                    dc.Unique = False
                    ' Add the column to the table.
                    dt.Columns.Add(dc)
                Else
                    dc.DataType = System.Type.GetType("System.String")
                    dc.ColumnName = dt2.Columns(j).ColumnName
                    dc.Caption = dt2.Columns(j).ColumnName
                    dc.ReadOnly = False
                    dc.Unique = False
                    ' Add the column to the table.
                    dt.Columns.Add(dc)
                End If
            Next


            ' One empty row is added per csvData row, so that row n of dt lines up with row n of
            ' csvData in the position-based fill below.
            For i As Integer = 0 To csvData.Rows.Count - 1
                dt.Rows.Add()
            Next
            ' Fills column by column and relies on column m of dt having come from column m of
            ' csvData. Date values held as Double are OLE Automation date numbers and go through
            ' DateTime.FromOADate; for example, 1.5 becomes 31 December 1899 at noon. Any other
            ' value is handed to the DateTime column as is, so text that cannot be read as a date
            ' throws into the Catch.
            For m As Integer = 0 To dt.Columns.Count - 1
                For n As Integer = 0 To dt.Rows.Count - 1
                    If dt.Columns(m).ColumnName.ToLower = "date" Then
                        If csvData.Rows(n).Item(m).GetType().ToString() = "System.Double" Then
                            dt.Rows(n).Item("Date") = DateTime.FromOADate(csvData.Rows(n).Item(m))
                        Else
                            dt.Rows(n).Item("Date") = csvData.Rows(n).Item(m)
                        End If
                    Else
                        ' French mode rewrites every decimal point in non-date cells as a comma,
                        ' Station values included; for example, "3.25" becomes "3,25".
                        If language = "Français" Then
                            dt.Rows(n).Item(m) = csvData.Rows(n).Item(m).ToString.Replace(".", ",")
                        Else
                            dt.Rows(n).Item(m) = csvData.Rows(n).Item(m).ToString
                        End If

                    End If
                Next
            Next
            ' fileerr was cleared above and is set only in the Catch, so on this path the
            ' Station-then-Date sort is always applied.
            If fileerr = "" Then
                dt.DefaultView.Sort = "Station ASC, Date ASC"
            End If

            ' DefaultView.ToTable copies the sorted view into a new table, so inputdat holds its
            ' rows in Station, Date order.
            inputdat = dt.DefaultView.ToTable



        Catch Exp As Exception
            If language = "Français" Then
                fileerr = "Erreur d'ouverture du fichier!!"
            Else
                fileerr = "File Opening Error!!"
            End If
        End Try
        ' After an exception this returns whatever dt held at that point, while inputdat stays the
        ' empty table set above and fileerr carries the message.
        Return dt.DefaultView.ToTable
    End Function
#End Region
#Region "Copy legacy excel file to datatable"

    ''' <summary>
    ''' Performs the same conversion as GetCSVFile, but from the ExcelSheet table of dsExcel, so
    ''' GetSheetName must have run first. Values are copied as text with no decimal swap here;
    ''' GetSheetName already swaps the first sheet of .xlsx files in French mode.
    ''' </summary>
    Function GetExcelFileFromSheet() As DataTable
        Dim dt, dt2 As New DataTable
        inputdat = Nothing
        inputdat = New DataTable
        fileerr = ""
        Try

            ' An ExcelSheet index outside dsExcel.Tables throws here, and the load ends in the
            ' Catch.
            For i As Integer = 0 To dsExcel.Tables(selectedsheetcount).Columns.Count - 1
                dt2.Columns.Add()
                dt2.Columns(i).ColumnName = dsExcel.Tables(selectedsheetcount).Columns(i).ColumnName
            Next
            CheckStationDateDT(dt2)
            ' The selected sheet gets the normalised names too, so its empty rows can be removed.
            CheckStationDateDT(dsExcel.Tables(selectedsheetcount))
            ' For sheet 0, GetSheetName has already renamed and pruned this table, so repeating
            ' the work changes nothing there; other sheets are normalised only here.
            CheckEmptyRowsDT(dsExcel.Tables(selectedsheetcount))
            'ADD columns from excel file
            Dim dc As DataColumn
            For j As Integer = 0 To dt2.Columns.Count - 1

                dc = New DataColumn()

                If dt2.Columns(j).ColumnName = "Date" Then
                    dc.DataType = System.Type.GetType("System.DateTime")
                    dc.ColumnName = "Date"
                    dc.Caption = "Date"
                    dc.ReadOnly = False
                    dc.Unique = False
                    ' Add the column to the table.
                    dt.Columns.Add(dc)
                ElseIf dt2.Columns(j).ColumnName = "Station" Then
                    dc.DataType = System.Type.GetType("System.String")
                    dc.ColumnName = "Station"
                    dc.Caption = "Station"
                    dc.ReadOnly = False
                    dc.Unique = False
                    ' Add the column to the table.
                    dt.Columns.Add(dc)
                Else
                    dc.DataType = System.Type.GetType("System.String")
                    dc.ColumnName = dt2.Columns(j).ColumnName
                    dc.Caption = dt2.Columns(j).ColumnName
                    dc.ReadOnly = False
                    dc.Unique = False
                    ' Add the column to the table.
                    dt.Columns.Add(dc)
                End If

            Next


            'Add Datatable data to new table
            For Idx As Integer = 0 To dsExcel.Tables(selectedsheetcount).Rows.Count - 1
                ' Row n of dt matches row n of the pruned sheet, which the position-based fill
                ' below depends on.
                dt.Rows.Add()
            Next


            For m As Integer = 0 To dt.Columns.Count - 1
                For n As Integer = 0 To dt.Rows.Count - 1

                    If dt.Columns(m).ColumnName.ToLower = "date" Then
                        ' Sheet date cells read as Double are OLE Automation serial numbers; any
                        ' other value must already be convertible by the DateTime column.
                        If dsExcel.Tables(selectedsheetcount).Rows(n).Item(m).GetType().ToString() = "System.Double" Then
                            dt.Rows(n).Item("Date") = DateTime.FromOADate(dsExcel.Tables(selectedsheetcount).Rows(n).Item(m))
                        Else
                            dt.Rows(n).Item("Date") = dsExcel.Tables(selectedsheetcount).Rows(n).Item(m)
                        End If
                    Else

                        dt.Rows(n).Item(m) = dsExcel.Tables(selectedsheetcount).Rows(n).Item(m).ToString

                    End If

                Next
            Next
            If fileerr = "" Then
                dt.DefaultView.Sort = "Station ASC, Date ASC"
            End If

            inputdat = dt.DefaultView.ToTable



        Catch Exp As Exception
            If language = "Français" Then
                fileerr = "Erreur d'ouverture du fichier!!"
            Else
                fileerr = "File Opening Error!!"
            End If
        End Try
        Return dt.DefaultView.ToTable
    End Function
    ''' <summary>
    ''' Opens fName, reads every sheet into dsExcel and returns the sheet names in table order,
    ''' which is the order ExcelSheet indexes. It also normalises and prunes the first sheet and, in
    ''' French mode for .xlsx files, swaps its decimal points. The file open and these first-sheet
    ''' steps sit outside the Try, so an unreadable file, a workbook with no sheets, or a first
    ''' sheet with no Station column throws to the caller.
    ''' </summary>
    Function GetSheetName() As String()
        dsExcel = New DataSet()
        Dim excelReader As Excel.IExcelDataReader
        Dim sheetnamecount As Integer = 0
        Dim stream As FileStream
        Dim extype As String
        extype = System.IO.Path.GetExtension(filename).ToLower
        stream = File.Open(filename, FileMode.Open, FileAccess.Read)
        ' Only ".xls", in any case, uses the binary reader; every other extension is read as Open
        ' XML.
        If extype = ".xls" Then
            excelReader = ExcelReaderFactory.CreateBinaryReader(stream)
        Else
            excelReader = ExcelReaderFactory.CreateOpenXmlReader(stream)
        End If
        ' The first row of each sheet supplies the column names, which the Date and Station header
        ' checks depend on.
        excelReader.IsFirstRowAsColumnNames = True
        dsExcel = excelReader.AsDataSet()
        excelReader.Close()
        ' Sized to the sheet count; with zero sheets this declares an empty array.
        Dim sheetname(dsExcel.Tables.Count - 1) As String
        'for sheet count display
        Try
            While sheetnamecount <= dsExcel.Tables.Count - 1
                sheetname(sheetnamecount) = dsExcel.Tables(sheetnamecount).TableName
                sheetnamecount = sheetnamecount + 1
            End While
        Catch Exp As Exception
            If language = "Français" Then
                fileerr = "Erreur d'ouverture du fichier!!"
            Else
                fileerr = "File Opening Error!!"
            End If
        End Try


        CheckStationDate(dsExcel)
        CheckEmptyRows(dsExcel)
        For m As Integer = 0 To dsExcel.Tables(0).Columns.Count - 1
            For n As Integer = 0 To dsExcel.Tables(0).Rows.Count - 1
                ' The swap covers only the first sheet.
                If language = "Français" And extype = ".xlsx" Then
                    ' After lowering, only exactly ".xlsx" qualifies, so .xls files keep their
                    ' points. Non-null, non-empty cells are written back as strings; for example,
                    ' a cell reading "4.5" becomes "4,5".
                    If dsExcel.Tables(0).Rows(n).Item(m) IsNot DBNull.Value Then
                        If dsExcel.Tables(0).Rows(n).Item(m).ToString() <> "" Then
                            dsExcel.Tables(0).Rows(n).Item(m) = dsExcel.Tables(0).Rows(n).Item(m).ToString.Replace(".", ",")
                        End If

                    End If
                End If
            Next
        Next

        Return sheetname
    End Function
    ''' <summary>
    ''' Decrements the COM reference count of obj. For a non-COM argument ReleaseComObject throws,
    ''' the Catch absorbs that, and the Finally forces a garbage collection in every case.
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


    ''' <summary>
    ''' Deletes in place every row whose Station cell is DBNull or empty. A row is kept once any
    ''' non-empty cell is seen while Station is filled, and a filled Station cell itself qualifies,
    ''' so in effect Station alone decides. The table needs a Station column, or the Item lookup
    ''' throws.
    ''' </summary>
    Private Sub CheckEmptyRowsDT(ByVal datds As DataTable)
        Dim i As Integer
        While i < datds.Rows.Count
            Dim deleteRow As Boolean = True
            Dim col As Integer = 0
            While col < datds.Columns.Count
                Dim cell = datds.Rows(i).Item(col)
                Dim station = datds.Rows(i).Item("Station")
                If cell Is DBNull.Value Or cell Is String.Empty Or cell.ToString = "" Then
                    'leave as it is
                Else
                    If station Is DBNull.Value Or station Is String.Empty Or station.ToString = "" Then
                        'station is missing
                    Else

                        deleteRow = False
                    End If
                End If
                col = col + 1
            End While
            If deleteRow Then
                ' AcceptChanges removes the deleted row at once and commits any other pending
                ' edits in the table. Later rows shift down by one, so i steps back to re-examine
                ' the row now at this index instead of skipping it.
                datds.Rows(i).Delete()
                datds.AcceptChanges()
                i = i - 1
            End If
            i = i + 1
        End While

    End Sub
    ''' <summary>
    ''' Same row pruning as CheckEmptyRowsDT, applied only to the first table of the set.
    ''' </summary>
    Private Sub CheckEmptyRows(ByVal datds As DataSet)
        Dim i As Integer
        While i < datds.Tables(0).Rows.Count
            Dim deleteRow As Boolean = True
            Dim col As Integer = 0
            While col < datds.Tables(0).Columns.Count
                Dim cell = datds.Tables(0).Rows(i).Item(col)
                Dim station = datds.Tables(0).Rows(i).Item("Station")
                If cell Is DBNull.Value Or cell Is String.Empty Or cell.ToString = "" Then
                    'leave as it is
                Else
                    If station Is DBNull.Value Or station Is String.Empty Or station.ToString = "" Then
                        'station is missing
                    Else

                        deleteRow = False
                    End If
                End If
                col = col + 1
            End While
            If deleteRow Then
                datds.Tables(0).Rows(i).Delete()
                datds.Tables(0).AcceptChanges()
                i = i - 1
            End If
            i = i + 1
        End While

    End Sub
    Private Sub CheckEmptyColumnsDT(ByVal datds As DataTable)

        Dim i As Integer = 0
        While i < datds.Columns.Count
            Dim deleteColumn As Boolean = True
            Dim cell As Object = datds.Columns(i).ColumnName
            If cell Is DBNull.Value Or cell Is String.Empty Or cell.ToString = "" Then
                deleteColumn = True
            Else
                deleteColumn = False
                datds.Columns.Remove(datds.Columns(i).ColumnName)
            End If
            i = i + 1
        End While

    End Sub
    Private Sub CheckEmptyColumns(ByVal datds As DataSet)

        Dim i As Integer = 0
        While i < datds.Tables(0).Columns.Count
            Dim deleteColumn As Boolean = True
            Dim cell As Object = datds.Tables(0).Columns(i).ColumnName
            If cell Is DBNull.Value Or cell Is String.Empty Or cell.ToString = "" Then
                deleteColumn = True
            Else
                deleteColumn = False
                datds.Tables(0).Columns.Remove(datds.Tables(0).Columns(i).ColumnName)
            End If
            i = i + 1
        End While

    End Sub
#End Region

    ''' <summary>
    ''' In the first table only, renames any header containing "date" to Date and, failing that, any
    ''' header containing "station" to Station, ignoring case. For example, "Sample Date" becomes
    ''' Date, and "Station date" also becomes Date because date is tested first. misdatest is
    ''' cleared on entry and set when either name is missing; both cases use the same message.
    ''' </summary>
    Private Sub CheckStationDate(ByVal datds As DataSet)
        Dim lower As String
        Dim dtCheck As Boolean
        Dim stCheck As Boolean
        misdatest = ""
        dtCheck = True
        stCheck = True
        For i As Integer = 0 To datds.Tables(0).Columns.Count - 1

            lower = datds.Tables(0).Columns(i).ColumnName.ToLower
            ' InStr is 1-based and returns 0 when the text is absent, so > 0 means the word occurs
            ' anywhere in the header.
            If InStr(UCase(lower), UCase("date")) > 0 Then
                datds.Tables(0).Columns(i).ColumnName = "Date"
                dtCheck = False
            ElseIf InStr(UCase(lower), UCase("station")) > 0 Then
                datds.Tables(0).Columns(i).ColumnName = "Station"
                stCheck = False
            End If
        Next
        If dtCheck Then
            If language = "Français" Then
                misdatest = "Une date valide et une station sont requises pour toutes les stations"
            Else
                misdatest = "Station or Date column header is absent"
            End If


        End If
        If stCheck Then
            If language = "Français" Then
                misdatest = "Une date valide et une station sont requises pour toutes les stations"
            Else
                misdatest = "Station or Date column header is absent"
            End If
        End If


    End Sub

    ''' <summary>
    ''' Same header normalisation as CheckStationDate, for a single DataTable. Renaming a second
    ''' matching header to a name already in the table throws, which GetExcelFileFromSheet catches.
    ''' </summary>
    Private Sub CheckStationDateDT(ByVal datds As DataTable)
        Dim lower As String
        Dim dtCheck As Boolean
        Dim stCheck As Boolean
        misdatest = ""
        dtCheck = True
        stCheck = True
        For i As Integer = 0 To datds.Columns.Count - 1

            lower = datds.Columns(i).ColumnName.ToLower


            If InStr(UCase(lower), UCase("date")) > 0 Then
                datds.Columns(i).ColumnName = "Date"
                dtCheck = False
            ElseIf InStr(UCase(lower), UCase("station")) > 0 Then
                datds.Columns(i).ColumnName = "Station"
                stCheck = False
            End If
        Next
        If dtCheck Then
            If language = "Français" Then
                misdatest = "Une date valide et une station sont requises pour toutes les stations"
            Else
                misdatest = "Station or Date column header is absent"
            End If

        End If
        If stCheck Then
            If language = "Français" Then
                misdatest = "Une date valide et une station sont requises pour toutes les stations"
            Else
                misdatest = "Station or Date column header is absent"
            End If

        End If


    End Sub


    ''' <summary>
    ''' Identical in effect to CheckStationDateDT; GetCSVFile calls it on both its header copy and
    ''' csvData.
    ''' </summary>
    Private Sub CheckStationDateDTCSV(ByVal datds As DataTable)
        Dim lower As String
        misdatest = ""
        Dim dtCheck As Boolean
        dtCheck = True
        Dim stCheck As Boolean
        stCheck = True
        For i As Integer = 0 To datds.Columns.Count - 1
            lower = datds.Columns(i).ColumnName.ToLower


            If InStr(UCase(lower), UCase("date")) > 0 Then
                datds.Columns(i).ColumnName = "Date"
                dtCheck = False
            ElseIf InStr(UCase(lower), UCase("station")) > 0 Then
                datds.Columns(i).ColumnName = "Station"
                stCheck = False
            End If
        Next
        If dtCheck Then
            If language = "Français" Then
                misdatest = "Une date valide et une station sont requises pour toutes les stations"
            Else
                misdatest = "Station or Date column header is absent"
            End If
        End If
        If stCheck Then
            If language = "Français" Then
                misdatest = "Une date valide et une station sont requises pour toutes les stations"
            Else
                misdatest = "Station or Date column header is absent"
            End If
        End If
    End Sub
    ''' <summary>
    ''' Checking blank value
    ''' </summary>
    ''' <param name="dt"></param>
    ''' <remarks></remarks>
    Private Sub CheckBlankDT(ByVal dt As DataTable)
        'Declaring cell data in grid object
        Dim cell
        ' Runs only while misdatest is empty, so a missing Date or Station message takes
        ' precedence. The first column with an empty name sets an English-only message and stops
        ' the scan.
        If misdatest = "" Then
            'checing column for null or empty values
            For i As Integer = 0 To dt.Columns.Count - 1
                cell = dt.Columns(i).ColumnName

                'Checking for null or empty value
                If cell Is DBNull.Value Or cell = "" Then
                    misdatest = "Column heading cannot be empty! Please enter column heading."
                    Exit For
                End If

            Next
        End If


    End Sub

    ''' <summary>
    ''' Checking blank value
    ''' </summary>
    ''' <param name="dt"></param>
    ''' <remarks></remarks>
    Private Sub CheckBlank(ByVal dt As DataSet)
        'Declaring cell data in grid object
        Dim cell
        ' Same check, over the first table of the set.
        If misdatest = "" Then
            'checing column for null or empty values
            For i As Integer = 0 To dt.Tables(0).Columns.Count - 1
                cell = dt.Tables(0).Columns(i).ColumnName

                'Checking for null or empty value
                If cell Is DBNull.Value Or cell = "" Then
                    misdatest = "Column heading cannot be empty! Please enter column heading."
                    Exit For
                End If

            Next
        End If


    End Sub

    ''' <summary>
    ''' Returns its argument unchanged; with no As clause, the result is typed Object.
    ''' </summary>
    Function DateMessage(ByVal dtmsg As String)

        Return dtmsg

    End Function


    'find year index in one year
    Public Function OneYearIndex() As ArrayList
        ' Collects the year of each inputdat Date as a string, sorts the list and drops
        ' neighbouring duplicates; for example, dates in 2001, 1999 and 2001 give "1999", "2001".
        ' The sort is textual, which orders four-digit years numerically. An empty inputdat gives
        ' an empty list.
        Dim yearname As String
        Dim yearindex As New ArrayList()

        'Check the year in the date column of the whole data table
        For j As Integer = 0 To inputdat.Rows.Count - 1

            yearname = DateAndTime.Year(inputdat.Rows(j).Item("Date"))
            'Add year to ArrayList
            yearindex.Add(yearname)
        Next
        yearindex.Sort()

        Dim arrCount As Integer
        arrCount = yearindex.Count

        'Delete same year with the year index list
        For m = arrCount - 1 To 1 Step -1
            ' Walking from the end means RemoveAt never shifts an item not yet compared; equal
            ' values are neighbours only because the list was sorted first.
            If yearindex(m).ToString = yearindex(m - 1).ToString Then
                yearindex.RemoveAt(m)
            End If
        Next
        yearindex.Sort()
        Return yearindex
    End Function


    'find year index in three years
    Public Function ThreeYearIndex() As ArrayList
        ' Builds overlapping three-year labels for every start year from the first year whose
        ' window ends no later than the last year. Only the first and last years are used, so gaps
        ' in between are ignored. An empty year list makes yrIdx(0) throw.
        Dim yearname As String
        Dim yearindex As New ArrayList()
        Dim sta, ed As Integer
        Dim yrIdx As ArrayList

        yrIdx = New ArrayList
        yrIdx.AddRange(OneYearIndex)

        sta = CInt(yrIdx(0))
        ed = CInt(yrIdx(yrIdx.Count - 1))
        ' The For bounds are fixed when the loop starts, so changing sta inside does not shorten
        ' it. Trace for 2000 to 2005: 2000-2002 through 2003-2005 are added, while 2004-2006 and
        ' 2005-2007 fail sta < ed. A span shorter than three years yields an empty list.
        For j As Integer = sta To ed
            ' & binds more loosely than +, so sta + 2 is computed first; for example, 2000 gives
            ' "2000-2002".
            yearname = sta & "-" & sta + 2
            sta = sta + 1
            If sta < ed Then
                yearindex.Add(yearname)
            End If
        Next

        Return yearindex
    End Function

    'find year index in all years
    Public Function AllYearIndex() As ArrayList
        ' Returns one label spanning the first and last years from OneYearIndex, such as
        ' "1999-2005", or "2003-2003" for a single year; an empty inputdat makes yrIdx(0) throw.
        Dim yearindex As New ArrayList()
        Dim sta, ed As String
        Dim yrIdx As ArrayList

        yrIdx = New ArrayList
        yrIdx.AddRange(OneYearIndex)

        sta = CStr(yrIdx(0))
        ed = CStr(yrIdx(yrIdx.Count - 1))
        yearindex.Add(sta & "-" & ed)

        Return yearindex
    End Function

    ''' <summary>
    ''' Returns a copy of inputdat sorted by Station and Date, with a Year text column added;
    ''' inputdat itself is left unchanged.
    ''' </summary>
    Public Function AddYear() As DataTable
        Dim dt2 As DataTable
        Dim dt As New DataTable()
        dt2 = New DataTable
        dt = inputdat.Copy
        ' SetOrdinal(2) makes Year the third column, which requires at least two existing columns;
        ' the empty expression leaves it an ordinary writable column.
        dt.Columns.Add("Year", GetType(String), "").SetOrdinal(2)

        For j As Integer = 0 To dt.Rows.Count - 1
            ' Row j of the copy still matches row j of inputdat, because Copy keeps the row order
            ' and the sort is applied only afterwards.
            dt.Rows(j).Item("Year") = CStr(DateAndTime.Year(inputdat.Rows(j).Item("Date")))
        Next
        dt.DefaultView.Sort = "Station ASC, Date ASC"
        dt2 = dt.DefaultView.ToTable
        Return dt2
    End Function
    ''' <summary>
    ''' Gathers the Station value of every inputdat row, then sorts the list and removes
    ''' neighbouring duplicates as OneYearIndex does; for example, B, A, B gives A, B. If inputdat
    ''' is Nothing or has no Station column, the result is empty.
    ''' </summary>
    Public Function GetUniqueStation() As ArrayList
        Dim stationName As String
        Dim uniqueStation As New ArrayList()
        ' Add stations with unique name in the 'uniqueStation' arraylist
        If (Not inputdat Is Nothing) Then
            For i As Integer = 0 To inputdat.Rows.Count - 1
                If Not inputdat Is DBNull.Value Then
                    For j As Integer = 0 To inputdat.Columns.Count - 1
                        ' The column scan only confirms that a Station column exists before
                        ' reading it by name; Exit For stops at the first match.
                        If inputdat.Columns(j).ColumnName.ToLower = "station" Then
                            stationName = inputdat.Rows(i).Item("Station")
                            uniqueStation.Add(stationName)
                            Exit For
                        End If
                    Next

                End If

            Next
        End If


        uniqueStation.Sort()
        Dim arrCount As Integer
        arrCount = uniqueStation.Count
        For n As Integer = arrCount - 1 To 1 Step -1
            If uniqueStation(n).ToString = uniqueStation(n - 1).ToString Then
                uniqueStation.RemoveAt(n)
            End If
        Next
        uniqueStation.Sort()
        Return uniqueStation
    End Function


End Class
