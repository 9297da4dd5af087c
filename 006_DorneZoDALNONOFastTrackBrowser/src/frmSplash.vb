Public Class frmSplash

    ''' <summary>
    ''' Has no logic of its own; its look comes entirely from the designer settings.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

End Class
