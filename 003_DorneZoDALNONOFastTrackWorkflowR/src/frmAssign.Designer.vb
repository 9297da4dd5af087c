Partial Class frmAssign

    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cmdAccept As System.Windows.Forms.Button
    Friend WithEvents lbl_Header_2 As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents lblAssignee As System.Windows.Forms.Label
    Friend WithEvents ContextEditComment As System.Windows.Forms.ContextMenu
    Friend WithEvents MenuEditComment As System.Windows.Forms.MenuItem
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cmdHelp As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents TextComment As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ComboAssignee As System.Windows.Forms.ComboBox
    Friend WithEvents lblAssignmentMessage As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents help As System.Windows.Forms.HelpProvider
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider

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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmAssign))
        Me.lblAssignee = New System.Windows.Forms.Label()
        Me.cmdAccept = New System.Windows.Forms.Button()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ComboAssignee = New System.Windows.Forms.ComboBox()
        Me.ContextEditComment = New System.Windows.Forms.ContextMenu()
        Me.MenuEditComment = New System.Windows.Forms.MenuItem()
        Me.TextComment = New System.Windows.Forms.TextBox()
        Me.cmdHelp = New System.Windows.Forms.Button()
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider()
        Me.lblAssignmentMessage = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.lbl_Header_2 = New System.Windows.Forms.Label()
        Me.help = New System.Windows.Forms.HelpProvider()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblAssignee
        '
        Me.lblAssignee.AutoSize = True
        Me.lblAssignee.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblAssignee.Location = New System.Drawing.Point(8, 80)
        Me.lblAssignee.Name = "lblAssignee"
        Me.lblAssignee.Size = New System.Drawing.Size(78, 17)
        Me.lblAssignee.TabIndex = 0
        Me.lblAssignee.Text = "New Assingee:"
        '
        'cmdAccept
        '
        Me.cmdAccept.Anchor = (System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right)
        Me.cmdAccept.Enabled = False
        Me.cmdAccept.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.help.SetHelpKeyword(Me.cmdAccept, "Progress Comment Update Form")
        Me.help.SetHelpNavigator(Me.cmdAccept, System.Windows.Forms.HelpNavigator.Topic)
        Me.help.SetHelpString(Me.cmdAccept, "")
        Me.cmdAccept.Location = New System.Drawing.Point(240, 335)
        Me.cmdAccept.Name = "cmdAccept"
        Me.help.SetShowHelp(Me.cmdAccept, False)
        Me.cmdAccept.Size = New System.Drawing.Size(75, 24)
        Me.cmdAccept.TabIndex = 3
        Me.cmdAccept.Text = "Accept"
        '
        'cmdCancel
        '
        Me.cmdCancel.Anchor = (System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right)
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.help.SetHelpKeyword(Me.cmdCancel, "Progress Comment Update Form")
        Me.help.SetHelpNavigator(Me.cmdCancel, System.Windows.Forms.HelpNavigator.Topic)
        Me.help.SetHelpString(Me.cmdCancel, "")
        Me.cmdCancel.Location = New System.Drawing.Point(320, 335)
        Me.cmdCancel.Name = "cmdCancel"
        Me.help.SetShowHelp(Me.cmdCancel, False)
        Me.cmdCancel.Size = New System.Drawing.Size(75, 24)
        Me.cmdCancel.TabIndex = 4
        Me.cmdCancel.Text = "Cancel"
        '
        'Label1
        '
        Me.Label1.Anchor = (System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label1.Enabled = False
        Me.Label1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label1.ForeColor = System.Drawing.SystemColors.Control
        Me.Label1.Location = New System.Drawing.Point(8, 327)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(392, 2)
        Me.Label1.TabIndex = 0
        '
        'ComboAssignee
        '
        Me.ComboAssignee.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.help.SetHelpKeyword(Me.ComboAssignee, "Progress Comment Update Form")
        Me.help.SetHelpNavigator(Me.ComboAssignee, System.Windows.Forms.HelpNavigator.Topic)
        Me.help.SetHelpString(Me.ComboAssignee, "")
        Me.ComboAssignee.Location = New System.Drawing.Point(8, 96)
        Me.ComboAssignee.Name = "ComboAssignee"
        Me.help.SetShowHelp(Me.ComboAssignee, False)
        Me.ComboAssignee.Size = New System.Drawing.Size(200, 21)
        Me.ComboAssignee.TabIndex = 1
        '
        'ContextEditComment
        '
        Me.ContextEditComment.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuEditComment})
        '
        'MenuEditComment
        '
        Me.MenuEditComment.Index = 0
        Me.MenuEditComment.Text = "Edit Comment"
        '
        'TextComment
        '
        Me.TextComment.AcceptsReturn = True
        Me.TextComment.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)
        Me.TextComment.ContextMenu = Me.ContextEditComment
        Me.TextComment.Cursor = System.Windows.Forms.Cursors.Hand
        Me.help.SetHelpKeyword(Me.TextComment, "Progress Comment Update Form")
        Me.help.SetHelpNavigator(Me.TextComment, System.Windows.Forms.HelpNavigator.Topic)
        Me.help.SetHelpString(Me.TextComment, "")
        Me.TextComment.Location = New System.Drawing.Point(8, 136)
        Me.TextComment.Multiline = True
        Me.TextComment.Name = "TextComment"
        Me.TextComment.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.help.SetShowHelp(Me.TextComment, False)
        Me.TextComment.Size = New System.Drawing.Size(392, 184)
        Me.TextComment.TabIndex = 2
        Me.TextComment.Text = ""
        '
        'cmdHelp
        '
        Me.cmdHelp.Anchor = (System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left)
        Me.cmdHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.help.SetHelpNavigator(Me.cmdHelp, System.Windows.Forms.HelpNavigator.Topic)
        Me.cmdHelp.Location = New System.Drawing.Point(8, 335)
        Me.cmdHelp.Name = "cmdHelp"
        Me.help.SetShowHelp(Me.cmdHelp, False)
        Me.cmdHelp.Size = New System.Drawing.Size(75, 24)
        Me.cmdHelp.TabIndex = 5
        Me.cmdHelp.Text = "Help"
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'lblAssignmentMessage
        '
        Me.lblAssignmentMessage.AutoSize = True
        Me.lblAssignmentMessage.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblAssignmentMessage.Location = New System.Drawing.Point(8, 120)
        Me.lblAssignmentMessage.Name = "lblAssignmentMessage"
        Me.lblAssignmentMessage.Size = New System.Drawing.Size(56, 17)
        Me.lblAssignmentMessage.TabIndex = 3
        Me.lblAssignmentMessage.Text = "Comment:"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(40, 16)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(208, 24)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Label2"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(24, 16)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(40, 24)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "Label3"
        '
        'Label4
        '
        Me.Label4.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label4.ForeColor = System.Drawing.SystemColors.Control
        Me.Label4.Location = New System.Drawing.Point(0, 72)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(406, 2)
        Me.Label4.TabIndex = 8
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.Panel1.Controls.Add(Me.lbl_Header_2)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.DockPadding.All = 10
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(408, 72)
        Me.Panel1.TabIndex = 9
        '
        'lbl_Header_2
        '
        Me.lbl_Header_2.BackColor = System.Drawing.Color.Transparent
        Me.lbl_Header_2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl_Header_2.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.lbl_Header_2.Location = New System.Drawing.Point(10, 10)
        Me.lbl_Header_2.Name = "lbl_Header_2"
        Me.lbl_Header_2.Size = New System.Drawing.Size(388, 52)
        Me.lbl_Header_2.TabIndex = 1
        Me.lbl_Header_2.Text = "Label6"
        '
        'frmAssign
        '
        Me.AcceptButton = Me.cmdAccept
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 14)
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(408, 365)
        Me.Controls.Add(Me.ComboAssignee)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.cmdHelp)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdAccept)
        Me.Controls.Add(Me.TextComment)
        Me.Controls.Add(Me.lblAssignmentMessage)
        Me.Controls.Add(Me.lblAssignee)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.help.SetHelpKeyword(Me, "Progress Comment Update Form")
        Me.help.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.Topic)
        Me.help.SetHelpString(Me, "")
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAssign"
        Me.help.SetShowHelp(Me, True)
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Request Assignment Comment"
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
