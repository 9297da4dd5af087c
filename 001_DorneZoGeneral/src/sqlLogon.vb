''' <summary>
''' Collects a server name and a database name from two text boxes into the public fields Server and
''' Database. Each text change copies its box into its field and enables OK only while both boxes
''' hold non-blank text. OK copies both again, sets DialogResult to OK and closes; Cancel only
''' closes.
''' </summary>
Public Class sqlLogon

    ''' <summary>
    ''' Updated on every keystroke, so after Cancel it still holds the typed text, and only
    ''' DialogResult tells the two outcomes apart.
    ''' </summary>
    Public Server As String = String.Empty
    Public Database As String = String.Empty

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

        localise()
    End Sub

    Private Sub localise()
        lblDatabase.Text = ResTxt.GetString("0008")
        lblServer.Text = ResTxt.GetString("0009")
        cmdOK.Text = ResTxt.GetString("cmdaccept")
        cmdCancel.Text = ResTxt.GetString("cmdcancel")
        Text = ResTxt.GetString("0286")
    End Sub


    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        Server = textServer.Text
        Database = textDatabase.Text
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub


    Private Sub textServer_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles textServer.TextChanged
        Server = textServer.Text
        ' Text made only of spaces counts as empty here, so "  " in either box keeps OK disabled.
        If textDatabase.Text.Trim <> String.Empty And textServer.Text.Trim <> String.Empty Then
            cmdOK.Enabled = True
        Else
            cmdOK.Enabled = False
        End If
    End Sub

    Private Sub textDatabase_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles textDatabase.TextChanged
        Database = textDatabase.Text
        If textDatabase.Text.Trim <> String.Empty And textServer.Text.Trim <> String.Empty Then
            cmdOK.Enabled = True
        Else
            cmdOK.Enabled = False
        End If
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub
End Class
