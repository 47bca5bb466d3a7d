' Stand-in for the ExcelDataReader 2 API (namespace Excel) that OBLELIN is written against; NuGet
' serves only ExcelDataReader 3, whose API differs. The reading is handed on to ExcelDataReader 3.
Imports System.IO

Namespace Excel

    Public Interface IExcelDataReader
        Property IsFirstRowAsColumnNames As Boolean
        Function AsDataSet() As DataSet
        Sub Close()
    End Interface

    Public Class ExcelReaderFactory
        Public Shared Function CreateBinaryReader(stream As Stream) As IExcelDataReader
            Return New ExcelReader(ExcelDataReader.ExcelReaderFactory.CreateBinaryReader(stream))
        End Function

        Public Shared Function CreateOpenXmlReader(stream As Stream) As IExcelDataReader
            Return New ExcelReader(ExcelDataReader.ExcelReaderFactory.CreateOpenXmlReader(stream))
        End Function
    End Class

    ''' <summary>
    ''' Reads every sheet into a DataTable named as the sheet, with Object columns so that each cell
    ''' keeps the type the reader gives; empty cells are DBNull.
    ''' </summary>
    Friend Class ExcelReader
        Implements IExcelDataReader

        Private ReadOnly _reader As ExcelDataReader.IExcelDataReader

        Public Sub New(reader As ExcelDataReader.IExcelDataReader)
            _reader = reader
        End Sub

        Public Property IsFirstRowAsColumnNames As Boolean Implements IExcelDataReader.IsFirstRowAsColumnNames

        Public Function AsDataSet() As DataSet Implements IExcelDataReader.AsDataSet
            Dim result As New DataSet
            Do
                Dim table As New DataTable(_reader.Name)
                Dim first = True
                While _reader.Read()
                    While table.Columns.Count < _reader.FieldCount
                        table.Columns.Add(UniqueName(table, "Column" & table.Columns.Count), GetType(Object))
                    End While
                    If first AndAlso IsFirstRowAsColumnNames Then
                        For i = 0 To _reader.FieldCount - 1
                            Dim name = If(_reader.GetValue(i), "").ToString()
                            If name <> "" Then table.Columns(i).ColumnName = UniqueName(table, name)
                        Next
                    Else
                        Dim row = table.NewRow()
                        For i = 0 To _reader.FieldCount - 1
                            row(i) = If(_reader.GetValue(i), DBNull.Value)
                        Next
                        table.Rows.Add(row)
                    End If
                    first = False
                End While
                result.Tables.Add(table)
            Loop While _reader.NextResult()
            Return result
        End Function

        Private Shared Function UniqueName(table As DataTable, name As String) As String
            Dim candidate = name
            Dim n = 1
            While table.Columns.Contains(candidate)
                candidate = name & "_" & n
                n += 1
            End While
            Return candidate
        End Function

        Public Sub Close() Implements IExcelDataReader.Close
            _reader.Close()
        End Sub
    End Class

End Namespace
