Partial Class frmNewRequest
    Inherits System.Windows.Forms.Form

    ' Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmNewRequest))
        Me.title = New System.Windows.Forms.Label
        Me.phase = New System.Windows.Forms.Label
        Me.component = New System.Windows.Forms.Label
        Me.platform = New System.Windows.Forms.Label
        Me.type = New System.Windows.Forms.Label
        Me.severity = New System.Windows.Forms.Label
        Me.project = New System.Windows.Forms.Label
        Me.requesttitle = New System.Windows.Forms.TextBox
        Me.comboseverity = New System.Windows.Forms.ComboBox
        Me.combotype = New System.Windows.Forms.ComboBox
        Me.comboplatform = New System.Windows.Forms.ComboBox
        Me.combocomponent = New System.Windows.Forms.ComboBox
        Me.combophase = New System.Windows.Forms.ComboBox
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.cmdcancel = New System.Windows.Forms.Button
        Me.cmdaccept = New System.Windows.Forms.Button
        Me.cmdattach = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.lbl2 = New System.Windows.Forms.Label
        Me.lbl1 = New System.Windows.Forms.Label
        Me.description = New System.Windows.Forms.Label
        Me.ComboProject = New System.Windows.Forms.ComboBox
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.requestdescription = New System.Windows.Forms.TextBox
        Me.cmdhelp = New System.Windows.Forms.Button
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider
        Me.Label2 = New System.Windows.Forms.Label
        Me.cmdsetdefault = New System.Windows.Forms.Button
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.newrequesttitle = New System.Windows.Forms.Label
        Me.StatusBar = New System.Windows.Forms.StatusBar
        Me.stbUser = New System.Windows.Forms.StatusBarPanel
        Me.stbRole = New System.Windows.Forms.StatusBarPanel
        Me.stbDatabase = New System.Windows.Forms.StatusBarPanel
        Me.StatusBarPanel1 = New System.Windows.Forms.StatusBarPanel
        Me.hlpcmw = New System.Windows.Forms.HelpProvider
        Me.Panel1.SuspendLayout()
        CType(Me.stbUser, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.stbRole, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.stbDatabase, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'title
        '
        Me.title.AutoSize = True
        Me.title.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.title.Location = New System.Drawing.Point(192, 72)
        Me.title.Name = "title"
        Me.title.Size = New System.Drawing.Size(26, 17)
        Me.title.TabIndex = 0
        Me.title.Text = "Title"
        '
        'phase
        '
        Me.phase.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.phase.Location = New System.Drawing.Point(8, 272)
        Me.phase.Name = "phase"
        Me.phase.Size = New System.Drawing.Size(100, 16)
        Me.phase.TabIndex = 0
        Me.phase.Text = "Phase"
        '
        'component
        '
        Me.component.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.component.Location = New System.Drawing.Point(8, 232)
        Me.component.Name = "component"
        Me.component.Size = New System.Drawing.Size(100, 16)
        Me.component.TabIndex = 0
        Me.component.Text = "Component"
        '
        'platform
        '
        Me.platform.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.platform.Location = New System.Drawing.Point(8, 192)
        Me.platform.Name = "platform"
        Me.platform.Size = New System.Drawing.Size(100, 16)
        Me.platform.TabIndex = 0
        Me.platform.Text = "Platform"
        '
        'type
        '
        Me.type.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.type.Location = New System.Drawing.Point(8, 152)
        Me.type.Name = "type"
        Me.type.Size = New System.Drawing.Size(100, 16)
        Me.type.TabIndex = 0
        Me.type.Text = "Type"
        '
        'severity
        '
        Me.severity.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.severity.Location = New System.Drawing.Point(8, 112)
        Me.severity.Name = "severity"
        Me.severity.Size = New System.Drawing.Size(100, 16)
        Me.severity.TabIndex = 0
        Me.severity.Text = "Severity"
        '
        'project
        '
        Me.project.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.project.Location = New System.Drawing.Point(8, 72)
        Me.project.Name = "project"
        Me.project.Size = New System.Drawing.Size(100, 16)
        Me.project.TabIndex = 0
        Me.project.Text = "Project"
        '
        'requesttitle
        '
        Me.requesttitle.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.requesttitle.Location = New System.Drawing.Point(192, 88)
        Me.requesttitle.Name = "requesttitle"
        Me.requesttitle.Size = New System.Drawing.Size(488, 21)
        Me.requesttitle.TabIndex = 0
        Me.requesttitle.Text = ""
        '
        'comboseverity
        '
        Me.comboseverity.DisplayMember = "Severity"
        Me.comboseverity.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comboseverity.Location = New System.Drawing.Point(8, 128)
        Me.comboseverity.Name = "comboseverity"
        Me.comboseverity.Size = New System.Drawing.Size(176, 21)
        Me.comboseverity.TabIndex = 5
        Me.comboseverity.ValueMember = "Severity"
        '
        'combotype
        '
        Me.combotype.DisplayMember = "Type"
        Me.combotype.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.combotype.Location = New System.Drawing.Point(8, 168)
        Me.combotype.Name = "combotype"
        Me.combotype.Size = New System.Drawing.Size(176, 21)
        Me.combotype.TabIndex = 6
        Me.combotype.ValueMember = "Type"
        '
        'comboplatform
        '
        Me.comboplatform.DisplayMember = "Platform"
        Me.comboplatform.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comboplatform.Location = New System.Drawing.Point(8, 208)
        Me.comboplatform.Name = "comboplatform"
        Me.comboplatform.Size = New System.Drawing.Size(176, 21)
        Me.comboplatform.TabIndex = 7
        Me.comboplatform.ValueMember = "Platform"
        '
        'combocomponent
        '
        Me.combocomponent.DisplayMember = "Component"
        Me.combocomponent.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.combocomponent.Location = New System.Drawing.Point(8, 248)
        Me.combocomponent.Name = "combocomponent"
        Me.combocomponent.Size = New System.Drawing.Size(176, 21)
        Me.combocomponent.TabIndex = 8
        Me.combocomponent.ValueMember = "Component"
        '
        'combophase
        '
        Me.combophase.DisplayMember = "Phase"
        Me.combophase.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.combophase.ItemHeight = 13
        Me.combophase.Location = New System.Drawing.Point(8, 288)
        Me.combophase.Name = "combophase"
        Me.combophase.Size = New System.Drawing.Size(176, 21)
        Me.combophase.TabIndex = 9
        Me.combophase.ValueMember = "Phase"
        '
        'ImageList1
        '
        Me.ImageList1.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.Filter = "RTF file|*.rtf"
        Me.OpenFileDialog1.Title = "Request Details Import"
        '
        'cmdcancel
        '
        Me.cmdcancel.Anchor = (System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right)
        Me.cmdcancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdcancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdcancel.Location = New System.Drawing.Point(600, 392)
        Me.cmdcancel.Name = "cmdcancel"
        Me.cmdcancel.Size = New System.Drawing.Size(75, 24)
        Me.cmdcancel.TabIndex = 3
        Me.cmdcancel.Text = "Cancel"
        '
        'cmdaccept
        '
        Me.cmdaccept.Anchor = (System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right)
        Me.cmdaccept.Enabled = False
        Me.cmdaccept.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdaccept.Location = New System.Drawing.Point(520, 392)
        Me.cmdaccept.Name = "cmdaccept"
        Me.cmdaccept.Size = New System.Drawing.Size(75, 24)
        Me.cmdaccept.TabIndex = 2
        Me.cmdaccept.Text = "Accept"
        '
        'cmdattach
        '
        Me.cmdattach.Anchor = (System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left)
        Me.cmdattach.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdattach.Location = New System.Drawing.Point(8, 352)
        Me.cmdattach.Name = "cmdattach"
        Me.cmdattach.Size = New System.Drawing.Size(75, 24)
        Me.cmdattach.TabIndex = 0
        Me.cmdattach.TabStop = False
        Me.cmdattach.Text = "Attach"
        '
        'Label1
        '
        Me.Label1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label1.ForeColor = System.Drawing.SystemColors.Control
        Me.Label1.Location = New System.Drawing.Point(8, 384)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(670, 2)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Label1"
        '
        'lbl2
        '
        Me.lbl2.BackColor = System.Drawing.Color.Transparent
        Me.lbl2.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl2.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.lbl2.Location = New System.Drawing.Point(32, 24)
        Me.lbl2.Name = "lbl2"
        Me.lbl2.Size = New System.Drawing.Size(552, 32)
        Me.lbl2.TabIndex = 1
        Me.lbl2.Text = "Create New Request"
        '
        'lbl1
        '
        Me.lbl1.BackColor = System.Drawing.Color.Transparent
        Me.lbl1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl1.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.lbl1.Location = New System.Drawing.Point(16, 8)
        Me.lbl1.Name = "lbl1"
        Me.lbl1.Size = New System.Drawing.Size(576, 16)
        Me.lbl1.TabIndex = 0
        Me.lbl1.Text = "Create New Request"
        '
        'description
        '
        Me.description.AutoSize = True
        Me.description.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.description.Location = New System.Drawing.Point(192, 112)
        Me.description.Name = "description"
        Me.description.Size = New System.Drawing.Size(60, 17)
        Me.description.TabIndex = 0
        Me.description.Text = "Description"
        '
        'ComboProject
        '
        Me.ComboProject.BackColor = System.Drawing.SystemColors.Window
        Me.ComboProject.DisplayMember = "Project"
        Me.ComboProject.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboProject.Location = New System.Drawing.Point(8, 88)
        Me.ComboProject.Name = "ComboProject"
        Me.ComboProject.Size = New System.Drawing.Size(176, 21)
        Me.ComboProject.TabIndex = 4
        Me.ComboProject.ValueMember = "Project"
        '
        'requestdescription
        '
        Me.requestdescription.AcceptsReturn = True
        Me.requestdescription.AcceptsTab = True
        Me.requestdescription.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.requestdescription.Cursor = System.Windows.Forms.Cursors.Default
        Me.requestdescription.Location = New System.Drawing.Point(192, 128)
        Me.requestdescription.Multiline = True
        Me.requestdescription.Name = "requestdescription"
        Me.requestdescription.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.requestdescription.Size = New System.Drawing.Size(488, 248)
        Me.requestdescription.TabIndex = 1
        Me.requestdescription.Text = ""
        '
        'cmdhelp
        '
        Me.cmdhelp.Anchor = (System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left)
        Me.cmdhelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdhelp.Location = New System.Drawing.Point(8, 392)
        Me.cmdhelp.Name = "cmdhelp"
        Me.cmdhelp.Size = New System.Drawing.Size(75, 24)
        Me.cmdhelp.TabIndex = 0
        Me.cmdhelp.TabStop = False
        Me.cmdhelp.Text = "Help"
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'Label2
        '
        Me.Label2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label2.ForeColor = System.Drawing.SystemColors.Control
        Me.Label2.Location = New System.Drawing.Point(0, 64)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(688, 3)
        Me.Label2.TabIndex = 12
        Me.Label2.Text = "Label2"
        '
        'cmdsetdefault
        '
        Me.cmdsetdefault.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdsetdefault.Location = New System.Drawing.Point(8, 320)
        Me.cmdsetdefault.Name = "cmdsetdefault"
        Me.cmdsetdefault.Size = New System.Drawing.Size(75, 24)
        Me.cmdsetdefault.TabIndex = 14
        Me.cmdsetdefault.TabStop = False
        Me.cmdsetdefault.Text = "Set Default"
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.Panel1.Controls.Add(Me.newrequesttitle)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.DockPadding.All = 10
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(688, 64)
        Me.Panel1.TabIndex = 15
        '
        'newrequesttitle
        '
        Me.newrequesttitle.Dock = System.Windows.Forms.DockStyle.Fill
        Me.newrequesttitle.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.newrequesttitle.Location = New System.Drawing.Point(10, 10)
        Me.newrequesttitle.Name = "newrequesttitle"
        Me.newrequesttitle.Size = New System.Drawing.Size(668, 44)
        Me.newrequesttitle.TabIndex = 1
        Me.newrequesttitle.Text = "Label4"
        '
        'StatusBar
        '
        Me.StatusBar.Location = New System.Drawing.Point(0, 423)
        Me.StatusBar.Name = "StatusBar"
        Me.StatusBar.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.stbUser, Me.stbRole, Me.stbDatabase, Me.StatusBarPanel1})
        Me.StatusBar.ShowPanels = True
        Me.StatusBar.Size = New System.Drawing.Size(688, 22)
        Me.StatusBar.TabIndex = 16
        '
        'stbUser
        '
        Me.stbUser.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Contents
        Me.stbUser.MinWidth = 100
        Me.stbUser.Text = "User:"
        '
        'stbRole
        '
        Me.stbRole.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Contents
        Me.stbRole.MinWidth = 100
        Me.stbRole.Text = "Role:"
        '
        'stbDatabase
        '
        Me.stbDatabase.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Contents
        Me.stbDatabase.MinWidth = 100
        Me.stbDatabase.Text = "Db:"
        '
        'StatusBarPanel1
        '
        Me.StatusBarPanel1.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Spring
        Me.StatusBarPanel1.Width = 372
        '
        'frmNewRequest
        '
        Me.AcceptButton = Me.cmdaccept
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 14)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.cmdcancel
        Me.ClientSize = New System.Drawing.Size(688, 445)
        Me.Controls.Add(Me.StatusBar)
        Me.Controls.Add(Me.requestdescription)
        Me.Controls.Add(Me.requesttitle)
        Me.Controls.Add(Me.title)
        Me.Controls.Add(Me.description)
        Me.Controls.Add(Me.cmdsetdefault)
        Me.Controls.Add(Me.cmdaccept)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.cmdhelp)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cmdattach)
        Me.Controls.Add(Me.cmdcancel)
        Me.Controls.Add(Me.combophase)
        Me.Controls.Add(Me.phase)
        Me.Controls.Add(Me.combocomponent)
        Me.Controls.Add(Me.component)
        Me.Controls.Add(Me.platform)
        Me.Controls.Add(Me.comboplatform)
        Me.Controls.Add(Me.combotype)
        Me.Controls.Add(Me.type)
        Me.Controls.Add(Me.severity)
        Me.Controls.Add(Me.comboseverity)
        Me.Controls.Add(Me.ComboProject)
        Me.Controls.Add(Me.project)
        Me.Controls.Add(Me.Panel1)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.HelpButton = True
        Me.hlpcmw.SetHelpKeyword(Me, "New Request Form")
        Me.hlpcmw.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.KeywordIndex)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmNewRequest"
        Me.hlpcmw.SetShowHelp(Me, True)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "New Request Details"
        Me.Panel1.ResumeLayout(False)
        CType(Me.stbUser, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.stbRole, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.stbDatabase, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents comboseverity As System.Windows.Forms.ComboBox
    Friend WithEvents combotype As System.Windows.Forms.ComboBox
    Friend WithEvents comboplatform As System.Windows.Forms.ComboBox
    Friend WithEvents combocomponent As System.Windows.Forms.ComboBox
    Friend WithEvents combophase As System.Windows.Forms.ComboBox
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ComboProject As System.Windows.Forms.ComboBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cmdcancel As System.Windows.Forms.Button
    Friend WithEvents cmdaccept As System.Windows.Forms.Button
    Friend WithEvents lbl2 As System.Windows.Forms.Label
    Friend WithEvents lbl1 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents cmdattach As System.Windows.Forms.Button
    Friend WithEvents cmdhelp As System.Windows.Forms.Button
    Friend WithEvents cmdsetdefault As System.Windows.Forms.Button
    Friend WithEvents newrequesttitle As System.Windows.Forms.Label
    Friend WithEvents title As System.Windows.Forms.Label
    Friend WithEvents phase As System.Windows.Forms.Label
    Friend WithEvents component As System.Windows.Forms.Label
    Friend WithEvents platform As System.Windows.Forms.Label
    Friend WithEvents type As System.Windows.Forms.Label
    Friend WithEvents severity As System.Windows.Forms.Label
    Friend WithEvents project As System.Windows.Forms.Label
    Friend WithEvents description As System.Windows.Forms.Label
    Friend WithEvents requesttitle As System.Windows.Forms.TextBox
    Friend WithEvents requestdescription As System.Windows.Forms.TextBox
    Friend WithEvents StatusBar As System.Windows.Forms.StatusBar
    Friend WithEvents stbDatabase As System.Windows.Forms.StatusBarPanel
    Friend WithEvents stbUser As System.Windows.Forms.StatusBarPanel
    Friend WithEvents stbRole As System.Windows.Forms.StatusBarPanel
    Friend WithEvents StatusBarPanel1 As System.Windows.Forms.StatusBarPanel
    Friend WithEvents hlpcmw As System.Windows.Forms.HelpProvider

End Class
