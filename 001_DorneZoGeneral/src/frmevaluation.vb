Public Class frmevaluation

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    ''' <summary>
    ''' There is no title-bar close button (ControlBox is off), and Enter also runs this.
    ''' </summary>
    Private Sub cmdAccept_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAccept.Click
        Me.Close()

    End Sub

    Private Sub Button1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button1.Click
        Try
            ' Shell returns without waiting; a failure to start explorer.exe lands in the Catch.
            Shell("explorer.exe http://www.vendor.example/prices.htm", AppWinStyle.NormalFocus)

        Catch ex As Exception

            MessageBox.Show(System.Reflection.MethodBase.GetCurrentMethod.Name & ": " & ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub
End Class
