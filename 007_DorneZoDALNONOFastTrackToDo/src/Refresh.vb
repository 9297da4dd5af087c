Imports System.Data.OleDb

Module Refresh

    Public Sub LoadRequests()
        Dim cmd As New OleDbCommand()
        Dim cn As New OleDbConnection
        Dim da As New OleDbDataAdapter

        Try
            cn.ConnectionString = UserProfile.Connection
            cmd.Connection = cn
            cmd.CommandType = CommandType.Text

            cmd.CommandText = "SELECT id, title FROM TBL_CHANGE where assignee like ? and Status not like '%Reject%' and Status not like '%Hold%' and status not like 'Closed' order by id Desc"
            ' OleDb binds ? placeholders by position, so this one parameter fills the assignee
            ' slot whatever its name.
            cmd.Parameters.AddWithValue("@assignee", Environment.UserName)

            da.SelectCommand = cmd

            ' Clearing first stops a refill from stacking rows onto the last load; on the first
            ' call the table is absent and Fill creates it.
            If Not TodoList.Tables.Item("tbl_todo") Is Nothing Then
                TodoList.Tables.Item("tbl_todo").Clear()
            End If

            da.Fill(TodoList, "tbl_todo")

            UpdateNotifyIcon()
        Catch ex As Exception
            MessageBox.Show("Todo.LoadRequests: " & ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cn = Nothing
            cmd = Nothing
            da = Nothing
        End Try
    End Sub

    Public Sub UpdateNotifyIcon()
        Dim NumOfRecords As Integer = 0
        If TodoList.Tables.Item("tbl_todo") Is Nothing Then
            NumOfRecords = 0
        Else
            NumOfRecords = TodoList.Tables.Item("tbl_todo").Rows.Count
        End If

        ' For example, three rows give the tooltip "ProductName: 3 requests".
        If NumOfRecords > 0 Then
            NotifyIcon2.Icon = Full
            NotifyIcon2.Text = Application.ProductName & ": " & NumOfRecords.ToString & " requests"
        Else
            NotifyIcon2.Icon = Empty
            NotifyIcon2.Text = Application.ProductName
        End If
    End Sub
End Module
