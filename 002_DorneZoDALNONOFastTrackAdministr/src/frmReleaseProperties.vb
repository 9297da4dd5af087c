Public Class frmReleaseProperties
    ''' <summary>
    ''' Callers read this after closing; DialogResult ends up Cancel even when changes should be
    ''' saved.
    ''' </summary>
    Public Saved As Boolean = True

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    ''' <summary>
    ''' Escape also lands here, since cmdClose is the CancelButton.
    ''' </summary>
    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        'if the field is saved then close the display otherwise ask them if they want to save it
        If cmdApply.Enabled Then
            Dim Msg As Integer
            Msg = MessageBox.Show("Do you want to save changes?", Application.ProductName, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Warning)
            ' No falls through and closes without saving; Cancel keeps the dialog open.
            If Msg = MsgBoxResult.Yes Then
                Saved = True
                Me.Close()
                Exit Sub
            ElseIf Msg = MsgBoxResult.Cancel Then
                Me.DialogResult = DialogResult.None
                Exit Sub
            End If

        End If

        Saved = False
        Me.Close()
    End Sub

    Private Sub cmdApply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdApply.Click
        Saved = True
        Me.Close()
    End Sub

    Private Sub frmReleaseProperties_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Load runs after any text set before showing, so this clears the Apply state a
        ' TextBox2 prefill enabled.
        cmdApply.Enabled = False
        cmdClose.Enabled = True

        declares.DalnonoLib.SelectHelpNameSpace("cms.chm", hlpDALNONO, Application.StartupPath, declares.IsoName)
    End Sub

    Private Sub TextBox2_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox2.TextChanged
        cmdApply.Enabled = True
    End Sub

    Private Sub cmdHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdHelp.Click
        ' F1 lets hlpDALNONO open its "Maintain Release" index entry.
        SendKeys.Send("{F1}")
    End Sub
End Class
