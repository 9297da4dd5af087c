Imports System.Resources

''' <summary>
''' The About box of every program: product, version and licensee.
''' </summary>
Public Class frmAbout
    Inherits System.Windows.Forms.Form

    Friend WithEvents lblProduct As System.Windows.Forms.Label
    Friend WithEvents lblVersion As System.Windows.Forms.Label
    Friend WithEvents lblLicensee As System.Windows.Forms.Label
    Friend WithEvents cmdOK As System.Windows.Forms.Button

    ''' <summary>
    ''' Every shown text comes from the arguments; only the button caption is looked up, under the
    ''' key "cmdaccept" in the given resources.
    ''' </summary>
    Public Sub New(ByVal productName As String, ByVal licensee As String, ByVal version As String, ByVal resources As ResourceManager)
        MyBase.New()
        InitializeComponent()
        Text = productName
        lblProduct.Text = productName
        lblVersion.Text = version
        lblLicensee.Text = licensee
        cmdOK.Text = resources.GetString("cmdaccept")
    End Sub

    Private Sub InitializeComponent()
        Me.lblProduct = New System.Windows.Forms.Label
        Me.lblVersion = New System.Windows.Forms.Label
        Me.lblLicensee = New System.Windows.Forms.Label
        Me.cmdOK = New System.Windows.Forms.Button
        Me.lblProduct.Location = New System.Drawing.Point(12, 12)
        Me.lblProduct.Size = New System.Drawing.Size(268, 20)
        Me.lblVersion.Location = New System.Drawing.Point(12, 36)
        Me.lblVersion.Size = New System.Drawing.Size(268, 20)
        Me.lblLicensee.Location = New System.Drawing.Point(12, 60)
        Me.lblLicensee.Size = New System.Drawing.Size(268, 20)
        Me.cmdOK.Location = New System.Drawing.Point(205, 90)
        Me.cmdOK.Size = New System.Drawing.Size(75, 23)
        Me.cmdOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.AcceptButton = Me.cmdOK
        Me.ClientSize = New System.Drawing.Size(292, 125)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblProduct, Me.lblVersion, Me.lblLicensee, Me.cmdOK})
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        ' cmdOK also carries DialogResult.OK, which closes the form when it is shown with
        ' ShowDialog; Close also covers a form opened with Show.
        Close()
    End Sub

End Class
