' Stand-in for the OLE DB providers (Jet 4.0, SQLOLEDB) and SQL Server: System.Data.OleDb.OleDbCommand,
' run by SQLite (Mono.Data.Sqlite). SQLite takes the ? markers, [bracketed] names and LIKE as written;
' only what it lacks is translated: @@IDENTITY, and a stored procedure or table-direct command
' whose text is a bare name, which returns the rows of the table or view of that name.
Imports System.Data.Common
Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    Friend Class OleDbCommand
        Inherits DbCommand

        Private _connection As OleDbConnection
        Private ReadOnly _parameters As New OleDbParameterCollection

        Public Sub New()
        End Sub

        Public Sub New(ByVal commandText As String, ByVal connection As OleDbConnection)
            Me.CommandText = commandText
            _connection = connection
        End Sub

        Public Overrides Property CommandText() As String = String.Empty
        Public Overrides Property CommandTimeout() As Integer = 30
        Public Overrides Property CommandType() As CommandType = CommandType.Text
        Public Overrides Property DesignTimeVisible() As Boolean = True
        Public Overrides Property UpdatedRowSource() As UpdateRowSource = UpdateRowSource.Both
        Protected Overrides Property DbTransaction() As DbTransaction

        Protected Overrides Property DbConnection() As DbConnection
            Get
                Return _connection
            End Get
            Set(ByVal value As DbConnection)
                _connection = CType(value, OleDbConnection)
            End Set
        End Property

        Public Shadows ReadOnly Property Parameters() As OleDbParameterCollection
            Get
                Return _parameters
            End Get
        End Property

        Protected Overrides ReadOnly Property DbParameterCollection() As DbParameterCollection
            Get
                Return _parameters
            End Get
        End Property

        Public Shadows Function ExecuteReader() As OleDbDataReader
            Return New OleDbDataReader(ToSqlite().ExecuteReader())
        End Function

        Protected Overrides Function ExecuteDbDataReader(ByVal behavior As CommandBehavior) As DbDataReader
            Return ToSqlite().ExecuteReader(behavior)
        End Function

        Public Overrides Function ExecuteNonQuery() As Integer
            Using command As SqliteCommand = ToSqlite()
                Return command.ExecuteNonQuery()
            End Using
        End Function

        Public Overrides Function ExecuteScalar() As Object
            Using command As SqliteCommand = ToSqlite()
                Return command.ExecuteScalar()
            End Using
        End Function

        Public Overrides Sub Prepare()
        End Sub

        Public Overrides Sub Cancel()
        End Sub

        Protected Overrides Function CreateDbParameter() As DbParameter
            Return New OleDbParameter()
        End Function

        ''' <summary>
        ''' The SQLite command for this one: the text translated where SQLite lacks the form, and the
        ''' parameter values bound in order to the ? markers.
        ''' </summary>
        Private Function ToSqlite() As SqliteCommand
            If _connection Is Nothing OrElse _connection.State <> ConnectionState.Open Then
                Throw New InvalidOperationException("The command requires an open connection.")
            End If
            Dim text As String = CommandText
            If CommandType <> CommandType.Text AndAlso Regex.IsMatch(text, "^\s*\w+\s*$") Then
                text = "SELECT * FROM [" & text.Trim() & "]"
            End If
            text = Regex.Replace(text, "@@IDENTITY", "last_insert_rowid()", RegexOptions.IgnoreCase)
            Dim command As New SqliteCommand(text, _connection.Sqlite)
            For Each parameter As OleDbParameter In _parameters
                command.Parameters.Add(New SqliteParameter With {.Value = parameter.Value})
            Next
            Return command
        End Function
    End Class

End Namespace
