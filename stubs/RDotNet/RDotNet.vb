' Stand-in for R.NET (namespace RDotNet), which no package registry here serves. Only what OBLELIN
' calls is here. The evaluation is handed on to R itself (Debian's r-base-core), run as one child
' process that keeps its state between calls; an R error raises an exception.
Imports System.Globalization

Namespace RDotNet

    ''' <summary>A numeric matrix read from R, indexed (row, column).</summary>
    Public Class NumericMatrix
        Private ReadOnly _values As Double()
        Private ReadOnly _rows, _columns As Integer

        Friend Sub New(values As Double(), rows As Integer, columns As Integer)
            _values = values
            _rows = rows
            _columns = columns
        End Sub

        Default Public ReadOnly Property Item(row As Integer, column As Integer) As Double
            Get
                If row < 0 OrElse row >= _rows OrElse column < 0 OrElse column >= _columns Then
                    Throw New IndexOutOfRangeException()
                End If
                ' R keeps a matrix column by column.
                Return _values(column * _rows + row)
            End Get
        End Property
    End Class

    ''' <summary>The value an evaluation gave back.</summary>
    Public Class SymbolicExpression
        Private ReadOnly _matrix As NumericMatrix

        Friend Sub New(matrix As NumericMatrix)
            _matrix = matrix
        End Sub

        Public Function AsNumericMatrix() As NumericMatrix
            If _matrix Is Nothing Then Throw New InvalidCastException("The R value is not numeric.")
            Return _matrix
        End Function
    End Class

    Public Class REngine
        Private Shared _instance As REngine
        Private _process As Process

        ''' <summary>
        ''' This stub's body is empty, whereas R.NET's SetEnvironmentVariables sets the variables,
        ''' such as R_HOME and PATH, that it needs to find the R installation; here R is found as a
        ''' program on the path when Initialize starts it.
        ''' </summary>
        Public Shared Sub SetEnvironmentVariables()
        End Sub

        Public Shared Function GetInstance() As REngine
            If _instance Is Nothing Then _instance = New REngine
            Return _instance
        End Function

        ''' <summary>Starts R once; later calls keep the running session.</summary>
        Public Sub Initialize()
            If _process IsNot Nothing AndAlso Not _process.HasExited Then Return
            Dim info As New ProcessStartInfo("R", "--vanilla --slave") With {
                .UseShellExecute = False, .RedirectStandardInput = True, .RedirectStandardOutput = True,
                .RedirectStandardError = True, .CreateNoWindow = True}
            _process = Process.Start(info)
            AddHandler _process.ErrorDataReceived, Sub(s, e)
                                                   End Sub
            _process.BeginErrorReadLine()
            _process.StandardInput.AutoFlush = True
        End Sub

        ''' <summary>Evaluates the R code in the session and returns its value.</summary>
        Public Function Evaluate(statement As String) As SymbolicExpression
            Initialize()
            Dim quoted = """" & statement.Replace("\", "\\").Replace("""", "\""").Replace(vbCr, "").Replace(vbLf, "\n") & """"
            _process.StandardInput.WriteLine(
                ".rdn <- tryCatch(list(ok = TRUE, v = eval(parse(text = " & quoted & "), envir = globalenv())), " &
                "error = function(e) list(ok = FALSE, v = conditionMessage(e))); " &
                "local({ v <- .rdn$v; if (!.rdn$ok) cat('ERR', gsub('\n', ' ', v), '\n') " &
                "else if (is.numeric(v) && length(v) > 0) { d <- dim(v); if (length(d) != 2) d <- c(length(v), 1); " &
                "cat('NUM', d[1], d[2], format(as.vector(v), digits = 17), '\n') } else cat('NIL\n'); flush(stdout()) })")
            Dim line = _process.StandardOutput.ReadLine()
            If line Is Nothing Then Throw New InvalidOperationException("R has stopped.")
            Dim parts = line.Trim().Split({" "c}, StringSplitOptions.RemoveEmptyEntries)
            Select Case parts(0)
                Case "ERR"
                    Throw New Exception("Error in R: " & String.Join(" ", parts.Skip(1)))
                Case "NUM"
                    Dim rows = Integer.Parse(parts(1), CultureInfo.InvariantCulture)
                    Dim cols = Integer.Parse(parts(2), CultureInfo.InvariantCulture)
                    Dim values = parts.Skip(3).Select(Function(p) ParseNumber(p)).ToArray()
                    Return New SymbolicExpression(New NumericMatrix(values, rows, cols))
                Case Else
                    Return New SymbolicExpression(Nothing)
            End Select
        End Function

        Private Shared Function ParseNumber(text As String) As Double
            Select Case text
                Case "Inf" : Return Double.PositiveInfinity
                Case "-Inf" : Return Double.NegativeInfinity
            End Select
            Dim d As Double
            If Double.TryParse(text, NumberStyles.Float, CultureInfo.InvariantCulture, d) Then Return d
            Return Double.NaN
        End Function
    End Class

End Namespace
