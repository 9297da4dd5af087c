' Reports an exception to the user by showing only its message in a modal error box titled with
' the application's product name.
Option Strict On
Option Explicit On 

Module ModErrorLogger

    Public Sub ErrorMessages(ByVal source As System.Windows.Forms.Control, ByVal es As Exception, ByVal Defaultkey As String)


        MessageBox.Show(es.Message, Application.ProductName, MessageBoxButtons.OK, _
     MessageBoxIcon.Error)


    End Sub
End Module
