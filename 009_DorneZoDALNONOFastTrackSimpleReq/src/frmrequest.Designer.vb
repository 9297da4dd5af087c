Partial Class frmRequest
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    Friend WithEvents StatusBar1 As System.Windows.Forms.StatusBar
    Friend WithEvents lblType As System.Windows.Forms.Label
    Friend WithEvents lblProject As System.Windows.Forms.Label
    Friend WithEvents lblPlatform As System.Windows.Forms.Label
    Friend WithEvents lblComponent As System.Windows.Forms.Label
    Friend WithEvents lblPhase As System.Windows.Forms.Label
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents stbId As System.Windows.Forms.StatusBarPanel
    Friend WithEvents stbRaised As System.Windows.Forms.StatusBarPanel
    Friend WithEvents stbDate As System.Windows.Forms.StatusBarPanel
    Friend WithEvents ComboTargetRelease As System.Windows.Forms.ComboBox
    Friend WithEvents lblSeverity As System.Windows.Forms.Label
    Friend WithEvents cmdClose As System.Windows.Forms.Button
    Friend WithEvents cmdAttach As System.Windows.Forms.Button
    Friend WithEvents cmdHelp As System.Windows.Forms.Button
    Friend WithEvents ComboType As System.Windows.Forms.ComboBox
    Friend WithEvents txtTitle As System.Windows.Forms.TextBox
    Friend WithEvents ComboPlatform As System.Windows.Forms.ComboBox
    Friend WithEvents ComboComponent As System.Windows.Forms.ComboBox
    Friend WithEvents ComboPhase As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtAttach As System.Windows.Forms.TextBox
    Friend WithEvents cmdBrowse As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents ComboProject As System.Windows.Forms.ComboBox
    Friend WithEvents lbl_header_2 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents ComboSeverity As System.Windows.Forms.ComboBox
    Friend WithEvents StatusBarPanel1 As System.Windows.Forms.StatusBarPanel
    Friend WithEvents lblTargetRelease As System.Windows.Forms.Label
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents lblDescription As System.Windows.Forms.Label
    Friend WithEvents cmdAccept As System.Windows.Forms.Button
    Friend WithEvents ContextAdmin As System.Windows.Forms.ContextMenu
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem
    Friend WithEvents lblStatus As System.Windows.Forms.Label
    Friend WithEvents ComboStatus As System.Windows.Forms.ComboBox
    Friend WithEvents ComboAssignee As System.Windows.Forms.ComboBox
    Friend WithEvents lblAssignee As System.Windows.Forms.Label
    Friend WithEvents stbRole As System.Windows.Forms.StatusBarPanel
    Friend WithEvents cmdReject As System.Windows.Forms.Button
    Friend WithEvents cmdHold As System.Windows.Forms.Button
    Friend WithEvents txtdescription As System.Windows.Forms.TextBox
    Friend WithEvents dalnonoHelp As System.Windows.Forms.HelpProvider

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmRequest))
        Me.lblProject = New System.Windows.Forms.Label
        Me.lblType = New System.Windows.Forms.Label
        Me.lblPlatform = New System.Windows.Forms.Label
        Me.lblComponent = New System.Windows.Forms.Label
        Me.lblPhase = New System.Windows.Forms.Label
        Me.StatusBar1 = New System.Windows.Forms.StatusBar
        Me.stbId = New System.Windows.Forms.StatusBarPanel
        Me.stbRaised = New System.Windows.Forms.StatusBarPanel
        Me.stbDate = New System.Windows.Forms.StatusBarPanel
        Me.stbRole = New System.Windows.Forms.StatusBarPanel
        Me.StatusBarPanel1 = New System.Windows.Forms.StatusBarPanel
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider
        Me.lblTargetRelease = New System.Windows.Forms.Label
        Me.ComboType = New System.Windows.Forms.ComboBox
        Me.lblSeverity = New System.Windows.Forms.Label
        Me.ComboTargetRelease = New System.Windows.Forms.ComboBox
        Me.txtTitle = New System.Windows.Forms.TextBox
        Me.cmdClose = New System.Windows.Forms.Button
        Me.cmdAttach = New System.Windows.Forms.Button
        Me.cmdHelp = New System.Windows.Forms.Button
        Me.cmdAccept = New System.Windows.Forms.Button
        Me.lblTitle = New System.Windows.Forms.Label
        Me.lblDescription = New System.Windows.Forms.Label
        Me.lbl_header_2 = New System.Windows.Forms.Label
        Me.ComboPlatform = New System.Windows.Forms.ComboBox
        Me.ComboComponent = New System.Windows.Forms.ComboBox
        Me.ComboPhase = New System.Windows.Forms.ComboBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtAttach = New System.Windows.Forms.TextBox
        Me.cmdBrowse = New System.Windows.Forms.Button
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.ComboProject = New System.Windows.Forms.ComboBox
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.ComboAssignee = New System.Windows.Forms.ComboBox
        Me.lblAssignee = New System.Windows.Forms.Label
        Me.ComboStatus = New System.Windows.Forms.ComboBox
        Me.lblStatus = New System.Windows.Forms.Label
        Me.ComboSeverity = New System.Windows.Forms.ComboBox
        Me.ContextAdmin = New System.Windows.Forms.ContextMenu
        Me.MenuItem1 = New System.Windows.Forms.MenuItem
        Me.MenuItem2 = New System.Windows.Forms.MenuItem
        Me.MenuItem3 = New System.Windows.Forms.MenuItem
        Me.cmdReject = New System.Windows.Forms.Button
        Me.cmdHold = New System.Windows.Forms.Button
        Me.txtdescription = New System.Windows.Forms.TextBox
        Me.dalnonoHelp = New System.Windows.Forms.HelpProvider
        CType(Me.stbId, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.stbRaised, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.stbDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.stbRole, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblProject
        '
        Me.lblProject.AutoSize = True
        Me.lblProject.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblProject.Location = New System.Drawing.Point(8, 64)
        Me.lblProject.Name = "lblProject"
        Me.lblProject.Size = New System.Drawing.Size(39, 17)
        Me.lblProject.TabIndex = 2
        Me.lblProject.Text = "Project"
        '
        'lblType
        '
        Me.lblType.AutoSize = True
        Me.lblType.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblType.Location = New System.Drawing.Point(8, 104)
        Me.lblType.Name = "lblType"
        Me.lblType.Size = New System.Drawing.Size(29, 17)
        Me.lblType.TabIndex = 5
        Me.lblType.Text = "Type"
        '
        'lblPlatform
        '
        Me.lblPlatform.AutoSize = True
        Me.lblPlatform.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblPlatform.Location = New System.Drawing.Point(8, 224)
        Me.lblPlatform.Name = "lblPlatform"
        Me.lblPlatform.Size = New System.Drawing.Size(50, 17)
        Me.lblPlatform.TabIndex = 6
        Me.lblPlatform.Text = "Platform:"
        '
        'lblComponent
        '
        Me.lblComponent.AutoSize = True
        Me.lblComponent.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblComponent.Location = New System.Drawing.Point(8, 264)
        Me.lblComponent.Name = "lblComponent"
        Me.lblComponent.Size = New System.Drawing.Size(61, 17)
        Me.lblComponent.TabIndex = 13
        Me.lblComponent.Text = "Component"
        '
        'lblPhase
        '
        Me.lblPhase.AutoSize = True
        Me.lblPhase.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblPhase.Location = New System.Drawing.Point(8, 304)
        Me.lblPhase.Name = "lblPhase"
        Me.lblPhase.Size = New System.Drawing.Size(34, 17)
        Me.lblPhase.TabIndex = 14
        Me.lblPhase.Text = "Phase"
        '
        'StatusBar1
        '
        Me.StatusBar1.Location = New System.Drawing.Point(0, 542)
        Me.StatusBar1.Name = "StatusBar1"
        Me.StatusBar1.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.stbId, Me.stbRaised, Me.stbDate, Me.stbRole, Me.StatusBarPanel1})
        Me.StatusBar1.ShowPanels = True
        Me.StatusBar1.Size = New System.Drawing.Size(624, 24)
        Me.StatusBar1.TabIndex = 24
        Me.StatusBar1.Text = "StatusBar1"
        '
        'stbId
        '
        Me.stbId.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Contents
        Me.stbId.MinWidth = 60
        Me.stbId.Text = "ID:"
        Me.stbId.ToolTipText = "Request Number"
        Me.stbId.Width = 60
        '
        'stbRaised
        '
        Me.stbRaised.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Contents
        Me.stbRaised.MinWidth = 100
        Me.stbRaised.Text = "Initiator:"
        Me.stbRaised.ToolTipText = "Raised by"
        '
        'stbDate
        '
        Me.stbDate.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Contents
        Me.stbDate.MinWidth = 100
        Me.stbDate.Text = "Date:"
        Me.stbDate.ToolTipText = "Raised Date"
        '
        'stbRole
        '
        Me.stbRole.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Contents
        Me.stbRole.MinWidth = 100
        Me.stbRole.Text = "Role:"
        Me.stbRole.ToolTipText = "Role"
        '
        'StatusBarPanel1
        '
        Me.StatusBarPanel1.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Spring
        Me.StatusBarPanel1.Width = 248
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.Filter = "RTF file|*.rtf"
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        Me.ErrorProvider1.DataMember = ""
        '
        'lblTargetRelease
        '
        Me.lblTargetRelease.AutoSize = True
        Me.lblTargetRelease.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblTargetRelease.Location = New System.Drawing.Point(8, 384)
        Me.lblTargetRelease.Name = "lblTargetRelease"
        Me.lblTargetRelease.Size = New System.Drawing.Size(79, 17)
        Me.lblTargetRelease.TabIndex = 64
        Me.lblTargetRelease.Text = "Target Release"
        '
        'ComboType
        '
        Me.ComboType.Location = New System.Drawing.Point(8, 120)
        Me.ComboType.Name = "ComboType"
        Me.ComboType.Size = New System.Drawing.Size(168, 21)
        Me.ComboType.TabIndex = 5
        '
        'lblSeverity
        '
        Me.lblSeverity.AutoSize = True
        Me.lblSeverity.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblSeverity.Location = New System.Drawing.Point(8, 344)
        Me.lblSeverity.Name = "lblSeverity"
        Me.lblSeverity.Size = New System.Drawing.Size(44, 17)
        Me.lblSeverity.TabIndex = 58
        Me.lblSeverity.Text = "Severity"
        '
        'ComboTargetRelease
        '
        Me.ComboTargetRelease.Location = New System.Drawing.Point(8, 400)
        Me.ComboTargetRelease.Name = "ComboTargetRelease"
        Me.ComboTargetRelease.Size = New System.Drawing.Size(168, 21)
        Me.ComboTargetRelease.TabIndex = 12
        '
        'txtTitle
        '
        Me.txtTitle.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTitle.Location = New System.Drawing.Point(184, 80)
        Me.txtTitle.Name = "txtTitle"
        Me.txtTitle.Size = New System.Drawing.Size(432, 21)
        Me.txtTitle.TabIndex = 0
        Me.txtTitle.Text = ""
        '
        'cmdClose
        '
        Me.cmdClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdClose.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdClose.Location = New System.Drawing.Point(552, 512)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(62, 24)
        Me.cmdClose.TabIndex = 3
        Me.cmdClose.Text = "Cancel"
        '
        'cmdAttach
        '
        Me.cmdAttach.Enabled = False
        Me.cmdAttach.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdAttach.Location = New System.Drawing.Point(8, 472)
        Me.cmdAttach.Name = "cmdAttach"
        Me.cmdAttach.Size = New System.Drawing.Size(62, 24)
        Me.cmdAttach.TabIndex = 59
        Me.cmdAttach.TabStop = False
        Me.cmdAttach.Text = "Attach"
        '
        'cmdHelp
        '
        Me.cmdHelp.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdHelp.Location = New System.Drawing.Point(8, 512)
        Me.cmdHelp.Name = "cmdHelp"
        Me.cmdHelp.Size = New System.Drawing.Size(62, 24)
        Me.cmdHelp.TabIndex = 6
        Me.cmdHelp.TabStop = False
        Me.cmdHelp.Text = "Help"
        '
        'cmdAccept
        '
        Me.cmdAccept.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdAccept.Enabled = False
        Me.cmdAccept.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdAccept.Location = New System.Drawing.Point(488, 512)
        Me.cmdAccept.Name = "cmdAccept"
        Me.cmdAccept.Size = New System.Drawing.Size(62, 24)
        Me.cmdAccept.TabIndex = 2
        Me.cmdAccept.Text = "Accept"
        '
        'lblTitle
        '
        Me.lblTitle.AutoSize = True
        Me.lblTitle.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblTitle.Location = New System.Drawing.Point(184, 64)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(26, 17)
        Me.lblTitle.TabIndex = 63
        Me.lblTitle.Text = "Title"
        '
        'lblDescription
        '
        Me.lblDescription.AutoSize = True
        Me.lblDescription.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblDescription.Location = New System.Drawing.Point(184, 104)
        Me.lblDescription.Name = "lblDescription"
        Me.lblDescription.Size = New System.Drawing.Size(55, 17)
        Me.lblDescription.TabIndex = 64
        Me.lblDescription.Text = "Decription"
        '
        'lbl_header_2
        '
        Me.lbl_header_2.BackColor = System.Drawing.Color.Transparent
        Me.lbl_header_2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl_header_2.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.lbl_header_2.Location = New System.Drawing.Point(10, 10)
        Me.lbl_header_2.Name = "lbl_header_2"
        Me.lbl_header_2.Size = New System.Drawing.Size(604, 36)
        Me.lbl_header_2.TabIndex = 81
        Me.lbl_header_2.Text = "Label9"
        '
        'ComboPlatform
        '
        Me.ComboPlatform.Location = New System.Drawing.Point(8, 240)
        Me.ComboPlatform.Name = "ComboPlatform"
        Me.ComboPlatform.Size = New System.Drawing.Size(168, 21)
        Me.ComboPlatform.TabIndex = 8
        '
        'ComboComponent
        '
        Me.ComboComponent.Location = New System.Drawing.Point(8, 280)
        Me.ComboComponent.Name = "ComboComponent"
        Me.ComboComponent.Size = New System.Drawing.Size(168, 21)
        Me.ComboComponent.TabIndex = 9
        '
        'ComboPhase
        '
        Me.ComboPhase.Location = New System.Drawing.Point(8, 320)
        Me.ComboPhase.Name = "ComboPhase"
        Me.ComboPhase.Size = New System.Drawing.Size(168, 21)
        Me.ComboPhase.TabIndex = 10
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label1.Location = New System.Drawing.Point(8, 424)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(67, 17)
        Me.Label1.TabIndex = 71
        Me.Label1.Text = "Attachments"
        '
        'txtAttach
        '
        Me.txtAttach.Location = New System.Drawing.Point(8, 440)
        Me.txtAttach.Name = "txtAttach"
        Me.txtAttach.ReadOnly = True
        Me.txtAttach.Size = New System.Drawing.Size(128, 21)
        Me.txtAttach.TabIndex = 72
        Me.txtAttach.Text = ""
        '
        'cmdBrowse
        '
        Me.cmdBrowse.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdBrowse.Location = New System.Drawing.Point(144, 440)
        Me.cmdBrowse.Name = "cmdBrowse"
        Me.cmdBrowse.Size = New System.Drawing.Size(32, 23)
        Me.cmdBrowse.TabIndex = 73
        Me.cmdBrowse.TabStop = False
        Me.cmdBrowse.Text = "..."
        '
        'Label3
        '
        Me.Label3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label3.ForeColor = System.Drawing.SystemColors.Control
        Me.Label3.Location = New System.Drawing.Point(8, 504)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(608, 2)
        Me.Label3.TabIndex = 74
        '
        'Label6
        '
        Me.Label6.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label6.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label6.ForeColor = System.Drawing.SystemColors.Control
        Me.Label6.Location = New System.Drawing.Point(0, 56)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(624, 3)
        Me.Label6.TabIndex = 75
        '
        'ComboProject
        '
        Me.ComboProject.Location = New System.Drawing.Point(8, 80)
        Me.ComboProject.Name = "ComboProject"
        Me.ComboProject.Size = New System.Drawing.Size(168, 21)
        Me.ComboProject.TabIndex = 4
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.Panel1.Controls.Add(Me.lbl_header_2)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.DockPadding.All = 10
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(624, 56)
        Me.Panel1.TabIndex = 80
        '
        'ComboAssignee
        '
        Me.ComboAssignee.Location = New System.Drawing.Point(8, 200)
        Me.ComboAssignee.Name = "ComboAssignee"
        Me.ComboAssignee.Size = New System.Drawing.Size(168, 21)
        Me.ComboAssignee.TabIndex = 7
        '
        'lblAssignee
        '
        Me.lblAssignee.AutoSize = True
        Me.lblAssignee.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblAssignee.Location = New System.Drawing.Point(8, 184)
        Me.lblAssignee.Name = "lblAssignee"
        Me.lblAssignee.Size = New System.Drawing.Size(48, 17)
        Me.lblAssignee.TabIndex = 83
        Me.lblAssignee.Text = "Assignee"
        '
        'ComboStatus
        '
        Me.ComboStatus.Location = New System.Drawing.Point(8, 160)
        Me.ComboStatus.Name = "ComboStatus"
        Me.ComboStatus.Size = New System.Drawing.Size(168, 21)
        Me.ComboStatus.TabIndex = 6
        '
        'lblStatus
        '
        Me.lblStatus.AutoSize = True
        Me.lblStatus.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblStatus.Location = New System.Drawing.Point(8, 144)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(35, 17)
        Me.lblStatus.TabIndex = 81
        Me.lblStatus.Text = "Status"
        '
        'ComboSeverity
        '
        Me.ComboSeverity.Location = New System.Drawing.Point(8, 360)
        Me.ComboSeverity.Name = "ComboSeverity"
        Me.ComboSeverity.Size = New System.Drawing.Size(168, 21)
        Me.ComboSeverity.TabIndex = 11
        '
        'ContextAdmin
        '
        Me.ContextAdmin.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem1, Me.MenuItem2, Me.MenuItem3})
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 0
        Me.MenuItem1.Text = "Hold"
        '
        'MenuItem2
        '
        Me.MenuItem2.Index = 1
        Me.MenuItem2.Text = "Reject"
        '
        'MenuItem3
        '
        Me.MenuItem3.Index = 2
        Me.MenuItem3.Text = "Regress"
        '
        'cmdReject
        '
        Me.cmdReject.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdReject.Enabled = False
        Me.cmdReject.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdReject.Location = New System.Drawing.Point(184, 512)
        Me.cmdReject.Name = "cmdReject"
        Me.cmdReject.Size = New System.Drawing.Size(62, 24)
        Me.cmdReject.TabIndex = 84
        Me.cmdReject.Text = "Reject"
        '
        'cmdHold
        '
        Me.cmdHold.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdHold.Enabled = False
        Me.cmdHold.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdHold.Location = New System.Drawing.Point(120, 512)
        Me.cmdHold.Name = "cmdHold"
        Me.cmdHold.Size = New System.Drawing.Size(62, 24)
        Me.cmdHold.TabIndex = 85
        Me.cmdHold.Text = "Hold"
        '
        'txtdescription
        '
        Me.txtdescription.AcceptsReturn = True
        Me.txtdescription.AcceptsTab = True
        Me.txtdescription.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtdescription.Location = New System.Drawing.Point(184, 120)
        Me.txtdescription.Multiline = True
        Me.txtdescription.Name = "txtdescription"
        Me.txtdescription.Size = New System.Drawing.Size(432, 376)
        Me.txtdescription.TabIndex = 86
        Me.txtdescription.Text = ""
        '
        'frmRequest
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 14)
        Me.ClientSize = New System.Drawing.Size(624, 566)
        Me.Controls.Add(Me.txtdescription)
        Me.Controls.Add(Me.cmdHold)
        Me.Controls.Add(Me.cmdReject)
        Me.Controls.Add(Me.ComboSeverity)
        Me.Controls.Add(Me.ComboProject)
        Me.Controls.Add(Me.ComboType)
        Me.Controls.Add(Me.ComboStatus)
        Me.Controls.Add(Me.ComboAssignee)
        Me.Controls.Add(Me.ComboPlatform)
        Me.Controls.Add(Me.ComboComponent)
        Me.Controls.Add(Me.ComboPhase)
        Me.Controls.Add(Me.ComboTargetRelease)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.StatusBar1)
        Me.Controls.Add(Me.txtTitle)
        Me.Controls.Add(Me.lblDescription)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.lblType)
        Me.Controls.Add(Me.lblProject)
        Me.Controls.Add(Me.lblStatus)
        Me.Controls.Add(Me.lblAssignee)
        Me.Controls.Add(Me.lblPlatform)
        Me.Controls.Add(Me.lblComponent)
        Me.Controls.Add(Me.lblPhase)
        Me.Controls.Add(Me.txtAttach)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lblTargetRelease)
        Me.Controls.Add(Me.lblSeverity)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.cmdAccept)
        Me.Controls.Add(Me.cmdHelp)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.cmdBrowse)
        Me.Controls.Add(Me.cmdAttach)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dalnonoHelp.SetHelpKeyword(Me, "Simple Request Form")
        Me.dalnonoHelp.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.KeywordIndex)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmRequest"
        Me.dalnonoHelp.SetShowHelp(Me, True)
        Me.Text = "Title:"
        CType(Me.stbId, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.stbRaised, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.stbDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.stbRole, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
