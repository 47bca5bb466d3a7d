Imports System.IO

''' <summary>
''' Reads a delimited text file into a table: the column names come from line HeaderRow and the
''' rows are the lines from DataRow1 on, split on Delimiter, every cell kept as text.
''' </summary>
Public Class clsFileHandler
    Private filepath As String

    Public Sub New()
    End Sub

    Public Sub New(ByVal path As String)
        filepath = path
    End Sub

    Public Property Delimiter As String
    Public Property HeaderRow As Integer
    Public Property DataRow1 As Integer

    Public ReadOnly Property CSVToTable() As DataTable
        Get
            Dim dt As New DataTable
            Dim lines() As String = File.ReadAllLines(filepath)
            For Each header As String In lines(HeaderRow).Split(Delimiter)
                dt.Columns.Add(header.Trim(), GetType(String))
            Next
            For i As Integer = DataRow1 To lines.Length - 1
                Dim fields() As String = lines(i).Split(Delimiter)
                Dim row As DataRow = dt.NewRow()
                For j As Integer = 0 To Math.Min(fields.Length, dt.Columns.Count) - 1
                    row(j) = fields(j)
                Next
                dt.Rows.Add(row)
            Next
            Return dt
        End Get
    End Property
End Class
