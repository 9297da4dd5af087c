' Shows a caught exception's message to the user in a modal error dialog.
Imports System.Windows.Forms

Friend Module ModErrorLogger

    Public Sub ErrorMessages(ByVal source As Control, ByVal es As Exception, ByVal Defaultkey As String)
        ' The dialog is titled with the application's product name and returns once OK is clicked.
        MessageBox.Show(es.Message, Application.ProductName(), MessageBoxButtons.OK, _
                MessageBoxIcon.Error)
    End Sub

End Module
