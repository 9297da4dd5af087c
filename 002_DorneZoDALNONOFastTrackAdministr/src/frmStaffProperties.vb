''' <summary>
''' Edits one user of a project: Id, Name, Role and EMail, in the order of the User view's columns.
''' Saved tells the caller whether Accept was pressed.
''' </summary>
Public Class frmStaffProperties
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Saved is True only after Accept; because cmdApply has no DialogResult, ShowDialog returns
    ''' Cancel in both cases, so callers must check Saved.
    ''' </summary>
    Public Saved As Boolean = False

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents TextBox4 As System.Windows.Forms.TextBox
    Friend WithEvents cmdApply As System.Windows.Forms.Button
    Friend WithEvents cmdClose As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label
        Me.TextBox1 = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.TextBox2 = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.ComboBox1 = New System.Windows.Forms.ComboBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.TextBox4 = New System.Windows.Forms.TextBox
        Me.cmdApply = New System.Windows.Forms.Button
        Me.cmdClose = New System.Windows.Forms.Button
        Me.Label1.Location = New System.Drawing.Point(8, 16)
        Me.Label1.Size = New System.Drawing.Size(88, 17)
        Me.TextBox1.Location = New System.Drawing.Point(96, 16)
        Me.TextBox1.Size = New System.Drawing.Size(208, 21)
        Me.TextBox1.TabIndex = 0
        Me.Label2.Location = New System.Drawing.Point(8, 48)
        Me.Label2.Size = New System.Drawing.Size(88, 17)
        Me.TextBox2.Location = New System.Drawing.Point(96, 48)
        Me.TextBox2.Size = New System.Drawing.Size(208, 21)
        Me.TextBox2.TabIndex = 1
        Me.Label3.Location = New System.Drawing.Point(8, 80)
        Me.Label3.Size = New System.Drawing.Size(88, 17)
        Me.ComboBox1.Items.AddRange(New Object() {"Administrator", "User"})
        Me.ComboBox1.Location = New System.Drawing.Point(96, 80)
        Me.ComboBox1.Size = New System.Drawing.Size(208, 21)
        Me.ComboBox1.TabIndex = 2
        Me.Label4.Location = New System.Drawing.Point(8, 112)
        Me.Label4.Size = New System.Drawing.Size(88, 17)
        Me.TextBox4.Location = New System.Drawing.Point(96, 112)
        Me.TextBox4.Size = New System.Drawing.Size(208, 21)
        Me.TextBox4.TabIndex = 3
        Me.cmdApply.Location = New System.Drawing.Point(152, 152)
        Me.cmdApply.Size = New System.Drawing.Size(75, 24)
        Me.cmdApply.TabIndex = 4
        Me.cmdApply.Text = "Accept"
        Me.cmdClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdClose.Location = New System.Drawing.Point(232, 152)
        Me.cmdClose.Size = New System.Drawing.Size(75, 24)
        Me.cmdClose.TabIndex = 5
        Me.cmdClose.Text = "Cancel"
        Me.AcceptButton = Me.cmdApply
        Me.CancelButton = Me.cmdClose
        Me.ClientSize = New System.Drawing.Size(314, 184)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label1, Me.TextBox1, Me.Label2, Me.TextBox2, Me.Label3, Me.ComboBox1, Me.Label4, Me.TextBox4, Me.cmdApply, Me.cmdClose})
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "User Properties"
    End Sub

#End Region

    ''' <summary>
    ''' Accept neither validates nor changes the fields, and ComboBox1 keeps the default DropDown
    ''' style, so text other than Administrator or User can be typed into it.
    ''' </summary>
    Private Sub cmdApply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdApply.Click
        Saved = True
        Me.Close()
    End Sub

End Class
