''' <summary>
''' Edits the name of one standing entry (severity, phase, platform, component). Saved tells the
''' caller whether Accept was pressed.
''' </summary>
Public Class frmProperties
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Only cmdApply_Click sets Saved, so Cancel, Escape or the title-bar close all leave it False
    ''' for the caller to read after the dialog closes.
    ''' </summary>
    Public Saved As Boolean = False

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Attribute As System.Windows.Forms.TextBox
    Friend WithEvents cmdApply As System.Windows.Forms.Button
    Friend WithEvents cmdClose As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label
        Me.Attribute = New System.Windows.Forms.TextBox
        Me.cmdApply = New System.Windows.Forms.Button
        Me.cmdClose = New System.Windows.Forms.Button
        Me.Label1.Location = New System.Drawing.Point(8, 16)
        Me.Label1.Size = New System.Drawing.Size(88, 17)
        Me.Attribute.Location = New System.Drawing.Point(96, 16)
        Me.Attribute.Size = New System.Drawing.Size(208, 21)
        Me.Attribute.TabIndex = 0
        Me.cmdApply.Location = New System.Drawing.Point(152, 56)
        Me.cmdApply.Size = New System.Drawing.Size(75, 24)
        Me.cmdApply.TabIndex = 1
        Me.cmdApply.Text = "Accept"
        Me.cmdClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdClose.Location = New System.Drawing.Point(232, 56)
        Me.cmdClose.Size = New System.Drawing.Size(75, 24)
        Me.cmdClose.TabIndex = 2
        Me.cmdClose.Text = "Cancel"
        Me.AcceptButton = Me.cmdApply
        Me.CancelButton = Me.cmdClose
        Me.ClientSize = New System.Drawing.Size(314, 88)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label1, Me.Attribute, Me.cmdApply, Me.cmdClose})
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Properties"
    End Sub

#End Region

    ''' <summary>
    ''' cmdApply has no DialogResult, so closing here still makes ShowDialog report Cancel, and
    ''' Saved is the only sign that Accept was pressed.
    ''' </summary>
    Private Sub cmdApply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdApply.Click
        Saved = True
        Me.Close()
    End Sub

End Class
