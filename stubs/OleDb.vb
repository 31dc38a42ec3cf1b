' Stand-in for OLE DB to the SQL Server reporting database: the System.Data.OleDb members the project calls, over SQLite (Mono.Data.Sqlite).
Imports System.Collections.Generic
Imports System.Data.Common
Imports System.Globalization
Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    ''' <summary>
    ''' Data Source names the database: a .sql file, loaded into a fresh in-memory database on each
    ''' Open. Other keys (Provider, Initial Catalog, ...) are accepted and ignored.
    ''' </summary>
    Public Class OleDbConnection
        Implements IDisposable

        Private _db As SqliteConnection
        Public Property ConnectionString As String

        Public Sub New()
        End Sub

        Public Sub New(ByVal connectionString As String)
            Me.ConnectionString = connectionString
        End Sub

        Public ReadOnly Property State As ConnectionState
            Get
                If _db Is Nothing Then Return ConnectionState.Closed
                Return _db.State
            End Get
        End Property

        Public Sub Open()
            Dim builder As New DbConnectionStringBuilder()
            builder.ConnectionString = ConnectionString
            Dim source As Object = Nothing
            builder.TryGetValue("Data Source", source)
            Dim path As String = If(source, "").ToString()
            If Not path.EndsWith(".sql", StringComparison.OrdinalIgnoreCase) OrElse Not IO.File.Exists(path) Then
                Throw New InvalidOperationException("Cannot open database """ & path & """: Data Source must name an existing .sql file.")
            End If
            Close()
            _db = New SqliteConnection("Data Source=:memory:")
            _db.Open()
            Using load As New SqliteCommand(IO.File.ReadAllText(path), _db)
                load.ExecuteNonQuery()
            End Using
        End Sub

        Public Sub Close()
            If _db IsNot Nothing Then
                _db.Dispose()
                _db = Nothing
            End If
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Close()
        End Sub

        Friend ReadOnly Property Sqlite As SqliteConnection
            Get
                If _db Is Nothing Then Throw New InvalidOperationException("The connection is not open.")
                Return _db
            End Get
        End Property
    End Class

    Public Class OleDbCommand
        Public Property CommandText As String
        Public Property Connection As OleDbConnection
        Public Property CommandTimeout As Integer = 30
        Public ReadOnly Property Parameters As New OleDbParameterCollection

        Public Sub New()
        End Sub

        Public Sub New(ByVal commandText As String, Optional ByVal connection As OleDbConnection = Nothing)
            Me.CommandText = commandText
            Me.Connection = connection
        End Sub

        ''' <summary>First column of the first row; Nothing when there is no row.</summary>
        Public Function ExecuteScalar() As Object
            Dim reader As OleDbDataReader = ExecuteReader()
            Try
                If reader.Read() Then Return reader.Item(0)
                Return Nothing
            Finally
                reader.Close()
            End Try
        End Function

        Public Function ExecuteReader() As OleDbDataReader
            Dim db As SqliteConnection = Connection.Sqlite
            Dim command As New SqliteCommand(ToSqlite(CommandText, db), db)
            command.CommandTimeout = CommandTimeout
            For Each p As OleDbParameter In Parameters.Items
                ' Unnamed parameters bind to the ? placeholders in order, as OLE DB's do. Dates are
                ' bound as text in the stored form (practice.sql), so they compare in date order.
                Dim value As Object = If(p.Value, DBNull.Value)
                If TypeOf value Is Date Then value = CDate(value).ToString("yyyy-MM-dd HH:mm:ss.fff", CultureInfo.InvariantCulture)
                command.Parameters.Add(New SqliteParameter() With {.Value = value})
            Next
            Return New OleDbDataReader(command.ExecuteReader())
        End Function

        ''' <summary>Rewrites the T-SQL that the project's queries spell into SQLite's dialect.</summary>
        Private Shared Function ToSqlite(ByVal sql As String, ByVal db As SqliteConnection) As String
            ' IF col_length('table','column') IS NULL <select> ELSE <select>: the branch is chosen here.
            Dim ifColLength As Match = Regex.Match(sql, "^\s*IF\s+col_length\s*\(\s*'([^']*)'\s*,\s*'([^']*)'\s*\)\s+IS\s+NULL\s+(.*?)\s+ELSE\s+(.*)$", _
                                                   RegexOptions.IgnoreCase Or RegexOptions.Singleline)
            If ifColLength.Success Then
                Using check As New SqliteCommand("SELECT COUNT(*) FROM pragma_table_info(?) WHERE name = ? COLLATE NOCASE", db)
                    check.Parameters.Add(New SqliteParameter() With {.Value = ifColLength.Groups(1).Value})
                    check.Parameters.Add(New SqliteParameter() With {.Value = ifColLength.Groups(2).Value})
                    sql = ifColLength.Groups(If(CLng(check.ExecuteScalar()) = 0, 3, 4)).Value
                End Using
            End If
            sql = Regex.Replace(sql, "\bISNULL\s*\(", "IFNULL(", RegexOptions.IgnoreCase)
            sql = Regex.Replace(sql, "\b(\w+\.)?dbo\.", "", RegexOptions.IgnoreCase)
            ' Names compare case-insensitively, as under SQL Server's default collation.
            sql = Regex.Replace(sql, "\bINFORMATION_SCHEMA\.COLUMNS\b", _
                                "(SELECT m.name COLLATE NOCASE AS TABLE_NAME, c.name COLLATE NOCASE AS COLUMN_NAME, c.cid + 1 AS ORDINAL_POSITION " & _
                                "FROM sqlite_master m JOIN pragma_table_info(m.name) c WHERE m.type IN ('table', 'view'))", RegexOptions.IgnoreCase)
            Return sql
        End Function
    End Class

    ''' <summary>
    ''' Values come back as SQL Server's provider gives them: DATETIME columns and date-looking
    ''' text (what IFNULL over dates yields in SQLite) as Date, numbers as Int64, Double or
    ''' Decimal, NULL as DBNull.
    ''' </summary>
    Public Class OleDbDataReader
        Private ReadOnly _reader As SqliteDataReader
        Private Shared ReadOnly DateText As New Regex("^\d{4}-\d{2}-\d{2}( \d{2}:\d{2}:\d{2}(\.\d+)?)?$")

        Friend Sub New(ByVal reader As SqliteDataReader)
            _reader = reader
        End Sub

        Public Function Read() As Boolean
            Return _reader.Read()
        End Function

        Default Public ReadOnly Property Item(ByVal name As String) As Object
            Get
                For i As Integer = 0 To _reader.FieldCount - 1
                    If String.Equals(_reader.GetName(i), name, StringComparison.OrdinalIgnoreCase) Then Return Item(i)
                Next
                Throw New IndexOutOfRangeException(name)
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal ordinal As Integer) As Object
            Get
                Dim value As Object = _reader.GetValue(ordinal)
                If TypeOf value Is String AndAlso DateText.IsMatch(CStr(value)) Then
                    Return Date.Parse(CStr(value), CultureInfo.InvariantCulture)
                End If
                Return value
            End Get
        End Property

        Public Sub Close()
            _reader.Close()
        End Sub
    End Class

    Public Class OleDbParameter
        Public Property ParameterName As String
        Public Property Value As Object
    End Class

    Public Class OleDbParameterCollection
        Friend ReadOnly Items As New List(Of OleDbParameter)

        Public Function AddWithValue(ByVal parameterName As String, ByVal value As Object) As OleDbParameter
            Dim p As New OleDbParameter With {.ParameterName = parameterName, .Value = value}
            Items.Add(p)
            Return p
        End Function
    End Class

End Namespace
