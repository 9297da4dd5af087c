' Stand-in for the OLE DB providers (Jet 4.0, SQLOLEDB) and SQL Server: System.Data.OleDb.OleDbDataAdapter
' and the RowUpdated event it raises after each row that Update sends (SQLite through Mono.Data.Sqlite).
' The base adapter fills the parameter values from each row's SourceColumn and SourceVersion.
Imports System.Data.Common

Namespace Global.System.Data.OleDb

    Friend Class OleDbDataAdapter
        Inherits DbDataAdapter

        Public Event RowUpdated As EventHandler(Of OleDbRowUpdatedEventArgs)

        Protected Overrides Function CreateRowUpdatedEvent(ByVal dataRow As DataRow, ByVal command As IDbCommand, ByVal statementType As StatementType, ByVal tableMapping As DataTableMapping) As RowUpdatedEventArgs
            Return New OleDbRowUpdatedEventArgs(dataRow, command, statementType, tableMapping)
        End Function

        Protected Overrides Sub OnRowUpdated(ByVal value As RowUpdatedEventArgs)
            RaiseEvent RowUpdated(Me, CType(value, OleDbRowUpdatedEventArgs))
        End Sub
    End Class

    Friend Class OleDbRowUpdatedEventArgs
        Inherits RowUpdatedEventArgs

        Public Sub New(ByVal dataRow As DataRow, ByVal command As IDbCommand, ByVal statementType As StatementType, ByVal tableMapping As DataTableMapping)
            MyBase.New(dataRow, command, statementType, tableMapping)
        End Sub
    End Class

End Namespace
