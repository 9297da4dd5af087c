Imports System.Data.SqlClient
Partial Public Class frmMain

#Region " Window generated code "
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmMain))
        Me.lblFileName = New System.Windows.Forms.Label
        Me.lblAuthor = New System.Windows.Forms.Label
        Me.lblDate = New System.Windows.Forms.Label
        Me.lblTitle = New System.Windows.Forms.Label
        Me.textSpec = New System.Windows.Forms.TextBox
        Me.textAuthor = New System.Windows.Forms.TextBox
        Me.TextDate = New System.Windows.Forms.TextBox
        Me.textTitle = New System.Windows.Forms.TextBox
        Me.StatusBar1 = New System.Windows.Forms.StatusBar
        Me.stbItems = New System.Windows.Forms.StatusBarPanel
        Me.stbConnection = New System.Windows.Forms.StatusBarPanel
        Me.StatusBarPanel1 = New System.Windows.Forms.StatusBarPanel
        Me.tab = New System.Windows.Forms.TabControl
        Me.TabLog = New System.Windows.Forms.TabPage
        Me.Logs = New System.Windows.Forms.ListView
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader2 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader3 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader4 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader5 = New System.Windows.Forms.ColumnHeader
        Me.TabLock = New System.Windows.Forms.TabPage
        Me.lvLocks = New System.Windows.Forms.ListView
        Me.ColumnHeader6 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader7 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader8 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader9 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader10 = New System.Windows.Forms.ColumnHeader
        Me.Locks = New System.Windows.Forms.TabPage
        Me.cmdView = New System.Windows.Forms.Button
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ToolBar1 = New System.Windows.Forms.ToolBar
        Me.MoveFirst = New System.Windows.Forms.ToolBarButton
        Me.MovePrevious = New System.Windows.Forms.ToolBarButton
        Me.MoveNext = New System.Windows.Forms.ToolBarButton
        Me.MoveLast = New System.Windows.Forms.ToolBarButton
        Me.btnRefresh = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton1 = New System.Windows.Forms.ToolBarButton
        Me.Filter = New System.Windows.Forms.ToolBarButton
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.textFilter = New System.Windows.Forms.TextBox
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog
        Me.MainMenu1 = New System.Windows.Forms.MainMenu
        Me.MenuFile = New System.Windows.Forms.MenuItem
        Me.MenuDALNONOConnection = New System.Windows.Forms.MenuItem
        Me.MenuItem8 = New System.Windows.Forms.MenuItem
        Me.MenuExit = New System.Windows.Forms.MenuItem
        Me.MenuActions = New System.Windows.Forms.MenuItem
        Me.MenuHistorySearch = New System.Windows.Forms.MenuItem
        Me.MenuItem4 = New System.Windows.Forms.MenuItem
        Me.MenuFirst = New System.Windows.Forms.MenuItem
        Me.MenuPrevious = New System.Windows.Forms.MenuItem
        Me.MenuNext = New System.Windows.Forms.MenuItem
        Me.MenuLast = New System.Windows.Forms.MenuItem
        Me.MenuItem16 = New System.Windows.Forms.MenuItem
        Me.MenuSetShadow = New System.Windows.Forms.MenuItem
        Me.MenuStartImport = New System.Windows.Forms.MenuItem
        Me.MenuItem9 = New System.Windows.Forms.MenuItem
        Me.MenuRefresh = New System.Windows.Forms.MenuItem
        Me.MenuHelp = New System.Windows.Forms.MenuItem
        Me.MenuContents = New System.Windows.Forms.MenuItem
        Me.MenuItem24 = New System.Windows.Forms.MenuItem
        Me.MenuCmStore = New System.Windows.Forms.MenuItem
        Me.MenuSupport = New System.Windows.Forms.MenuItem
        Me.MenuCMUsingDALNONO = New System.Windows.Forms.MenuItem
        Me.MenuCMS = New System.Windows.Forms.MenuItem
        Me.MenuItem23 = New System.Windows.Forms.MenuItem
        Me.MenuAbout = New System.Windows.Forms.MenuItem
        Me.dalnonoHelp = New System.Windows.Forms.HelpProvider
        CType(Me.stbItems, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.stbConnection, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tab.SuspendLayout()
        Me.TabLog.SuspendLayout()
        Me.TabLock.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblFileName
        '
        Me.lblFileName.AccessibleDescription = resources.GetString("lblFileName.AccessibleDescription")
        Me.lblFileName.AccessibleName = resources.GetString("lblFileName.AccessibleName")
        Me.lblFileName.Anchor = CType(resources.GetObject("lblFileName.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.lblFileName.AutoSize = CType(resources.GetObject("lblFileName.AutoSize"), Boolean)
        Me.lblFileName.Dock = CType(resources.GetObject("lblFileName.Dock"), System.Windows.Forms.DockStyle)
        Me.lblFileName.Enabled = CType(resources.GetObject("lblFileName.Enabled"), Boolean)
        Me.ErrorProvider1.SetError(Me.lblFileName, resources.GetString("lblFileName.Error"))
        Me.lblFileName.Font = CType(resources.GetObject("lblFileName.Font"), System.Drawing.Font)
        Me.dalnonoHelp.SetHelpKeyword(Me.lblFileName, resources.GetString("lblFileName.HelpKeyword"))
        Me.dalnonoHelp.SetHelpNavigator(Me.lblFileName, CType(resources.GetObject("lblFileName.HelpNavigator"), System.Windows.Forms.HelpNavigator))
        Me.dalnonoHelp.SetHelpString(Me.lblFileName, resources.GetString("lblFileName.HelpString"))
        Me.ErrorProvider1.SetIconAlignment(Me.lblFileName, CType(resources.GetObject("lblFileName.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.ErrorProvider1.SetIconPadding(Me.lblFileName, CType(resources.GetObject("lblFileName.IconPadding"), Integer))
        Me.lblFileName.Image = CType(resources.GetObject("lblFileName.Image"), System.Drawing.Image)
        Me.lblFileName.ImageAlign = CType(resources.GetObject("lblFileName.ImageAlign"), System.Drawing.ContentAlignment)
        Me.lblFileName.ImageIndex = CType(resources.GetObject("lblFileName.ImageIndex"), Integer)
        Me.lblFileName.ImeMode = CType(resources.GetObject("lblFileName.ImeMode"), System.Windows.Forms.ImeMode)
        Me.lblFileName.Location = CType(resources.GetObject("lblFileName.Location"), System.Drawing.Point)
        Me.lblFileName.Name = "lblFileName"
        Me.lblFileName.RightToLeft = CType(resources.GetObject("lblFileName.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.dalnonoHelp.SetShowHelp(Me.lblFileName, CType(resources.GetObject("lblFileName.ShowHelp"), Boolean))
        Me.lblFileName.Size = CType(resources.GetObject("lblFileName.Size"), System.Drawing.Size)
        Me.lblFileName.TabIndex = CType(resources.GetObject("lblFileName.TabIndex"), Integer)
        Me.lblFileName.Text = resources.GetString("lblFileName.Text")
        Me.lblFileName.TextAlign = CType(resources.GetObject("lblFileName.TextAlign"), System.Drawing.ContentAlignment)
        Me.ToolTip1.SetToolTip(Me.lblFileName, resources.GetString("lblFileName.ToolTip"))
        Me.lblFileName.Visible = CType(resources.GetObject("lblFileName.Visible"), Boolean)
        '
        'lblAuthor
        '
        Me.lblAuthor.AccessibleDescription = resources.GetString("lblAuthor.AccessibleDescription")
        Me.lblAuthor.AccessibleName = resources.GetString("lblAuthor.AccessibleName")
        Me.lblAuthor.Anchor = CType(resources.GetObject("lblAuthor.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.lblAuthor.AutoSize = CType(resources.GetObject("lblAuthor.AutoSize"), Boolean)
        Me.lblAuthor.Dock = CType(resources.GetObject("lblAuthor.Dock"), System.Windows.Forms.DockStyle)
        Me.lblAuthor.Enabled = CType(resources.GetObject("lblAuthor.Enabled"), Boolean)
        Me.ErrorProvider1.SetError(Me.lblAuthor, resources.GetString("lblAuthor.Error"))
        Me.lblAuthor.Font = CType(resources.GetObject("lblAuthor.Font"), System.Drawing.Font)
        Me.dalnonoHelp.SetHelpKeyword(Me.lblAuthor, resources.GetString("lblAuthor.HelpKeyword"))
        Me.dalnonoHelp.SetHelpNavigator(Me.lblAuthor, CType(resources.GetObject("lblAuthor.HelpNavigator"), System.Windows.Forms.HelpNavigator))
        Me.dalnonoHelp.SetHelpString(Me.lblAuthor, resources.GetString("lblAuthor.HelpString"))
        Me.ErrorProvider1.SetIconAlignment(Me.lblAuthor, CType(resources.GetObject("lblAuthor.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.ErrorProvider1.SetIconPadding(Me.lblAuthor, CType(resources.GetObject("lblAuthor.IconPadding"), Integer))
        Me.lblAuthor.Image = CType(resources.GetObject("lblAuthor.Image"), System.Drawing.Image)
        Me.lblAuthor.ImageAlign = CType(resources.GetObject("lblAuthor.ImageAlign"), System.Drawing.ContentAlignment)
        Me.lblAuthor.ImageIndex = CType(resources.GetObject("lblAuthor.ImageIndex"), Integer)
        Me.lblAuthor.ImeMode = CType(resources.GetObject("lblAuthor.ImeMode"), System.Windows.Forms.ImeMode)
        Me.lblAuthor.Location = CType(resources.GetObject("lblAuthor.Location"), System.Drawing.Point)
        Me.lblAuthor.Name = "lblAuthor"
        Me.lblAuthor.RightToLeft = CType(resources.GetObject("lblAuthor.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.dalnonoHelp.SetShowHelp(Me.lblAuthor, CType(resources.GetObject("lblAuthor.ShowHelp"), Boolean))
        Me.lblAuthor.Size = CType(resources.GetObject("lblAuthor.Size"), System.Drawing.Size)
        Me.lblAuthor.TabIndex = CType(resources.GetObject("lblAuthor.TabIndex"), Integer)
        Me.lblAuthor.Text = resources.GetString("lblAuthor.Text")
        Me.lblAuthor.TextAlign = CType(resources.GetObject("lblAuthor.TextAlign"), System.Drawing.ContentAlignment)
        Me.ToolTip1.SetToolTip(Me.lblAuthor, resources.GetString("lblAuthor.ToolTip"))
        Me.lblAuthor.Visible = CType(resources.GetObject("lblAuthor.Visible"), Boolean)
        '
        'lblDate
        '
        Me.lblDate.AccessibleDescription = resources.GetString("lblDate.AccessibleDescription")
        Me.lblDate.AccessibleName = resources.GetString("lblDate.AccessibleName")
        Me.lblDate.Anchor = CType(resources.GetObject("lblDate.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.lblDate.AutoSize = CType(resources.GetObject("lblDate.AutoSize"), Boolean)
        Me.lblDate.Dock = CType(resources.GetObject("lblDate.Dock"), System.Windows.Forms.DockStyle)
        Me.lblDate.Enabled = CType(resources.GetObject("lblDate.Enabled"), Boolean)
        Me.ErrorProvider1.SetError(Me.lblDate, resources.GetString("lblDate.Error"))
        Me.lblDate.Font = CType(resources.GetObject("lblDate.Font"), System.Drawing.Font)
        Me.dalnonoHelp.SetHelpKeyword(Me.lblDate, resources.GetString("lblDate.HelpKeyword"))
        Me.dalnonoHelp.SetHelpNavigator(Me.lblDate, CType(resources.GetObject("lblDate.HelpNavigator"), System.Windows.Forms.HelpNavigator))
        Me.dalnonoHelp.SetHelpString(Me.lblDate, resources.GetString("lblDate.HelpString"))
        Me.ErrorProvider1.SetIconAlignment(Me.lblDate, CType(resources.GetObject("lblDate.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.ErrorProvider1.SetIconPadding(Me.lblDate, CType(resources.GetObject("lblDate.IconPadding"), Integer))
        Me.lblDate.Image = CType(resources.GetObject("lblDate.Image"), System.Drawing.Image)
        Me.lblDate.ImageAlign = CType(resources.GetObject("lblDate.ImageAlign"), System.Drawing.ContentAlignment)
        Me.lblDate.ImageIndex = CType(resources.GetObject("lblDate.ImageIndex"), Integer)
        Me.lblDate.ImeMode = CType(resources.GetObject("lblDate.ImeMode"), System.Windows.Forms.ImeMode)
        Me.lblDate.Location = CType(resources.GetObject("lblDate.Location"), System.Drawing.Point)
        Me.lblDate.Name = "lblDate"
        Me.lblDate.RightToLeft = CType(resources.GetObject("lblDate.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.dalnonoHelp.SetShowHelp(Me.lblDate, CType(resources.GetObject("lblDate.ShowHelp"), Boolean))
        Me.lblDate.Size = CType(resources.GetObject("lblDate.Size"), System.Drawing.Size)
        Me.lblDate.TabIndex = CType(resources.GetObject("lblDate.TabIndex"), Integer)
        Me.lblDate.Text = resources.GetString("lblDate.Text")
        Me.lblDate.TextAlign = CType(resources.GetObject("lblDate.TextAlign"), System.Drawing.ContentAlignment)
        Me.ToolTip1.SetToolTip(Me.lblDate, resources.GetString("lblDate.ToolTip"))
        Me.lblDate.Visible = CType(resources.GetObject("lblDate.Visible"), Boolean)
        '
        'lblTitle
        '
        Me.lblTitle.AccessibleDescription = resources.GetString("lblTitle.AccessibleDescription")
        Me.lblTitle.AccessibleName = resources.GetString("lblTitle.AccessibleName")
        Me.lblTitle.Anchor = CType(resources.GetObject("lblTitle.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.lblTitle.AutoSize = CType(resources.GetObject("lblTitle.AutoSize"), Boolean)
        Me.lblTitle.Dock = CType(resources.GetObject("lblTitle.Dock"), System.Windows.Forms.DockStyle)
        Me.lblTitle.Enabled = CType(resources.GetObject("lblTitle.Enabled"), Boolean)
        Me.ErrorProvider1.SetError(Me.lblTitle, resources.GetString("lblTitle.Error"))
        Me.lblTitle.Font = CType(resources.GetObject("lblTitle.Font"), System.Drawing.Font)
        Me.dalnonoHelp.SetHelpKeyword(Me.lblTitle, resources.GetString("lblTitle.HelpKeyword"))
        Me.dalnonoHelp.SetHelpNavigator(Me.lblTitle, CType(resources.GetObject("lblTitle.HelpNavigator"), System.Windows.Forms.HelpNavigator))
        Me.dalnonoHelp.SetHelpString(Me.lblTitle, resources.GetString("lblTitle.HelpString"))
        Me.ErrorProvider1.SetIconAlignment(Me.lblTitle, CType(resources.GetObject("lblTitle.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.ErrorProvider1.SetIconPadding(Me.lblTitle, CType(resources.GetObject("lblTitle.IconPadding"), Integer))
        Me.lblTitle.Image = CType(resources.GetObject("lblTitle.Image"), System.Drawing.Image)
        Me.lblTitle.ImageAlign = CType(resources.GetObject("lblTitle.ImageAlign"), System.Drawing.ContentAlignment)
        Me.lblTitle.ImageIndex = CType(resources.GetObject("lblTitle.ImageIndex"), Integer)
        Me.lblTitle.ImeMode = CType(resources.GetObject("lblTitle.ImeMode"), System.Windows.Forms.ImeMode)
        Me.lblTitle.Location = CType(resources.GetObject("lblTitle.Location"), System.Drawing.Point)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.RightToLeft = CType(resources.GetObject("lblTitle.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.dalnonoHelp.SetShowHelp(Me.lblTitle, CType(resources.GetObject("lblTitle.ShowHelp"), Boolean))
        Me.lblTitle.Size = CType(resources.GetObject("lblTitle.Size"), System.Drawing.Size)
        Me.lblTitle.TabIndex = CType(resources.GetObject("lblTitle.TabIndex"), Integer)
        Me.lblTitle.Text = resources.GetString("lblTitle.Text")
        Me.lblTitle.TextAlign = CType(resources.GetObject("lblTitle.TextAlign"), System.Drawing.ContentAlignment)
        Me.ToolTip1.SetToolTip(Me.lblTitle, resources.GetString("lblTitle.ToolTip"))
        Me.lblTitle.Visible = CType(resources.GetObject("lblTitle.Visible"), Boolean)
        '
        'textSpec
        '
        Me.textSpec.AccessibleDescription = resources.GetString("textSpec.AccessibleDescription")
        Me.textSpec.AccessibleName = resources.GetString("textSpec.AccessibleName")
        Me.textSpec.Anchor = CType(resources.GetObject("textSpec.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.textSpec.AutoSize = CType(resources.GetObject("textSpec.AutoSize"), Boolean)
        Me.textSpec.BackgroundImage = CType(resources.GetObject("textSpec.BackgroundImage"), System.Drawing.Image)
        Me.textSpec.Dock = CType(resources.GetObject("textSpec.Dock"), System.Windows.Forms.DockStyle)
        Me.textSpec.Enabled = CType(resources.GetObject("textSpec.Enabled"), Boolean)
        Me.ErrorProvider1.SetError(Me.textSpec, resources.GetString("textSpec.Error"))
        Me.textSpec.Font = CType(resources.GetObject("textSpec.Font"), System.Drawing.Font)
        Me.dalnonoHelp.SetHelpKeyword(Me.textSpec, resources.GetString("textSpec.HelpKeyword"))
        Me.dalnonoHelp.SetHelpNavigator(Me.textSpec, CType(resources.GetObject("textSpec.HelpNavigator"), System.Windows.Forms.HelpNavigator))
        Me.dalnonoHelp.SetHelpString(Me.textSpec, resources.GetString("textSpec.HelpString"))
        Me.ErrorProvider1.SetIconAlignment(Me.textSpec, CType(resources.GetObject("textSpec.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.ErrorProvider1.SetIconPadding(Me.textSpec, CType(resources.GetObject("textSpec.IconPadding"), Integer))
        Me.textSpec.ImeMode = CType(resources.GetObject("textSpec.ImeMode"), System.Windows.Forms.ImeMode)
        Me.textSpec.Location = CType(resources.GetObject("textSpec.Location"), System.Drawing.Point)
        Me.textSpec.MaxLength = CType(resources.GetObject("textSpec.MaxLength"), Integer)
        Me.textSpec.Multiline = CType(resources.GetObject("textSpec.Multiline"), Boolean)
        Me.textSpec.Name = "textSpec"
        Me.textSpec.PasswordChar = CType(resources.GetObject("textSpec.PasswordChar"), Char)
        Me.textSpec.ReadOnly = True
        Me.textSpec.RightToLeft = CType(resources.GetObject("textSpec.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.textSpec.ScrollBars = CType(resources.GetObject("textSpec.ScrollBars"), System.Windows.Forms.ScrollBars)
        Me.dalnonoHelp.SetShowHelp(Me.textSpec, CType(resources.GetObject("textSpec.ShowHelp"), Boolean))
        Me.textSpec.Size = CType(resources.GetObject("textSpec.Size"), System.Drawing.Size)
        Me.textSpec.TabIndex = CType(resources.GetObject("textSpec.TabIndex"), Integer)
        Me.textSpec.Text = resources.GetString("textSpec.Text")
        Me.textSpec.TextAlign = CType(resources.GetObject("textSpec.TextAlign"), System.Windows.Forms.HorizontalAlignment)
        Me.ToolTip1.SetToolTip(Me.textSpec, resources.GetString("textSpec.ToolTip"))
        Me.textSpec.Visible = CType(resources.GetObject("textSpec.Visible"), Boolean)
        Me.textSpec.WordWrap = CType(resources.GetObject("textSpec.WordWrap"), Boolean)
        '
        'textAuthor
        '
        Me.textAuthor.AccessibleDescription = resources.GetString("textAuthor.AccessibleDescription")
        Me.textAuthor.AccessibleName = resources.GetString("textAuthor.AccessibleName")
        Me.textAuthor.Anchor = CType(resources.GetObject("textAuthor.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.textAuthor.AutoSize = CType(resources.GetObject("textAuthor.AutoSize"), Boolean)
        Me.textAuthor.BackgroundImage = CType(resources.GetObject("textAuthor.BackgroundImage"), System.Drawing.Image)
        Me.textAuthor.Dock = CType(resources.GetObject("textAuthor.Dock"), System.Windows.Forms.DockStyle)
        Me.textAuthor.Enabled = CType(resources.GetObject("textAuthor.Enabled"), Boolean)
        Me.ErrorProvider1.SetError(Me.textAuthor, resources.GetString("textAuthor.Error"))
        Me.textAuthor.Font = CType(resources.GetObject("textAuthor.Font"), System.Drawing.Font)
        Me.dalnonoHelp.SetHelpKeyword(Me.textAuthor, resources.GetString("textAuthor.HelpKeyword"))
        Me.dalnonoHelp.SetHelpNavigator(Me.textAuthor, CType(resources.GetObject("textAuthor.HelpNavigator"), System.Windows.Forms.HelpNavigator))
        Me.dalnonoHelp.SetHelpString(Me.textAuthor, resources.GetString("textAuthor.HelpString"))
        Me.ErrorProvider1.SetIconAlignment(Me.textAuthor, CType(resources.GetObject("textAuthor.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.ErrorProvider1.SetIconPadding(Me.textAuthor, CType(resources.GetObject("textAuthor.IconPadding"), Integer))
        Me.textAuthor.ImeMode = CType(resources.GetObject("textAuthor.ImeMode"), System.Windows.Forms.ImeMode)
        Me.textAuthor.Location = CType(resources.GetObject("textAuthor.Location"), System.Drawing.Point)
        Me.textAuthor.MaxLength = CType(resources.GetObject("textAuthor.MaxLength"), Integer)
        Me.textAuthor.Multiline = CType(resources.GetObject("textAuthor.Multiline"), Boolean)
        Me.textAuthor.Name = "textAuthor"
        Me.textAuthor.PasswordChar = CType(resources.GetObject("textAuthor.PasswordChar"), Char)
        Me.textAuthor.ReadOnly = True
        Me.textAuthor.RightToLeft = CType(resources.GetObject("textAuthor.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.textAuthor.ScrollBars = CType(resources.GetObject("textAuthor.ScrollBars"), System.Windows.Forms.ScrollBars)
        Me.dalnonoHelp.SetShowHelp(Me.textAuthor, CType(resources.GetObject("textAuthor.ShowHelp"), Boolean))
        Me.textAuthor.Size = CType(resources.GetObject("textAuthor.Size"), System.Drawing.Size)
        Me.textAuthor.TabIndex = CType(resources.GetObject("textAuthor.TabIndex"), Integer)
        Me.textAuthor.Text = resources.GetString("textAuthor.Text")
        Me.textAuthor.TextAlign = CType(resources.GetObject("textAuthor.TextAlign"), System.Windows.Forms.HorizontalAlignment)
        Me.ToolTip1.SetToolTip(Me.textAuthor, resources.GetString("textAuthor.ToolTip"))
        Me.textAuthor.Visible = CType(resources.GetObject("textAuthor.Visible"), Boolean)
        Me.textAuthor.WordWrap = CType(resources.GetObject("textAuthor.WordWrap"), Boolean)
        '
        'TextDate
        '
        Me.TextDate.AccessibleDescription = resources.GetString("TextDate.AccessibleDescription")
        Me.TextDate.AccessibleName = resources.GetString("TextDate.AccessibleName")
        Me.TextDate.Anchor = CType(resources.GetObject("TextDate.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.TextDate.AutoSize = CType(resources.GetObject("TextDate.AutoSize"), Boolean)
        Me.TextDate.BackgroundImage = CType(resources.GetObject("TextDate.BackgroundImage"), System.Drawing.Image)
        Me.TextDate.Dock = CType(resources.GetObject("TextDate.Dock"), System.Windows.Forms.DockStyle)
        Me.TextDate.Enabled = CType(resources.GetObject("TextDate.Enabled"), Boolean)
        Me.ErrorProvider1.SetError(Me.TextDate, resources.GetString("TextDate.Error"))
        Me.TextDate.Font = CType(resources.GetObject("TextDate.Font"), System.Drawing.Font)
        Me.dalnonoHelp.SetHelpKeyword(Me.TextDate, resources.GetString("TextDate.HelpKeyword"))
        Me.dalnonoHelp.SetHelpNavigator(Me.TextDate, CType(resources.GetObject("TextDate.HelpNavigator"), System.Windows.Forms.HelpNavigator))
        Me.dalnonoHelp.SetHelpString(Me.TextDate, resources.GetString("TextDate.HelpString"))
        Me.ErrorProvider1.SetIconAlignment(Me.TextDate, CType(resources.GetObject("TextDate.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.ErrorProvider1.SetIconPadding(Me.TextDate, CType(resources.GetObject("TextDate.IconPadding"), Integer))
        Me.TextDate.ImeMode = CType(resources.GetObject("TextDate.ImeMode"), System.Windows.Forms.ImeMode)
        Me.TextDate.Location = CType(resources.GetObject("TextDate.Location"), System.Drawing.Point)
        Me.TextDate.MaxLength = CType(resources.GetObject("TextDate.MaxLength"), Integer)
        Me.TextDate.Multiline = CType(resources.GetObject("TextDate.Multiline"), Boolean)
        Me.TextDate.Name = "TextDate"
        Me.TextDate.PasswordChar = CType(resources.GetObject("TextDate.PasswordChar"), Char)
        Me.TextDate.ReadOnly = True
        Me.TextDate.RightToLeft = CType(resources.GetObject("TextDate.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.TextDate.ScrollBars = CType(resources.GetObject("TextDate.ScrollBars"), System.Windows.Forms.ScrollBars)
        Me.dalnonoHelp.SetShowHelp(Me.TextDate, CType(resources.GetObject("TextDate.ShowHelp"), Boolean))
        Me.TextDate.Size = CType(resources.GetObject("TextDate.Size"), System.Drawing.Size)
        Me.TextDate.TabIndex = CType(resources.GetObject("TextDate.TabIndex"), Integer)
        Me.TextDate.Text = resources.GetString("TextDate.Text")
        Me.TextDate.TextAlign = CType(resources.GetObject("TextDate.TextAlign"), System.Windows.Forms.HorizontalAlignment)
        Me.ToolTip1.SetToolTip(Me.TextDate, resources.GetString("TextDate.ToolTip"))
        Me.TextDate.Visible = CType(resources.GetObject("TextDate.Visible"), Boolean)
        Me.TextDate.WordWrap = CType(resources.GetObject("TextDate.WordWrap"), Boolean)
        '
        'textTitle
        '
        Me.textTitle.AccessibleDescription = resources.GetString("textTitle.AccessibleDescription")
        Me.textTitle.AccessibleName = resources.GetString("textTitle.AccessibleName")
        Me.textTitle.Anchor = CType(resources.GetObject("textTitle.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.textTitle.AutoSize = CType(resources.GetObject("textTitle.AutoSize"), Boolean)
        Me.textTitle.BackgroundImage = CType(resources.GetObject("textTitle.BackgroundImage"), System.Drawing.Image)
        Me.textTitle.Dock = CType(resources.GetObject("textTitle.Dock"), System.Windows.Forms.DockStyle)
        Me.textTitle.Enabled = CType(resources.GetObject("textTitle.Enabled"), Boolean)
        Me.ErrorProvider1.SetError(Me.textTitle, resources.GetString("textTitle.Error"))
        Me.textTitle.Font = CType(resources.GetObject("textTitle.Font"), System.Drawing.Font)
        Me.dalnonoHelp.SetHelpKeyword(Me.textTitle, resources.GetString("textTitle.HelpKeyword"))
        Me.dalnonoHelp.SetHelpNavigator(Me.textTitle, CType(resources.GetObject("textTitle.HelpNavigator"), System.Windows.Forms.HelpNavigator))
        Me.dalnonoHelp.SetHelpString(Me.textTitle, resources.GetString("textTitle.HelpString"))
        Me.ErrorProvider1.SetIconAlignment(Me.textTitle, CType(resources.GetObject("textTitle.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.ErrorProvider1.SetIconPadding(Me.textTitle, CType(resources.GetObject("textTitle.IconPadding"), Integer))
        Me.textTitle.ImeMode = CType(resources.GetObject("textTitle.ImeMode"), System.Windows.Forms.ImeMode)
        Me.textTitle.Location = CType(resources.GetObject("textTitle.Location"), System.Drawing.Point)
        Me.textTitle.MaxLength = CType(resources.GetObject("textTitle.MaxLength"), Integer)
        Me.textTitle.Multiline = CType(resources.GetObject("textTitle.Multiline"), Boolean)
        Me.textTitle.Name = "textTitle"
        Me.textTitle.PasswordChar = CType(resources.GetObject("textTitle.PasswordChar"), Char)
        Me.textTitle.ReadOnly = True
        Me.textTitle.RightToLeft = CType(resources.GetObject("textTitle.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.textTitle.ScrollBars = CType(resources.GetObject("textTitle.ScrollBars"), System.Windows.Forms.ScrollBars)
        Me.dalnonoHelp.SetShowHelp(Me.textTitle, CType(resources.GetObject("textTitle.ShowHelp"), Boolean))
        Me.textTitle.Size = CType(resources.GetObject("textTitle.Size"), System.Drawing.Size)
        Me.textTitle.TabIndex = CType(resources.GetObject("textTitle.TabIndex"), Integer)
        Me.textTitle.Text = resources.GetString("textTitle.Text")
        Me.textTitle.TextAlign = CType(resources.GetObject("textTitle.TextAlign"), System.Windows.Forms.HorizontalAlignment)
        Me.ToolTip1.SetToolTip(Me.textTitle, resources.GetString("textTitle.ToolTip"))
        Me.textTitle.Visible = CType(resources.GetObject("textTitle.Visible"), Boolean)
        Me.textTitle.WordWrap = CType(resources.GetObject("textTitle.WordWrap"), Boolean)
        '
        'StatusBar1
        '
        Me.StatusBar1.AccessibleDescription = resources.GetString("StatusBar1.AccessibleDescription")
        Me.StatusBar1.AccessibleName = resources.GetString("StatusBar1.AccessibleName")
        Me.StatusBar1.Anchor = CType(resources.GetObject("StatusBar1.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.StatusBar1.BackgroundImage = CType(resources.GetObject("StatusBar1.BackgroundImage"), System.Drawing.Image)
        Me.StatusBar1.Dock = CType(resources.GetObject("StatusBar1.Dock"), System.Windows.Forms.DockStyle)
        Me.StatusBar1.Enabled = CType(resources.GetObject("StatusBar1.Enabled"), Boolean)
        Me.ErrorProvider1.SetError(Me.StatusBar1, resources.GetString("StatusBar1.Error"))
        Me.StatusBar1.Font = CType(resources.GetObject("StatusBar1.Font"), System.Drawing.Font)
        Me.dalnonoHelp.SetHelpKeyword(Me.StatusBar1, resources.GetString("StatusBar1.HelpKeyword"))
        Me.dalnonoHelp.SetHelpNavigator(Me.StatusBar1, CType(resources.GetObject("StatusBar1.HelpNavigator"), System.Windows.Forms.HelpNavigator))
        Me.dalnonoHelp.SetHelpString(Me.StatusBar1, resources.GetString("StatusBar1.HelpString"))
        Me.ErrorProvider1.SetIconAlignment(Me.StatusBar1, CType(resources.GetObject("StatusBar1.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.ErrorProvider1.SetIconPadding(Me.StatusBar1, CType(resources.GetObject("StatusBar1.IconPadding"), Integer))
        Me.StatusBar1.ImeMode = CType(resources.GetObject("StatusBar1.ImeMode"), System.Windows.Forms.ImeMode)
        Me.StatusBar1.Location = CType(resources.GetObject("StatusBar1.Location"), System.Drawing.Point)
        Me.StatusBar1.Name = "StatusBar1"
        Me.StatusBar1.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.stbItems, Me.stbConnection, Me.StatusBarPanel1})
        Me.StatusBar1.RightToLeft = CType(resources.GetObject("StatusBar1.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.dalnonoHelp.SetShowHelp(Me.StatusBar1, CType(resources.GetObject("StatusBar1.ShowHelp"), Boolean))
        Me.StatusBar1.ShowPanels = True
        Me.StatusBar1.Size = CType(resources.GetObject("StatusBar1.Size"), System.Drawing.Size)
        Me.StatusBar1.TabIndex = CType(resources.GetObject("StatusBar1.TabIndex"), Integer)
        Me.StatusBar1.Text = resources.GetString("StatusBar1.Text")
        Me.ToolTip1.SetToolTip(Me.StatusBar1, resources.GetString("StatusBar1.ToolTip"))
        Me.StatusBar1.Visible = CType(resources.GetObject("StatusBar1.Visible"), Boolean)
        '
        'stbItems
        '
        Me.stbItems.Alignment = CType(resources.GetObject("stbItems.Alignment"), System.Windows.Forms.HorizontalAlignment)
        Me.stbItems.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Contents
        Me.stbItems.Icon = CType(resources.GetObject("stbItems.Icon"), System.Drawing.Icon)
        Me.stbItems.MinWidth = CType(resources.GetObject("stbItems.MinWidth"), Integer)
        Me.stbItems.Text = resources.GetString("stbItems.Text")
        Me.stbItems.ToolTipText = resources.GetString("stbItems.ToolTipText")
        Me.stbItems.Width = CType(resources.GetObject("stbItems.Width"), Integer)
        '
        'stbConnection
        '
        Me.stbConnection.Alignment = CType(resources.GetObject("stbConnection.Alignment"), System.Windows.Forms.HorizontalAlignment)
        Me.stbConnection.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Contents
        Me.stbConnection.Icon = CType(resources.GetObject("stbConnection.Icon"), System.Drawing.Icon)
        Me.stbConnection.MinWidth = CType(resources.GetObject("stbConnection.MinWidth"), Integer)
        Me.stbConnection.Text = resources.GetString("stbConnection.Text")
        Me.stbConnection.ToolTipText = resources.GetString("stbConnection.ToolTipText")
        Me.stbConnection.Width = CType(resources.GetObject("stbConnection.Width"), Integer)
        '
        'StatusBarPanel1
        '
        Me.StatusBarPanel1.Alignment = CType(resources.GetObject("StatusBarPanel1.Alignment"), System.Windows.Forms.HorizontalAlignment)
        Me.StatusBarPanel1.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Spring
        Me.StatusBarPanel1.Icon = CType(resources.GetObject("StatusBarPanel1.Icon"), System.Drawing.Icon)
        Me.StatusBarPanel1.MinWidth = CType(resources.GetObject("StatusBarPanel1.MinWidth"), Integer)
        Me.StatusBarPanel1.Text = resources.GetString("StatusBarPanel1.Text")
        Me.StatusBarPanel1.ToolTipText = resources.GetString("StatusBarPanel1.ToolTipText")
        Me.StatusBarPanel1.Width = CType(resources.GetObject("StatusBarPanel1.Width"), Integer)
        '
        'tab
        '
        Me.tab.AccessibleDescription = resources.GetString("tab.AccessibleDescription")
        Me.tab.AccessibleName = resources.GetString("tab.AccessibleName")
        Me.tab.Alignment = CType(resources.GetObject("tab.Alignment"), System.Windows.Forms.TabAlignment)
        Me.tab.Anchor = CType(resources.GetObject("tab.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.tab.Appearance = CType(resources.GetObject("tab.Appearance"), System.Windows.Forms.TabAppearance)
        Me.tab.BackgroundImage = CType(resources.GetObject("tab.BackgroundImage"), System.Drawing.Image)
        Me.tab.Controls.Add(Me.TabLog)
        Me.tab.Controls.Add(Me.TabLock)
        Me.tab.Dock = CType(resources.GetObject("tab.Dock"), System.Windows.Forms.DockStyle)
        Me.tab.Enabled = CType(resources.GetObject("tab.Enabled"), Boolean)
        Me.ErrorProvider1.SetError(Me.tab, resources.GetString("tab.Error"))
        Me.tab.Font = CType(resources.GetObject("tab.Font"), System.Drawing.Font)
        Me.dalnonoHelp.SetHelpKeyword(Me.tab, resources.GetString("tab.HelpKeyword"))
        Me.dalnonoHelp.SetHelpNavigator(Me.tab, CType(resources.GetObject("tab.HelpNavigator"), System.Windows.Forms.HelpNavigator))
        Me.dalnonoHelp.SetHelpString(Me.tab, resources.GetString("tab.HelpString"))
        Me.ErrorProvider1.SetIconAlignment(Me.tab, CType(resources.GetObject("tab.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.ErrorProvider1.SetIconPadding(Me.tab, CType(resources.GetObject("tab.IconPadding"), Integer))
        Me.tab.ImeMode = CType(resources.GetObject("tab.ImeMode"), System.Windows.Forms.ImeMode)
        Me.tab.ItemSize = CType(resources.GetObject("tab.ItemSize"), System.Drawing.Size)
        Me.tab.Location = CType(resources.GetObject("tab.Location"), System.Drawing.Point)
        Me.tab.Name = "tab"
        Me.tab.Padding = CType(resources.GetObject("tab.Padding"), System.Drawing.Point)
        Me.tab.RightToLeft = CType(resources.GetObject("tab.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.tab.SelectedIndex = 0
        Me.dalnonoHelp.SetShowHelp(Me.tab, CType(resources.GetObject("tab.ShowHelp"), Boolean))
        Me.tab.ShowToolTips = CType(resources.GetObject("tab.ShowToolTips"), Boolean)
        Me.tab.Size = CType(resources.GetObject("tab.Size"), System.Drawing.Size)
        Me.tab.TabIndex = CType(resources.GetObject("tab.TabIndex"), Integer)
        Me.tab.Text = resources.GetString("tab.Text")
        Me.ToolTip1.SetToolTip(Me.tab, resources.GetString("tab.ToolTip"))
        Me.tab.Visible = CType(resources.GetObject("tab.Visible"), Boolean)
        '
        'TabLog
        '
        Me.TabLog.AccessibleDescription = resources.GetString("TabLog.AccessibleDescription")
        Me.TabLog.AccessibleName = resources.GetString("TabLog.AccessibleName")
        Me.TabLog.Anchor = CType(resources.GetObject("TabLog.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.TabLog.AutoScroll = CType(resources.GetObject("TabLog.AutoScroll"), Boolean)
        Me.TabLog.AutoScrollMargin = CType(resources.GetObject("TabLog.AutoScrollMargin"), System.Drawing.Size)
        Me.TabLog.AutoScrollMinSize = CType(resources.GetObject("TabLog.AutoScrollMinSize"), System.Drawing.Size)
        Me.TabLog.BackgroundImage = CType(resources.GetObject("TabLog.BackgroundImage"), System.Drawing.Image)
        Me.TabLog.Controls.Add(Me.Logs)
        Me.TabLog.Dock = CType(resources.GetObject("TabLog.Dock"), System.Windows.Forms.DockStyle)
        Me.TabLog.Enabled = CType(resources.GetObject("TabLog.Enabled"), Boolean)
        Me.TabLog.Font = CType(resources.GetObject("TabLog.Font"), System.Drawing.Font)
        Me.dalnonoHelp.SetHelpKeyword(Me.TabLog, resources.GetString("TabLog.HelpKeyword"))
        Me.dalnonoHelp.SetHelpNavigator(Me.TabLog, CType(resources.GetObject("TabLog.HelpNavigator"), System.Windows.Forms.HelpNavigator))
        Me.dalnonoHelp.SetHelpString(Me.TabLog, resources.GetString("TabLog.HelpString"))
        Me.TabLog.ImageIndex = CType(resources.GetObject("TabLog.ImageIndex"), Integer)
        Me.TabLog.ImeMode = CType(resources.GetObject("TabLog.ImeMode"), System.Windows.Forms.ImeMode)
        Me.TabLog.Location = CType(resources.GetObject("TabLog.Location"), System.Drawing.Point)
        Me.TabLog.Name = "TabLog"
        Me.TabLog.RightToLeft = CType(resources.GetObject("TabLog.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.dalnonoHelp.SetShowHelp(Me.TabLog, CType(resources.GetObject("TabLog.ShowHelp"), Boolean))
        Me.TabLog.Size = CType(resources.GetObject("TabLog.Size"), System.Drawing.Size)
        Me.TabLog.TabIndex = CType(resources.GetObject("TabLog.TabIndex"), Integer)
        Me.TabLog.Text = resources.GetString("TabLog.Text")
        Me.ToolTip1.SetToolTip(Me.TabLog, resources.GetString("TabLog.ToolTip"))
        Me.TabLog.ToolTipText = resources.GetString("TabLog.ToolTipText")
        Me.TabLog.Visible = CType(resources.GetObject("TabLog.Visible"), Boolean)
        '
        'Logs
        '
        Me.Logs.AccessibleDescription = resources.GetString("Logs.AccessibleDescription")
        Me.Logs.AccessibleName = resources.GetString("Logs.AccessibleName")
        Me.Logs.Alignment = CType(resources.GetObject("Logs.Alignment"), System.Windows.Forms.ListViewAlignment)
        Me.Logs.Anchor = CType(resources.GetObject("Logs.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.Logs.BackgroundImage = CType(resources.GetObject("Logs.BackgroundImage"), System.Drawing.Image)
        Me.Logs.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2, Me.ColumnHeader3, Me.ColumnHeader4, Me.ColumnHeader5})
        Me.Logs.Dock = CType(resources.GetObject("Logs.Dock"), System.Windows.Forms.DockStyle)
        Me.Logs.Enabled = CType(resources.GetObject("Logs.Enabled"), Boolean)
        Me.ErrorProvider1.SetError(Me.Logs, resources.GetString("Logs.Error"))
        Me.Logs.Font = CType(resources.GetObject("Logs.Font"), System.Drawing.Font)
        Me.Logs.FullRowSelect = True
        Me.Logs.GridLines = True
        Me.Logs.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.dalnonoHelp.SetHelpKeyword(Me.Logs, resources.GetString("Logs.HelpKeyword"))
        Me.dalnonoHelp.SetHelpNavigator(Me.Logs, CType(resources.GetObject("Logs.HelpNavigator"), System.Windows.Forms.HelpNavigator))
        Me.dalnonoHelp.SetHelpString(Me.Logs, resources.GetString("Logs.HelpString"))
        Me.ErrorProvider1.SetIconAlignment(Me.Logs, CType(resources.GetObject("Logs.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.ErrorProvider1.SetIconPadding(Me.Logs, CType(resources.GetObject("Logs.IconPadding"), Integer))
        Me.Logs.ImeMode = CType(resources.GetObject("Logs.ImeMode"), System.Windows.Forms.ImeMode)
        Me.Logs.LabelWrap = CType(resources.GetObject("Logs.LabelWrap"), Boolean)
        Me.Logs.Location = CType(resources.GetObject("Logs.Location"), System.Drawing.Point)
        Me.Logs.Name = "Logs"
        Me.Logs.RightToLeft = CType(resources.GetObject("Logs.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.dalnonoHelp.SetShowHelp(Me.Logs, CType(resources.GetObject("Logs.ShowHelp"), Boolean))
        Me.Logs.Size = CType(resources.GetObject("Logs.Size"), System.Drawing.Size)
        Me.Logs.TabIndex = CType(resources.GetObject("Logs.TabIndex"), Integer)
        Me.Logs.Text = resources.GetString("Logs.Text")
        Me.ToolTip1.SetToolTip(Me.Logs, resources.GetString("Logs.ToolTip"))
        Me.Logs.View = System.Windows.Forms.View.Details
        Me.Logs.Visible = CType(resources.GetObject("Logs.Visible"), Boolean)
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = resources.GetString("ColumnHeader1.Text")
        Me.ColumnHeader1.TextAlign = CType(resources.GetObject("ColumnHeader1.TextAlign"), System.Windows.Forms.HorizontalAlignment)
        Me.ColumnHeader1.Width = CType(resources.GetObject("ColumnHeader1.Width"), Integer)
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = resources.GetString("ColumnHeader2.Text")
        Me.ColumnHeader2.TextAlign = CType(resources.GetObject("ColumnHeader2.TextAlign"), System.Windows.Forms.HorizontalAlignment)
        Me.ColumnHeader2.Width = CType(resources.GetObject("ColumnHeader2.Width"), Integer)
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = resources.GetString("ColumnHeader3.Text")
        Me.ColumnHeader3.TextAlign = CType(resources.GetObject("ColumnHeader3.TextAlign"), System.Windows.Forms.HorizontalAlignment)
        Me.ColumnHeader3.Width = CType(resources.GetObject("ColumnHeader3.Width"), Integer)
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Text = resources.GetString("ColumnHeader4.Text")
        Me.ColumnHeader4.TextAlign = CType(resources.GetObject("ColumnHeader4.TextAlign"), System.Windows.Forms.HorizontalAlignment)
        Me.ColumnHeader4.Width = CType(resources.GetObject("ColumnHeader4.Width"), Integer)
        '
        'ColumnHeader5
        '
        Me.ColumnHeader5.Text = resources.GetString("ColumnHeader5.Text")
        Me.ColumnHeader5.TextAlign = CType(resources.GetObject("ColumnHeader5.TextAlign"), System.Windows.Forms.HorizontalAlignment)
        Me.ColumnHeader5.Width = CType(resources.GetObject("ColumnHeader5.Width"), Integer)
        '
        'TabLock
        '
        Me.TabLock.AccessibleDescription = resources.GetString("TabLock.AccessibleDescription")
        Me.TabLock.AccessibleName = resources.GetString("TabLock.AccessibleName")
        Me.TabLock.Anchor = CType(resources.GetObject("TabLock.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.TabLock.AutoScroll = CType(resources.GetObject("TabLock.AutoScroll"), Boolean)
        Me.TabLock.AutoScrollMargin = CType(resources.GetObject("TabLock.AutoScrollMargin"), System.Drawing.Size)
        Me.TabLock.AutoScrollMinSize = CType(resources.GetObject("TabLock.AutoScrollMinSize"), System.Drawing.Size)
        Me.TabLock.BackgroundImage = CType(resources.GetObject("TabLock.BackgroundImage"), System.Drawing.Image)
        Me.TabLock.Controls.Add(Me.lvLocks)
        Me.TabLock.Dock = CType(resources.GetObject("TabLock.Dock"), System.Windows.Forms.DockStyle)
        Me.TabLock.Enabled = CType(resources.GetObject("TabLock.Enabled"), Boolean)
        Me.TabLock.Font = CType(resources.GetObject("TabLock.Font"), System.Drawing.Font)
        Me.dalnonoHelp.SetHelpKeyword(Me.TabLock, resources.GetString("TabLock.HelpKeyword"))
        Me.dalnonoHelp.SetHelpNavigator(Me.TabLock, CType(resources.GetObject("TabLock.HelpNavigator"), System.Windows.Forms.HelpNavigator))
        Me.dalnonoHelp.SetHelpString(Me.TabLock, resources.GetString("TabLock.HelpString"))
        Me.TabLock.ImageIndex = CType(resources.GetObject("TabLock.ImageIndex"), Integer)
        Me.TabLock.ImeMode = CType(resources.GetObject("TabLock.ImeMode"), System.Windows.Forms.ImeMode)
        Me.TabLock.Location = CType(resources.GetObject("TabLock.Location"), System.Drawing.Point)
        Me.TabLock.Name = "TabLock"
        Me.TabLock.RightToLeft = CType(resources.GetObject("TabLock.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.dalnonoHelp.SetShowHelp(Me.TabLock, CType(resources.GetObject("TabLock.ShowHelp"), Boolean))
        Me.TabLock.Size = CType(resources.GetObject("TabLock.Size"), System.Drawing.Size)
        Me.TabLock.TabIndex = CType(resources.GetObject("TabLock.TabIndex"), Integer)
        Me.TabLock.Text = resources.GetString("TabLock.Text")
        Me.ToolTip1.SetToolTip(Me.TabLock, resources.GetString("TabLock.ToolTip"))
        Me.TabLock.ToolTipText = resources.GetString("TabLock.ToolTipText")
        Me.TabLock.Visible = CType(resources.GetObject("TabLock.Visible"), Boolean)
        '
        'lvLocks
        '
        Me.lvLocks.AccessibleDescription = resources.GetString("lvLocks.AccessibleDescription")
        Me.lvLocks.AccessibleName = resources.GetString("lvLocks.AccessibleName")
        Me.lvLocks.Alignment = CType(resources.GetObject("lvLocks.Alignment"), System.Windows.Forms.ListViewAlignment)
        Me.lvLocks.Anchor = CType(resources.GetObject("lvLocks.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.lvLocks.BackgroundImage = CType(resources.GetObject("lvLocks.BackgroundImage"), System.Drawing.Image)
        Me.lvLocks.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader6, Me.ColumnHeader7, Me.ColumnHeader8, Me.ColumnHeader9, Me.ColumnHeader10})
        Me.lvLocks.Dock = CType(resources.GetObject("lvLocks.Dock"), System.Windows.Forms.DockStyle)
        Me.lvLocks.Enabled = CType(resources.GetObject("lvLocks.Enabled"), Boolean)
        Me.ErrorProvider1.SetError(Me.lvLocks, resources.GetString("lvLocks.Error"))
        Me.lvLocks.Font = CType(resources.GetObject("lvLocks.Font"), System.Drawing.Font)
        Me.lvLocks.FullRowSelect = True
        Me.lvLocks.GridLines = True
        Me.dalnonoHelp.SetHelpKeyword(Me.lvLocks, resources.GetString("lvLocks.HelpKeyword"))
        Me.dalnonoHelp.SetHelpNavigator(Me.lvLocks, CType(resources.GetObject("lvLocks.HelpNavigator"), System.Windows.Forms.HelpNavigator))
        Me.dalnonoHelp.SetHelpString(Me.lvLocks, resources.GetString("lvLocks.HelpString"))
        Me.ErrorProvider1.SetIconAlignment(Me.lvLocks, CType(resources.GetObject("lvLocks.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.ErrorProvider1.SetIconPadding(Me.lvLocks, CType(resources.GetObject("lvLocks.IconPadding"), Integer))
        Me.lvLocks.ImeMode = CType(resources.GetObject("lvLocks.ImeMode"), System.Windows.Forms.ImeMode)
        Me.lvLocks.LabelWrap = CType(resources.GetObject("lvLocks.LabelWrap"), Boolean)
        Me.lvLocks.Location = CType(resources.GetObject("lvLocks.Location"), System.Drawing.Point)
        Me.lvLocks.MultiSelect = False
        Me.lvLocks.Name = "lvLocks"
        Me.lvLocks.RightToLeft = CType(resources.GetObject("lvLocks.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.dalnonoHelp.SetShowHelp(Me.lvLocks, CType(resources.GetObject("lvLocks.ShowHelp"), Boolean))
        Me.lvLocks.Size = CType(resources.GetObject("lvLocks.Size"), System.Drawing.Size)
        Me.lvLocks.TabIndex = CType(resources.GetObject("lvLocks.TabIndex"), Integer)
        Me.lvLocks.Text = resources.GetString("lvLocks.Text")
        Me.ToolTip1.SetToolTip(Me.lvLocks, resources.GetString("lvLocks.ToolTip"))
        Me.lvLocks.View = System.Windows.Forms.View.Details
        Me.lvLocks.Visible = CType(resources.GetObject("lvLocks.Visible"), Boolean)
        '
        'ColumnHeader6
        '
        Me.ColumnHeader6.Text = resources.GetString("ColumnHeader6.Text")
        Me.ColumnHeader6.TextAlign = CType(resources.GetObject("ColumnHeader6.TextAlign"), System.Windows.Forms.HorizontalAlignment)
        Me.ColumnHeader6.Width = CType(resources.GetObject("ColumnHeader6.Width"), Integer)
        '
        'ColumnHeader7
        '
        Me.ColumnHeader7.Text = resources.GetString("ColumnHeader7.Text")
        Me.ColumnHeader7.TextAlign = CType(resources.GetObject("ColumnHeader7.TextAlign"), System.Windows.Forms.HorizontalAlignment)
        Me.ColumnHeader7.Width = CType(resources.GetObject("ColumnHeader7.Width"), Integer)
        '
        'ColumnHeader8
        '
        Me.ColumnHeader8.Text = resources.GetString("ColumnHeader8.Text")
        Me.ColumnHeader8.TextAlign = CType(resources.GetObject("ColumnHeader8.TextAlign"), System.Windows.Forms.HorizontalAlignment)
        Me.ColumnHeader8.Width = CType(resources.GetObject("ColumnHeader8.Width"), Integer)
        '
        'ColumnHeader9
        '
        Me.ColumnHeader9.Text = resources.GetString("ColumnHeader9.Text")
        Me.ColumnHeader9.TextAlign = CType(resources.GetObject("ColumnHeader9.TextAlign"), System.Windows.Forms.HorizontalAlignment)
        Me.ColumnHeader9.Width = CType(resources.GetObject("ColumnHeader9.Width"), Integer)
        '
        'ColumnHeader10
        '
        Me.ColumnHeader10.Text = resources.GetString("ColumnHeader10.Text")
        Me.ColumnHeader10.TextAlign = CType(resources.GetObject("ColumnHeader10.TextAlign"), System.Windows.Forms.HorizontalAlignment)
        Me.ColumnHeader10.Width = CType(resources.GetObject("ColumnHeader10.Width"), Integer)
        '
        'Locks
        '
        Me.Locks.AccessibleDescription = resources.GetString("Locks.AccessibleDescription")
        Me.Locks.AccessibleName = resources.GetString("Locks.AccessibleName")
        Me.Locks.Anchor = CType(resources.GetObject("Locks.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.Locks.AutoScroll = CType(resources.GetObject("Locks.AutoScroll"), Boolean)
        Me.Locks.AutoScrollMargin = CType(resources.GetObject("Locks.AutoScrollMargin"), System.Drawing.Size)
        Me.Locks.AutoScrollMinSize = CType(resources.GetObject("Locks.AutoScrollMinSize"), System.Drawing.Size)
        Me.Locks.BackgroundImage = CType(resources.GetObject("Locks.BackgroundImage"), System.Drawing.Image)
        Me.Locks.Dock = CType(resources.GetObject("Locks.Dock"), System.Windows.Forms.DockStyle)
        Me.Locks.Enabled = CType(resources.GetObject("Locks.Enabled"), Boolean)
        Me.ErrorProvider1.SetError(Me.Locks, resources.GetString("Locks.Error"))
        Me.Locks.Font = CType(resources.GetObject("Locks.Font"), System.Drawing.Font)
        Me.Locks.ForeColor = System.Drawing.SystemColors.ControlText
        Me.dalnonoHelp.SetHelpKeyword(Me.Locks, resources.GetString("Locks.HelpKeyword"))
        Me.dalnonoHelp.SetHelpNavigator(Me.Locks, CType(resources.GetObject("Locks.HelpNavigator"), System.Windows.Forms.HelpNavigator))
        Me.dalnonoHelp.SetHelpString(Me.Locks, resources.GetString("Locks.HelpString"))
        Me.ErrorProvider1.SetIconAlignment(Me.Locks, CType(resources.GetObject("Locks.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.ErrorProvider1.SetIconPadding(Me.Locks, CType(resources.GetObject("Locks.IconPadding"), Integer))
        Me.Locks.ImageIndex = CType(resources.GetObject("Locks.ImageIndex"), Integer)
        Me.Locks.ImeMode = CType(resources.GetObject("Locks.ImeMode"), System.Windows.Forms.ImeMode)
        Me.Locks.Location = CType(resources.GetObject("Locks.Location"), System.Drawing.Point)
        Me.Locks.Name = "Locks"
        Me.Locks.RightToLeft = CType(resources.GetObject("Locks.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.dalnonoHelp.SetShowHelp(Me.Locks, CType(resources.GetObject("Locks.ShowHelp"), Boolean))
        Me.Locks.Size = CType(resources.GetObject("Locks.Size"), System.Drawing.Size)
        Me.Locks.TabIndex = CType(resources.GetObject("Locks.TabIndex"), Integer)
        Me.Locks.Text = resources.GetString("Locks.Text")
        Me.ToolTip1.SetToolTip(Me.Locks, resources.GetString("Locks.ToolTip"))
        Me.Locks.ToolTipText = resources.GetString("Locks.ToolTipText")
        Me.Locks.Visible = CType(resources.GetObject("Locks.Visible"), Boolean)
        '
        'cmdView
        '
        Me.cmdView.AccessibleDescription = resources.GetString("cmdView.AccessibleDescription")
        Me.cmdView.AccessibleName = resources.GetString("cmdView.AccessibleName")
        Me.cmdView.Anchor = CType(resources.GetObject("cmdView.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.cmdView.BackgroundImage = CType(resources.GetObject("cmdView.BackgroundImage"), System.Drawing.Image)
        Me.cmdView.Dock = CType(resources.GetObject("cmdView.Dock"), System.Windows.Forms.DockStyle)
        Me.cmdView.Enabled = CType(resources.GetObject("cmdView.Enabled"), Boolean)
        Me.ErrorProvider1.SetError(Me.cmdView, resources.GetString("cmdView.Error"))
        Me.cmdView.FlatStyle = CType(resources.GetObject("cmdView.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.cmdView.Font = CType(resources.GetObject("cmdView.Font"), System.Drawing.Font)
        Me.dalnonoHelp.SetHelpKeyword(Me.cmdView, resources.GetString("cmdView.HelpKeyword"))
        Me.dalnonoHelp.SetHelpNavigator(Me.cmdView, CType(resources.GetObject("cmdView.HelpNavigator"), System.Windows.Forms.HelpNavigator))
        Me.dalnonoHelp.SetHelpString(Me.cmdView, resources.GetString("cmdView.HelpString"))
        Me.ErrorProvider1.SetIconAlignment(Me.cmdView, CType(resources.GetObject("cmdView.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.ErrorProvider1.SetIconPadding(Me.cmdView, CType(resources.GetObject("cmdView.IconPadding"), Integer))
        Me.cmdView.Image = CType(resources.GetObject("cmdView.Image"), System.Drawing.Image)
        Me.cmdView.ImageAlign = CType(resources.GetObject("cmdView.ImageAlign"), System.Drawing.ContentAlignment)
        Me.cmdView.ImageIndex = CType(resources.GetObject("cmdView.ImageIndex"), Integer)
        Me.cmdView.ImeMode = CType(resources.GetObject("cmdView.ImeMode"), System.Windows.Forms.ImeMode)
        Me.cmdView.Location = CType(resources.GetObject("cmdView.Location"), System.Drawing.Point)
        Me.cmdView.Name = "cmdView"
        Me.cmdView.RightToLeft = CType(resources.GetObject("cmdView.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.dalnonoHelp.SetShowHelp(Me.cmdView, CType(resources.GetObject("cmdView.ShowHelp"), Boolean))
        Me.cmdView.Size = CType(resources.GetObject("cmdView.Size"), System.Drawing.Size)
        Me.cmdView.TabIndex = CType(resources.GetObject("cmdView.TabIndex"), Integer)
        Me.cmdView.Text = resources.GetString("cmdView.Text")
        Me.cmdView.TextAlign = CType(resources.GetObject("cmdView.TextAlign"), System.Drawing.ContentAlignment)
        Me.ToolTip1.SetToolTip(Me.cmdView, resources.GetString("cmdView.ToolTip"))
        Me.cmdView.Visible = CType(resources.GetObject("cmdView.Visible"), Boolean)
        '
        'Panel1
        '
        Me.Panel1.AccessibleDescription = resources.GetString("Panel1.AccessibleDescription")
        Me.Panel1.AccessibleName = resources.GetString("Panel1.AccessibleName")
        Me.Panel1.Anchor = CType(resources.GetObject("Panel1.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.Panel1.AutoScroll = CType(resources.GetObject("Panel1.AutoScroll"), Boolean)
        Me.Panel1.AutoScrollMargin = CType(resources.GetObject("Panel1.AutoScrollMargin"), System.Drawing.Size)
        Me.Panel1.AutoScrollMinSize = CType(resources.GetObject("Panel1.AutoScrollMinSize"), System.Drawing.Size)
        Me.Panel1.BackgroundImage = CType(resources.GetObject("Panel1.BackgroundImage"), System.Drawing.Image)
        Me.Panel1.Controls.Add(Me.cmdView)
        Me.Panel1.Controls.Add(Me.textAuthor)
        Me.Panel1.Controls.Add(Me.textTitle)
        Me.Panel1.Controls.Add(Me.lblAuthor)
        Me.Panel1.Controls.Add(Me.textSpec)
        Me.Panel1.Controls.Add(Me.TextDate)
        Me.Panel1.Controls.Add(Me.lblDate)
        Me.Panel1.Controls.Add(Me.lblFileName)
        Me.Panel1.Controls.Add(Me.lblTitle)
        Me.Panel1.Dock = CType(resources.GetObject("Panel1.Dock"), System.Windows.Forms.DockStyle)
        Me.Panel1.Enabled = CType(resources.GetObject("Panel1.Enabled"), Boolean)
        Me.ErrorProvider1.SetError(Me.Panel1, resources.GetString("Panel1.Error"))
        Me.Panel1.Font = CType(resources.GetObject("Panel1.Font"), System.Drawing.Font)
        Me.dalnonoHelp.SetHelpKeyword(Me.Panel1, resources.GetString("Panel1.HelpKeyword"))
        Me.dalnonoHelp.SetHelpNavigator(Me.Panel1, CType(resources.GetObject("Panel1.HelpNavigator"), System.Windows.Forms.HelpNavigator))
        Me.dalnonoHelp.SetHelpString(Me.Panel1, resources.GetString("Panel1.HelpString"))
        Me.ErrorProvider1.SetIconAlignment(Me.Panel1, CType(resources.GetObject("Panel1.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.ErrorProvider1.SetIconPadding(Me.Panel1, CType(resources.GetObject("Panel1.IconPadding"), Integer))
        Me.Panel1.ImeMode = CType(resources.GetObject("Panel1.ImeMode"), System.Windows.Forms.ImeMode)
        Me.Panel1.Location = CType(resources.GetObject("Panel1.Location"), System.Drawing.Point)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.RightToLeft = CType(resources.GetObject("Panel1.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.dalnonoHelp.SetShowHelp(Me.Panel1, CType(resources.GetObject("Panel1.ShowHelp"), Boolean))
        Me.Panel1.Size = CType(resources.GetObject("Panel1.Size"), System.Drawing.Size)
        Me.Panel1.TabIndex = CType(resources.GetObject("Panel1.TabIndex"), Integer)
        Me.Panel1.Text = resources.GetString("Panel1.Text")
        Me.ToolTip1.SetToolTip(Me.Panel1, resources.GetString("Panel1.ToolTip"))
        Me.Panel1.Visible = CType(resources.GetObject("Panel1.Visible"), Boolean)
        '
        'ToolBar1
        '
        Me.ToolBar1.AccessibleDescription = resources.GetString("ToolBar1.AccessibleDescription")
        Me.ToolBar1.AccessibleName = resources.GetString("ToolBar1.AccessibleName")
        Me.ToolBar1.Anchor = CType(resources.GetObject("ToolBar1.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.ToolBar1.Appearance = CType(resources.GetObject("ToolBar1.Appearance"), System.Windows.Forms.ToolBarAppearance)
        Me.ToolBar1.AutoSize = CType(resources.GetObject("ToolBar1.AutoSize"), Boolean)
        Me.ToolBar1.BackgroundImage = CType(resources.GetObject("ToolBar1.BackgroundImage"), System.Drawing.Image)
        Me.ToolBar1.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.MoveFirst, Me.MovePrevious, Me.MoveNext, Me.MoveLast, Me.btnRefresh, Me.ToolBarButton1, Me.Filter})
        Me.ToolBar1.ButtonSize = CType(resources.GetObject("ToolBar1.ButtonSize"), System.Drawing.Size)
        Me.ToolBar1.Divider = False
        Me.ToolBar1.Dock = CType(resources.GetObject("ToolBar1.Dock"), System.Windows.Forms.DockStyle)
        Me.ToolBar1.DropDownArrows = CType(resources.GetObject("ToolBar1.DropDownArrows"), Boolean)
        Me.ToolBar1.Enabled = CType(resources.GetObject("ToolBar1.Enabled"), Boolean)
        Me.ToolBar1.Font = CType(resources.GetObject("ToolBar1.Font"), System.Drawing.Font)
        Me.dalnonoHelp.SetHelpKeyword(Me.ToolBar1, resources.GetString("ToolBar1.HelpKeyword"))
        Me.dalnonoHelp.SetHelpNavigator(Me.ToolBar1, CType(resources.GetObject("ToolBar1.HelpNavigator"), System.Windows.Forms.HelpNavigator))
        Me.dalnonoHelp.SetHelpString(Me.ToolBar1, resources.GetString("ToolBar1.HelpString"))
        Me.ToolBar1.ImageList = Me.ImageList1
        Me.ToolBar1.ImeMode = CType(resources.GetObject("ToolBar1.ImeMode"), System.Windows.Forms.ImeMode)
        Me.ToolBar1.Location = CType(resources.GetObject("ToolBar1.Location"), System.Drawing.Point)
        Me.ToolBar1.Name = "ToolBar1"
        Me.ToolBar1.RightToLeft = CType(resources.GetObject("ToolBar1.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.dalnonoHelp.SetShowHelp(Me.ToolBar1, CType(resources.GetObject("ToolBar1.ShowHelp"), Boolean))
        Me.ToolBar1.ShowToolTips = CType(resources.GetObject("ToolBar1.ShowToolTips"), Boolean)
        Me.ToolBar1.Size = CType(resources.GetObject("ToolBar1.Size"), System.Drawing.Size)
        Me.ToolBar1.TabIndex = CType(resources.GetObject("ToolBar1.TabIndex"), Integer)
        Me.ToolBar1.TextAlign = CType(resources.GetObject("ToolBar1.TextAlign"), System.Windows.Forms.ToolBarTextAlign)
        Me.ToolTip1.SetToolTip(Me.ToolBar1, resources.GetString("ToolBar1.ToolTip"))
        Me.ToolBar1.Visible = CType(resources.GetObject("ToolBar1.Visible"), Boolean)
        Me.ToolBar1.Wrappable = CType(resources.GetObject("ToolBar1.Wrappable"), Boolean)
        '
        'MoveFirst
        '
        Me.MoveFirst.Enabled = CType(resources.GetObject("MoveFirst.Enabled"), Boolean)
        Me.MoveFirst.ImageIndex = CType(resources.GetObject("MoveFirst.ImageIndex"), Integer)
        Me.MoveFirst.Text = resources.GetString("MoveFirst.Text")
        Me.MoveFirst.ToolTipText = resources.GetString("MoveFirst.ToolTipText")
        Me.MoveFirst.Visible = CType(resources.GetObject("MoveFirst.Visible"), Boolean)
        '
        'MovePrevious
        '
        Me.MovePrevious.Enabled = CType(resources.GetObject("MovePrevious.Enabled"), Boolean)
        Me.MovePrevious.ImageIndex = CType(resources.GetObject("MovePrevious.ImageIndex"), Integer)
        Me.MovePrevious.Text = resources.GetString("MovePrevious.Text")
        Me.MovePrevious.ToolTipText = resources.GetString("MovePrevious.ToolTipText")
        Me.MovePrevious.Visible = CType(resources.GetObject("MovePrevious.Visible"), Boolean)
        '
        'MoveNext
        '
        Me.MoveNext.Enabled = CType(resources.GetObject("MoveNext.Enabled"), Boolean)
        Me.MoveNext.ImageIndex = CType(resources.GetObject("MoveNext.ImageIndex"), Integer)
        Me.MoveNext.Text = resources.GetString("MoveNext.Text")
        Me.MoveNext.ToolTipText = resources.GetString("MoveNext.ToolTipText")
        Me.MoveNext.Visible = CType(resources.GetObject("MoveNext.Visible"), Boolean)
        '
        'MoveLast
        '
        Me.MoveLast.Enabled = CType(resources.GetObject("MoveLast.Enabled"), Boolean)
        Me.MoveLast.ImageIndex = CType(resources.GetObject("MoveLast.ImageIndex"), Integer)
        Me.MoveLast.Text = resources.GetString("MoveLast.Text")
        Me.MoveLast.ToolTipText = resources.GetString("MoveLast.ToolTipText")
        Me.MoveLast.Visible = CType(resources.GetObject("MoveLast.Visible"), Boolean)
        '
        'btnRefresh
        '
        Me.btnRefresh.Enabled = CType(resources.GetObject("btnRefresh.Enabled"), Boolean)
        Me.btnRefresh.ImageIndex = CType(resources.GetObject("btnRefresh.ImageIndex"), Integer)
        Me.btnRefresh.Text = resources.GetString("btnRefresh.Text")
        Me.btnRefresh.ToolTipText = resources.GetString("btnRefresh.ToolTipText")
        Me.btnRefresh.Visible = CType(resources.GetObject("btnRefresh.Visible"), Boolean)
        '
        'ToolBarButton1
        '
        Me.ToolBarButton1.Enabled = CType(resources.GetObject("ToolBarButton1.Enabled"), Boolean)
        Me.ToolBarButton1.ImageIndex = CType(resources.GetObject("ToolBarButton1.ImageIndex"), Integer)
        Me.ToolBarButton1.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        Me.ToolBarButton1.Text = resources.GetString("ToolBarButton1.Text")
        Me.ToolBarButton1.ToolTipText = resources.GetString("ToolBarButton1.ToolTipText")
        Me.ToolBarButton1.Visible = CType(resources.GetObject("ToolBarButton1.Visible"), Boolean)
        '
        'Filter
        '
        Me.Filter.Enabled = CType(resources.GetObject("Filter.Enabled"), Boolean)
        Me.Filter.ImageIndex = CType(resources.GetObject("Filter.ImageIndex"), Integer)
        Me.Filter.Style = System.Windows.Forms.ToolBarButtonStyle.ToggleButton
        Me.Filter.Text = resources.GetString("Filter.Text")
        Me.Filter.ToolTipText = resources.GetString("Filter.ToolTipText")
        Me.Filter.Visible = CType(resources.GetObject("Filter.Visible"), Boolean)
        '
        'ImageList1
        '
        Me.ImageList1.ImageSize = CType(resources.GetObject("ImageList1.ImageSize"), System.Drawing.Size)
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        '
        'textFilter
        '
        Me.textFilter.AccessibleDescription = resources.GetString("textFilter.AccessibleDescription")
        Me.textFilter.AccessibleName = resources.GetString("textFilter.AccessibleName")
        Me.textFilter.Anchor = CType(resources.GetObject("textFilter.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.textFilter.AutoSize = CType(resources.GetObject("textFilter.AutoSize"), Boolean)
        Me.textFilter.BackgroundImage = CType(resources.GetObject("textFilter.BackgroundImage"), System.Drawing.Image)
        Me.textFilter.Dock = CType(resources.GetObject("textFilter.Dock"), System.Windows.Forms.DockStyle)
        Me.textFilter.Enabled = CType(resources.GetObject("textFilter.Enabled"), Boolean)
        Me.ErrorProvider1.SetError(Me.textFilter, resources.GetString("textFilter.Error"))
        Me.textFilter.Font = CType(resources.GetObject("textFilter.Font"), System.Drawing.Font)
        Me.dalnonoHelp.SetHelpKeyword(Me.textFilter, resources.GetString("textFilter.HelpKeyword"))
        Me.dalnonoHelp.SetHelpNavigator(Me.textFilter, CType(resources.GetObject("textFilter.HelpNavigator"), System.Windows.Forms.HelpNavigator))
        Me.dalnonoHelp.SetHelpString(Me.textFilter, resources.GetString("textFilter.HelpString"))
        Me.ErrorProvider1.SetIconAlignment(Me.textFilter, CType(resources.GetObject("textFilter.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.ErrorProvider1.SetIconPadding(Me.textFilter, CType(resources.GetObject("textFilter.IconPadding"), Integer))
        Me.textFilter.ImeMode = CType(resources.GetObject("textFilter.ImeMode"), System.Windows.Forms.ImeMode)
        Me.textFilter.Location = CType(resources.GetObject("textFilter.Location"), System.Drawing.Point)
        Me.textFilter.MaxLength = CType(resources.GetObject("textFilter.MaxLength"), Integer)
        Me.textFilter.Multiline = CType(resources.GetObject("textFilter.Multiline"), Boolean)
        Me.textFilter.Name = "textFilter"
        Me.textFilter.PasswordChar = CType(resources.GetObject("textFilter.PasswordChar"), Char)
        Me.textFilter.RightToLeft = CType(resources.GetObject("textFilter.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.textFilter.ScrollBars = CType(resources.GetObject("textFilter.ScrollBars"), System.Windows.Forms.ScrollBars)
        Me.dalnonoHelp.SetShowHelp(Me.textFilter, CType(resources.GetObject("textFilter.ShowHelp"), Boolean))
        Me.textFilter.Size = CType(resources.GetObject("textFilter.Size"), System.Drawing.Size)
        Me.textFilter.TabIndex = CType(resources.GetObject("textFilter.TabIndex"), Integer)
        Me.textFilter.TabStop = False
        Me.textFilter.Text = resources.GetString("textFilter.Text")
        Me.textFilter.TextAlign = CType(resources.GetObject("textFilter.TextAlign"), System.Windows.Forms.HorizontalAlignment)
        Me.ToolTip1.SetToolTip(Me.textFilter, resources.GetString("textFilter.ToolTip"))
        Me.textFilter.Visible = CType(resources.GetObject("textFilter.Visible"), Boolean)
        Me.textFilter.WordWrap = CType(resources.GetObject("textFilter.WordWrap"), Boolean)
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        Me.ErrorProvider1.Icon = CType(resources.GetObject("ErrorProvider1.Icon"), System.Drawing.Icon)
        '
        'FolderBrowserDialog1
        '
        Me.FolderBrowserDialog1.Description = resources.GetString("FolderBrowserDialog1.Description")
        Me.FolderBrowserDialog1.SelectedPath = resources.GetString("FolderBrowserDialog1.SelectedPath")
        '
        'MainMenu1
        '
        Me.MainMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuFile, Me.MenuActions, Me.MenuHelp})
        Me.MainMenu1.RightToLeft = CType(resources.GetObject("MainMenu1.RightToLeft"), System.Windows.Forms.RightToLeft)
        '
        'MenuFile
        '
        Me.MenuFile.Enabled = CType(resources.GetObject("MenuFile.Enabled"), Boolean)
        Me.MenuFile.Index = 0
        Me.MenuFile.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuDALNONOConnection, Me.MenuItem8, Me.MenuExit})
        Me.MenuFile.Shortcut = CType(resources.GetObject("MenuFile.Shortcut"), System.Windows.Forms.Shortcut)
        Me.MenuFile.ShowShortcut = CType(resources.GetObject("MenuFile.ShowShortcut"), Boolean)
        Me.MenuFile.Text = resources.GetString("MenuFile.Text")
        Me.MenuFile.Visible = CType(resources.GetObject("MenuFile.Visible"), Boolean)
        '
        'MenuDALNONOConnection
        '
        Me.MenuDALNONOConnection.Enabled = CType(resources.GetObject("MenuDALNONOConnection.Enabled"), Boolean)
        Me.MenuDALNONOConnection.Index = 0
        Me.MenuDALNONOConnection.Shortcut = CType(resources.GetObject("MenuDALNONOConnection.Shortcut"), System.Windows.Forms.Shortcut)
        Me.MenuDALNONOConnection.ShowShortcut = CType(resources.GetObject("MenuDALNONOConnection.ShowShortcut"), Boolean)
        Me.MenuDALNONOConnection.Text = resources.GetString("MenuDALNONOConnection.Text")
        Me.MenuDALNONOConnection.Visible = CType(resources.GetObject("MenuDALNONOConnection.Visible"), Boolean)
        '
        'MenuItem8
        '
        Me.MenuItem8.Enabled = CType(resources.GetObject("MenuItem8.Enabled"), Boolean)
        Me.MenuItem8.Index = 1
        Me.MenuItem8.Shortcut = CType(resources.GetObject("MenuItem8.Shortcut"), System.Windows.Forms.Shortcut)
        Me.MenuItem8.ShowShortcut = CType(resources.GetObject("MenuItem8.ShowShortcut"), Boolean)
        Me.MenuItem8.Text = resources.GetString("MenuItem8.Text")
        Me.MenuItem8.Visible = CType(resources.GetObject("MenuItem8.Visible"), Boolean)
        '
        'MenuExit
        '
        Me.MenuExit.Enabled = CType(resources.GetObject("MenuExit.Enabled"), Boolean)
        Me.MenuExit.Index = 2
        Me.MenuExit.Shortcut = CType(resources.GetObject("MenuExit.Shortcut"), System.Windows.Forms.Shortcut)
        Me.MenuExit.ShowShortcut = CType(resources.GetObject("MenuExit.ShowShortcut"), Boolean)
        Me.MenuExit.Text = resources.GetString("MenuExit.Text")
        Me.MenuExit.Visible = CType(resources.GetObject("MenuExit.Visible"), Boolean)
        '
        'MenuActions
        '
        Me.MenuActions.Enabled = CType(resources.GetObject("MenuActions.Enabled"), Boolean)
        Me.MenuActions.Index = 1
        Me.MenuActions.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuHistorySearch, Me.MenuItem4, Me.MenuFirst, Me.MenuPrevious, Me.MenuNext, Me.MenuLast, Me.MenuItem16, Me.MenuSetShadow, Me.MenuStartImport, Me.MenuItem9, Me.MenuRefresh})
        Me.MenuActions.Shortcut = CType(resources.GetObject("MenuActions.Shortcut"), System.Windows.Forms.Shortcut)
        Me.MenuActions.ShowShortcut = CType(resources.GetObject("MenuActions.ShowShortcut"), Boolean)
        Me.MenuActions.Text = resources.GetString("MenuActions.Text")
        Me.MenuActions.Visible = CType(resources.GetObject("MenuActions.Visible"), Boolean)
        '
        'MenuHistorySearch
        '
        Me.MenuHistorySearch.Enabled = CType(resources.GetObject("MenuHistorySearch.Enabled"), Boolean)
        Me.MenuHistorySearch.Index = 0
        Me.MenuHistorySearch.Shortcut = CType(resources.GetObject("MenuHistorySearch.Shortcut"), System.Windows.Forms.Shortcut)
        Me.MenuHistorySearch.ShowShortcut = CType(resources.GetObject("MenuHistorySearch.ShowShortcut"), Boolean)
        Me.MenuHistorySearch.Text = resources.GetString("MenuHistorySearch.Text")
        Me.MenuHistorySearch.Visible = CType(resources.GetObject("MenuHistorySearch.Visible"), Boolean)
        '
        'MenuItem4
        '
        Me.MenuItem4.Enabled = CType(resources.GetObject("MenuItem4.Enabled"), Boolean)
        Me.MenuItem4.Index = 1
        Me.MenuItem4.Shortcut = CType(resources.GetObject("MenuItem4.Shortcut"), System.Windows.Forms.Shortcut)
        Me.MenuItem4.ShowShortcut = CType(resources.GetObject("MenuItem4.ShowShortcut"), Boolean)
        Me.MenuItem4.Text = resources.GetString("MenuItem4.Text")
        Me.MenuItem4.Visible = CType(resources.GetObject("MenuItem4.Visible"), Boolean)
        '
        'MenuFirst
        '
        Me.MenuFirst.Enabled = CType(resources.GetObject("MenuFirst.Enabled"), Boolean)
        Me.MenuFirst.Index = 2
        Me.MenuFirst.Shortcut = CType(resources.GetObject("MenuFirst.Shortcut"), System.Windows.Forms.Shortcut)
        Me.MenuFirst.ShowShortcut = CType(resources.GetObject("MenuFirst.ShowShortcut"), Boolean)
        Me.MenuFirst.Text = resources.GetString("MenuFirst.Text")
        Me.MenuFirst.Visible = CType(resources.GetObject("MenuFirst.Visible"), Boolean)
        '
        'MenuPrevious
        '
        Me.MenuPrevious.Enabled = CType(resources.GetObject("MenuPrevious.Enabled"), Boolean)
        Me.MenuPrevious.Index = 3
        Me.MenuPrevious.Shortcut = CType(resources.GetObject("MenuPrevious.Shortcut"), System.Windows.Forms.Shortcut)
        Me.MenuPrevious.ShowShortcut = CType(resources.GetObject("MenuPrevious.ShowShortcut"), Boolean)
        Me.MenuPrevious.Text = resources.GetString("MenuPrevious.Text")
        Me.MenuPrevious.Visible = CType(resources.GetObject("MenuPrevious.Visible"), Boolean)
        '
        'MenuNext
        '
        Me.MenuNext.Enabled = CType(resources.GetObject("MenuNext.Enabled"), Boolean)
        Me.MenuNext.Index = 4
        Me.MenuNext.Shortcut = CType(resources.GetObject("MenuNext.Shortcut"), System.Windows.Forms.Shortcut)
        Me.MenuNext.ShowShortcut = CType(resources.GetObject("MenuNext.ShowShortcut"), Boolean)
        Me.MenuNext.Text = resources.GetString("MenuNext.Text")
        Me.MenuNext.Visible = CType(resources.GetObject("MenuNext.Visible"), Boolean)
        '
        'MenuLast
        '
        Me.MenuLast.Enabled = CType(resources.GetObject("MenuLast.Enabled"), Boolean)
        Me.MenuLast.Index = 5
        Me.MenuLast.Shortcut = CType(resources.GetObject("MenuLast.Shortcut"), System.Windows.Forms.Shortcut)
        Me.MenuLast.ShowShortcut = CType(resources.GetObject("MenuLast.ShowShortcut"), Boolean)
        Me.MenuLast.Text = resources.GetString("MenuLast.Text")
        Me.MenuLast.Visible = CType(resources.GetObject("MenuLast.Visible"), Boolean)
        '
        'MenuItem16
        '
        Me.MenuItem16.Enabled = CType(resources.GetObject("MenuItem16.Enabled"), Boolean)
        Me.MenuItem16.Index = 6
        Me.MenuItem16.Shortcut = CType(resources.GetObject("MenuItem16.Shortcut"), System.Windows.Forms.Shortcut)
        Me.MenuItem16.ShowShortcut = CType(resources.GetObject("MenuItem16.ShowShortcut"), Boolean)
        Me.MenuItem16.Text = resources.GetString("MenuItem16.Text")
        Me.MenuItem16.Visible = CType(resources.GetObject("MenuItem16.Visible"), Boolean)
        '
        'MenuSetShadow
        '
        Me.MenuSetShadow.Enabled = CType(resources.GetObject("MenuSetShadow.Enabled"), Boolean)
        Me.MenuSetShadow.Index = 7
        Me.MenuSetShadow.Shortcut = CType(resources.GetObject("MenuSetShadow.Shortcut"), System.Windows.Forms.Shortcut)
        Me.MenuSetShadow.ShowShortcut = CType(resources.GetObject("MenuSetShadow.ShowShortcut"), Boolean)
        Me.MenuSetShadow.Text = resources.GetString("MenuSetShadow.Text")
        Me.MenuSetShadow.Visible = CType(resources.GetObject("MenuSetShadow.Visible"), Boolean)
        '
        'MenuStartImport
        '
        Me.MenuStartImport.Enabled = CType(resources.GetObject("MenuStartImport.Enabled"), Boolean)
        Me.MenuStartImport.Index = 8
        Me.MenuStartImport.Shortcut = CType(resources.GetObject("MenuStartImport.Shortcut"), System.Windows.Forms.Shortcut)
        Me.MenuStartImport.ShowShortcut = CType(resources.GetObject("MenuStartImport.ShowShortcut"), Boolean)
        Me.MenuStartImport.Text = resources.GetString("MenuStartImport.Text")
        Me.MenuStartImport.Visible = CType(resources.GetObject("MenuStartImport.Visible"), Boolean)
        '
        'MenuItem9
        '
        Me.MenuItem9.Enabled = CType(resources.GetObject("MenuItem9.Enabled"), Boolean)
        Me.MenuItem9.Index = 9
        Me.MenuItem9.Shortcut = CType(resources.GetObject("MenuItem9.Shortcut"), System.Windows.Forms.Shortcut)
        Me.MenuItem9.ShowShortcut = CType(resources.GetObject("MenuItem9.ShowShortcut"), Boolean)
        Me.MenuItem9.Text = resources.GetString("MenuItem9.Text")
        Me.MenuItem9.Visible = CType(resources.GetObject("MenuItem9.Visible"), Boolean)
        '
        'MenuRefresh
        '
        Me.MenuRefresh.Enabled = CType(resources.GetObject("MenuRefresh.Enabled"), Boolean)
        Me.MenuRefresh.Index = 10
        Me.MenuRefresh.Shortcut = CType(resources.GetObject("MenuRefresh.Shortcut"), System.Windows.Forms.Shortcut)
        Me.MenuRefresh.ShowShortcut = CType(resources.GetObject("MenuRefresh.ShowShortcut"), Boolean)
        Me.MenuRefresh.Text = resources.GetString("MenuRefresh.Text")
        Me.MenuRefresh.Visible = CType(resources.GetObject("MenuRefresh.Visible"), Boolean)
        '
        'MenuHelp
        '
        Me.MenuHelp.Enabled = CType(resources.GetObject("MenuHelp.Enabled"), Boolean)
        Me.MenuHelp.Index = 2
        Me.MenuHelp.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuContents, Me.MenuItem24, Me.MenuCmStore, Me.MenuSupport, Me.MenuCMUsingDALNONO, Me.MenuCMS, Me.MenuItem23, Me.MenuAbout})
        Me.MenuHelp.Shortcut = CType(resources.GetObject("MenuHelp.Shortcut"), System.Windows.Forms.Shortcut)
        Me.MenuHelp.ShowShortcut = CType(resources.GetObject("MenuHelp.ShowShortcut"), Boolean)
        Me.MenuHelp.Text = resources.GetString("MenuHelp.Text")
        Me.MenuHelp.Visible = CType(resources.GetObject("MenuHelp.Visible"), Boolean)
        '
        'MenuContents
        '
        Me.MenuContents.Enabled = CType(resources.GetObject("MenuContents.Enabled"), Boolean)
        Me.MenuContents.Index = 0
        Me.MenuContents.Shortcut = CType(resources.GetObject("MenuContents.Shortcut"), System.Windows.Forms.Shortcut)
        Me.MenuContents.ShowShortcut = CType(resources.GetObject("MenuContents.ShowShortcut"), Boolean)
        Me.MenuContents.Text = resources.GetString("MenuContents.Text")
        Me.MenuContents.Visible = CType(resources.GetObject("MenuContents.Visible"), Boolean)
        '
        'MenuItem24
        '
        Me.MenuItem24.Enabled = CType(resources.GetObject("MenuItem24.Enabled"), Boolean)
        Me.MenuItem24.Index = 1
        Me.MenuItem24.Shortcut = CType(resources.GetObject("MenuItem24.Shortcut"), System.Windows.Forms.Shortcut)
        Me.MenuItem24.ShowShortcut = CType(resources.GetObject("MenuItem24.ShowShortcut"), Boolean)
        Me.MenuItem24.Text = resources.GetString("MenuItem24.Text")
        Me.MenuItem24.Visible = CType(resources.GetObject("MenuItem24.Visible"), Boolean)
        '
        'MenuCmStore
        '
        Me.MenuCmStore.Enabled = CType(resources.GetObject("MenuCmStore.Enabled"), Boolean)
        Me.MenuCmStore.Index = 2
        Me.MenuCmStore.Shortcut = CType(resources.GetObject("MenuCmStore.Shortcut"), System.Windows.Forms.Shortcut)
        Me.MenuCmStore.ShowShortcut = CType(resources.GetObject("MenuCmStore.ShowShortcut"), Boolean)
        Me.MenuCmStore.Text = resources.GetString("MenuCmStore.Text")
        Me.MenuCmStore.Visible = CType(resources.GetObject("MenuCmStore.Visible"), Boolean)
        '
        'MenuSupport
        '
        Me.MenuSupport.Enabled = CType(resources.GetObject("MenuSupport.Enabled"), Boolean)
        Me.MenuSupport.Index = 3
        Me.MenuSupport.Shortcut = CType(resources.GetObject("MenuSupport.Shortcut"), System.Windows.Forms.Shortcut)
        Me.MenuSupport.ShowShortcut = CType(resources.GetObject("MenuSupport.ShowShortcut"), Boolean)
        Me.MenuSupport.Text = resources.GetString("MenuSupport.Text")
        Me.MenuSupport.Visible = CType(resources.GetObject("MenuSupport.Visible"), Boolean)
        '
        'MenuCMUsingDALNONO
        '
        Me.MenuCMUsingDALNONO.Enabled = CType(resources.GetObject("MenuCMUsingDALNONO.Enabled"), Boolean)
        Me.MenuCMUsingDALNONO.Index = 4
        Me.MenuCMUsingDALNONO.Shortcut = CType(resources.GetObject("MenuCMUsingDALNONO.Shortcut"), System.Windows.Forms.Shortcut)
        Me.MenuCMUsingDALNONO.ShowShortcut = CType(resources.GetObject("MenuCMUsingDALNONO.ShowShortcut"), Boolean)
        Me.MenuCMUsingDALNONO.Text = resources.GetString("MenuCMUsingDALNONO.Text")
        Me.MenuCMUsingDALNONO.Visible = CType(resources.GetObject("MenuCMUsingDALNONO.Visible"), Boolean)
        '
        'MenuCMS
        '
        Me.MenuCMS.Enabled = CType(resources.GetObject("MenuCMS.Enabled"), Boolean)
        Me.MenuCMS.Index = 5
        Me.MenuCMS.Shortcut = CType(resources.GetObject("MenuCMS.Shortcut"), System.Windows.Forms.Shortcut)
        Me.MenuCMS.ShowShortcut = CType(resources.GetObject("MenuCMS.ShowShortcut"), Boolean)
        Me.MenuCMS.Text = resources.GetString("MenuCMS.Text")
        Me.MenuCMS.Visible = CType(resources.GetObject("MenuCMS.Visible"), Boolean)
        '
        'MenuItem23
        '
        Me.MenuItem23.Enabled = CType(resources.GetObject("MenuItem23.Enabled"), Boolean)
        Me.MenuItem23.Index = 6
        Me.MenuItem23.Shortcut = CType(resources.GetObject("MenuItem23.Shortcut"), System.Windows.Forms.Shortcut)
        Me.MenuItem23.ShowShortcut = CType(resources.GetObject("MenuItem23.ShowShortcut"), Boolean)
        Me.MenuItem23.Text = resources.GetString("MenuItem23.Text")
        Me.MenuItem23.Visible = CType(resources.GetObject("MenuItem23.Visible"), Boolean)
        '
        'MenuAbout
        '
        Me.MenuAbout.Enabled = CType(resources.GetObject("MenuAbout.Enabled"), Boolean)
        Me.MenuAbout.Index = 7
        Me.MenuAbout.Shortcut = CType(resources.GetObject("MenuAbout.Shortcut"), System.Windows.Forms.Shortcut)
        Me.MenuAbout.ShowShortcut = CType(resources.GetObject("MenuAbout.ShowShortcut"), Boolean)
        Me.MenuAbout.Text = resources.GetString("MenuAbout.Text")
        Me.MenuAbout.Visible = CType(resources.GetObject("MenuAbout.Visible"), Boolean)
        '
        'dalnonoHelp
        '
        Me.dalnonoHelp.HelpNamespace = resources.GetString("dalnonoHelp.HelpNamespace")
        '
        'frmMain
        '
        Me.AccessibleDescription = resources.GetString("$this.AccessibleDescription")
        Me.AccessibleName = resources.GetString("$this.AccessibleName")
        Me.AutoScaleBaseSize = CType(resources.GetObject("$this.AutoScaleBaseSize"), System.Drawing.Size)
        Me.AutoScroll = CType(resources.GetObject("$this.AutoScroll"), Boolean)
        Me.AutoScrollMargin = CType(resources.GetObject("$this.AutoScrollMargin"), System.Drawing.Size)
        Me.AutoScrollMinSize = CType(resources.GetObject("$this.AutoScrollMinSize"), System.Drawing.Size)
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.ClientSize = CType(resources.GetObject("$this.ClientSize"), System.Drawing.Size)
        Me.Controls.Add(Me.textFilter)
        Me.Controls.Add(Me.StatusBar1)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.ToolBar1)
        Me.Controls.Add(Me.tab)
        Me.Enabled = CType(resources.GetObject("$this.Enabled"), Boolean)
        Me.Font = CType(resources.GetObject("$this.Font"), System.Drawing.Font)
        Me.dalnonoHelp.SetHelpKeyword(Me, resources.GetString("$this.HelpKeyword"))
        Me.dalnonoHelp.SetHelpNavigator(Me, CType(resources.GetObject("$this.HelpNavigator"), System.Windows.Forms.HelpNavigator))
        Me.dalnonoHelp.SetHelpString(Me, resources.GetString("$this.HelpString"))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.ImeMode = CType(resources.GetObject("$this.ImeMode"), System.Windows.Forms.ImeMode)
        Me.Location = CType(resources.GetObject("$this.Location"), System.Drawing.Point)
        Me.MaximumSize = CType(resources.GetObject("$this.MaximumSize"), System.Drawing.Size)
        Me.Menu = Me.MainMenu1
        Me.MinimumSize = CType(resources.GetObject("$this.MinimumSize"), System.Drawing.Size)
        Me.Name = "frmMain"
        Me.RightToLeft = CType(resources.GetObject("$this.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.dalnonoHelp.SetShowHelp(Me, CType(resources.GetObject("$this.ShowHelp"), Boolean))
        Me.StartPosition = CType(resources.GetObject("$this.StartPosition"), System.Windows.Forms.FormStartPosition)
        Me.Text = resources.GetString("$this.Text")
        Me.ToolTip1.SetToolTip(Me, resources.GetString("$this.ToolTip"))
        CType(Me.stbItems, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.stbConnection, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tab.ResumeLayout(False)
        Me.TabLog.ResumeLayout(False)
        Me.TabLock.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
