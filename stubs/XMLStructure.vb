' Stand-in for the host's TORTERIO.XMLStructure: the project's registered data sources. The host runs
' them on SQL Server; this one runs the plug-in's SQL on SQLite (Mono.Data.Sqlite) and maps only the
' T-SQL spellings that the plug-in sends.
Imports System.Data.Common
Imports System.Globalization
Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite

Namespace XMLStructure

    Public Class XMLProject
        Public Shared ReadOnly Property ActiveProject As New XMLProject

        ''' <summary>The data sources the host has registered, by name.</summary>
        Public ReadOnly Property DataSources As New Dictionary(Of String, TORTERIODataSource)

        Public Function GetDataSource(name As String) As TORTERIODataSource
            Return DataSources(name)
        End Function
    End Class

    Public Class TORTERIODataSource
        Private ReadOnly m_Connection As SqliteConnection
        Private Shared ReadOnly DateParts As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase) From {{"year", "%Y"}, {"month", "%m"}, {"day", "%d"}}

        Shared Sub New()
            SqliteFunction.RegisterFunction(GetType(ConvertDate103))
        End Sub

        Public Sub New(fileName As String)
            m_Connection = New SqliteConnection("Data Source=" & fileName)
            m_Connection.Open()
        End Sub

        Public ReadOnly Property Connection As DbConnection
            Get
                Return m_Connection
            End Get
        End Property

        Public Function RunQuery(sql As String, Optional params() As DbParameter = Nothing) As DataTable
            Dim table As New DataTable
            Using adapter As New SqliteDataAdapter(CreateCommand(sql, params))
                adapter.Fill(table)
            End Using
            Return table
        End Function

        Public Function GetValue(sql As String, Optional params() As DbParameter = Nothing) As Object
            Using command As SqliteCommand = CreateCommand(sql, params)
                Return command.ExecuteScalar()
            End Using
        End Function

        Public Function ExcecuteNonQuery(sql As String, Optional params() As DbParameter = Nothing) As Integer
            Using command As SqliteCommand = CreateCommand(sql, params)
                Return command.ExecuteNonQuery()
            End Using
        End Function

        Public Function GetNewParameter(name As String, value As Object) As DbParameter
            Return New SqliteParameter(name, If(value, DBNull.Value))
        End Function

        Private Function CreateCommand(sql As String, params() As DbParameter) As SqliteCommand
            Dim command As New SqliteCommand(ToSqlite(sql), m_Connection)
            If params IsNot Nothing Then command.Parameters.AddRange(params)
            Return command
        End Function

        ''' <summary>Maps the T-SQL spellings of the plug-in's statements to SQLite.</summary>
        Friend Shared Function ToSqlite(sql As String) As String
            ' Outside string literals (the even pieces): isnull, + joining strings, and a number run
            ' into a keyword ("1=1and"), which SQL Server reads as two tokens.
            Dim pieces() As String = sql.Split("'"c)
            For i As Integer = 0 To pieces.Length - 1 Step 2
                pieces(i) = Regex.Replace(pieces(i), "\bisnull\(", "ifnull(", RegexOptions.IgnoreCase)
                pieces(i) = Regex.Replace(pieces(i).Replace("+", "||"), "(\d)(and|or)\b", "$1 $2", RegexOptions.IgnoreCase)
            Next
            sql = String.Join("'", pieces)
            ' A BIT column compared with 'True'.
            sql = Regex.Replace(sql, "=\s*'True'", "=1", RegexOptions.IgnoreCase)
            sql = Regex.Replace(sql, "dbo\.FromX14Date\('(\d{4})(\d\d)(\d\d)(\d\d)(\d\d)(\d\d)'\)", "'$1-$2-$3 $4:$5:$6'", RegexOptions.IgnoreCase)
            sql = Regex.Replace(sql, "convert\(varchar\(\d+\),\s*([\w.]+)\)", "cast($1 as text)", RegexOptions.IgnoreCase)
            sql = Regex.Replace(sql, "convert\(date,\s*('[^']*'|[\w.]+|getdate\(\)),\s*103\)", "date103($1)", RegexOptions.IgnoreCase)
            sql = Regex.Replace(sql, "\bgetdate\(\)", "datetime('now','localtime')", RegexOptions.IgnoreCase)
            Return Regex.Replace(sql, "\b(year|month|day)\(([^()]*)\)",
                                 Function(m) $"cast(strftime('{DateParts(m.Groups(1).Value)}',{m.Groups(2).Value}) as integer)", RegexOptions.IgnoreCase)
        End Function
    End Class

    ''' <summary>
    ''' convert(date,x,103): the day of a stored date, or of a date written dd.MM.yyyy or dd/MM/yyyy
    ''' with or without a time, as yyyy-MM-dd.
    ''' </summary>
    <SqliteFunction(Name:="date103", Arguments:=1, FuncType:=FunctionType.Scalar)>
    Public Class ConvertDate103
        Inherits SqliteFunction

        Private Shared ReadOnly Formats() As String = {"yyyy-MM-dd H:mm:ss.FFFFFFF", "yyyy-MM-dd H:mm:ss", "yyyy-MM-dd",
                                                       "d.M.yyyy H:mm:ss", "d.M.yyyy", "d/M/yyyy H:mm:ss", "d/M/yyyy"}

        Public Overrides Function Invoke(args() As Object) As Object
            If IsDBNull(args(0)) Then Return DBNull.Value
            Dim value As Date
            If Date.TryParseExact(args(0).ToString().Trim(), Formats, CultureInfo.InvariantCulture, DateTimeStyles.None, value) Then Return value.ToString("yyyy-MM-dd")
            ' SQLite takes an error as the returned exception; one thrown through it would leave it locked.
            Return New FormatException("Conversion failed when converting date and/or time from character string.")
        End Function
    End Class

End Namespace
