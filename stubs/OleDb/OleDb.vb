' Stand-in for Jet / OLE DB on non-Windows, where Mono has no OleDb provider ("OleDb is not
' implemented"). It keeps the System.Data.OleDb names the program calls and hands the work on to
' SQLite (Mono.Data.Sqlite). The vbproj compiles it only when the OS is not Windows_NT; a type
' declared in source wins over the same-named type in System.Data.dll, so the program's
' "Imports System.Data.OleDb" lines bind to these classes.
Imports System.Data.Common
Imports System.IO
Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    ''' <summary>
    ''' Takes a Jet connection string (Provider=Microsoft.Jet.OLEDB.4.0;Data Source=path) and opens
    ''' the Data Source file as an SQLite database. A missing file is created from the schema
    ''' FreeBaiduKey.sql that ships beside the program.
    ''' </summary>
    Public Class OleDbConnection
        Friend Conn As SqliteConnection
        Public Property ConnectionString As String

        Public Sub New()
        End Sub

        Public Sub New(ByVal connectionString As String)
            Me.ConnectionString = connectionString
        End Sub

        Public ReadOnly Property State As ConnectionState
            Get
                If Conn Is Nothing Then Return ConnectionState.Closed
                Return Conn.State
            End Get
        End Property

        Public Sub Open()
            Dim b As New DbConnectionStringBuilder()
            b.ConnectionString = ConnectionString
            Dim dataSource As String = b("Data Source")
            Dim schema As String = Nothing
            ' The schema is read before the file is made, so a failed read leaves no empty database.
            If Not File.Exists(dataSource) Then schema = File.ReadAllText(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "FreeBaiduKey.sql"))
            Conn = New SqliteConnection("Data Source=" & dataSource)
            Conn.Open()
            If schema IsNot Nothing Then
                Using cmd As New SqliteCommand(schema, Conn)
                    cmd.ExecuteNonQuery()
                End Using
            End If
        End Sub

        Public Sub Close()
            If Conn IsNot Nothing Then Conn.Close()
        End Sub

        Public Sub Dispose()
            Close()
        End Sub
    End Class

    ''' <summary>
    ''' The "?" placeholders are bound by position to the values added with AddWithValue; the names
    ''' are ignored, as in OLE DB.
    ''' </summary>
    Public Class OleDbParameterCollection
        Inherits List(Of Object)

        Public Sub AddWithValue(ByVal parameterName As String, ByVal value As Object)
            Add(value)
        End Sub
    End Class

    ''' <summary>
    ''' Runs CommandText on Connection. Jet date literals such as #2024-5-1# become the strings
    ''' '2024-5-1', because the dates are stored as text. As with Jet, a parameter whose value is
    ''' Nothing makes the command throw.
    ''' </summary>
    Public Class OleDbCommand
        Public Property CommandText As String
        Public Property Connection As OleDbConnection
        Public ReadOnly Parameters As New OleDbParameterCollection

        Public Sub New()
        End Sub

        Public Sub New(ByVal cmdText As String, ByVal connection As OleDbConnection)
            CommandText = cmdText
            Me.Connection = connection
        End Sub

        Private Function MakeCommand() As SqliteCommand
            If Parameters.Contains(Nothing) Then Throw New InvalidOperationException("No value given for one or more required parameters.")
            Dim cmd As New SqliteCommand(Regex.Replace(CommandText, "#([^#]*)#", "'$1'"), Connection.Conn)
            For Each v In Parameters
                ' A parameter without a name is bound to the next unnamed "?".
                Dim p As New SqliteParameter()
                p.Value = v
                cmd.Parameters.Add(p)
            Next
            Return cmd
        End Function

        Public Function ExecuteReader() As OleDbDataReader
            Dim cmd = MakeCommand()
            Return New OleDbDataReader(cmd, cmd.ExecuteReader())
        End Function

        Public Function ExecuteNonQuery() As Integer
            Using cmd = MakeCommand()
                Return cmd.ExecuteNonQuery()
            End Using
        End Function

        Public Sub Dispose()
        End Sub
    End Class

    ''' <summary>
    ''' Values come back as SQLite stores them: text columns as String, count(id) as a Long. As in
    ''' OLE DB, reading a column throws until Read has returned True.
    ''' </summary>
    Public Class OleDbDataReader
        Private cmd As SqliteCommand
        Private rd As SqliteDataReader
        Private onRow As Boolean

        Friend Sub New(ByVal cmd As SqliteCommand, ByVal rd As SqliteDataReader)
            Me.cmd = cmd
            Me.rd = rd
        End Sub

        Public ReadOnly Property HasRows As Boolean
            Get
                Return rd.HasRows
            End Get
        End Property

        Public Function Read() As Boolean
            onRow = rd.Read()
            Return onRow
        End Function

        Default Public ReadOnly Property Item(ByVal i As Integer) As Object
            Get
                If Not onRow Then Throw New InvalidOperationException("No data exists for the row/column.")
                Return rd(i)
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal name As String) As Object
            Get
                If Not onRow Then Throw New InvalidOperationException("No data exists for the row/column.")
                Return rd(name)
            End Get
        End Property

        Public Sub Close()
            rd.Close()
            cmd.Dispose()
        End Sub
    End Class
End Namespace
