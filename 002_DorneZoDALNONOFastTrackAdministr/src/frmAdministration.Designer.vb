Partial Public Class frmAdministration

#Region " Windows Form Designer generated code "

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.MainMenu1 = New System.Windows.Forms.MainMenu(Me.components)
        Me.MenuFile = New System.Windows.Forms.MenuItem()
        Me.MenuDALNONOConnection = New System.Windows.Forms.MenuItem()
        Me.MenuServerProperties = New System.Windows.Forms.MenuItem()
        Me.MenuItem2 = New System.Windows.Forms.MenuItem()
        Me.MenuImport = New System.Windows.Forms.MenuItem()
        Me.MenuExport = New System.Windows.Forms.MenuItem()
        Me.MenuItem3 = New System.Windows.Forms.MenuItem()
        Me.MenuExit = New System.Windows.Forms.MenuItem()
        Me.MenuEdit = New System.Windows.Forms.MenuItem()
        Me.MenuNew = New System.Windows.Forms.MenuItem()
        Me.MenuRen = New System.Windows.Forms.MenuItem()
        Me.MenuDel = New System.Windows.Forms.MenuItem()
        Me.MenuToggle = New System.Windows.Forms.MenuItem()
        Me.MenuItem5 = New System.Windows.Forms.MenuItem()
        Me.MenuPro = New System.Windows.Forms.MenuItem()
        Me.MenuItem6 = New System.Windows.Forms.MenuItem()
        Me.MenuSave = New System.Windows.Forms.MenuItem()
        Me.MenuItem9 = New System.Windows.Forms.MenuItem()
        Me.MenuIcon = New System.Windows.Forms.MenuItem()
        Me.MenuList = New System.Windows.Forms.MenuItem()
        Me.MenuDetail = New System.Windows.Forms.MenuItem()
        Me.MenuItem7 = New System.Windows.Forms.MenuItem()
        Me.MenuArrange = New System.Windows.Forms.MenuItem()
        Me.MenuItem10 = New System.Windows.Forms.MenuItem()
        Me.MenuItem13 = New System.Windows.Forms.MenuItem()
        Me.MenuHelp = New System.Windows.Forms.MenuItem()
        Me.MenuContents = New System.Windows.Forms.MenuItem()
        Me.MenuItem11 = New System.Windows.Forms.MenuItem()
        Me.menucmsontheweb = New System.Windows.Forms.MenuItem()
        Me.menucmusingcmw = New System.Windows.Forms.MenuItem()
        Me.MenuSupport = New System.Windows.Forms.MenuItem()
        Me.menucmstore = New System.Windows.Forms.MenuItem()
        Me.MenuItem12 = New System.Windows.Forms.MenuItem()
        Me.MenuAbout = New System.Windows.Forms.MenuItem()
        Me.ContextMenu1 = New System.Windows.Forms.ContextMenu()
        Me.MenuNewEntry = New System.Windows.Forms.MenuItem()
        Me.MenuRename = New System.Windows.Forms.MenuItem()
        Me.MenuDelete = New System.Windows.Forms.MenuItem()
        Me.MenuToggleStatus = New System.Windows.Forms.MenuItem()
        Me.MenuItem4 = New System.Windows.Forms.MenuItem()
        Me.MenuProperties = New System.Windows.Forms.MenuItem()
        Me.MenuCommit = New System.Windows.Forms.MenuItem()
        Me.ContextTreeView = New System.Windows.Forms.ContextMenu()
        Me.MenuExpand = New System.Windows.Forms.MenuItem()
        Me.MenuCollapse = New System.Windows.Forms.MenuItem()
        Me.MenuServer = New System.Windows.Forms.MenuItem()
        Me.ToolBar1 = New System.Windows.Forms.ToolBar()
        Me.ToolBarButton1 = New System.Windows.Forms.ToolBarButton()
        Me.ToolBarButton2 = New System.Windows.Forms.ToolBarButton()
        Me.ToolBarButton3 = New System.Windows.Forms.ToolBarButton()
        Me.ToolBarButton5 = New System.Windows.Forms.ToolBarButton()
        Me.ToolBarButton6 = New System.Windows.Forms.ToolBarButton()
        Me.Toolbar = New System.Windows.Forms.ImageList(Me.components)
        Me.StatusBar1 = New System.Windows.Forms.StatusBar()
        Me.stbStatus = New System.Windows.Forms.StatusBarPanel()
        Me.stbDatabase = New System.Windows.Forms.StatusBarPanel()
        Me.stbRole = New System.Windows.Forms.StatusBarPanel()
        Me.stbuser = New System.Windows.Forms.StatusBarPanel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.TreeView1 = New System.Windows.Forms.TreeView()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.Splitter1 = New System.Windows.Forms.Splitter()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.ListView1 = New System.Windows.Forms.ListView()
        Me.ListViewLarge = New System.Windows.Forms.ImageList(Me.components)
        Me.ListViewSmall = New System.Windows.Forms.ImageList(Me.components)
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.lblCaption = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider()
        Me.hlpcmw = New System.Windows.Forms.HelpProvider()
        Me.OleDbConnection1 = New System.Data.OleDb.OleDbConnection()
        Me.DaProject = New System.Data.OleDb.OleDbDataAdapter()
        Me.daSeverity = New System.Data.OleDb.OleDbDataAdapter()
        Me.DaPhase = New System.Data.OleDb.OleDbDataAdapter()
        Me.DaComponent = New System.Data.OleDb.OleDbDataAdapter()
        Me.DaPlatform = New System.Data.OleDb.OleDbDataAdapter()
        Me.DaRelease = New System.Data.OleDb.OleDbDataAdapter()
        Me.DaStaff = New System.Data.OleDb.OleDbDataAdapter()
        Me.daChangeType = New System.Data.OleDb.OleDbDataAdapter()
        Me.DaStatus = New System.Data.OleDb.OleDbDataAdapter()
        Me.OleDbSelectCommand1 = New System.Data.OleDb.OleDbCommand()
        Me.OleDbInsertCommand1 = New System.Data.OleDb.OleDbCommand()
        Me.OleDbUpdateCommand1 = New System.Data.OleDb.OleDbCommand()
        Me.OleDbDeleteCommand1 = New System.Data.OleDb.OleDbCommand()
        Me.OleDbSelectCommand2 = New System.Data.OleDb.OleDbCommand()
        Me.OleDbInsertCommand2 = New System.Data.OleDb.OleDbCommand()
        Me.OleDbUpdateCommand2 = New System.Data.OleDb.OleDbCommand()
        Me.OleDbDeleteCommand2 = New System.Data.OleDb.OleDbCommand()
        Me.OleDbSelectCommand3 = New System.Data.OleDb.OleDbCommand()
        Me.OleDbInsertCommand3 = New System.Data.OleDb.OleDbCommand()
        Me.OleDbUpdateCommand3 = New System.Data.OleDb.OleDbCommand()
        Me.OleDbDeleteCommand3 = New System.Data.OleDb.OleDbCommand()
        Me.OleDbSelectCommand4 = New System.Data.OleDb.OleDbCommand()
        Me.OleDbInsertCommand4 = New System.Data.OleDb.OleDbCommand()
        Me.OleDbUpdateCommand4 = New System.Data.OleDb.OleDbCommand()
        Me.OleDbDeleteCommand4 = New System.Data.OleDb.OleDbCommand()
        Me.OleDbSelectCommand5 = New System.Data.OleDb.OleDbCommand()
        Me.OleDbInsertCommand5 = New System.Data.OleDb.OleDbCommand()
        Me.OleDbUpdateCommand5 = New System.Data.OleDb.OleDbCommand()
        Me.OleDbDeleteCommand5 = New System.Data.OleDb.OleDbCommand()
        Me.OleDbSelectCommand6 = New System.Data.OleDb.OleDbCommand()
        Me.OleDbInsertCommand6 = New System.Data.OleDb.OleDbCommand()
        Me.OleDbUpdateCommand6 = New System.Data.OleDb.OleDbCommand()
        Me.OleDbDeleteCommand6 = New System.Data.OleDb.OleDbCommand()
        Me.OleDbSelectCommand7 = New System.Data.OleDb.OleDbCommand()
        Me.OleDbInsertCommand7 = New System.Data.OleDb.OleDbCommand()
        Me.OleDbUpdateCommand7 = New System.Data.OleDb.OleDbCommand()
        Me.OleDbDeleteCommand7 = New System.Data.OleDb.OleDbCommand()
        Me.OleDbSelectCommand8 = New System.Data.OleDb.OleDbCommand()
        Me.OleDbInsertCommand8 = New System.Data.OleDb.OleDbCommand()
        Me.OleDbUpdateCommand8 = New System.Data.OleDb.OleDbCommand()
        Me.OleDbDeleteCommand8 = New System.Data.OleDb.OleDbCommand()
        Me.OleDbSelectCommand9 = New System.Data.OleDb.OleDbCommand()
        Me.OleDbInsertCommand9 = New System.Data.OleDb.OleDbCommand()
        Me.OleDbUpdateCommand9 = New System.Data.OleDb.OleDbCommand()
        Me.OleDbDeleteCommand9 = New System.Data.OleDb.OleDbCommand()
        CType(Me.stbStatus, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.stbDatabase, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.stbRole, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.stbuser, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.SuspendLayout()
        '
        'MainMenu1
        '
        Me.MainMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuFile, Me.MenuEdit, Me.MenuItem9, Me.MenuHelp})
        '
        'MenuFile
        '
        Me.MenuFile.Index = 0
        Me.MenuFile.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuDALNONOConnection, Me.MenuServerProperties, Me.MenuItem2, Me.MenuImport, Me.MenuExport, Me.MenuItem3, Me.MenuExit})
        Me.MenuFile.Text = "File"
        '
        'MenuDALNONOConnection
        '
        Me.MenuDALNONOConnection.Index = 0
        Me.MenuDALNONOConnection.Text = "DALNONO Connection..."
        '
        'MenuServerProperties
        '
        Me.MenuServerProperties.Index = 1
        Me.MenuServerProperties.Text = "Server Properties..."
        '
        'MenuItem2
        '
        Me.MenuItem2.Index = 2
        Me.MenuItem2.Text = "-"
        '
        'MenuImport
        '
        Me.MenuImport.Index = 3
        Me.MenuImport.Text = "Import Standing Data..."
        '
        'MenuExport
        '
        Me.MenuExport.Index = 4
        Me.MenuExport.Text = "Export Standing Data..."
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
        'MenuEdit
        '
        Me.MenuEdit.Index = 1
        Me.MenuEdit.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuNew, Me.MenuRen, Me.MenuDel, Me.MenuToggle, Me.MenuItem5, Me.MenuPro, Me.MenuItem6, Me.MenuSave})
        Me.MenuEdit.Text = "Edit"
        '
        'MenuNew
        '
        Me.MenuNew.Index = 0
        Me.MenuNew.Shortcut = System.Windows.Forms.Shortcut.CtrlN
        Me.MenuNew.Text = "New"
        '
        'MenuRen
        '
        Me.MenuRen.Index = 1
        Me.MenuRen.Shortcut = System.Windows.Forms.Shortcut.F2
        Me.MenuRen.Text = "Rename"
        '
        'MenuDel
        '
        Me.MenuDel.Index = 2
        Me.MenuDel.Text = "Delete"
        '
        'MenuToggle
        '
        Me.MenuToggle.Index = 3
        Me.MenuToggle.Shortcut = System.Windows.Forms.Shortcut.CtrlT
        Me.MenuToggle.Text = "Toggle Status"
        '
        'MenuItem5
        '
        Me.MenuItem5.Index = 4
        Me.MenuItem5.Text = "-"
        '
        'MenuPro
        '
        Me.MenuPro.Index = 5
        Me.MenuPro.Text = "Properties..."
        '
        'MenuItem6
        '
        Me.MenuItem6.Index = 6
        Me.MenuItem6.Text = "-"
        '
        'MenuSave
        '
        Me.MenuSave.Index = 7
        Me.MenuSave.Shortcut = System.Windows.Forms.Shortcut.CtrlS
        Me.MenuSave.Text = "Save"
        '
        'MenuItem9
        '
        Me.MenuItem9.Index = 2
        Me.MenuItem9.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuIcon, Me.MenuList, Me.MenuDetail, Me.MenuItem7, Me.MenuArrange, Me.MenuItem10, Me.MenuItem13})
        Me.MenuItem9.Text = "View"
        '
        'MenuIcon
        '
        Me.MenuIcon.Index = 0
        Me.MenuIcon.Text = "Large Icons"
        '
        'MenuList
        '
        Me.MenuList.Index = 1
        Me.MenuList.Text = "List"
        '
        'MenuDetail
        '
        Me.MenuDetail.Index = 2
        Me.MenuDetail.Text = "Details"
        '
        'MenuItem7
        '
        Me.MenuItem7.Index = 3
        Me.MenuItem7.Text = "-"
        '
        'MenuArrange
        '
        Me.MenuArrange.Index = 4
        Me.MenuArrange.Text = "Arrange Icons"
        '
        'MenuItem10
        '
        Me.MenuItem10.Index = 5
        Me.MenuItem10.Text = "-"
        '
        'MenuItem13
        '
        Me.MenuItem13.Index = 6
        Me.MenuItem13.Shortcut = System.Windows.Forms.Shortcut.F5
        Me.MenuItem13.Text = "Refresh"
        '
        'MenuHelp
        '
        Me.MenuHelp.Index = 3
        Me.MenuHelp.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuContents, Me.MenuItem11, Me.menucmsontheweb, Me.menucmusingcmw, Me.MenuSupport, Me.menucmstore, Me.MenuItem12, Me.MenuAbout})
        Me.MenuHelp.Text = "Help"
        '
        'MenuContents
        '
        Me.MenuContents.Index = 0
        Me.MenuContents.Shortcut = System.Windows.Forms.Shortcut.F1
        Me.MenuContents.Text = "Contents"
        '
        'MenuItem11
        '
        Me.MenuItem11.Index = 1
        Me.MenuItem11.Text = "-"
        '
        'menucmsontheweb
        '
        Me.menucmsontheweb.Index = 2
        Me.menucmsontheweb.Text = "DALNONO on the Web"
        '
        'menucmusingcmw
        '
        Me.menucmusingcmw.Index = 3
        Me.menucmusingcmw.Text = "Using DALNONO"
        '
        'MenuSupport
        '
        Me.MenuSupport.Index = 4
        Me.MenuSupport.Text = "Support"
        '
        'menucmstore
        '
        Me.menucmstore.Index = 5
        Me.menucmstore.Text = "DALNONO Store"
        '
        'MenuItem12
        '
        Me.MenuItem12.Index = 6
        Me.MenuItem12.Text = "-"
        '
        'MenuAbout
        '
        Me.MenuAbout.Index = 7
        Me.MenuAbout.Text = "About..."
        '
        'ContextMenu1
        '
        Me.ContextMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuNewEntry, Me.MenuRename, Me.MenuDelete, Me.MenuToggleStatus, Me.MenuItem4, Me.MenuProperties, Me.MenuCommit})
        '
        'MenuNewEntry
        '
        Me.MenuNewEntry.Index = 0
        Me.MenuNewEntry.Text = "New"
        '
        'MenuRename
        '
        Me.MenuRename.Index = 1
        Me.MenuRename.Text = "Rename"
        '
        'MenuDelete
        '
        Me.MenuDelete.Index = 2
        Me.MenuDelete.Text = "Delete"
        '
        'MenuToggleStatus
        '
        Me.MenuToggleStatus.Index = 3
        Me.MenuToggleStatus.Text = "Toggle Status"
        '
        'MenuItem4
        '
        Me.MenuItem4.Index = 4
        Me.MenuItem4.Text = "-"
        '
        'MenuProperties
        '
        Me.MenuProperties.Index = 5
        Me.MenuProperties.Text = "Properties"
        '
        'MenuCommit
        '
        Me.MenuCommit.Index = 6
        Me.MenuCommit.Text = "Save"
        '
        'ContextTreeView
        '
        Me.ContextTreeView.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuExpand, Me.MenuCollapse, Me.MenuServer})
        '
        'MenuExpand
        '
        Me.MenuExpand.Index = 0
        Me.MenuExpand.Text = "Expand"
        '
        'MenuCollapse
        '
        Me.MenuCollapse.Index = 1
        Me.MenuCollapse.Text = "Collapse"
        '
        'MenuServer
        '
        Me.MenuServer.Index = 2
        Me.MenuServer.Text = "Server Properties..."
        '
        'ToolBar1
        '
        Me.ToolBar1.Appearance = System.Windows.Forms.ToolBarAppearance.Flat
        Me.ToolBar1.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.ToolBarButton1, Me.ToolBarButton2, Me.ToolBarButton3, Me.ToolBarButton5, Me.ToolBarButton6})
        Me.ToolBar1.DropDownArrows = True
        Me.ToolBar1.ImageList = Me.Toolbar
        Me.ToolBar1.Location = New System.Drawing.Point(0, 0)
        Me.ToolBar1.Name = "ToolBar1"
        Me.ToolBar1.ShowToolTips = True
        Me.ToolBar1.Size = New System.Drawing.Size(792, 28)
        Me.ToolBar1.TabIndex = 0
        '
        'ToolBarButton1
        '
        Me.ToolBarButton1.ImageIndex = 0
        Me.ToolBarButton1.Tag = "btnSave"
        Me.ToolBarButton1.ToolTipText = "Save"
        '
        'ToolBarButton2
        '
        Me.ToolBarButton2.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'ToolBarButton3
        '
        Me.ToolBarButton3.ImageIndex = 1
        Me.ToolBarButton3.Tag = "btnRefresh"
        Me.ToolBarButton3.ToolTipText = "Refresh"
        '
        'ToolBarButton5
        '
        Me.ToolBarButton5.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'ToolBarButton6
        '
        Me.ToolBarButton6.ImageIndex = 2
        Me.ToolBarButton6.Tag = "btnExit"
        Me.ToolBarButton6.ToolTipText = "Exit"
        '
        'Toolbar, ImageList1, ListViewSmall, ListViewLarge: blank placeholders at the indices the code uses
        '
        For index As Integer = 0 To 16
            If index <= 2 Then Me.Toolbar.Images.Add(New System.Drawing.Bitmap(16, 16))
            If index <= 9 Then Me.ImageList1.Images.Add(New System.Drawing.Bitmap(16, 16))
            Me.ListViewSmall.Images.Add(New System.Drawing.Bitmap(16, 16))
            Me.ListViewLarge.Images.Add(New System.Drawing.Bitmap(32, 32))
        Next
        Me.ListViewLarge.ImageSize = New System.Drawing.Size(32, 32)
        '
        'StatusBar1
        '
        Me.StatusBar1.Location = New System.Drawing.Point(0, 523)
        Me.StatusBar1.Name = "StatusBar1"
        Me.StatusBar1.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.stbStatus, Me.stbDatabase, Me.stbRole, Me.stbuser})
        Me.StatusBar1.ShowPanels = True
        Me.StatusBar1.Size = New System.Drawing.Size(792, 22)
        Me.StatusBar1.TabIndex = 1
        '
        'stbStatus
        '
        Me.stbStatus.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Spring
        Me.stbStatus.Width = 376
        '
        'stbDatabase
        '
        Me.stbDatabase.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Contents
        Me.stbDatabase.Width = 200
        '
        'stbRole
        '
        Me.stbRole.Width = 120
        '
        'stbuser
        '
        Me.stbuser.Width = 120
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.TreeView1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel1.Location = New System.Drawing.Point(0, 28)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(232, 495)
        Me.Panel1.TabIndex = 2
        '
        'TreeView1
        '
        Me.TreeView1.ContextMenu = Me.ContextTreeView
        Me.TreeView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TreeView1.HideSelection = False
        Me.TreeView1.ImageList = Me.ImageList1
        Me.TreeView1.Location = New System.Drawing.Point(0, 0)
        Me.TreeView1.Name = "TreeView1"
        Me.TreeView1.Size = New System.Drawing.Size(232, 495)
        Me.TreeView1.TabIndex = 0
        '
        'Splitter1
        '
        Me.Splitter1.Location = New System.Drawing.Point(232, 28)
        Me.Splitter1.Name = "Splitter1"
        Me.Splitter1.Size = New System.Drawing.Size(3, 495)
        Me.Splitter1.TabIndex = 3
        Me.Splitter1.TabStop = False
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.ListView1)
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Controls.Add(Me.Panel3)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(235, 28)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(557, 495)
        Me.Panel2.TabIndex = 4
        '
        'ListView1
        '
        Me.ListView1.ContextMenu = Me.ContextMenu1
        Me.ListView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ListView1.FullRowSelect = True
        Me.ListView1.HideSelection = False
        Me.ListView1.LabelEdit = True
        Me.ListView1.LargeImageList = Me.ListViewLarge
        Me.ListView1.Location = New System.Drawing.Point(0, 34)
        Me.ListView1.Name = "ListView1"
        Me.ListView1.Size = New System.Drawing.Size(557, 461)
        Me.ListView1.SmallImageList = Me.ListViewSmall
        Me.ListView1.TabIndex = 0
        Me.ListView1.View = System.Windows.Forms.View.Details
        '
        'Label1
        '
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label1.Location = New System.Drawing.Point(0, 32)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(557, 2)
        Me.Label1.TabIndex = 1
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.Panel3.Controls.Add(Me.lblCaption)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel3.Location = New System.Drawing.Point(0, 0)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(557, 32)
        Me.Panel3.TabIndex = 2
        '
        'lblCaption
        '
        Me.lblCaption.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblCaption.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.lblCaption.Location = New System.Drawing.Point(0, 0)
        Me.lblCaption.Name = "lblCaption"
        Me.lblCaption.Size = New System.Drawing.Size(557, 32)
        Me.lblCaption.TabIndex = 0
        Me.lblCaption.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'DaProject
        '
        Me.DaProject.DeleteCommand = Me.OleDbDeleteCommand1
        Me.DaProject.InsertCommand = Me.OleDbInsertCommand1
        Me.DaProject.SelectCommand = Me.OleDbSelectCommand1
        Me.DaProject.UpdateCommand = Me.OleDbUpdateCommand1
        Me.DaProject.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "TBL_PROJECT", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("Project", "Project"), New System.Data.Common.DataColumnMapping("Active", "Active")})})
        '
        'OleDbSelectCommand1
        '
        Me.OleDbSelectCommand1.CommandText = "SELECT Project, Active FROM TBL_PROJECT"
        Me.OleDbSelectCommand1.Connection = Me.OleDbConnection1
        '
        'OleDbInsertCommand1
        '
        Me.OleDbInsertCommand1.CommandText = "INSERT INTO TBL_PROJECT(Project, Active) VALUES (?, ?)"
        Me.OleDbInsertCommand1.Connection = Me.OleDbConnection1
        Me.OleDbInsertCommand1.Parameters.Add(New System.Data.OleDb.OleDbParameter("Project", System.Data.OleDb.OleDbType.VarWChar, 50, "Project"))
        Me.OleDbInsertCommand1.Parameters.Add(New System.Data.OleDb.OleDbParameter("Active", System.Data.OleDb.OleDbType.Integer, 4, "Active"))
        '
        'OleDbUpdateCommand1
        '
        Me.OleDbUpdateCommand1.CommandText = "UPDATE TBL_PROJECT SET Project = ?, Active = ? WHERE (Project = ?)"
        Me.OleDbUpdateCommand1.Connection = Me.OleDbConnection1
        Me.OleDbUpdateCommand1.Parameters.Add(New System.Data.OleDb.OleDbParameter("Project", System.Data.OleDb.OleDbType.VarWChar, 50, "Project"))
        Me.OleDbUpdateCommand1.Parameters.Add(New System.Data.OleDb.OleDbParameter("Active", System.Data.OleDb.OleDbType.Integer, 4, "Active"))
        Me.OleDbUpdateCommand1.Parameters.Add(New System.Data.OleDb.OleDbParameter("Original_Project", System.Data.OleDb.OleDbType.VarWChar, 50, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Project", System.Data.DataRowVersion.Original, Nothing))
        '
        'OleDbDeleteCommand1
        '
        Me.OleDbDeleteCommand1.CommandText = "DELETE FROM TBL_PROJECT WHERE (Project = ?)"
        Me.OleDbDeleteCommand1.Connection = Me.OleDbConnection1
        Me.OleDbDeleteCommand1.Parameters.Add(New System.Data.OleDb.OleDbParameter("Original_Project", System.Data.OleDb.OleDbType.VarWChar, 50, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Project", System.Data.DataRowVersion.Original, Nothing))
        '
        'daSeverity
        '
        Me.daSeverity.DeleteCommand = Me.OleDbDeleteCommand2
        Me.daSeverity.InsertCommand = Me.OleDbInsertCommand2
        Me.daSeverity.SelectCommand = Me.OleDbSelectCommand2
        Me.daSeverity.UpdateCommand = Me.OleDbUpdateCommand2
        Me.daSeverity.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "TBL_SEVERITY", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("Project", "Project"), New System.Data.Common.DataColumnMapping("Severity", "Severity"), New System.Data.Common.DataColumnMapping("Active", "Active")})})
        '
        'OleDbSelectCommand2
        '
        Me.OleDbSelectCommand2.CommandText = "SELECT Project, Severity, Active FROM TBL_SEVERITY"
        Me.OleDbSelectCommand2.Connection = Me.OleDbConnection1
        '
        'OleDbInsertCommand2
        '
        Me.OleDbInsertCommand2.CommandText = "INSERT INTO TBL_SEVERITY(Project, Severity, Active) VALUES (?, ?, ?)"
        Me.OleDbInsertCommand2.Connection = Me.OleDbConnection1
        Me.OleDbInsertCommand2.Parameters.Add(New System.Data.OleDb.OleDbParameter("Project", System.Data.OleDb.OleDbType.VarWChar, 50, "Project"))
        Me.OleDbInsertCommand2.Parameters.Add(New System.Data.OleDb.OleDbParameter("Severity", System.Data.OleDb.OleDbType.VarWChar, 50, "Severity"))
        Me.OleDbInsertCommand2.Parameters.Add(New System.Data.OleDb.OleDbParameter("Active", System.Data.OleDb.OleDbType.Integer, 4, "Active"))
        '
        'OleDbUpdateCommand2
        '
        Me.OleDbUpdateCommand2.CommandText = "UPDATE TBL_SEVERITY SET Project = ?, Severity = ?, Active = ? WHERE (Project = ?) AND (Severity = ?)"
        Me.OleDbUpdateCommand2.Connection = Me.OleDbConnection1
        Me.OleDbUpdateCommand2.Parameters.Add(New System.Data.OleDb.OleDbParameter("Project", System.Data.OleDb.OleDbType.VarWChar, 50, "Project"))
        Me.OleDbUpdateCommand2.Parameters.Add(New System.Data.OleDb.OleDbParameter("Severity", System.Data.OleDb.OleDbType.VarWChar, 50, "Severity"))
        Me.OleDbUpdateCommand2.Parameters.Add(New System.Data.OleDb.OleDbParameter("Active", System.Data.OleDb.OleDbType.Integer, 4, "Active"))
        Me.OleDbUpdateCommand2.Parameters.Add(New System.Data.OleDb.OleDbParameter("Original_Project", System.Data.OleDb.OleDbType.VarWChar, 50, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Project", System.Data.DataRowVersion.Original, Nothing))
        Me.OleDbUpdateCommand2.Parameters.Add(New System.Data.OleDb.OleDbParameter("Original_Severity", System.Data.OleDb.OleDbType.VarWChar, 50, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Severity", System.Data.DataRowVersion.Original, Nothing))
        '
        'OleDbDeleteCommand2
        '
        Me.OleDbDeleteCommand2.CommandText = "DELETE FROM TBL_SEVERITY WHERE (Project = ?) AND (Severity = ?)"
        Me.OleDbDeleteCommand2.Connection = Me.OleDbConnection1
        Me.OleDbDeleteCommand2.Parameters.Add(New System.Data.OleDb.OleDbParameter("Original_Project", System.Data.OleDb.OleDbType.VarWChar, 50, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Project", System.Data.DataRowVersion.Original, Nothing))
        Me.OleDbDeleteCommand2.Parameters.Add(New System.Data.OleDb.OleDbParameter("Original_Severity", System.Data.OleDb.OleDbType.VarWChar, 50, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Severity", System.Data.DataRowVersion.Original, Nothing))
        '
        'DaPhase
        '
        Me.DaPhase.DeleteCommand = Me.OleDbDeleteCommand3
        Me.DaPhase.InsertCommand = Me.OleDbInsertCommand3
        Me.DaPhase.SelectCommand = Me.OleDbSelectCommand3
        Me.DaPhase.UpdateCommand = Me.OleDbUpdateCommand3
        Me.DaPhase.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "TBL_PHASE", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("Project", "Project"), New System.Data.Common.DataColumnMapping("Phase", "Phase"), New System.Data.Common.DataColumnMapping("Active", "Active")})})
        '
        'OleDbSelectCommand3
        '
        Me.OleDbSelectCommand3.CommandText = "SELECT Project, Phase, Active FROM TBL_PHASE"
        Me.OleDbSelectCommand3.Connection = Me.OleDbConnection1
        '
        'OleDbInsertCommand3
        '
        Me.OleDbInsertCommand3.CommandText = "INSERT INTO TBL_PHASE(Project, Phase, Active) VALUES (?, ?, ?)"
        Me.OleDbInsertCommand3.Connection = Me.OleDbConnection1
        Me.OleDbInsertCommand3.Parameters.Add(New System.Data.OleDb.OleDbParameter("Project", System.Data.OleDb.OleDbType.VarWChar, 50, "Project"))
        Me.OleDbInsertCommand3.Parameters.Add(New System.Data.OleDb.OleDbParameter("Phase", System.Data.OleDb.OleDbType.VarWChar, 50, "Phase"))
        Me.OleDbInsertCommand3.Parameters.Add(New System.Data.OleDb.OleDbParameter("Active", System.Data.OleDb.OleDbType.Integer, 4, "Active"))
        '
        'OleDbUpdateCommand3
        '
        Me.OleDbUpdateCommand3.CommandText = "UPDATE TBL_PHASE SET Project = ?, Phase = ?, Active = ? WHERE (Project = ?) AND (Phase = ?)"
        Me.OleDbUpdateCommand3.Connection = Me.OleDbConnection1
        Me.OleDbUpdateCommand3.Parameters.Add(New System.Data.OleDb.OleDbParameter("Project", System.Data.OleDb.OleDbType.VarWChar, 50, "Project"))
        Me.OleDbUpdateCommand3.Parameters.Add(New System.Data.OleDb.OleDbParameter("Phase", System.Data.OleDb.OleDbType.VarWChar, 50, "Phase"))
        Me.OleDbUpdateCommand3.Parameters.Add(New System.Data.OleDb.OleDbParameter("Active", System.Data.OleDb.OleDbType.Integer, 4, "Active"))
        Me.OleDbUpdateCommand3.Parameters.Add(New System.Data.OleDb.OleDbParameter("Original_Project", System.Data.OleDb.OleDbType.VarWChar, 50, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Project", System.Data.DataRowVersion.Original, Nothing))
        Me.OleDbUpdateCommand3.Parameters.Add(New System.Data.OleDb.OleDbParameter("Original_Phase", System.Data.OleDb.OleDbType.VarWChar, 50, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Phase", System.Data.DataRowVersion.Original, Nothing))
        '
        'OleDbDeleteCommand3
        '
        Me.OleDbDeleteCommand3.CommandText = "DELETE FROM TBL_PHASE WHERE (Project = ?) AND (Phase = ?)"
        Me.OleDbDeleteCommand3.Connection = Me.OleDbConnection1
        Me.OleDbDeleteCommand3.Parameters.Add(New System.Data.OleDb.OleDbParameter("Original_Project", System.Data.OleDb.OleDbType.VarWChar, 50, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Project", System.Data.DataRowVersion.Original, Nothing))
        Me.OleDbDeleteCommand3.Parameters.Add(New System.Data.OleDb.OleDbParameter("Original_Phase", System.Data.OleDb.OleDbType.VarWChar, 50, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Phase", System.Data.DataRowVersion.Original, Nothing))
        '
        'DaComponent
        '
        Me.DaComponent.DeleteCommand = Me.OleDbDeleteCommand4
        Me.DaComponent.InsertCommand = Me.OleDbInsertCommand4
        Me.DaComponent.SelectCommand = Me.OleDbSelectCommand4
        Me.DaComponent.UpdateCommand = Me.OleDbUpdateCommand4
        Me.DaComponent.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "TBL_COMPONENT", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("Project", "Project"), New System.Data.Common.DataColumnMapping("Component", "Component"), New System.Data.Common.DataColumnMapping("Active", "Active")})})
        '
        'OleDbSelectCommand4
        '
        Me.OleDbSelectCommand4.CommandText = "SELECT Project, Component, Active FROM TBL_COMPONENT"
        Me.OleDbSelectCommand4.Connection = Me.OleDbConnection1
        '
        'OleDbInsertCommand4
        '
        Me.OleDbInsertCommand4.CommandText = "INSERT INTO TBL_COMPONENT(Project, Component, Active) VALUES (?, ?, ?)"
        Me.OleDbInsertCommand4.Connection = Me.OleDbConnection1
        Me.OleDbInsertCommand4.Parameters.Add(New System.Data.OleDb.OleDbParameter("Project", System.Data.OleDb.OleDbType.VarWChar, 50, "Project"))
        Me.OleDbInsertCommand4.Parameters.Add(New System.Data.OleDb.OleDbParameter("Component", System.Data.OleDb.OleDbType.VarWChar, 50, "Component"))
        Me.OleDbInsertCommand4.Parameters.Add(New System.Data.OleDb.OleDbParameter("Active", System.Data.OleDb.OleDbType.Integer, 4, "Active"))
        '
        'OleDbUpdateCommand4
        '
        Me.OleDbUpdateCommand4.CommandText = "UPDATE TBL_COMPONENT SET Project = ?, Component = ?, Active = ? WHERE (Project = ?) AND (Component = ?)"
        Me.OleDbUpdateCommand4.Connection = Me.OleDbConnection1
        Me.OleDbUpdateCommand4.Parameters.Add(New System.Data.OleDb.OleDbParameter("Project", System.Data.OleDb.OleDbType.VarWChar, 50, "Project"))
        Me.OleDbUpdateCommand4.Parameters.Add(New System.Data.OleDb.OleDbParameter("Component", System.Data.OleDb.OleDbType.VarWChar, 50, "Component"))
        Me.OleDbUpdateCommand4.Parameters.Add(New System.Data.OleDb.OleDbParameter("Active", System.Data.OleDb.OleDbType.Integer, 4, "Active"))
        Me.OleDbUpdateCommand4.Parameters.Add(New System.Data.OleDb.OleDbParameter("Original_Project", System.Data.OleDb.OleDbType.VarWChar, 50, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Project", System.Data.DataRowVersion.Original, Nothing))
        Me.OleDbUpdateCommand4.Parameters.Add(New System.Data.OleDb.OleDbParameter("Original_Component", System.Data.OleDb.OleDbType.VarWChar, 50, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Component", System.Data.DataRowVersion.Original, Nothing))
        '
        'OleDbDeleteCommand4
        '
        Me.OleDbDeleteCommand4.CommandText = "DELETE FROM TBL_COMPONENT WHERE (Project = ?) AND (Component = ?)"
        Me.OleDbDeleteCommand4.Connection = Me.OleDbConnection1
        Me.OleDbDeleteCommand4.Parameters.Add(New System.Data.OleDb.OleDbParameter("Original_Project", System.Data.OleDb.OleDbType.VarWChar, 50, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Project", System.Data.DataRowVersion.Original, Nothing))
        Me.OleDbDeleteCommand4.Parameters.Add(New System.Data.OleDb.OleDbParameter("Original_Component", System.Data.OleDb.OleDbType.VarWChar, 50, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Component", System.Data.DataRowVersion.Original, Nothing))
        '
        'DaPlatform
        '
        Me.DaPlatform.DeleteCommand = Me.OleDbDeleteCommand5
        Me.DaPlatform.InsertCommand = Me.OleDbInsertCommand5
        Me.DaPlatform.SelectCommand = Me.OleDbSelectCommand5
        Me.DaPlatform.UpdateCommand = Me.OleDbUpdateCommand5
        Me.DaPlatform.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "TBL_PLATFORM", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("Project", "Project"), New System.Data.Common.DataColumnMapping("Platform", "Platform"), New System.Data.Common.DataColumnMapping("Active", "Active")})})
        '
        'OleDbSelectCommand5
        '
        Me.OleDbSelectCommand5.CommandText = "SELECT Project, Platform, Active FROM TBL_PLATFORM"
        Me.OleDbSelectCommand5.Connection = Me.OleDbConnection1
        '
        'OleDbInsertCommand5
        '
        Me.OleDbInsertCommand5.CommandText = "INSERT INTO TBL_PLATFORM(Project, Platform, Active) VALUES (?, ?, ?)"
        Me.OleDbInsertCommand5.Connection = Me.OleDbConnection1
        Me.OleDbInsertCommand5.Parameters.Add(New System.Data.OleDb.OleDbParameter("Project", System.Data.OleDb.OleDbType.VarWChar, 50, "Project"))
        Me.OleDbInsertCommand5.Parameters.Add(New System.Data.OleDb.OleDbParameter("Platform", System.Data.OleDb.OleDbType.VarWChar, 50, "Platform"))
        Me.OleDbInsertCommand5.Parameters.Add(New System.Data.OleDb.OleDbParameter("Active", System.Data.OleDb.OleDbType.Integer, 4, "Active"))
        '
        'OleDbUpdateCommand5
        '
        Me.OleDbUpdateCommand5.CommandText = "UPDATE TBL_PLATFORM SET Project = ?, Platform = ?, Active = ? WHERE (Project = ?) AND (Platform = ?)"
        Me.OleDbUpdateCommand5.Connection = Me.OleDbConnection1
        Me.OleDbUpdateCommand5.Parameters.Add(New System.Data.OleDb.OleDbParameter("Project", System.Data.OleDb.OleDbType.VarWChar, 50, "Project"))
        Me.OleDbUpdateCommand5.Parameters.Add(New System.Data.OleDb.OleDbParameter("Platform", System.Data.OleDb.OleDbType.VarWChar, 50, "Platform"))
        Me.OleDbUpdateCommand5.Parameters.Add(New System.Data.OleDb.OleDbParameter("Active", System.Data.OleDb.OleDbType.Integer, 4, "Active"))
        Me.OleDbUpdateCommand5.Parameters.Add(New System.Data.OleDb.OleDbParameter("Original_Project", System.Data.OleDb.OleDbType.VarWChar, 50, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Project", System.Data.DataRowVersion.Original, Nothing))
        Me.OleDbUpdateCommand5.Parameters.Add(New System.Data.OleDb.OleDbParameter("Original_Platform", System.Data.OleDb.OleDbType.VarWChar, 50, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Platform", System.Data.DataRowVersion.Original, Nothing))
        '
        'OleDbDeleteCommand5
        '
        Me.OleDbDeleteCommand5.CommandText = "DELETE FROM TBL_PLATFORM WHERE (Project = ?) AND (Platform = ?)"
        Me.OleDbDeleteCommand5.Connection = Me.OleDbConnection1
        Me.OleDbDeleteCommand5.Parameters.Add(New System.Data.OleDb.OleDbParameter("Original_Project", System.Data.OleDb.OleDbType.VarWChar, 50, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Project", System.Data.DataRowVersion.Original, Nothing))
        Me.OleDbDeleteCommand5.Parameters.Add(New System.Data.OleDb.OleDbParameter("Original_Platform", System.Data.OleDb.OleDbType.VarWChar, 50, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Platform", System.Data.DataRowVersion.Original, Nothing))
        '
        'DaRelease
        '
        Me.DaRelease.DeleteCommand = Me.OleDbDeleteCommand6
        Me.DaRelease.InsertCommand = Me.OleDbInsertCommand6
        Me.DaRelease.SelectCommand = Me.OleDbSelectCommand6
        Me.DaRelease.UpdateCommand = Me.OleDbUpdateCommand6
        Me.DaRelease.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "TBL_RELEASE", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("Project", "Project"), New System.Data.Common.DataColumnMapping("Release", "Release"), New System.Data.Common.DataColumnMapping("Title", "Title"), New System.Data.Common.DataColumnMapping("Active", "Active")})})
        '
        'OleDbSelectCommand6
        '
        Me.OleDbSelectCommand6.CommandText = "SELECT Project, Release, Title, Active FROM TBL_RELEASE"
        Me.OleDbSelectCommand6.Connection = Me.OleDbConnection1
        '
        'OleDbInsertCommand6
        '
        Me.OleDbInsertCommand6.CommandText = "INSERT INTO TBL_RELEASE(Project, Release, Title, Active) VALUES (?, ?, ?, ?)"
        Me.OleDbInsertCommand6.Connection = Me.OleDbConnection1
        Me.OleDbInsertCommand6.Parameters.Add(New System.Data.OleDb.OleDbParameter("Project", System.Data.OleDb.OleDbType.VarWChar, 50, "Project"))
        Me.OleDbInsertCommand6.Parameters.Add(New System.Data.OleDb.OleDbParameter("Release", System.Data.OleDb.OleDbType.VarWChar, 50, "Release"))
        Me.OleDbInsertCommand6.Parameters.Add(New System.Data.OleDb.OleDbParameter("Title", System.Data.OleDb.OleDbType.VarWChar, 50, "Title"))
        Me.OleDbInsertCommand6.Parameters.Add(New System.Data.OleDb.OleDbParameter("Active", System.Data.OleDb.OleDbType.Integer, 4, "Active"))
        '
        'OleDbUpdateCommand6
        '
        Me.OleDbUpdateCommand6.CommandText = "UPDATE TBL_RELEASE SET Project = ?, Release = ?, Title = ?, Active = ? WHERE (Project = ?) AND (Release = ?)"
        Me.OleDbUpdateCommand6.Connection = Me.OleDbConnection1
        Me.OleDbUpdateCommand6.Parameters.Add(New System.Data.OleDb.OleDbParameter("Project", System.Data.OleDb.OleDbType.VarWChar, 50, "Project"))
        Me.OleDbUpdateCommand6.Parameters.Add(New System.Data.OleDb.OleDbParameter("Release", System.Data.OleDb.OleDbType.VarWChar, 50, "Release"))
        Me.OleDbUpdateCommand6.Parameters.Add(New System.Data.OleDb.OleDbParameter("Title", System.Data.OleDb.OleDbType.VarWChar, 50, "Title"))
        Me.OleDbUpdateCommand6.Parameters.Add(New System.Data.OleDb.OleDbParameter("Active", System.Data.OleDb.OleDbType.Integer, 4, "Active"))
        Me.OleDbUpdateCommand6.Parameters.Add(New System.Data.OleDb.OleDbParameter("Original_Project", System.Data.OleDb.OleDbType.VarWChar, 50, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Project", System.Data.DataRowVersion.Original, Nothing))
        Me.OleDbUpdateCommand6.Parameters.Add(New System.Data.OleDb.OleDbParameter("Original_Release", System.Data.OleDb.OleDbType.VarWChar, 50, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Release", System.Data.DataRowVersion.Original, Nothing))
        '
        'OleDbDeleteCommand6
        '
        Me.OleDbDeleteCommand6.CommandText = "DELETE FROM TBL_RELEASE WHERE (Project = ?) AND (Release = ?)"
        Me.OleDbDeleteCommand6.Connection = Me.OleDbConnection1
        Me.OleDbDeleteCommand6.Parameters.Add(New System.Data.OleDb.OleDbParameter("Original_Project", System.Data.OleDb.OleDbType.VarWChar, 50, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Project", System.Data.DataRowVersion.Original, Nothing))
        Me.OleDbDeleteCommand6.Parameters.Add(New System.Data.OleDb.OleDbParameter("Original_Release", System.Data.OleDb.OleDbType.VarWChar, 50, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Release", System.Data.DataRowVersion.Original, Nothing))
        '
        'DaStaff
        '
        Me.DaStaff.DeleteCommand = Me.OleDbDeleteCommand7
        Me.DaStaff.InsertCommand = Me.OleDbInsertCommand7
        Me.DaStaff.SelectCommand = Me.OleDbSelectCommand7
        Me.DaStaff.UpdateCommand = Me.OleDbUpdateCommand7
        Me.DaStaff.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "TBL_STAFF", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("Project", "Project"), New System.Data.Common.DataColumnMapping("Id", "Id"), New System.Data.Common.DataColumnMapping("Name", "Name"), New System.Data.Common.DataColumnMapping("Role", "Role"), New System.Data.Common.DataColumnMapping("EMail", "EMail"), New System.Data.Common.DataColumnMapping("Active", "Active")})})
        '
        'OleDbSelectCommand7
        '
        Me.OleDbSelectCommand7.CommandText = "SELECT Project, Id, Name, Role, EMail, Active FROM TBL_STAFF"
        Me.OleDbSelectCommand7.Connection = Me.OleDbConnection1
        '
        'OleDbInsertCommand7
        '
        Me.OleDbInsertCommand7.CommandText = "INSERT INTO TBL_STAFF(Project, Id, Name, Role, EMail, Active) VALUES (?, ?, ?, ?, ?, ?)"
        Me.OleDbInsertCommand7.Connection = Me.OleDbConnection1
        Me.OleDbInsertCommand7.Parameters.Add(New System.Data.OleDb.OleDbParameter("Project", System.Data.OleDb.OleDbType.VarWChar, 50, "Project"))
        Me.OleDbInsertCommand7.Parameters.Add(New System.Data.OleDb.OleDbParameter("Id", System.Data.OleDb.OleDbType.VarWChar, 50, "Id"))
        Me.OleDbInsertCommand7.Parameters.Add(New System.Data.OleDb.OleDbParameter("Name", System.Data.OleDb.OleDbType.VarWChar, 50, "Name"))
        Me.OleDbInsertCommand7.Parameters.Add(New System.Data.OleDb.OleDbParameter("Role", System.Data.OleDb.OleDbType.VarWChar, 50, "Role"))
        Me.OleDbInsertCommand7.Parameters.Add(New System.Data.OleDb.OleDbParameter("EMail", System.Data.OleDb.OleDbType.VarWChar, 50, "EMail"))
        Me.OleDbInsertCommand7.Parameters.Add(New System.Data.OleDb.OleDbParameter("Active", System.Data.OleDb.OleDbType.Integer, 4, "Active"))
        '
        'OleDbUpdateCommand7
        '
        Me.OleDbUpdateCommand7.CommandText = "UPDATE TBL_STAFF SET Project = ?, Id = ?, Name = ?, Role = ?, EMail = ?, Active = ? WHERE (Project = ?) AND (Id = ?)"
        Me.OleDbUpdateCommand7.Connection = Me.OleDbConnection1
        Me.OleDbUpdateCommand7.Parameters.Add(New System.Data.OleDb.OleDbParameter("Project", System.Data.OleDb.OleDbType.VarWChar, 50, "Project"))
        Me.OleDbUpdateCommand7.Parameters.Add(New System.Data.OleDb.OleDbParameter("Id", System.Data.OleDb.OleDbType.VarWChar, 50, "Id"))
        Me.OleDbUpdateCommand7.Parameters.Add(New System.Data.OleDb.OleDbParameter("Name", System.Data.OleDb.OleDbType.VarWChar, 50, "Name"))
        Me.OleDbUpdateCommand7.Parameters.Add(New System.Data.OleDb.OleDbParameter("Role", System.Data.OleDb.OleDbType.VarWChar, 50, "Role"))
        Me.OleDbUpdateCommand7.Parameters.Add(New System.Data.OleDb.OleDbParameter("EMail", System.Data.OleDb.OleDbType.VarWChar, 50, "EMail"))
        Me.OleDbUpdateCommand7.Parameters.Add(New System.Data.OleDb.OleDbParameter("Active", System.Data.OleDb.OleDbType.Integer, 4, "Active"))
        Me.OleDbUpdateCommand7.Parameters.Add(New System.Data.OleDb.OleDbParameter("Original_Project", System.Data.OleDb.OleDbType.VarWChar, 50, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Project", System.Data.DataRowVersion.Original, Nothing))
        Me.OleDbUpdateCommand7.Parameters.Add(New System.Data.OleDb.OleDbParameter("Original_Id", System.Data.OleDb.OleDbType.VarWChar, 50, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Id", System.Data.DataRowVersion.Original, Nothing))
        '
        'OleDbDeleteCommand7
        '
        Me.OleDbDeleteCommand7.CommandText = "DELETE FROM TBL_STAFF WHERE (Project = ?) AND (Id = ?)"
        Me.OleDbDeleteCommand7.Connection = Me.OleDbConnection1
        Me.OleDbDeleteCommand7.Parameters.Add(New System.Data.OleDb.OleDbParameter("Original_Project", System.Data.OleDb.OleDbType.VarWChar, 50, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Project", System.Data.DataRowVersion.Original, Nothing))
        Me.OleDbDeleteCommand7.Parameters.Add(New System.Data.OleDb.OleDbParameter("Original_Id", System.Data.OleDb.OleDbType.VarWChar, 50, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Id", System.Data.DataRowVersion.Original, Nothing))
        '
        'daChangeType
        '
        Me.daChangeType.DeleteCommand = Me.OleDbDeleteCommand8
        Me.daChangeType.InsertCommand = Me.OleDbInsertCommand8
        Me.daChangeType.SelectCommand = Me.OleDbSelectCommand8
        Me.daChangeType.UpdateCommand = Me.OleDbUpdateCommand8
        Me.daChangeType.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "TBL_CHANGE_TYPE", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("Project", "Project"), New System.Data.Common.DataColumnMapping("Type", "Type"), New System.Data.Common.DataColumnMapping("Active", "Active")})})
        '
        'OleDbSelectCommand8
        '
        Me.OleDbSelectCommand8.CommandText = "SELECT Project, Type, Active FROM TBL_CHANGE_TYPE"
        Me.OleDbSelectCommand8.Connection = Me.OleDbConnection1
        '
        'OleDbInsertCommand8
        '
        Me.OleDbInsertCommand8.CommandText = "INSERT INTO TBL_CHANGE_TYPE(Project, Type, Active) VALUES (?, ?, ?)"
        Me.OleDbInsertCommand8.Connection = Me.OleDbConnection1
        Me.OleDbInsertCommand8.Parameters.Add(New System.Data.OleDb.OleDbParameter("Project", System.Data.OleDb.OleDbType.VarWChar, 50, "Project"))
        Me.OleDbInsertCommand8.Parameters.Add(New System.Data.OleDb.OleDbParameter("Type", System.Data.OleDb.OleDbType.VarWChar, 50, "Type"))
        Me.OleDbInsertCommand8.Parameters.Add(New System.Data.OleDb.OleDbParameter("Active", System.Data.OleDb.OleDbType.Integer, 4, "Active"))
        '
        'OleDbUpdateCommand8
        '
        Me.OleDbUpdateCommand8.CommandText = "UPDATE TBL_CHANGE_TYPE SET Project = ?, Type = ?, Active = ? WHERE (Project = ?) AND (Type = ?)"
        Me.OleDbUpdateCommand8.Connection = Me.OleDbConnection1
        Me.OleDbUpdateCommand8.Parameters.Add(New System.Data.OleDb.OleDbParameter("Project", System.Data.OleDb.OleDbType.VarWChar, 50, "Project"))
        Me.OleDbUpdateCommand8.Parameters.Add(New System.Data.OleDb.OleDbParameter("Type", System.Data.OleDb.OleDbType.VarWChar, 50, "Type"))
        Me.OleDbUpdateCommand8.Parameters.Add(New System.Data.OleDb.OleDbParameter("Active", System.Data.OleDb.OleDbType.Integer, 4, "Active"))
        Me.OleDbUpdateCommand8.Parameters.Add(New System.Data.OleDb.OleDbParameter("Original_Project", System.Data.OleDb.OleDbType.VarWChar, 50, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Project", System.Data.DataRowVersion.Original, Nothing))
        Me.OleDbUpdateCommand8.Parameters.Add(New System.Data.OleDb.OleDbParameter("Original_Type", System.Data.OleDb.OleDbType.VarWChar, 50, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Type", System.Data.DataRowVersion.Original, Nothing))
        '
        'OleDbDeleteCommand8
        '
        Me.OleDbDeleteCommand8.CommandText = "DELETE FROM TBL_CHANGE_TYPE WHERE (Project = ?) AND (Type = ?)"
        Me.OleDbDeleteCommand8.Connection = Me.OleDbConnection1
        Me.OleDbDeleteCommand8.Parameters.Add(New System.Data.OleDb.OleDbParameter("Original_Project", System.Data.OleDb.OleDbType.VarWChar, 50, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Project", System.Data.DataRowVersion.Original, Nothing))
        Me.OleDbDeleteCommand8.Parameters.Add(New System.Data.OleDb.OleDbParameter("Original_Type", System.Data.OleDb.OleDbType.VarWChar, 50, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Type", System.Data.DataRowVersion.Original, Nothing))
        '
        'DaStatus
        '
        Me.DaStatus.DeleteCommand = Me.OleDbDeleteCommand9
        Me.DaStatus.InsertCommand = Me.OleDbInsertCommand9
        Me.DaStatus.SelectCommand = Me.OleDbSelectCommand9
        Me.DaStatus.UpdateCommand = Me.OleDbUpdateCommand9
        Me.DaStatus.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "TBL_STATUS", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("Project", "Project"), New System.Data.Common.DataColumnMapping("Type", "Type"), New System.Data.Common.DataColumnMapping("Status", "Status"), New System.Data.Common.DataColumnMapping("Sequence", "Sequence"), New System.Data.Common.DataColumnMapping("Assignee", "Assignee"), New System.Data.Common.DataColumnMapping("Prompt", "Prompt")})})
        '
        'OleDbSelectCommand9
        '
        Me.OleDbSelectCommand9.CommandText = "SELECT Project, Type, Status, Sequence, Assignee, Prompt FROM TBL_STATUS"
        Me.OleDbSelectCommand9.Connection = Me.OleDbConnection1
        '
        'OleDbInsertCommand9
        '
        Me.OleDbInsertCommand9.CommandText = "INSERT INTO TBL_STATUS(Project, Type, Status, Sequence, Assignee, Prompt) VALUES (?, ?, ?, ?, ?, ?)"
        Me.OleDbInsertCommand9.Connection = Me.OleDbConnection1
        Me.OleDbInsertCommand9.Parameters.Add(New System.Data.OleDb.OleDbParameter("Project", System.Data.OleDb.OleDbType.VarWChar, 50, "Project"))
        Me.OleDbInsertCommand9.Parameters.Add(New System.Data.OleDb.OleDbParameter("Type", System.Data.OleDb.OleDbType.VarWChar, 50, "Type"))
        Me.OleDbInsertCommand9.Parameters.Add(New System.Data.OleDb.OleDbParameter("Status", System.Data.OleDb.OleDbType.VarWChar, 50, "Status"))
        Me.OleDbInsertCommand9.Parameters.Add(New System.Data.OleDb.OleDbParameter("Sequence", System.Data.OleDb.OleDbType.Integer, 4, "Sequence"))
        Me.OleDbInsertCommand9.Parameters.Add(New System.Data.OleDb.OleDbParameter("Assignee", System.Data.OleDb.OleDbType.VarWChar, 50, "Assignee"))
        Me.OleDbInsertCommand9.Parameters.Add(New System.Data.OleDb.OleDbParameter("Prompt", System.Data.OleDb.OleDbType.VarWChar, 255, "Prompt"))
        '
        'OleDbUpdateCommand9
        '
        Me.OleDbUpdateCommand9.CommandText = "UPDATE TBL_STATUS SET Project = ?, Type = ?, Status = ?, Sequence = ?, Assignee = ?, Prompt = ? WHERE (Project = ?) AND (Type = ?) AND (Status = ?)"
        Me.OleDbUpdateCommand9.Connection = Me.OleDbConnection1
        Me.OleDbUpdateCommand9.Parameters.Add(New System.Data.OleDb.OleDbParameter("Project", System.Data.OleDb.OleDbType.VarWChar, 50, "Project"))
        Me.OleDbUpdateCommand9.Parameters.Add(New System.Data.OleDb.OleDbParameter("Type", System.Data.OleDb.OleDbType.VarWChar, 50, "Type"))
        Me.OleDbUpdateCommand9.Parameters.Add(New System.Data.OleDb.OleDbParameter("Status", System.Data.OleDb.OleDbType.VarWChar, 50, "Status"))
        Me.OleDbUpdateCommand9.Parameters.Add(New System.Data.OleDb.OleDbParameter("Sequence", System.Data.OleDb.OleDbType.Integer, 4, "Sequence"))
        Me.OleDbUpdateCommand9.Parameters.Add(New System.Data.OleDb.OleDbParameter("Assignee", System.Data.OleDb.OleDbType.VarWChar, 50, "Assignee"))
        Me.OleDbUpdateCommand9.Parameters.Add(New System.Data.OleDb.OleDbParameter("Prompt", System.Data.OleDb.OleDbType.VarWChar, 255, "Prompt"))
        Me.OleDbUpdateCommand9.Parameters.Add(New System.Data.OleDb.OleDbParameter("Original_Project", System.Data.OleDb.OleDbType.VarWChar, 50, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Project", System.Data.DataRowVersion.Original, Nothing))
        Me.OleDbUpdateCommand9.Parameters.Add(New System.Data.OleDb.OleDbParameter("Original_Type", System.Data.OleDb.OleDbType.VarWChar, 50, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Type", System.Data.DataRowVersion.Original, Nothing))
        Me.OleDbUpdateCommand9.Parameters.Add(New System.Data.OleDb.OleDbParameter("Original_Status", System.Data.OleDb.OleDbType.VarWChar, 50, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Status", System.Data.DataRowVersion.Original, Nothing))
        '
        'OleDbDeleteCommand9
        '
        Me.OleDbDeleteCommand9.CommandText = "DELETE FROM TBL_STATUS WHERE (Project = ?) AND (Type = ?) AND (Status = ?)"
        Me.OleDbDeleteCommand9.Connection = Me.OleDbConnection1
        Me.OleDbDeleteCommand9.Parameters.Add(New System.Data.OleDb.OleDbParameter("Original_Project", System.Data.OleDb.OleDbType.VarWChar, 50, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Project", System.Data.DataRowVersion.Original, Nothing))
        Me.OleDbDeleteCommand9.Parameters.Add(New System.Data.OleDb.OleDbParameter("Original_Type", System.Data.OleDb.OleDbType.VarWChar, 50, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Type", System.Data.DataRowVersion.Original, Nothing))
        Me.OleDbDeleteCommand9.Parameters.Add(New System.Data.OleDb.OleDbParameter("Original_Status", System.Data.OleDb.OleDbType.VarWChar, 50, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Status", System.Data.DataRowVersion.Original, Nothing))
        '
        'frmAdministration
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 14)
        Me.ClientSize = New System.Drawing.Size(792, 545)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Splitter1)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.StatusBar1)
        Me.Controls.Add(Me.ToolBar1)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.hlpcmw.SetHelpKeyword(Me, "About DALNONO Administration")
        Me.hlpcmw.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.KeywordIndex)
        Me.Menu = Me.MainMenu1
        Me.Name = "frmAdministration"
        Me.hlpcmw.SetShowHelp(Me, True)
        Me.Text = "DALNONO Administration"
        CType(Me.stbStatus, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.stbDatabase, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.stbRole, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.stbuser, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
