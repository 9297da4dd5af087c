Partial Class frmConnection
#Region "Windows Form Designer generated code "
    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents MenuExit As System.Windows.Forms.MenuItem
    Friend WithEvents chk5 As System.Windows.Forms.CheckBox
    Friend WithEvents chk4 As System.Windows.Forms.CheckBox
    Friend WithEvents chk3 As System.Windows.Forms.CheckBox
    Friend WithEvents chk1 As System.Windows.Forms.CheckBox
    Friend WithEvents stbConnection As System.Windows.Forms.StatusBar
    Friend WithEvents chk0 As System.Windows.Forms.CheckBox
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents cmwhelp As System.Windows.Forms.HelpProvider
    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents MenuAccess As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuSQL As System.Windows.Forms.MenuItem
    Friend WithEvents MenuFile As System.Windows.Forms.MenuItem
    Friend WithEvents chk2 As System.Windows.Forms.CheckBox
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmConnection))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.chk5 = New System.Windows.Forms.CheckBox()
        Me.chk2 = New System.Windows.Forms.CheckBox()
        Me.chk3 = New System.Windows.Forms.CheckBox()
        Me.chk4 = New System.Windows.Forms.CheckBox()
        Me.chk1 = New System.Windows.Forms.CheckBox()
        Me.chk0 = New System.Windows.Forms.CheckBox()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.MainMenu1 = New System.Windows.Forms.MainMenu()
        Me.MenuFile = New System.Windows.Forms.MenuItem()
        Me.MenuAccess = New System.Windows.Forms.MenuItem()
        Me.MenuSQL = New System.Windows.Forms.MenuItem()
        Me.MenuItem3 = New System.Windows.Forms.MenuItem()
        Me.MenuExit = New System.Windows.Forms.MenuItem()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.stbConnection = New System.Windows.Forms.StatusBar()
        Me.cmwhelp = New System.Windows.Forms.HelpProvider()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.chk5)
        Me.GroupBox1.Controls.Add(Me.chk2)
        Me.GroupBox1.Controls.Add(Me.chk3)
        Me.GroupBox1.Controls.Add(Me.chk4)
        Me.GroupBox1.Controls.Add(Me.chk1)
        Me.GroupBox1.Controls.Add(Me.chk0)
        Me.GroupBox1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox1.Location = New System.Drawing.Point(8, 0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(280, 168)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        '
        'chk5
        '
        Me.chk5.AutoCheck = False
        Me.chk5.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chk5.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chk5.Location = New System.Drawing.Point(16, 136)
        Me.chk5.Name = "chk5"
        Me.chk5.Size = New System.Drawing.Size(256, 24)
        Me.chk5.TabIndex = 0
        Me.chk5.Text = "Saving connection details"
        '
        'chk2
        '
        Me.chk2.AutoCheck = False
        Me.chk2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chk2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chk2.Location = New System.Drawing.Point(16, 64)
        Me.chk2.Name = "chk2"
        Me.chk2.Size = New System.Drawing.Size(256, 24)
        Me.chk2.TabIndex = 0
        Me.chk2.Text = "Verifying repository schema"
        '
        'chk3
        '
        Me.chk3.AutoCheck = False
        Me.chk3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chk3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chk3.Location = New System.Drawing.Point(16, 88)
        Me.chk3.Name = "chk3"
        Me.chk3.Size = New System.Drawing.Size(256, 24)
        Me.chk3.TabIndex = 0
        Me.chk3.Text = "Writing record to database"
        '
        'chk4
        '
        Me.chk4.AutoCheck = False
        Me.chk4.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chk4.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chk4.Location = New System.Drawing.Point(16, 112)
        Me.chk4.Name = "chk4"
        Me.chk4.Size = New System.Drawing.Size(256, 24)
        Me.chk4.TabIndex = 5
        Me.chk4.Text = "Verifying attachment folder"
        '
        'chk1
        '
        Me.chk1.AutoCheck = False
        Me.chk1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chk1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chk1.Location = New System.Drawing.Point(16, 40)
        Me.chk1.Name = "chk1"
        Me.chk1.Size = New System.Drawing.Size(256, 24)
        Me.chk1.TabIndex = 0
        Me.chk1.TabStop = False
        Me.chk1.Text = "Verifying connection"
        '
        'chk0
        '
        Me.chk0.AutoCheck = False
        Me.chk0.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chk0.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chk0.Location = New System.Drawing.Point(16, 16)
        Me.chk0.Name = "chk0"
        Me.chk0.Size = New System.Drawing.Size(256, 24)
        Me.chk0.TabIndex = 0
        Me.chk0.TabStop = False
        Me.chk0.Text = "Reading connection details"
        '
        'MainMenu1
        '
        Me.MainMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuFile})
        '
        'MenuFile
        '
        Me.MenuFile.Index = 0
        Me.MenuFile.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuAccess, Me.MenuSQL, Me.MenuItem3, Me.MenuExit})
        Me.MenuFile.Text = "File"
        '
        'MenuAccess
        '
        Me.MenuAccess.Index = 0
        Me.MenuAccess.Text = "Open MS Access Database"
        '
        'MenuSQL
        '
        Me.MenuSQL.Index = 1
        Me.MenuSQL.Text = "Open SQL Server Database"
        '
        'MenuItem3
        '
        Me.MenuItem3.Index = 2
        Me.MenuItem3.Text = "-"
        '
        'MenuExit
        '
        Me.MenuExit.Index = 3
        Me.MenuExit.Text = "Exit"
        '
        'stbConnection
        '
        Me.stbConnection.Location = New System.Drawing.Point(0, 173)
        Me.stbConnection.Name = "stbConnection"
        Me.stbConnection.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.stbConnection.ShowPanels = True
        Me.stbConnection.Size = New System.Drawing.Size(294, 22)
        Me.stbConnection.TabIndex = 1
        '
        'frmConnection
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 14)
        Me.ClientSize = New System.Drawing.Size(294, 195)
        Me.Controls.Add(Me.stbConnection)
        Me.Controls.Add(Me.GroupBox1)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.cmwhelp.SetHelpKeyword(Me, "Connection Manager Form")
        Me.cmwhelp.SetHelpNavigator(Me, CType(-2147483642, System.Windows.Forms.HelpNavigator))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Menu = Me.MainMenu1
        Me.MinimizeBox = False
        Me.Name = "frmConnection"
        Me.cmwhelp.SetShowHelp(Me, True)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
#End Region
End Class
