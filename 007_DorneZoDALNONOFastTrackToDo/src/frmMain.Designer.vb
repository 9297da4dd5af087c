Partial Class frmMain
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    Friend WithEvents NotifyMenu As System.Windows.Forms.ContextMenu
    Friend WithEvents MenuNewRequest As System.Windows.Forms.MenuItem
    Friend WithEvents MenuExit As System.Windows.Forms.MenuItem
    Friend WithEvents MenuTodo As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents MenuRefresh As System.Windows.Forms.MenuItem
    Friend WithEvents MenuConnection As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem

    Friend WithEvents hpDALNONO As System.Windows.Forms.HelpProvider
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.  
	'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmMain))
        Me.NotifyMenu = New System.Windows.Forms.ContextMenu
        Me.MenuNewRequest = New System.Windows.Forms.MenuItem
        Me.MenuTodo = New System.Windows.Forms.MenuItem
        Me.MenuItem2 = New System.Windows.Forms.MenuItem
        Me.MenuRefresh = New System.Windows.Forms.MenuItem
        Me.MenuConnection = New System.Windows.Forms.MenuItem
        Me.MenuItem3 = New System.Windows.Forms.MenuItem
        Me.MenuExit = New System.Windows.Forms.MenuItem
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.hpDALNONO = New System.Windows.Forms.HelpProvider
        '
        'NotifyMenu
        '
        Me.NotifyMenu.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuNewRequest, Me.MenuTodo, Me.MenuItem2, Me.MenuRefresh, Me.MenuConnection, Me.MenuItem3, Me.MenuExit})
        '
        'MenuNewRequest
        '
        Me.MenuNewRequest.Index = 0
        Me.MenuNewRequest.Text = "New Request"
        '
        'MenuTodo
        '
        Me.MenuTodo.DefaultItem = True
        Me.MenuTodo.Index = 1
        Me.MenuTodo.Text = "To Do List"
        '
        'MenuItem2
        '
        Me.MenuItem2.Index = 2
        Me.MenuItem2.Text = "-"
        '
        'MenuRefresh
        '
        Me.MenuRefresh.Index = 3
        Me.MenuRefresh.Text = "Refresh"
        '
        'MenuConnection
        '
        Me.MenuConnection.Index = 4
        Me.MenuConnection.Text = "DALNONO Connection"
        '
        'MenuItem3
        '
        Me.MenuItem3.Index = 5
        Me.MenuItem3.Text = "-"
        '
        'MenuExit
        '
        Me.MenuExit.Index = 6
        Me.MenuExit.Text = "Exit"
        '
        'Timer1
        '
        Me.Timer1.Interval = 60000
        '
        'frmMain
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 14)
        Me.ClientSize = New System.Drawing.Size(115, -20)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.hpDALNONO.SetHelpKeyword(Me, "About To Do List")
        Me.hpDALNONO.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.KeywordIndex)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmMain"
        Me.hpDALNONO.SetShowHelp(Me, True)
        Me.ShowInTaskbar = False
        Me.Text = "main"
        Me.WindowState = System.Windows.Forms.FormWindowState.Minimized

    End Sub

#End Region
End Class
