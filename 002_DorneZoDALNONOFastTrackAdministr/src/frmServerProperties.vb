Imports System.Data.OleDb

''' <summary>
''' Edits the repository-wide settings held in tbl_globals: the attachment folder, the SMTP server
''' and the task and history automation flags. Accept writes them; Cancel leaves them.
''' </summary>
Public Class frmServerProperties
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtAttachment As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtSMTP As System.Windows.Forms.TextBox
    Friend WithEvents chkTask As System.Windows.Forms.CheckBox
    Friend WithEvents chkHistory As System.Windows.Forms.CheckBox
    Friend WithEvents cmdApply As System.Windows.Forms.Button
    Friend WithEvents cmdClose As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtAttachment = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtSMTP = New System.Windows.Forms.TextBox
        Me.chkTask = New System.Windows.Forms.CheckBox
        Me.chkHistory = New System.Windows.Forms.CheckBox
        Me.cmdApply = New System.Windows.Forms.Button
        Me.cmdClose = New System.Windows.Forms.Button
        Me.Label1.Location = New System.Drawing.Point(8, 16)
        Me.Label1.Size = New System.Drawing.Size(112, 17)
        Me.Label1.Text = "Attachment Folder"
        Me.txtAttachment.Location = New System.Drawing.Point(120, 16)
        Me.txtAttachment.Size = New System.Drawing.Size(240, 21)
        Me.txtAttachment.TabIndex = 0
        Me.Label2.Location = New System.Drawing.Point(8, 48)
        Me.Label2.Size = New System.Drawing.Size(112, 17)
        Me.Label2.Text = "SMTP Server"
        Me.txtSMTP.Location = New System.Drawing.Point(120, 48)
        Me.txtSMTP.Size = New System.Drawing.Size(240, 21)
        Me.txtSMTP.TabIndex = 1
        Me.chkTask.Location = New System.Drawing.Point(120, 80)
        Me.chkTask.Size = New System.Drawing.Size(240, 20)
        Me.chkTask.TabIndex = 2
        Me.chkTask.Text = "Task Automation"
        Me.chkHistory.Location = New System.Drawing.Point(120, 104)
        Me.chkHistory.Size = New System.Drawing.Size(240, 20)
        Me.chkHistory.TabIndex = 3
        Me.chkHistory.Text = "History Automation"
        Me.cmdApply.Location = New System.Drawing.Point(208, 144)
        Me.cmdApply.Size = New System.Drawing.Size(75, 24)
        Me.cmdApply.TabIndex = 4
        Me.cmdApply.Text = "Accept"
        Me.cmdClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdClose.Location = New System.Drawing.Point(288, 144)
        Me.cmdClose.Size = New System.Drawing.Size(75, 24)
        Me.cmdClose.TabIndex = 5
        Me.cmdClose.Text = "Cancel"
        Me.AcceptButton = Me.cmdApply
        Me.CancelButton = Me.cmdClose
        Me.ClientSize = New System.Drawing.Size(370, 176)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label1, Me.txtAttachment, Me.Label2, Me.txtSMTP, Me.chkTask, Me.chkHistory, Me.cmdApply, Me.cmdClose})
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Server Properties"
    End Sub

#End Region

    ''' <summary>
    ''' The fields start from the values DalnonoProjects holds, so Cancel closes the dialog with
    ''' nothing to undo.
    ''' </summary>
    Private Sub frmServerProperties_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        txtAttachment.Text = DalnonoProjects.Attachment
        txtSMTP.Text = DalnonoProjects.SMTP
        chkTask.Checked = DalnonoProjects.TaskAutomation
        chkHistory.Checked = DalnonoProjects.HistoryAutomation
    End Sub

    Private Sub cmdApply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdApply.Click
        Dim cn As New OleDbConnection
        ' The Attachment row is replaced by a delete followed by an insert on the same command
        ' object, so it is removed before it is written again.
        Dim cmd As New OleDbCommand("delete from tbl_globals where attributename = 'Attachment'", cn)
        Try
            cn.ConnectionString = UserProfile.Connection
            cn.Open()
            cmd.ExecuteNonQuery()
            ' The value is bound to the ? placeholder by position, because OleDb ignores the
            ' @AttributeValue name when matching parameters.
            cmd.CommandText = "INSERT INTO TBL_GLOBALS (AttributeName, AttributeValue) VALUES ('Attachment', ?)"
            cmd.Parameters.Add(New OleDbParameter("@AttributeValue", txtAttachment.Text))
            cmd.ExecuteNonQuery()
            ' The cached Attachment changes only after both statements succeed; on any exception
            ' the message box appears and the cache keeps its old value.
            DalnonoProjects.Attachment = txtAttachment.Text
        Catch ex As Exception
            MessageBox.Show(System.Reflection.MethodBase.GetCurrentMethod.Name & ": " & ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Close runs in Finally whether or not Open succeeded, so the connection is released
            ' on every path.
            cn.Close()
        End Try
        ' These calls sit outside the Try, so they run even after the Attachment write fails, and
        ' an exception from them leaves this handler without the message box.
        DalnonoProjects.SetSMTP(txtSMTP.Text)
        ' The SMTP cache is updated only once SetSMTP has returned without throwing.
        DalnonoProjects.SMTP = txtSMTP.Text
        DalnonoProjects.SetTaskAutomation(chkTask.Checked)
        DalnonoProjects.SetHistoryAutomation(chkHistory.Checked)
        Me.Close()
    End Sub

End Class
