Imports System.Windows.Forms

Friend Module ModErrorLogger

    Public Sub ErrorMessages(ByVal source As Control, ByVal es As Exception, ByVal Defaultkey As String)
        Dim strLong As String

        ' Only the outer message is shown; inner exceptions and the stack trace never appear.
        strLong = es.Message
        MessageBox.Show(strLong, Application.ProductName(), MessageBoxButtons.OK, _
                MessageBoxIcon.Error)
    End Sub

End Module
