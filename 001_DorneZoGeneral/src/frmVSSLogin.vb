' A SourceSafe login dialog that collects a user id, password and srcsafe.ini path. The
' constructor stores the starting values in private fields, and Load copies the non-blank ones
' into the text boxes. OK checks the input and writes the text boxes back into those fields, which
' the caller reads through the properties once the dialog closes.
Imports System.Resources

Public Class frmVSSLogin

    Public Sub New(ByVal Res As ResourceManager, ByVal username As String, ByVal password As String, ByVal inifile As String)
        MyBase.New()

        sUsername = username
        spassword = password
        SSIni = inifile

        'Set up a resource manager for internationalization.
        MyResMgr = Res

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Private sUsername As String = String.Empty
    Private spassword As String = String.Empty
    Private SSIni As String = String.Empty
    Private MyResMgr As ResourceManager
    Public Property username() As String
        Get
            Return sUsername
        End Get
        Set(ByVal Value As String)
            sUsername = Value
        End Set
    End Property

    Public Property password() As String
        Get
            Return spassword
        End Get
        Set(ByVal Value As String)
            spassword = Value
        End Set
    End Property

    Public Property inifile() As String
        Get
            Return SSIni
        End Get
        Set(ByVal Value As String)
            SSIni = Value
        End Set
    End Property

    Private Sub cmdBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBrowse.Click
        OpenFileDialog1.ShowDialog()
        ' The path box changes only when FileName is non-blank after the dialog closes.
        If OpenFileDialog1.FileName.Trim <> String.Empty Then
            txtSSIni.Text = OpenFileDialog1.FileName
        End If
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        ' Only the user id and ini path are required, and a blank password is accepted. A failed
        ' check returns early, so the dialog stays open and the fields keep their earlier values.
        If txtUserName.Text.Trim = String.Empty Then
            MessageBox.Show("Please enter the SourceSafe user id and try again.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        If txtSSIni.Text.Trim = String.Empty Then
            MessageBox.Show("Please enter the path to the SourceSafe srcsafe.ini file and try again.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        ' The text is stored untrimmed, so an entry of " bob " comes back with its spaces.
        sUsername = txtUserName.Text
        SSIni = txtSSIni.Text
        spassword = txtPassword.Text

        Close()
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        ' The text boxes are not copied here, so the properties keep the values from the
        ' constructor or setters.
        Close()
    End Sub

    Private Sub frmVSSLogin_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'fill in the username, password and data source from the parameters
        If sUsername.Trim <> String.Empty Then
            txtUserName.Text = sUsername
        End If
        If spassword.Trim <> String.Empty Then
            txtPassword.Text = spassword
        End If
        If SSIni.Trim <> String.Empty Then
            txtSSIni.Text = SSIni
        End If

    End Sub
End Class
