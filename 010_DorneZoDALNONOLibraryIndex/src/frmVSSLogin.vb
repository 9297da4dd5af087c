Imports System.Resources
Imports System.Windows.Forms
Partial Public Class frmVSSLogin
    Public sUsername As String = String.Empty
    Public spassword As String = String.Empty
    Public SSIni As String = String.Empty
    Private MyResMgr As ResourceManager
    ' read/write property username
    Property username() As String
        Get
            Return sUsername
        End Get
        Set(ByVal NewVal As String)
            sUsername = NewVal
        End Set
    End Property

    ' read/write property password
    Property password() As String
        Get
            Return spassword
        End Get
        Set(ByVal NewVal As String)
            spassword = NewVal
        End Set
    End Property

    ' read/write property inifile
    Property inifile() As String
        Get
            Return SSIni
        End Get
        Set(ByVal NewVal As String)
            SSIni = NewVal
        End Set
    End Property

    Sub New(ByVal Res As ResourceManager, ByVal username As String, ByVal password As String, ByVal inifile As String)
        ' This call is required by the Windows Form Designer.
        ' sets the global res manager
        sUsername = username
        spassword = password
        SSIni = inifile
        MyResMgr = Res
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call

    End Sub

    Private Sub cmdBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBrowse.Click
        OpenFileDialog1.ShowDialog()
        ' An empty file name leaves the ini text box as it was.
        If OpenFileDialog1.FileName.Trim = String.Empty Then Return
        txtSSIni.Text = OpenFileDialog1.FileName
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        If txtUserName.Text.Trim = String.Empty Then
            System.Windows.Forms.MessageBox.Show("Please enter the SourceSafe user id and try again.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        If txtSSIni.Text.Trim = String.Empty Then
            System.Windows.Forms.MessageBox.Show("Please enter the path to the SourceSafe srcsafe.ini file and try again.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        sUsername = txtUserName.Text
        SSIni = txtSSIni.Text
        ' The password may be empty; only the user id and the ini path are checked.
        spassword = txtPassword.Text
        Me.Close()
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub

    Private Sub frmVSSLogin_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Whitespace-only values are not copied, so those boxes keep their designer text.
        If Not sUsername.Trim = String.Empty Then txtUserName.Text = sUsername
        If Not spassword.Trim = String.Empty Then txtPassword.Text = spassword
        If Not SSIni.Trim = String.Empty Then txtSSIni.Text = SSIni
    End Sub

End Class
