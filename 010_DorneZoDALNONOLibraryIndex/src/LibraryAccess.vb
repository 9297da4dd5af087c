' Loads rows from an OLE DB database into tables of the shared dataset `declares.dsLibrary`: the
' whole index table, plus the log and lock rows whose spec matches a pattern. One connection and
' one data adapter are shared by three commands, and the connection string is read once, when the
' object is built. Each fetch opens the connection, fills its tables and closes the connection in
' `Finally`. A failure to open is rethrown with the ERR1000 resource text, and a failure to fill
' with the ERR1002 text; only the original message is carried over. `FetchIndex` also empties the
' log and lock tables, so `FetchRelated` has to run after it to show related rows again;
' `refresh2` runs the two in that order.
Imports DorneZo.General
Imports DorneZo.DALNONO
Imports System.Data.OleDb
Imports System.Windows.Forms
Imports System.Drawing
Imports System.Data

Friend Class LibraryAccess

    Implements System.IDisposable

    Private oledbCon As OleDbConnection
    Private dataAdapter As OleDbDataAdapter
    Private cmdIndex As OleDbCommand
    Private cmd, cmd2 As OleDbCommand

#Region "IDisposable Implementation"

    ' Flag to indicate that Dispose already been called
    Private disposed As Boolean

    Public Sub New()
        oledbCon = New OleDbConnection()
        ' The profile's connection string is copied here only, so a later change to
        ' `UserProfile.Connection` is not seen by an existing instance.
        oledbCon.ConnectionString = declares.UserProfile.Connection
        dataAdapter = New OleDbDataAdapter()
        cmdIndex = New OleDbCommand()
        cmdIndex.CommandText = "select * from tbl_index"
        cmdIndex.CommandType = CommandType.Text
        cmdIndex.Connection = oledbCon
        cmd = New OleDbCommand()
        cmd.CommandType = CommandType.Text
        cmd.Connection = oledbCon
        cmd2 = New OleDbCommand()
        cmd2.CommandType = CommandType.Text
        cmd2.Connection = oledbCon

    End Sub

    ' Public implementation of Dispose pattern callable by consumers
    Public Overloads Sub Dispose() Implements System.IDisposable.Dispose
        ' The flag makes a second call do nothing.
        If Not disposed Then
            dataAdapter = Nothing
            cmdIndex = Nothing
            cmd = Nothing
            cmd2 = Nothing
            disposed = True
            oledbCon = Nothing
            dispose(True)
            GC.SuppressFinalize(Me)
        End If

    End Sub

    Protected Overloads Sub dispose(ByVal disposing As Boolean)

        If disposed Then Exit Sub

        disposed = True
    End Sub

#End Region


    ''' <summary>
    ''' Replaces the contents of `TBL_INDEX` with every row of `tbl_index`, after first emptying the
    ''' log and lock tables that describe rows of the old index.
    ''' </summary>
    Public Sub FetchIndex(ByRef dvindex As DataView)
        dataAdapter.SelectCommand = cmdIndex
        Try
            oledbCon.Open()
        Catch oExp As Exception
            Throw New Exception(declares.ResTxt.GetString("ERR1000") + vbCrLf + oExp.Message)
        End Try
        Try
            If Not declares.dsLibrary.TBL_LOG Is Nothing Then declares.dsLibrary.TBL_LOG.Clear()
            If Not declares.dsLibrary.TBL_INDEX Is Nothing Then declares.dsLibrary.TBL_INDEX.Clear()
            If Not declares.dsLibrary.TBL_LOCK Is Nothing Then declares.dsLibrary.TBL_LOCK.Clear()
            dataAdapter.Fill(declares.dsLibrary.TBL_INDEX)
        Catch oExp As Exception
            Throw New Exception(declares.ResTxt.GetString("ERR1002") + vbCrLf + oExp.Message)
        Finally
            ' The connection is closed only if it opened, so an error inside `Fill` does not cause
            ' a second error here.
            If oledbCon.State = ConnectionState.Open Then oledbCon.Close()
        End Try
    End Sub

    Public Sub FetchRelated(ByVal spec As String)
        Try
            oledbCon.Open()
        Catch oExp As Exception
            Throw New Exception(declares.ResTxt.GetString("ERR1000") + vbCrLf + oExp.Message)
        End Try
        Try
            ' OLE DB binds `?` placeholders by position, not by name, so the "@spec" name is
            ' ignored and the order of added parameters is what counts. `spec` goes to `LIKE`
            ' unchanged, so the caller supplies any wildcards. Rows come back newest first by
            ' `Date`.
            cmd.CommandText = "select * from tbl_log where spec like ? order by [Date] desc"
            ' The command object is reused across calls, so without this clear a second call would
            ' bind two parameters to one placeholder.
            cmd.Parameters.Clear()
            cmd.Parameters.AddWithValue("@spec", spec)
            dataAdapter.SelectCommand = cmd
            If Not declares.dsLibrary.TBL_LOG Is Nothing Then declares.dsLibrary.TBL_LOG.Clear()
            dataAdapter.Fill(declares.dsLibrary.TBL_LOG)

            cmd2.CommandText = "select * from tbl_lock where spec like ? order by [Date] desc"
            cmd2.Parameters.Clear()
            cmd2.Parameters.AddWithValue("@spec", spec)
            ' The one adapter is pointed at each command in turn before its `Fill`.
            dataAdapter.SelectCommand = cmd2
            If Not declares.dsLibrary.TBL_LOCK Is Nothing Then declares.dsLibrary.TBL_LOCK.Clear()
            dataAdapter.Fill(declares.dsLibrary.TBL_LOCK)

        Catch oExp As Exception
            Throw New Exception(declares.ResTxt.GetString("ERR1002") + vbCrLf + oExp.Message)
        Finally
            If oledbCon.State = ConnectionState.Open Then oledbCon.Close()
        End Try
    End Sub


    ''' <summary>
    ''' Empties all three tables, then reloads the index followed by the related rows for `spec`.
    ''' Any error is rethrown as a plain exception that keeps only the message.
    ''' </summary>
    Public Sub refresh2(ByVal spec As String)
        Try
            declares.dsLibrary.TBL_LOCK.Clear()
            declares.dsLibrary.TBL_LOG.Clear()
            declares.dsLibrary.TBL_INDEX.Clear()
            FetchIndex(declares.dvIndex)
            FetchRelated(spec)
        Catch oExp As Exception
            Throw New Exception(oExp.Message)
        End Try
    End Sub


End Class
