Partial Class frmcmw
    Inherits System.Windows.Forms.Form

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If components IsNot Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

#Region "Window Form Designer generated code"
    Friend WithEvents StatusBar1 As System.Windows.Forms.StatusBar
    Friend WithEvents User As System.Windows.Forms.StatusBarPanel
    Friend WithEvents Role As System.Windows.Forms.StatusBarPanel
    Friend WithEvents Spacer As System.Windows.Forms.StatusBarPanel
    Friend WithEvents Splitter1 As System.Windows.Forms.Splitter


    Friend WithEvents Items As System.Windows.Forms.StatusBarPanel
    Friend WithEvents DB As System.Windows.Forms.StatusBarPanel
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents ImageList2 As System.Windows.Forms.ImageList
    Friend WithEvents FontDialog1 As System.Windows.Forms.FontDialog
    Friend WithEvents Splitter2 As System.Windows.Forms.Splitter
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents RequestData1 As DorneZo.General.RequestData
    Friend WithEvents StandingData1 As DorneZo.General.StandingData
    Friend WithEvents ImageList3 As System.Windows.Forms.ImageList
    Friend WithEvents PanelPreviewPane As System.Windows.Forms.Panel
    Friend WithEvents PanelGrid As System.Windows.Forms.Panel
    Friend WithEvents Preview As System.Windows.Forms.TextBox
    Friend WithEvents Shortcuts As System.Windows.Forms.ContainerControl
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents ToolBar1 As System.Windows.Forms.ToolBar
    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents MenuOpen As System.Windows.Forms.MenuItem
    Friend WithEvents MenuNew As System.Windows.Forms.MenuItem
    Friend WithEvents MenuPrint As System.Windows.Forms.MenuItem
    Friend WithEvents MenuExit As System.Windows.Forms.MenuItem
    Friend WithEvents MenuContents As System.Windows.Forms.MenuItem
    Friend WithEvents menuCMStore As System.Windows.Forms.MenuItem
    Friend WithEvents MenuSupport As System.Windows.Forms.MenuItem
    Friend WithEvents MenuCMUsingDALNONO As System.Windows.Forms.MenuItem
    Friend WithEvents MenuCMontheWeb As System.Windows.Forms.MenuItem
    Friend WithEvents MenuAbout As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem17 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem18 As System.Windows.Forms.MenuItem
    Friend WithEvents lvRequests As System.Windows.Forms.ListView
    Friend WithEvents ContextMenu1 As System.Windows.Forms.ContextMenu
    Friend WithEvents MenuExpandAll As System.Windows.Forms.MenuItem
    Friend WithEvents PanelStandardView As System.Windows.Forms.Panel
    Friend WithEvents MenuCollapse As System.Windows.Forms.MenuItem
    Friend WithEvents MenuExpand As System.Windows.Forms.MenuItem
    Friend WithEvents MenuRefreshTree As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem4 As System.Windows.Forms.MenuItem
    Friend WithEvents StandardViews As System.Windows.Forms.TreeView
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuAdministration As System.Windows.Forms.MenuItem
    Friend WithEvents MenuLibraryIndex As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuConnection As System.Windows.Forms.MenuItem
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents lblView As System.Windows.Forms.Label
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents MenuRefresh As System.Windows.Forms.MenuItem
    Friend WithEvents ToolBarButton9 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton10 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton11 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents ColID As System.Windows.Forms.ColumnHeader
    Friend WithEvents colStatus As System.Windows.Forms.ColumnHeader
    Friend WithEvents colSeverity As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColTitle As System.Windows.Forms.ColumnHeader
    Friend WithEvents colAssignee As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColComponent As System.Windows.Forms.ColumnHeader
    Friend WithEvents colPlatform As System.Windows.Forms.ColumnHeader
    Friend WithEvents colType As System.Windows.Forms.ColumnHeader
    Friend WithEvents colPhase As System.Windows.Forms.ColumnHeader
    Friend WithEvents btnClose As System.Windows.Forms.ToolBarButton
    Friend WithEvents btnPreview As System.Windows.Forms.ToolBarButton
    Friend WithEvents btnnew As System.Windows.Forms.ToolBarButton
    Friend WithEvents btnEdit As System.Windows.Forms.ToolBarButton
    Friend WithEvents btnPreviewPane As System.Windows.Forms.ToolBarButton
    Friend WithEvents btnRefresh As System.Windows.Forms.ToolBarButton
    Friend WithEvents btnLibraryIndex As System.Windows.Forms.ToolBarButton
    Friend WithEvents MenuItem7 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuSimpleRequest As System.Windows.Forms.MenuItem
    Friend WithEvents MenuWorkflowRequest As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem11 As System.Windows.Forms.MenuItem
    Friend WithEvents ColProject As System.Windows.Forms.ColumnHeader
    Friend WithEvents MenuEdit As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem5 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuHold As System.Windows.Forms.MenuItem
    Friend WithEvents MenuReject As System.Windows.Forms.MenuItem
    Friend WithEvents MenuProgress As System.Windows.Forms.MenuItem
    Friend WithEvents MenuComment As System.Windows.Forms.MenuItem
    Friend WithEvents MenuAssignUser As System.Windows.Forms.MenuItem
    Friend WithEvents MenuReporter As System.Windows.Forms.MenuItem
    Friend WithEvents MenuTodo As System.Windows.Forms.MenuItem
    Friend WithEvents btnReporter As System.Windows.Forms.ToolBarButton

    'Required by the Windows Form Designer
    Friend WithEvents MenuFile As System.Windows.Forms.MenuItem
    Friend WithEvents MenuTools As System.Windows.Forms.MenuItem
    Friend WithEvents MenuHelp As System.Windows.Forms.MenuItem
    'Do not modify it using the code editor.
    Friend WithEvents dalnonoHelp As System.Windows.Forms.HelpProvider
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmcmw))
        Me.StatusBar1 = New System.Windows.Forms.StatusBar
        Me.Items = New System.Windows.Forms.StatusBarPanel
        Me.User = New System.Windows.Forms.StatusBarPanel
        Me.Role = New System.Windows.Forms.StatusBarPanel
        Me.DB = New System.Windows.Forms.StatusBarPanel
        Me.Spacer = New System.Windows.Forms.StatusBarPanel
        Me.Splitter1 = New System.Windows.Forms.Splitter
        Me.PanelPreviewPane = New System.Windows.Forms.Panel
        Me.Preview = New System.Windows.Forms.TextBox
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.ImageList2 = New System.Windows.Forms.ImageList(Me.components)
        Me.FontDialog1 = New System.Windows.Forms.FontDialog
        Me.PanelGrid = New System.Windows.Forms.Panel
        Me.lvRequests = New System.Windows.Forms.ListView
        Me.ColID = New System.Windows.Forms.ColumnHeader
        Me.ColProject = New System.Windows.Forms.ColumnHeader
        Me.colAssignee = New System.Windows.Forms.ColumnHeader
        Me.colType = New System.Windows.Forms.ColumnHeader
        Me.colStatus = New System.Windows.Forms.ColumnHeader
        Me.colSeverity = New System.Windows.Forms.ColumnHeader
        Me.colPhase = New System.Windows.Forms.ColumnHeader
        Me.ColComponent = New System.Windows.Forms.ColumnHeader
        Me.colPlatform = New System.Windows.Forms.ColumnHeader
        Me.ColTitle = New System.Windows.Forms.ColumnHeader
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.lblView = New System.Windows.Forms.Label
        Me.Splitter2 = New System.Windows.Forms.Splitter
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider
        Me.StandardViews = New System.Windows.Forms.TreeView
        Me.ContextMenu1 = New System.Windows.Forms.ContextMenu
        Me.MenuExpand = New System.Windows.Forms.MenuItem
        Me.MenuExpandAll = New System.Windows.Forms.MenuItem
        Me.MenuCollapse = New System.Windows.Forms.MenuItem
        Me.MenuItem4 = New System.Windows.Forms.MenuItem
        Me.MenuRefreshTree = New System.Windows.Forms.MenuItem
        Me.ImageList3 = New System.Windows.Forms.ImageList(Me.components)
        Me.Shortcuts = New System.Windows.Forms.ContainerControl
        Me.PanelStandardView = New System.Windows.Forms.Panel
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Label1 = New System.Windows.Forms.Label
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog
        Me.ToolBar1 = New System.Windows.Forms.ToolBar
        Me.btnClose = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton9 = New System.Windows.Forms.ToolBarButton
        Me.btnPreview = New System.Windows.Forms.ToolBarButton
        Me.btnnew = New System.Windows.Forms.ToolBarButton
        Me.btnEdit = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton10 = New System.Windows.Forms.ToolBarButton
        Me.btnPreviewPane = New System.Windows.Forms.ToolBarButton
        Me.btnRefresh = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton11 = New System.Windows.Forms.ToolBarButton
        Me.btnLibraryIndex = New System.Windows.Forms.ToolBarButton
        Me.btnReporter = New System.Windows.Forms.ToolBarButton
        Me.MainMenu1 = New System.Windows.Forms.MainMenu
        Me.MenuFile = New System.Windows.Forms.MenuItem
        Me.MenuConnection = New System.Windows.Forms.MenuItem
        Me.MenuItem3 = New System.Windows.Forms.MenuItem
        Me.MenuExit = New System.Windows.Forms.MenuItem
        Me.MenuEdit = New System.Windows.Forms.MenuItem
        Me.MenuNew = New System.Windows.Forms.MenuItem
        Me.MenuOpen = New System.Windows.Forms.MenuItem
        Me.MenuPrint = New System.Windows.Forms.MenuItem
        Me.MenuItem5 = New System.Windows.Forms.MenuItem
        Me.MenuHold = New System.Windows.Forms.MenuItem
        Me.MenuReject = New System.Windows.Forms.MenuItem
        Me.MenuProgress = New System.Windows.Forms.MenuItem
        Me.MenuComment = New System.Windows.Forms.MenuItem
        Me.MenuAssignUser = New System.Windows.Forms.MenuItem
        Me.MenuTools = New System.Windows.Forms.MenuItem
        Me.MenuLibraryIndex = New System.Windows.Forms.MenuItem
        Me.MenuAdministration = New System.Windows.Forms.MenuItem
        Me.MenuReporter = New System.Windows.Forms.MenuItem
        Me.MenuTodo = New System.Windows.Forms.MenuItem
        Me.MenuItem11 = New System.Windows.Forms.MenuItem
        Me.MenuItem7 = New System.Windows.Forms.MenuItem
        Me.MenuSimpleRequest = New System.Windows.Forms.MenuItem
        Me.MenuWorkflowRequest = New System.Windows.Forms.MenuItem
        Me.MenuItem1 = New System.Windows.Forms.MenuItem
        Me.MenuRefresh = New System.Windows.Forms.MenuItem
        Me.MenuHelp = New System.Windows.Forms.MenuItem
        Me.MenuContents = New System.Windows.Forms.MenuItem
        Me.MenuItem18 = New System.Windows.Forms.MenuItem
        Me.menuCMStore = New System.Windows.Forms.MenuItem
        Me.MenuSupport = New System.Windows.Forms.MenuItem
        Me.MenuCMUsingDALNONO = New System.Windows.Forms.MenuItem
        Me.MenuCMontheWeb = New System.Windows.Forms.MenuItem
        Me.MenuItem17 = New System.Windows.Forms.MenuItem
        Me.MenuAbout = New System.Windows.Forms.MenuItem
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.dalnonoHelp = New System.Windows.Forms.HelpProvider
        CType(Me.Items, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.User, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Role, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DB, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Spacer, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelPreviewPane.SuspendLayout()
        Me.PanelGrid.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Shortcuts.SuspendLayout()
        Me.PanelStandardView.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'StatusBar1
        '
        Me.StatusBar1.Location = New System.Drawing.Point(2, 393)
        Me.StatusBar1.Name = "StatusBar1"
        Me.StatusBar1.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.Items, Me.User, Me.Role, Me.DB, Me.Spacer})
        Me.StatusBar1.ShowPanels = True
        Me.StatusBar1.Size = New System.Drawing.Size(604, 22)
        Me.StatusBar1.TabIndex = 2
        Me.StatusBar1.Text = "StatusBar1"
        '
        'Items
        '
        Me.Items.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Contents
        Me.Items.MinWidth = 75
        Me.Items.Text = "Items:"
        Me.Items.Width = 75
        '
        'User
        '
        Me.User.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Contents
        Me.User.MinWidth = 100
        Me.User.Text = "User:"
        '
        'Role
        '
        Me.Role.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Contents
        Me.Role.MinWidth = 100
        Me.Role.Text = "Role:"
        '
        'DB
        '
        Me.DB.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Contents
        Me.DB.MinWidth = 100
        Me.DB.Text = "DB:"
        '
        'Spacer
        '
        Me.Spacer.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Spring
        Me.Spacer.Width = 213
        '
        'Splitter1
        '
        Me.Splitter1.BackColor = System.Drawing.SystemColors.Control
        Me.Splitter1.Location = New System.Drawing.Point(186, 30)
        Me.Splitter1.Name = "Splitter1"
        Me.Splitter1.Size = New System.Drawing.Size(5, 363)
        Me.Splitter1.TabIndex = 4
        Me.Splitter1.TabStop = False
        '
        'PanelPreviewPane
        '
        Me.PanelPreviewPane.BackColor = System.Drawing.Color.Gray
        Me.PanelPreviewPane.Controls.Add(Me.Preview)
        Me.PanelPreviewPane.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PanelPreviewPane.DockPadding.All = 5
        Me.PanelPreviewPane.Location = New System.Drawing.Point(191, 297)
        Me.PanelPreviewPane.Name = "PanelPreviewPane"
        Me.PanelPreviewPane.Size = New System.Drawing.Size(415, 96)
        Me.PanelPreviewPane.TabIndex = 5
        '
        'Preview
        '
        Me.Preview.BackColor = System.Drawing.Color.White
        Me.Preview.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Preview.Location = New System.Drawing.Point(5, 5)
        Me.Preview.Multiline = True
        Me.Preview.Name = "Preview"
        Me.Preview.ReadOnly = True
        Me.Preview.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.Preview.Size = New System.Drawing.Size(405, 86)
        Me.Preview.TabIndex = 1
        Me.Preview.Text = ""
        '
        'ImageList1
        '
        Me.ImageList1.ColorDepth = System.Windows.Forms.ColorDepth.Depth24Bit
        Me.ImageList1.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        '
        'ImageList2
        '
        Me.ImageList2.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageList2.ImageStream = CType(resources.GetObject("ImageList2.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList2.TransparentColor = System.Drawing.Color.Transparent
        '
        'FontDialog1
        '
        '
        'PanelGrid
        '
        Me.PanelGrid.BackColor = System.Drawing.SystemColors.Control
        Me.PanelGrid.Controls.Add(Me.lvRequests)
        Me.PanelGrid.Controls.Add(Me.Panel2)
        Me.PanelGrid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelGrid.Location = New System.Drawing.Point(191, 30)
        Me.PanelGrid.Name = "PanelGrid"
        Me.PanelGrid.Size = New System.Drawing.Size(415, 262)
        Me.PanelGrid.TabIndex = 11
        '
        'lvRequests
        '
        Me.lvRequests.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColID, Me.ColProject, Me.colAssignee, Me.colType, Me.colStatus, Me.colSeverity, Me.colPhase, Me.ColComponent, Me.colPlatform, Me.ColTitle})
        Me.lvRequests.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvRequests.FullRowSelect = True
        Me.lvRequests.GridLines = True
        Me.lvRequests.HideSelection = False
        Me.lvRequests.Location = New System.Drawing.Point(0, 24)
        Me.lvRequests.Name = "lvRequests"
        Me.lvRequests.Size = New System.Drawing.Size(415, 238)
        Me.lvRequests.Sorting = System.Windows.Forms.SortOrder.Descending
        Me.lvRequests.TabIndex = 0
        Me.lvRequests.View = System.Windows.Forms.View.Details
        '
        'ColID
        '
        Me.ColID.Text = "ID"
        Me.ColID.Width = 50
        '
        'ColProject
        '
        Me.ColProject.Text = "Project"
        '
        'colAssignee
        '
        Me.colAssignee.Text = "Assignee"
        Me.colAssignee.Width = 80
        '
        'colType
        '
        Me.colType.Text = "Type"
        Me.colType.Width = 80
        '
        'colStatus
        '
        Me.colStatus.Text = "Status"
        Me.colStatus.Width = 80
        '
        'colSeverity
        '
        Me.colSeverity.Text = "Severity"
        Me.colSeverity.Width = 80
        '
        'colPhase
        '
        Me.colPhase.Text = "Phase"
        Me.colPhase.Width = 80
        '
        'ColComponent
        '
        Me.ColComponent.Text = "Component"
        Me.ColComponent.Width = 80
        '
        'colPlatform
        '
        Me.colPlatform.Text = "Platform"
        Me.colPlatform.Width = 80
        '
        'ColTitle
        '
        Me.ColTitle.Text = "Title"
        Me.ColTitle.Width = 600
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.Panel2.Controls.Add(Me.lblView)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(415, 24)
        Me.Panel2.TabIndex = 2
        '
        'lblView
        '
        Me.lblView.BackColor = System.Drawing.Color.Transparent
        Me.lblView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblView.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblView.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.lblView.Location = New System.Drawing.Point(0, 0)
        Me.lblView.Name = "lblView"
        Me.lblView.Size = New System.Drawing.Size(415, 24)
        Me.lblView.TabIndex = 0
        Me.lblView.Text = "In Box"
        Me.lblView.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Splitter2
        '
        Me.Splitter2.BackColor = System.Drawing.SystemColors.Control
        Me.Splitter2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Splitter2.Location = New System.Drawing.Point(191, 292)
        Me.Splitter2.Name = "Splitter2"
        Me.Splitter2.Size = New System.Drawing.Size(415, 5)
        Me.Splitter2.TabIndex = 13
        Me.Splitter2.TabStop = False
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        Me.ErrorProvider1.DataMember = ""
        '
        'StandardViews
        '
        Me.StandardViews.ContextMenu = Me.ContextMenu1
        Me.StandardViews.Dock = System.Windows.Forms.DockStyle.Fill
        Me.StandardViews.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.StandardViews.FullRowSelect = True
        Me.StandardViews.HideSelection = False
        Me.StandardViews.HotTracking = True
        Me.ErrorProvider1.SetIconAlignment(Me.StandardViews, System.Windows.Forms.ErrorIconAlignment.MiddleLeft)
        Me.StandardViews.ImageList = Me.ImageList3
        Me.StandardViews.Location = New System.Drawing.Point(0, 0)
        Me.StandardViews.Name = "StandardViews"
        Me.StandardViews.Nodes.AddRange(New System.Windows.Forms.TreeNode() {New System.Windows.Forms.TreeNode("Requests", 1, 1, New System.Windows.Forms.TreeNode() {New System.Windows.Forms.TreeNode("Inbox"), New System.Windows.Forms.TreeNode("Open"), New System.Windows.Forms.TreeNode("Overdue"), New System.Windows.Forms.TreeNode("Held"), New System.Windows.Forms.TreeNode("Rejected"), New System.Windows.Forms.TreeNode("Closed")})})
        Me.StandardViews.Size = New System.Drawing.Size(184, 334)
        Me.StandardViews.TabIndex = 14
        '
        'ContextMenu1
        '
        Me.ContextMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuExpand, Me.MenuExpandAll, Me.MenuCollapse, Me.MenuItem4, Me.MenuRefreshTree})
        '
        'MenuExpand
        '
        Me.MenuExpand.Index = 0
        Me.MenuExpand.Text = "Expand"
        '
        'MenuExpandAll
        '
        Me.MenuExpandAll.Index = 1
        Me.MenuExpandAll.Text = "Expand All"
        '
        'MenuCollapse
        '
        Me.MenuCollapse.Index = 2
        Me.MenuCollapse.Text = "Collapse"
        '
        'MenuItem4
        '
        Me.MenuItem4.Index = 3
        Me.MenuItem4.Text = "-"
        '
        'MenuRefreshTree
        '
        Me.MenuRefreshTree.Index = 4
        Me.MenuRefreshTree.Text = "Refresh"
        '
        'ImageList3
        '
        Me.ImageList3.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageList3.ImageStream = CType(resources.GetObject("ImageList3.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList3.TransparentColor = System.Drawing.Color.Transparent
        '
        'Shortcuts
        '
        Me.Shortcuts.Controls.Add(Me.PanelStandardView)
        Me.Shortcuts.Dock = System.Windows.Forms.DockStyle.Left
        Me.Shortcuts.Location = New System.Drawing.Point(2, 30)
        Me.Shortcuts.Name = "Shortcuts"
        Me.Shortcuts.Size = New System.Drawing.Size(184, 363)
        Me.Shortcuts.TabIndex = 10
        Me.Shortcuts.Text = "LeftMargin"
        '
        'PanelStandardView
        '
        Me.PanelStandardView.BackColor = System.Drawing.SystemColors.Control
        Me.PanelStandardView.Controls.Add(Me.Panel3)
        Me.PanelStandardView.Controls.Add(Me.Panel1)
        Me.PanelStandardView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelStandardView.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PanelStandardView.Location = New System.Drawing.Point(0, 0)
        Me.PanelStandardView.Name = "PanelStandardView"
        Me.PanelStandardView.Size = New System.Drawing.Size(184, 363)
        Me.PanelStandardView.TabIndex = 20
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.StandardViews)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel3.DockPadding.Bottom = 5
        Me.Panel3.Location = New System.Drawing.Point(0, 24)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(184, 339)
        Me.Panel3.TabIndex = 17
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(184, 24)
        Me.Panel1.TabIndex = 16
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.Label1.Location = New System.Drawing.Point(0, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(184, 24)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Standad Views"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ToolBar1
        '
        Me.ToolBar1.Appearance = System.Windows.Forms.ToolBarAppearance.Flat
        Me.ToolBar1.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.btnClose, Me.ToolBarButton9, Me.btnPreview, Me.btnnew, Me.btnEdit, Me.ToolBarButton10, Me.btnPreviewPane, Me.btnRefresh, Me.ToolBarButton11, Me.btnLibraryIndex, Me.btnReporter})
        Me.ToolBar1.ButtonSize = New System.Drawing.Size(16, 16)
        Me.ToolBar1.DropDownArrows = True
        Me.ToolBar1.ImageList = Me.ImageList1
        Me.ToolBar1.Location = New System.Drawing.Point(2, 2)
        Me.ToolBar1.Name = "ToolBar1"
        Me.ToolBar1.ShowToolTips = True
        Me.ToolBar1.Size = New System.Drawing.Size(604, 28)
        Me.ToolBar1.TabIndex = 14
        '
        'btnClose
        '
        Me.btnClose.ImageIndex = 0
        Me.btnClose.Tag = "Close"
        Me.btnClose.ToolTipText = "Exit"
        '
        'ToolBarButton9
        '
        Me.ToolBarButton9.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'btnPreview
        '
        Me.btnPreview.ImageIndex = 1
        Me.btnPreview.Tag = "Preview"
        Me.btnPreview.ToolTipText = "Print Preview"
        '
        'btnnew
        '
        Me.btnnew.ImageIndex = 2
        Me.btnnew.Tag = "New"
        Me.btnnew.ToolTipText = "New Request"
        '
        'btnEdit
        '
        Me.btnEdit.ImageIndex = 3
        Me.btnEdit.Tag = "Edit"
        Me.btnEdit.ToolTipText = "Maintain Request"
        '
        'ToolBarButton10
        '
        Me.ToolBarButton10.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'btnPreviewPane
        '
        Me.btnPreviewPane.ImageIndex = 4
        Me.btnPreviewPane.Tag = "PreviewPane"
        Me.btnPreviewPane.ToolTipText = "Preview Pane"
        '
        'btnRefresh
        '
        Me.btnRefresh.ImageIndex = 5
        Me.btnRefresh.Tag = "Refresh"
        Me.btnRefresh.ToolTipText = "Refresh request list"
        '
        'ToolBarButton11
        '
        Me.ToolBarButton11.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'btnLibraryIndex
        '
        Me.btnLibraryIndex.ImageIndex = 6
        Me.btnLibraryIndex.Tag = "LibraryIndex"
        Me.btnLibraryIndex.ToolTipText = "Library Index"
        '
        'btnReporter
        '
        Me.btnReporter.ImageIndex = 7
        Me.btnReporter.Tag = "DALNONOReporter"
        Me.btnReporter.ToolTipText = "Reporter"
        '
        'MainMenu1
        '
        Me.MainMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuFile, Me.MenuEdit, Me.MenuTools, Me.MenuHelp})
        '
        'MenuFile
        '
        Me.MenuFile.Index = 0
        Me.MenuFile.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuConnection, Me.MenuItem3, Me.MenuExit})
        Me.MenuFile.Text = "File"
        '
        'MenuConnection
        '
        Me.MenuConnection.Index = 0
        Me.MenuConnection.Text = "New Connection"
        '
        'MenuItem3
        '
        Me.MenuItem3.Index = 1
        Me.MenuItem3.Text = "-"
        '
        'MenuExit
        '
        Me.MenuExit.Index = 2
        Me.MenuExit.Text = "Exit"
        '
        'MenuEdit
        '
        Me.MenuEdit.Index = 1
        Me.MenuEdit.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuNew, Me.MenuOpen, Me.MenuPrint, Me.MenuItem5, Me.MenuHold, Me.MenuReject, Me.MenuProgress, Me.MenuComment, Me.MenuAssignUser})
        Me.MenuEdit.Text = "Edit"
        '
        'MenuNew
        '
        Me.MenuNew.Index = 0
        Me.MenuNew.Shortcut = System.Windows.Forms.Shortcut.CtrlN
        Me.MenuNew.Text = "New"
        '
        'MenuOpen
        '
        Me.MenuOpen.Index = 1
        Me.MenuOpen.Shortcut = System.Windows.Forms.Shortcut.CtrlE
        Me.MenuOpen.Text = "Edit"
        '
        'MenuPrint
        '
        Me.MenuPrint.Index = 2
        Me.MenuPrint.Text = "Print"
        '
        'MenuItem5
        '
        Me.MenuItem5.Index = 3
        Me.MenuItem5.Text = "-"
        '
        'MenuHold
        '
        Me.MenuHold.Index = 4
        Me.MenuHold.Text = "Hold"
        '
        'MenuReject
        '
        Me.MenuReject.Index = 5
        Me.MenuReject.Text = "Reject"
        '
        'MenuProgress
        '
        Me.MenuProgress.Index = 6
        Me.MenuProgress.Text = "Progress"
        '
        'MenuComment
        '
        Me.MenuComment.Index = 7
        Me.MenuComment.Text = "Comment"
        '
        'MenuAssignUser
        '
        Me.MenuAssignUser.Index = 8
        Me.MenuAssignUser.Text = "Assign User"
        '
        'MenuTools
        '
        Me.MenuTools.Index = 2
        Me.MenuTools.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuLibraryIndex, Me.MenuAdministration, Me.MenuReporter, Me.MenuTodo, Me.MenuItem11, Me.MenuItem7, Me.MenuItem1, Me.MenuRefresh})
        Me.MenuTools.Text = "Tools"
        '
        'MenuLibraryIndex
        '
        Me.MenuLibraryIndex.Index = 0
        Me.MenuLibraryIndex.Text = "Library Index"
        '
        'MenuAdministration
        '
        Me.MenuAdministration.Index = 1
        Me.MenuAdministration.Text = "Administration"
        '
        'MenuReporter
        '
        Me.MenuReporter.Index = 2
        Me.MenuReporter.Text = "Reporter"
        '
        'MenuTodo
        '
        Me.MenuTodo.Index = 3
        Me.MenuTodo.Text = "To Do List"
        '
        'MenuItem11
        '
        Me.MenuItem11.Index = 4
        Me.MenuItem11.Text = "-"
        '
        'MenuItem7
        '
        Me.MenuItem7.Index = 5
        Me.MenuItem7.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuSimpleRequest, Me.MenuWorkflowRequest})
        Me.MenuItem7.Text = "Request Process"
        '
        'MenuSimpleRequest
        '
        Me.MenuSimpleRequest.Index = 0
        Me.MenuSimpleRequest.Text = "Simple Request"
        '
        'MenuWorkflowRequest
        '
        Me.MenuWorkflowRequest.Index = 1
        Me.MenuWorkflowRequest.Text = "Workflow Request"
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 6
        Me.MenuItem1.Text = "-"
        '
        'MenuRefresh
        '
        Me.MenuRefresh.Index = 7
        Me.MenuRefresh.Shortcut = System.Windows.Forms.Shortcut.F5
        Me.MenuRefresh.Text = "Refresh Requests"
        '
        'MenuHelp
        '
        Me.MenuHelp.Index = 3
        Me.MenuHelp.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuContents, Me.MenuItem18, Me.menuCMStore, Me.MenuSupport, Me.MenuCMUsingDALNONO, Me.MenuCMontheWeb, Me.MenuItem17, Me.MenuAbout})
        Me.MenuHelp.Text = "Help"
        '
        'MenuContents
        '
        Me.MenuContents.Index = 0
        Me.MenuContents.Text = "Contents"
        '
        'MenuItem18
        '
        Me.MenuItem18.Index = 1
        Me.MenuItem18.Text = "-"
        '
        'menuCMStore
        '
        Me.menuCMStore.Index = 2
        Me.menuCMStore.Text = "CM Store"
        '
        'MenuSupport
        '
        Me.MenuSupport.Index = 3
        Me.MenuSupport.Text = "Support"
        '
        'MenuCMUsingDALNONO
        '
        Me.MenuCMUsingDALNONO.Index = 4
        Me.MenuCMUsingDALNONO.Text = "CM Using DALNONO"
        '
        'MenuCMontheWeb
        '
        Me.MenuCMontheWeb.Index = 5
        Me.MenuCMontheWeb.Text = "CM on the Web"
        '
        'MenuItem17
        '
        Me.MenuItem17.Index = 6
        Me.MenuItem17.Text = "-"
        '
        'MenuAbout
        '
        Me.MenuAbout.Index = 7
        Me.MenuAbout.Text = "About"
        '
        'ToolTip1
        '
        '
        'frmcmw
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 14)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(608, 417)
        Me.Controls.Add(Me.PanelGrid)
        Me.Controls.Add(Me.Splitter2)
        Me.Controls.Add(Me.PanelPreviewPane)
        Me.Controls.Add(Me.Splitter1)
        Me.Controls.Add(Me.Shortcuts)
        Me.Controls.Add(Me.StatusBar1)
        Me.Controls.Add(Me.ToolBar1)
        Me.DockPadding.All = 2
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dalnonoHelp.SetHelpKeyword(Me, "Fast Track Browser Form")
        Me.dalnonoHelp.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.KeywordIndex)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Menu = Me.MainMenu1
        Me.Name = "frmcmw"
        Me.dalnonoHelp.SetShowHelp(Me, True)
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.Text = "Configuration Manager's Workbench"
        CType(Me.Items, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.User, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Role, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DB, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Spacer, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelPreviewPane.ResumeLayout(False)
        Me.PanelGrid.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Shortcuts.ResumeLayout(False)
        Me.PanelStandardView.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
#End Region

End Class
