' Stand-in for the OLE DB providers (Jet 4.0, SQLOLEDB) and SQL Server: System.Data.OleDb.OleDbDataReader,
' the rows a command returns, read from SQLite (Mono.Data.Sqlite).
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    Friend NotInheritable Class OleDbDataReader

        Private ReadOnly reader As SqliteDataReader

        Friend Sub New(ByVal reader As SqliteDataReader)
            Me.reader = reader
        End Sub

        Public ReadOnly Property HasRows() As Boolean
            Get
                Return reader.HasRows
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal ordinal As Integer) As Object
            Get
                Return reader(ordinal)
            End Get
        End Property

        Public Function Read() As Boolean
            Return reader.Read()
        End Function

        Public Function GetString(ByVal ordinal As Integer) As String
            Return reader.GetString(ordinal)
        End Function

        Public Sub Close()
            reader.Close()
        End Sub
    End Class

End Namespace
