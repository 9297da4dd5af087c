<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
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
    Friend WithEvents stbDate As System.Windows.Forms.StatusBarPanel
    Friend WithEvents stbAutoAssign As System.Windows.Forms.StatusBarPanel
    Friend WithEvents stbAutoPrompt As System.Windows.Forms.StatusBarPanel
    Friend WithEvents lblSeverity As System.Windows.Forms.Label
    Friend WithEvents cmdClose As System.Windows.Forms.Button
    Friend WithEvents cmdProgress As System.Windows.Forms.Button
    Friend WithEvents cmdAssign As System.Windows.Forms.Button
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
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtID As System.Windows.Forms.TextBox
    Friend WithEvents cmdGoto As System.Windows.Forms.Button
    Friend WithEvents ComboProject As System.Windows.Forms.ComboBox
    Friend WithEvents lbl_header_2 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents txtDescription As System.Windows.Forms.TextBox
    Friend WithEvents ComboSeverity As System.Windows.Forms.ComboBox
    Friend WithEvents StatusBarPanel1 As System.Windows.Forms.StatusBarPanel
    Friend WithEvents cmdPrevious As System.Windows.Forms.Button
    Friend WithEvents cmdnext As System.Windows.Forms.Button
    Friend WithEvents lblTargetRelease As System.Windows.Forms.Label
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents lblDescription As System.Windows.Forms.Label
    Friend WithEvents cmdReject As System.Windows.Forms.Button
    Friend WithEvents cmdHold As System.Windows.Forms.Button
    Friend WithEvents cmdAccept As System.Windows.Forms.Button
    Friend WithEvents ContextAdmin As System.Windows.Forms.ContextMenu
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem
    Friend WithEvents HLPCMW As System.Windows.Forms.HelpProvider
    Friend WithEvents cmdRegress As System.Windows.Forms.Button
    Friend WithEvents ComboTargetRelease As System.Windows.Forms.ComboBox
    Friend WithEvents stbId As System.Windows.Forms.StatusBarPanel
    Friend WithEvents stbInitiator As System.Windows.Forms.StatusBarPanel
    Friend WithEvents stbCurrentStatus As System.Windows.Forms.StatusBarPanel
    Friend WithEvents stbAssignee As System.Windows.Forms.StatusBarPanel
    Friend WithEvents stbNextStatus As System.Windows.Forms.StatusBarPanel

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmRequest))
        Me.lblProject = New System.Windows.Forms.Label
        Me.lblType = New System.Windows.Forms.Label
        Me.lblPlatform = New System.Windows.Forms.Label
        Me.lblComponent = New System.Windows.Forms.Label
        Me.lblPhase = New System.Windows.Forms.Label
        Me.StatusBar1 = New System.Windows.Forms.StatusBar
        Me.stbId = New System.Windows.Forms.StatusBarPanel
        Me.stbInitiator = New System.Windows.Forms.StatusBarPanel
        Me.stbDate = New System.Windows.Forms.StatusBarPanel
        Me.stbCurrentStatus = New System.Windows.Forms.StatusBarPanel
        Me.stbAssignee = New System.Windows.Forms.StatusBarPanel
        Me.stbNextStatus = New System.Windows.Forms.StatusBarPanel
        Me.stbAutoAssign = New System.Windows.Forms.StatusBarPanel
        Me.stbAutoPrompt = New System.Windows.Forms.StatusBarPanel
        Me.StatusBarPanel1 = New System.Windows.Forms.StatusBarPanel
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider
        Me.txtDescription = New System.Windows.Forms.TextBox
        Me.lblTargetRelease = New System.Windows.Forms.Label
        Me.ComboType = New System.Windows.Forms.ComboBox
        Me.lblSeverity = New System.Windows.Forms.Label
        Me.txtTitle = New System.Windows.Forms.TextBox
        Me.cmdClose = New System.Windows.Forms.Button
        Me.cmdProgress = New System.Windows.Forms.Button
        Me.cmdAssign = New System.Windows.Forms.Button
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
        Me.Label7 = New System.Windows.Forms.Label
        Me.txtID = New System.Windows.Forms.TextBox
        Me.cmdGoto = New System.Windows.Forms.Button
        Me.ComboProject = New System.Windows.Forms.ComboBox
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.ComboSeverity = New System.Windows.Forms.ComboBox
        Me.ComboTargetRelease = New System.Windows.Forms.ComboBox
        Me.cmdPrevious = New System.Windows.Forms.Button
        Me.cmdnext = New System.Windows.Forms.Button
        Me.cmdReject = New System.Windows.Forms.Button
        Me.cmdHold = New System.Windows.Forms.Button
        Me.ContextAdmin = New System.Windows.Forms.ContextMenu
        Me.MenuItem1 = New System.Windows.Forms.MenuItem
        Me.MenuItem2 = New System.Windows.Forms.MenuItem
        Me.MenuItem3 = New System.Windows.Forms.MenuItem
        Me.HLPCMW = New System.Windows.Forms.HelpProvider
        Me.cmdRegress = New System.Windows.Forms.Button
        CType(Me.stbId, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.stbInitiator, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.stbDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.stbCurrentStatus, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.stbAssignee, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.stbNextStatus, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.stbAutoAssign, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.stbAutoPrompt, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblProject
        '
        Me.lblProject.AutoSize = True
        Me.lblProject.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblProject.Location = New System.Drawing.Point(8, 8)
        Me.lblProject.Name = "lblProject"
        Me.lblProject.Size = New System.Drawing.Size(39, 17)
        Me.lblProject.TabIndex = 2
        Me.lblProject.Text = "Project"
        '
        'lblType
        '
        Me.lblType.AutoSize = True
        Me.lblType.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblType.Location = New System.Drawing.Point(8, 48)
        Me.lblType.Name = "lblType"
        Me.lblType.Size = New System.Drawing.Size(29, 17)
        Me.lblType.TabIndex = 5
        Me.lblType.Text = "Type"
        '
        'lblPlatform
        '
        Me.lblPlatform.AutoSize = True
        Me.lblPlatform.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblPlatform.Location = New System.Drawing.Point(8, 88)
        Me.lblPlatform.Name = "lblPlatform"
        Me.lblPlatform.Size = New System.Drawing.Size(50, 17)
        Me.lblPlatform.TabIndex = 6
        Me.lblPlatform.Text = "Platform:"
        '
        'lblComponent
        '
        Me.lblComponent.AutoSize = True
        Me.lblComponent.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblComponent.Location = New System.Drawing.Point(8, 128)
        Me.lblComponent.Name = "lblComponent"
        Me.lblComponent.Size = New System.Drawing.Size(61, 17)
        Me.lblComponent.TabIndex = 13
        Me.lblComponent.Text = "Component"
        '
        'lblPhase
        '
        Me.lblPhase.AutoSize = True
        Me.lblPhase.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblPhase.Location = New System.Drawing.Point(8, 168)
        Me.lblPhase.Name = "lblPhase"
        Me.lblPhase.Size = New System.Drawing.Size(34, 17)
        Me.lblPhase.TabIndex = 14
        Me.lblPhase.Text = "Phase"
        '
        'StatusBar1
        '
        Me.StatusBar1.Location = New System.Drawing.Point(0, 550)
        Me.StatusBar1.Name = "StatusBar1"
        Me.StatusBar1.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.stbId, Me.stbInitiator, Me.stbDate, Me.stbCurrentStatus, Me.stbAssignee, Me.stbNextStatus, Me.stbAutoAssign, Me.stbAutoPrompt, Me.StatusBarPanel1})
        Me.StatusBar1.ShowPanels = True
        Me.StatusBar1.Size = New System.Drawing.Size(680, 24)
        Me.StatusBar1.TabIndex = 24
        Me.StatusBar1.Text = "StatusBar1"
        '
        'stbId
        '
        Me.stbId.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Contents
        Me.stbId.MinWidth = 45
        Me.stbId.Text = "ID:"
        Me.stbId.ToolTipText = "Request Number"
        Me.stbId.Width = 45
        '
        'stbInitiator
        '
        Me.stbInitiator.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Contents
        Me.stbInitiator.MinWidth = 75
        Me.stbInitiator.Text = "Initiator:"
        Me.stbInitiator.ToolTipText = "Raised by"
        Me.stbInitiator.Width = 75
        '
        'stbDate
        '
        Me.stbDate.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Contents
        Me.stbDate.MinWidth = 72
        Me.stbDate.Text = "Raised:"
        Me.stbDate.ToolTipText = "Raised Date"
        Me.stbDate.Width = 72
        '
        'stbCurrentStatus
        '
        Me.stbCurrentStatus.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Contents
        Me.stbCurrentStatus.MinWidth = 60
        Me.stbCurrentStatus.Text = "Status:"
        Me.stbCurrentStatus.ToolTipText = "Current Status"
        Me.stbCurrentStatus.Width = 60
        '
        'stbAssignee
        '
        Me.stbAssignee.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Contents
        Me.stbAssignee.MinWidth = 60
        Me.stbAssignee.Text = "Assignee:"
        Me.stbAssignee.ToolTipText = "Current Assignee"
        Me.stbAssignee.Width = 62
        '
        'stbNextStatus
        '
        Me.stbNextStatus.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Contents
        Me.stbNextStatus.MinWidth = 60
        Me.stbNextStatus.Text = "Next State:"
        Me.stbNextStatus.ToolTipText = "Next Status"
        Me.stbNextStatus.Width = 70
        '
        'stbAutoAssign
        '
        Me.stbAutoAssign.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Contents
        Me.stbAutoAssign.MinWidth = 60
        Me.stbAutoAssign.Text = "Auto Assign:"
        Me.stbAutoAssign.ToolTipText = "Next Assignee"
        Me.stbAutoAssign.Width = 77
        '
        'stbAutoPrompt
        '
        Me.stbAutoPrompt.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Contents
        Me.stbAutoPrompt.MinWidth = 60
        Me.stbAutoPrompt.Text = "Auto Prompt:"
        Me.stbAutoPrompt.Width = 81
        '
        'StatusBarPanel1
        '
        Me.StatusBarPanel1.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Spring
        Me.StatusBarPanel1.Width = 122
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
        'txtDescription
        '
        Me.txtDescription.AcceptsTab = True
        Me.txtDescription.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDescription.Cursor = System.Windows.Forms.Cursors.Hand
        Me.txtDescription.Location = New System.Drawing.Point(208, 120)
        Me.txtDescription.Multiline = True
        Me.txtDescription.Name = "txtDescription"
        Me.txtDescription.ReadOnly = True
        Me.txtDescription.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtDescription.Size = New System.Drawing.Size(464, 385)
        Me.txtDescription.TabIndex = 3
        Me.txtDescription.TabStop = False
        Me.txtDescription.Text = ""
        '
        'lblTargetRelease
        '
        Me.lblTargetRelease.AutoSize = True
        Me.lblTargetRelease.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblTargetRelease.Location = New System.Drawing.Point(8, 248)
        Me.lblTargetRelease.Name = "lblTargetRelease"
        Me.lblTargetRelease.Size = New System.Drawing.Size(79, 17)
        Me.lblTargetRelease.TabIndex = 64
        Me.lblTargetRelease.Text = "Target Release"
        '
        'ComboType
        '
        Me.ComboType.Enabled = False
        Me.ComboType.Location = New System.Drawing.Point(8, 64)
        Me.ComboType.Name = "ComboType"
        Me.ComboType.Size = New System.Drawing.Size(168, 21)
        Me.ComboType.TabIndex = 8
        '
        'lblSeverity
        '
        Me.lblSeverity.AutoSize = True
        Me.lblSeverity.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblSeverity.Location = New System.Drawing.Point(8, 208)
        Me.lblSeverity.Name = "lblSeverity"
        Me.lblSeverity.Size = New System.Drawing.Size(44, 17)
        Me.lblSeverity.TabIndex = 58
        Me.lblSeverity.Text = "Severity"
        '
        'txtTitle
        '
        Me.txtTitle.Anchor = CType(((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Top) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTitle.Location = New System.Drawing.Point(208, 80)
        Me.txtTitle.Name = "txtTitle"
        Me.txtTitle.ReadOnly = True
        Me.txtTitle.Size = New System.Drawing.Size(464, 21)
        Me.txtTitle.TabIndex = 2
        Me.txtTitle.Text = ""
        '
        'cmdClose
        '
        Me.cmdClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdClose.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdClose.Location = New System.Drawing.Point(608, 520)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(62, 24)
        Me.cmdClose.TabIndex = 5
        Me.cmdClose.Text = "Cancel"
        '
        'cmdProgress
        '
        Me.cmdProgress.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdProgress.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdProgress.Location = New System.Drawing.Point(464, 520)
        Me.cmdProgress.Name = "cmdProgress"
        Me.cmdProgress.Size = New System.Drawing.Size(62, 24)
        Me.cmdProgress.TabIndex = 3
        Me.cmdProgress.Text = "Progress"
        '
        'cmdAssign
        '
        Me.cmdAssign.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdAssign.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdAssign.Location = New System.Drawing.Point(400, 520)
        Me.cmdAssign.Name = "cmdAssign"
        Me.cmdAssign.Size = New System.Drawing.Size(62, 24)
        Me.cmdAssign.TabIndex = 57
        Me.cmdAssign.TabStop = False
        Me.cmdAssign.Text = "Assign"
        '
        'cmdAttach
        '
        Me.cmdAttach.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdAttach.Location = New System.Drawing.Point(8, 336)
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
        Me.cmdHelp.Location = New System.Drawing.Point(16, 520)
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
        Me.cmdAccept.Location = New System.Drawing.Point(544, 520)
        Me.cmdAccept.Name = "cmdAccept"
        Me.cmdAccept.Size = New System.Drawing.Size(62, 24)
        Me.cmdAccept.TabIndex = 4
        Me.cmdAccept.Text = "Accept"
        '
        'lblTitle
        '
        Me.lblTitle.AutoSize = True
        Me.lblTitle.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblTitle.Location = New System.Drawing.Point(208, 64)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(26, 17)
        Me.lblTitle.TabIndex = 63
        Me.lblTitle.Text = "Title"
        '
        'lblDescription
        '
        Me.lblDescription.AutoSize = True
        Me.lblDescription.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblDescription.Location = New System.Drawing.Point(208, 104)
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
        Me.lbl_header_2.Size = New System.Drawing.Size(660, 36)
        Me.lbl_header_2.TabIndex = 81
        Me.lbl_header_2.Text = "Label9"
        '
        'ComboPlatform
        '
        Me.ComboPlatform.Location = New System.Drawing.Point(8, 104)
        Me.ComboPlatform.Name = "ComboPlatform"
        Me.ComboPlatform.Size = New System.Drawing.Size(168, 21)
        Me.ComboPlatform.TabIndex = 9
        '
        'ComboComponent
        '
        Me.ComboComponent.Location = New System.Drawing.Point(8, 144)
        Me.ComboComponent.Name = "ComboComponent"
        Me.ComboComponent.Size = New System.Drawing.Size(168, 21)
        Me.ComboComponent.TabIndex = 10
        '
        'ComboPhase
        '
        Me.ComboPhase.Location = New System.Drawing.Point(8, 184)
        Me.ComboPhase.Name = "ComboPhase"
        Me.ComboPhase.Size = New System.Drawing.Size(168, 21)
        Me.ComboPhase.TabIndex = 11
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label1.Location = New System.Drawing.Point(8, 288)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(67, 17)
        Me.Label1.TabIndex = 71
        Me.Label1.Text = "Attachments"
        '
        'txtAttach
        '
        Me.txtAttach.Location = New System.Drawing.Point(8, 304)
        Me.txtAttach.Name = "txtAttach"
        Me.txtAttach.ReadOnly = True
        Me.txtAttach.Size = New System.Drawing.Size(128, 21)
        Me.txtAttach.TabIndex = 72
        Me.txtAttach.TabStop = False
        Me.txtAttach.Text = ""
        '
        'cmdBrowse
        '
        Me.cmdBrowse.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdBrowse.Location = New System.Drawing.Point(144, 304)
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
        Me.Label3.Location = New System.Drawing.Point(8, 513)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(664, 2)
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
        Me.Label6.Size = New System.Drawing.Size(680, 3)
        Me.Label6.TabIndex = 75
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label7.Location = New System.Drawing.Point(8, 64)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(16, 17)
        Me.Label7.TabIndex = 76
        Me.Label7.Text = "ID"
        '
        'txtID
        '
        Me.txtID.CausesValidation = False
        Me.txtID.Location = New System.Drawing.Point(8, 80)
        Me.txtID.Name = "txtID"
        Me.txtID.Size = New System.Drawing.Size(96, 21)
        Me.txtID.TabIndex = 0
        Me.txtID.Text = ""
        '
        'cmdGoto
        '
        Me.cmdGoto.Enabled = False
        Me.cmdGoto.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdGoto.Location = New System.Drawing.Point(136, 80)
        Me.cmdGoto.Name = "cmdGoto"
        Me.cmdGoto.Size = New System.Drawing.Size(40, 23)
        Me.cmdGoto.TabIndex = 1
        Me.cmdGoto.Text = "Goto"
        '
        'ComboProject
        '
        Me.ComboProject.Enabled = False
        Me.ComboProject.Location = New System.Drawing.Point(8, 24)
        Me.ComboProject.Name = "ComboProject"
        Me.ComboProject.Size = New System.Drawing.Size(168, 21)
        Me.ComboProject.TabIndex = 7
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.Panel1.Controls.Add(Me.lbl_header_2)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.DockPadding.All = 10
        Me.HLPCMW.SetHelpKeyword(Me.Panel1, "Workflow Request Form")
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.HLPCMW.SetShowHelp(Me.Panel1, True)
        Me.Panel1.Size = New System.Drawing.Size(680, 56)
        Me.Panel1.TabIndex = 80
        '
        'TabControl1
        '
        Me.TabControl1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Location = New System.Drawing.Point(8, 112)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(192, 393)
        Me.TabControl1.TabIndex = 81
        Me.TabControl1.TabStop = False
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.ComboSeverity)
        Me.TabPage1.Controls.Add(Me.ComboTargetRelease)
        Me.TabPage1.Controls.Add(Me.ComboPlatform)
        Me.TabPage1.Controls.Add(Me.txtAttach)
        Me.TabPage1.Controls.Add(Me.cmdBrowse)
        Me.TabPage1.Controls.Add(Me.Label1)
        Me.TabPage1.Controls.Add(Me.lblTargetRelease)
        Me.TabPage1.Controls.Add(Me.ComboProject)
        Me.TabPage1.Controls.Add(Me.lblProject)
        Me.TabPage1.Controls.Add(Me.lblSeverity)
        Me.TabPage1.Controls.Add(Me.ComboType)
        Me.TabPage1.Controls.Add(Me.ComboComponent)
        Me.TabPage1.Controls.Add(Me.lblType)
        Me.TabPage1.Controls.Add(Me.lblPlatform)
        Me.TabPage1.Controls.Add(Me.lblComponent)
        Me.TabPage1.Controls.Add(Me.ComboPhase)
        Me.TabPage1.Controls.Add(Me.cmdAttach)
        Me.TabPage1.Controls.Add(Me.lblPhase)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(184, 367)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Attributes"
        '
        'ComboSeverity
        '
        Me.ComboSeverity.Location = New System.Drawing.Point(8, 224)
        Me.ComboSeverity.Name = "ComboSeverity"
        Me.ComboSeverity.Size = New System.Drawing.Size(168, 21)
        Me.ComboSeverity.TabIndex = 12
        '
        'ComboTargetRelease
        '
        Me.ComboTargetRelease.Location = New System.Drawing.Point(8, 264)
        Me.ComboTargetRelease.Name = "ComboTargetRelease"
        Me.ComboTargetRelease.Size = New System.Drawing.Size(168, 21)
        Me.ComboTargetRelease.TabIndex = 74
        '
        'cmdPrevious
        '
        Me.cmdPrevious.Enabled = False
        Me.cmdPrevious.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdPrevious.Location = New System.Drawing.Point(112, 80)
        Me.cmdPrevious.Name = "cmdPrevious"
        Me.cmdPrevious.Size = New System.Drawing.Size(24, 23)
        Me.cmdPrevious.TabIndex = 82
        Me.cmdPrevious.Text = "<"
        '
        'cmdnext
        '
        Me.cmdnext.Enabled = False
        Me.cmdnext.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdnext.Location = New System.Drawing.Point(176, 80)
        Me.cmdnext.Name = "cmdnext"
        Me.cmdnext.Size = New System.Drawing.Size(24, 23)
        Me.cmdnext.TabIndex = 83
        Me.cmdnext.Text = ">"
        '
        'cmdReject
        '
        Me.cmdReject.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdReject.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdReject.Location = New System.Drawing.Point(208, 520)
        Me.cmdReject.Name = "cmdReject"
        Me.cmdReject.Size = New System.Drawing.Size(62, 24)
        Me.cmdReject.TabIndex = 84
        Me.cmdReject.TabStop = False
        Me.cmdReject.Text = "Reject"
        '
        'cmdHold
        '
        Me.cmdHold.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdHold.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdHold.Location = New System.Drawing.Point(144, 520)
        Me.cmdHold.Name = "cmdHold"
        Me.cmdHold.Size = New System.Drawing.Size(62, 24)
        Me.cmdHold.TabIndex = 85
        Me.cmdHold.TabStop = False
        Me.cmdHold.Text = "Hold"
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
        'cmdRegress
        '
        Me.cmdRegress.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdRegress.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdRegress.Location = New System.Drawing.Point(272, 520)
        Me.cmdRegress.Name = "cmdRegress"
        Me.cmdRegress.Size = New System.Drawing.Size(62, 24)
        Me.cmdRegress.TabIndex = 86
        Me.cmdRegress.Text = "Regress"
        '
        'frmRequest
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 14)
        Me.ClientSize = New System.Drawing.Size(680, 574)
        Me.Controls.Add(Me.cmdRegress)
        Me.Controls.Add(Me.cmdHold)
        Me.Controls.Add(Me.cmdReject)
        Me.Controls.Add(Me.cmdnext)
        Me.Controls.Add(Me.cmdPrevious)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.cmdGoto)
        Me.Controls.Add(Me.txtID)
        Me.Controls.Add(Me.StatusBar1)
        Me.Controls.Add(Me.txtTitle)
        Me.Controls.Add(Me.txtDescription)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.lblDescription)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.cmdAccept)
        Me.Controls.Add(Me.cmdProgress)
        Me.Controls.Add(Me.cmdAssign)
        Me.Controls.Add(Me.cmdHelp)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.TabControl1)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.HLPCMW.SetHelpKeyword(Me, "Workflow Request Form")
        Me.HLPCMW.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.KeywordIndex)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmRequest"
        Me.HLPCMW.SetShowHelp(Me, True)
        Me.Text = "WorkFlow Request"
        CType(Me.stbId, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.stbInitiator, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.stbDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.stbCurrentStatus, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.stbAssignee, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.stbNextStatus, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.stbAutoAssign, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.stbAutoPrompt, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
