' Stand-in for the Microsoft Jet OLE DB provider (Microsoft.Jet.OLEDB.4.0), which Mono lacks.
' Here each .mdb file is an SQLite database holding the same tables, and the work is handed to
' Mono.Data.Sqlite. Only the members that the program calls are filled.
Imports System.Data.Common
Imports Mono.Data.Sqlite

Public NotInheritable Class JetFactory
    Inherits DbProviderFactory

    'DbProviderFactories reads this field
    Public Shared ReadOnly Instance As New JetFactory

    Public Overrides Function CreateConnection() As DbConnection
        Return New JetConnection
    End Function

    Public Overrides Function CreateDataAdapter() As DbDataAdapter
        Return New JetDataAdapter
    End Function
End Class

Public Class JetDataAdapter
    Inherits DbDataAdapter
End Class

Public Class JetConnection
    Inherits DbConnection

    Private JetConnectionString As String = ""
    Friend Sqlite As SqliteConnection

    Public Overrides Property ConnectionString As String
        Get
            Return JetConnectionString
        End Get
        Set(value As String)
            JetConnectionString = value
        End Set
    End Property

    'Data Source of the Jet connection string, its "\" read as "/"
    Public Overrides ReadOnly Property DataSource As String
        Get
            Dim builder As New DbConnectionStringBuilder
            builder.ConnectionString = JetConnectionString
            ' Only Data Source is read; the Provider part, which picks the driver in
            ' OleDbConnection, is ignored here.
            Return CStr(builder("Data Source")).Replace("\", "/")
        End Get
    End Property

    Public Overrides ReadOnly Property State As ConnectionState
        Get
            If Sqlite Is Nothing Then
                Return ConnectionState.Closed
            End If
            Return Sqlite.State
        End Get
    End Property

    'A missing file is an error, never a new empty database
    Public Overrides Sub Open()
        Dim builder As New SqliteConnectionStringBuilder
        builder.DataSource = DataSource
        builder.FailIfMissing = True
        Sqlite = New SqliteConnection(builder.ConnectionString)
        Sqlite.Open()
    End Sub

    Public Overrides Sub Close()
        If Sqlite IsNot Nothing Then
            Sqlite.Dispose()
            Sqlite = Nothing
        End If
    End Sub

    Protected Overrides Sub Dispose(disposing As Boolean)
        Close()
        MyBase.Dispose(disposing)
    End Sub

    '"Tables": the user tables alone, each as TABLE_TYPE "TABLE"
    Public Overrides Function GetSchema(collectionName As String) As DataTable
        If collectionName <> "Tables" Then
            ' OleDbConnection serves many schema collections, and its "Tables" collection also
            ' lists system tables under other TABLE_TYPE values; here only user tables come back.
            Throw New NotSupportedException(collectionName)
        End If
        Dim dt As New DataTable("Tables")
        dt.Columns.Add("TABLE_NAME", GetType(String))
        dt.Columns.Add("TABLE_TYPE", GetType(String))
        Using cmd As New SqliteCommand("SELECT name FROM sqlite_master WHERE type = 'table' AND name NOT LIKE 'sqlite!_%' ESCAPE '!'", Sqlite)
            Using reader As SqliteDataReader = cmd.ExecuteReader()
                While reader.Read()
                    dt.Rows.Add(reader.GetString(0), "TABLE")
                End While
            End Using
        End Using
        Return dt
    End Function

    Protected Overrides Function CreateDbCommand() As DbCommand
        Dim cmd As New JetCommand
        cmd.Connection = Me
        Return cmd
    End Function

    Public Overrides ReadOnly Property Database As String
        Get
            ' OleDbConnection returns a name here instead of throwing.
            Throw New NotSupportedException()
        End Get
    End Property

    Public Overrides ReadOnly Property ServerVersion As String
        Get
            Throw New NotSupportedException()
        End Get
    End Property

    Public Overrides Sub ChangeDatabase(databaseName As String)
        Throw New NotSupportedException()
    End Sub

    Protected Overrides Function BeginDbTransaction(isolationLevel As IsolationLevel) As DbTransaction
        ' OleDbConnection starts a real transaction here.
        Throw New NotSupportedException()
    End Function
End Class

Public Class JetCommand
    Inherits DbCommand

    Private JetConnection As JetConnection

    Public Overrides Property CommandText As String

    Protected Overrides Property DbConnection As DbConnection
        Get
            Return JetConnection
        End Get
        Set(value As DbConnection)
            JetConnection = CType(value, JetConnection)
        End Set
    End Property

    Protected Overrides Function ExecuteDbDataReader(behavior As CommandBehavior) As DbDataReader
        Dim cmd As New SqliteCommand(SqliteText(CommandText), JetConnection.Sqlite)
        Return cmd.ExecuteReader(behavior)
    End Function

    'Jet's integer division "\" becomes SQLite's "/" (its operands are integers); quoted text stays
    Private Shared Function SqliteText(jetText As String) As String
        Dim parts() As String = jetText.Split("'"c)
        For i As Integer = 0 To parts.Length - 1 Step 2
            parts(i) = parts(i).Replace("\", "/")
        Next
        Return String.Join("'", parts)
    End Function

    Public Overrides Property CommandTimeout As Integer
        Get
            ' OleDbCommand reports 30 seconds by default and accepts a new value.
            Throw New NotSupportedException()
        End Get
        Set(value As Integer)
            Throw New NotSupportedException()
        End Set
    End Property

    Public Overrides Property CommandType As CommandType
        Get
            Throw New NotSupportedException()
        End Get
        Set(value As CommandType)
            Throw New NotSupportedException()
        End Set
    End Property

    Public Overrides Property DesignTimeVisible As Boolean
        Get
            Throw New NotSupportedException()
        End Get
        Set(value As Boolean)
            Throw New NotSupportedException()
        End Set
    End Property

    Public Overrides Property UpdatedRowSource As UpdateRowSource
        Get
            Throw New NotSupportedException()
        End Get
        Set(value As UpdateRowSource)
            Throw New NotSupportedException()
        End Set
    End Property

    Protected Overrides ReadOnly Property DbParameterCollection As DbParameterCollection
        Get
            ' Unlike OleDbCommand, no parameters can be added here.
            Throw New NotSupportedException()
        End Get
    End Property

    Protected Overrides Property DbTransaction As DbTransaction
        Get
            Throw New NotSupportedException()
        End Get
        Set(value As DbTransaction)
            Throw New NotSupportedException()
        End Set
    End Property

    Public Overrides Sub Cancel()
        Throw New NotSupportedException()
    End Sub

    Public Overrides Sub Prepare()
        Throw New NotSupportedException()
    End Sub

    Public Overrides Function ExecuteNonQuery() As Integer
        ' OleDbCommand runs statements here; in this stub only reads, through ExecuteReader or a
        ' data adapter's Fill, work.
        Throw New NotSupportedException()
    End Function

    Public Overrides Function ExecuteScalar() As Object
        Throw New NotSupportedException()
    End Function

    Protected Overrides Function CreateDbParameter() As DbParameter
        Throw New NotSupportedException()
    End Function
End Class
