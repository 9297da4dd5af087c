' Stand-in for the OLE DB providers the code names (Microsoft.Jet.OLEDB.4.0, SQLOLEDB) and for
' SQL Server behind them: System.Data.OleDb.OleDbConnection over a SQLite file (Mono.Data.Sqlite).
' Jet's "Data Source=<file>" and SQLOLEDB's "Initial Catalog=<name>" name that file.
Imports System.Data.Common
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    Friend Class OleDbConnection
        Inherits DbConnection

        Private _connectionString As String = String.Empty

        ''' <summary>The open SQLite connection, or Nothing while closed.</summary>
        Friend Sqlite As SqliteConnection

        Public Overrides Property ConnectionString() As String
            Get
                Return _connectionString
            End Get
            Set(ByVal value As String)
                _connectionString = If(value, String.Empty)
            End Set
        End Property

        ''' <summary>The Provider named in the connection string, as written there.</summary>
        Public ReadOnly Property Provider() As String
            Get
                Return Setting("Provider")
            End Get
        End Property

        ''' <summary>The SQLite file: the catalog for SQL Server, else the data source (Jet's file).</summary>
        Public Overrides ReadOnly Property Database() As String
            Get
                Dim catalog As String = Setting("Initial Catalog")
                If catalog <> String.Empty Then Return catalog
                Return Setting("Data Source")
            End Get
        End Property

        Public Overrides ReadOnly Property DataSource() As String
            Get
                Return Setting("Data Source")
            End Get
        End Property

        Public Overrides ReadOnly Property ServerVersion() As String
            Get
                Return Sqlite.ServerVersion
            End Get
        End Property

        Public Overrides ReadOnly Property State() As ConnectionState
            Get
                If Sqlite Is Nothing Then Return ConnectionState.Closed
                Return Sqlite.State
            End Get
        End Property

        ''' <summary>Opens the SQLite file; a missing file fails as a bad data source would.</summary>
        Public Overrides Sub Open()
            If State <> ConnectionState.Closed Then Throw New InvalidOperationException("The connection is already open.")
            Dim file As New SqliteConnectionStringBuilder
            file.DataSource = Database.Replace("\"c, IO.Path.DirectorySeparatorChar)
            file.FailIfMissing = True
            Dim connection As New SqliteConnection(file.ConnectionString)
            connection.Open()
            Sqlite = connection
        End Sub

        Public Overrides Sub Close()
            If Sqlite Is Nothing Then Return
            Sqlite.Dispose()
            Sqlite = Nothing
        End Sub

        Public Overrides Sub ChangeDatabase(ByVal databaseName As String)
            Throw New NotSupportedException()
        End Sub

        Protected Overrides Function BeginDbTransaction(ByVal isolationLevel As IsolationLevel) As DbTransaction
            Return Sqlite.BeginTransaction(isolationLevel)
        End Function

        Protected Overrides Function CreateDbCommand() As DbCommand
            Return New OleDbCommand(String.Empty, Me)
        End Function

        ''' <summary>A value of the connection string; keys may have spaces around "=".</summary>
        Private Function Setting(ByVal key As String) As String
            Dim settings As New DbConnectionStringBuilder
            settings.ConnectionString = _connectionString
            Dim value As Object = Nothing
            If settings.TryGetValue(key, value) Then Return CStr(value)
            Return String.Empty
        End Function
    End Class

End Namespace
