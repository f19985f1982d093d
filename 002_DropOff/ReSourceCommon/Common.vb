Imports System.Data.Odbc
Imports System.IO
Imports System.Reflection
Imports System.Runtime.CompilerServices
Imports System.Windows.Forms

Namespace ReSource.Common

    ''' <summary>
    ''' Forward-only reader addressed by column name. A NULL column reads as the type's empty value:
    ''' "", 0, False or #12:00:00 AM#.
    ''' </summary>
    Public Class SafeDataReader
        Implements IDisposable

        ''' <summary>
        ''' Owned by this wrapper once passed in: Dispose disposes it, so the caller should not use
        ''' or dispose it again.
        ''' </summary>
        Private m_reader As OdbcDataReader

        Public Sub New(ByVal reader As OdbcDataReader)
            m_reader = reader
        End Sub

        Public Function Read() As Boolean
            Return m_reader.Read
        End Function

        ''' <summary>
        ''' Reading by name looks the column up in the current row, so Read must have returned True
        ''' first, and a name the query lacks makes the indexer throw. Turning DBNull into Nothing
        ''' is what lets each Convert call below give its type's empty value.
        ''' </summary>
        Private Function Value(ByVal column As String) As Object
            Dim v As Object = m_reader(column)
            Return If(IsDBNull(v), Nothing, v)
        End Function

        Public Function GetString(ByVal column As String) As String
            Return Convert.ToString(Value(column))
        End Function

        ''' <summary>
        ''' Convert rounds a fractional column to the nearest even integer, so 2.5 reads as 2 and
        ''' 3.5 as 4. A value out of range, such as 40000 through GetInt16, throws
        ''' OverflowException.
        ''' </summary>
        Public Function GetInt32(ByVal column As String) As Integer
            Return Convert.ToInt32(Value(column))
        End Function

        Public Function GetInt16(ByVal column As String) As Short
            Return Convert.ToInt16(Value(column))
        End Function

        Public Function GetDouble(ByVal column As String) As Double
            Return Convert.ToDouble(Value(column))
        End Function

        Public Function GetFloat(ByVal column As String) As Single
            Return Convert.ToSingle(Value(column))
        End Function

        ''' <summary>
        ''' A text column is parsed with the current culture's date format.
        ''' </summary>
        Public Function GetDateTime(ByVal column As String) As Date
            Return Convert.ToDateTime(Value(column))
        End Function

        Public Function GetBoolean(ByVal column As String) As Boolean
            ' A numeric column reads True for any non-zero value. A text column must hold "True"
            ' or "False", in any case.
            Return Convert.ToBoolean(Value(column))
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            m_reader.Dispose()
        End Sub
    End Class

    Public Class ValidationIssue
        Public Sub New(ByVal message As String)
            Me.Message = message
        End Sub

        Public Property Message As String
    End Class

    Public Class ValidationIssuesList
        Inherits List(Of ValidationIssue)

        ''' <summary>The issues' messages, one a line.</summary>
        Public Function GetBrokenRulesText() As String
            ' An empty list gives "".
            Return String.Join(vbCrLf, Me.Select(Function(i) i.Message))
        End Function

        Public Function IsAllValid() As Boolean
            Return Count = 0
        End Function
    End Class

    Public Class DateFunctions
        ''' <summary>The last second of the day.</summary>
        Public Shared Function EndDay(ByVal day As Date) As Date
            ' Dropping the time first keeps the result on the same day: 15:30 of a day gives
            ' 23:59:59 of that day.
            Return day.Date.AddDays(1).AddSeconds(-1)
        End Function

        ''' <summary>The last second of the month.</summary>
        Public Shared Function EndMonth(ByVal day As Date) As Date
            ' Starting from the 1st avoids month-length clamping. AddMonths(1) then handles 28-,
            ' 30- and 31-day months, and December's roll into the next year, before one second is
            ' taken off.
            Return New Date(day.Year, day.Month, 1).AddMonths(1).AddSeconds(-1)
        End Function

        Public Shared Function FirstPreviousMonth() As Date
            ' In January, AddMonths(-1) gives the 1st of December of the year before.
            Return New Date(Date.Today.Year, Date.Today.Month, 1).AddMonths(-1)
        End Function

        Public Shared Function EndPreviousMonth() As Date
            Return EndMonth(FirstPreviousMonth)
        End Function
    End Class

    Public Class DataFunctions
        ''' <summary>Writes the values as one line, as they are; append adds it to the file.</summary>
        Public Shared Sub GenerateCsv(ByVal values As String(), ByVal fileName As String, ByVal append As Boolean)
            ' With append False an existing file is replaced.
            Using w As New StreamWriter(fileName, append)
                w.WriteLine(String.Join(",", values))
            End Using
        End Sub

        ''' <summary>Writes the table's rows, after a line of its column names when withHeader is set.</summary>
        Public Shared Sub GenerateCsv(ByVal table As DataTable, ByVal fileName As String, ByVal append As Boolean, ByVal withHeader As Boolean)
            Using w As New StreamWriter(fileName, append)
                If withHeader Then w.WriteLine(String.Join(",", table.Columns.Cast(Of DataColumn).Select(Function(c) CsvField(c.ColumnName))))
                For Each row As DataRow In table.Rows
                    ' Convert.ToString turns a DBNull cell into "", so a NULL writes an empty
                    ' field.
                    w.WriteLine(String.Join(",", row.ItemArray.Select(Function(v) CsvField(Convert.ToString(v)))))
                Next
            End Using
        End Sub

        ''' <summary>Quotes a value holding a comma, quote or line break.</summary>
        Private Shared Function CsvField(ByVal text As String) As String
            ' Fields without those characters pass unchanged. Otherwise inner quotes are doubled
            ' and the whole field is quoted, so a"b,c becomes "a""b,c".
            If text.IndexOfAny({","c, """"c, ControlChars.Cr, ControlChars.Lf}) < 0 Then Return text
            Return """" & text.Replace("""", """""") & """"
        End Function
    End Class

    Public Module DataGridViewExtensions
        ''' <summary>Sets the grid's protected DoubleBuffered, so it redraws without flicker.</summary>
        <Extension()> _
        Public Sub DoubleBuffered(ByVal grid As DataGridView, ByVal setting As Boolean)
            ' GetProperty with NonPublic finds the inherited protected property, which code
            ' outside the grid's own subclasses cannot set directly.
            GetType(DataGridView).GetProperty("DoubleBuffered", BindingFlags.Instance Or BindingFlags.NonPublic).SetValue(grid, setting, Nothing)
        End Sub
    End Module

End Namespace
