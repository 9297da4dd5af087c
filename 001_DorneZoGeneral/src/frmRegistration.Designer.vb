Partial Public Class frmRegistration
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

   'NOTE: The following procedure is required by the Windows Form Designer
   'It can be modified using the Windows Form Designer.  
   'Do not modify it using the code editor.
   Friend WithEvents Label1 As System.Windows.Forms.Label
   Friend WithEvents Label2 As System.Windows.Forms.Label
   Friend WithEvents Panel1 As System.Windows.Forms.Panel
   Friend WithEvents Label3 As System.Windows.Forms.Label
   Friend WithEvents Label4 As System.Windows.Forms.Label
   Friend WithEvents Serial1 As System.Windows.Forms.TextBox
   Friend WithEvents Serial2 As System.Windows.Forms.TextBox
   Friend WithEvents Serial3 As System.Windows.Forms.TextBox
   Friend WithEvents Serial4 As System.Windows.Forms.TextBox
   Friend WithEvents cmdcancel As System.Windows.Forms.Button
   Friend WithEvents cmdAccept As System.Windows.Forms.Button
   Friend WithEvents Button1 As System.Windows.Forms.Button
   Friend WithEvents txtLicensee As System.Windows.Forms.TextBox
   Friend WithEvents Label6 As System.Windows.Forms.Label
   Friend WithEvents cmdPurchase As System.Windows.Forms.Button

   <System.Diagnostics.DebuggerStepThrough()> _
   Private Sub InitializeComponent()
      Me.Label1 = New System.Windows.Forms.Label
      Me.txtLicensee = New System.Windows.Forms.TextBox
      Me.Label2 = New System.Windows.Forms.Label
      Me.Serial1 = New System.Windows.Forms.TextBox
      Me.Serial2 = New System.Windows.Forms.TextBox
      Me.Serial3 = New System.Windows.Forms.TextBox
      Me.Serial4 = New System.Windows.Forms.TextBox
      Me.Panel1 = New System.Windows.Forms.Panel
      Me.Label6 = New System.Windows.Forms.Label
      Me.Label3 = New System.Windows.Forms.Label
      Me.Label4 = New System.Windows.Forms.Label
      Me.cmdcancel = New System.Windows.Forms.Button
      Me.cmdAccept = New System.Windows.Forms.Button
      Me.Button1 = New System.Windows.Forms.Button
      Me.cmdPurchase = New System.Windows.Forms.Button
      Me.Panel1.SuspendLayout()
      Me.SuspendLayout()
      '
      'Label1
      '
      Me.Label1.FlatStyle = System.Windows.Forms.FlatStyle.System
      Me.Label1.Location = New System.Drawing.Point(32, 72)
      Me.Label1.Name = "Label1"
      Me.Label1.Size = New System.Drawing.Size(56, 16)
      Me.Label1.TabIndex = 0
      Me.Label1.Text = "Licensee:"
      '
      'txtLicensee
      '
      Me.txtLicensee.Location = New System.Drawing.Point(32, 88)
      Me.txtLicensee.Name = "txtLicensee"
      Me.txtLicensee.Size = New System.Drawing.Size(280, 21)
      Me.txtLicensee.TabIndex = 0
      Me.txtLicensee.Text = ""
      '
      'Label2
      '
      Me.Label2.FlatStyle = System.Windows.Forms.FlatStyle.System
      Me.Label2.Location = New System.Drawing.Point(32, 120)
      Me.Label2.Name = "Label2"
      Me.Label2.Size = New System.Drawing.Size(88, 16)
      Me.Label2.TabIndex = 2
      Me.Label2.Text = "Serial Number:"
      '
      'Serial1
      '
      Me.Serial1.Location = New System.Drawing.Point(32, 136)
      Me.Serial1.MaxLength = 5
      Me.Serial1.Name = "Serial1"
      Me.Serial1.Size = New System.Drawing.Size(64, 21)
      Me.Serial1.TabIndex = 1
      Me.Serial1.Text = ""
      '
      'Serial2
      '
      Me.Serial2.Location = New System.Drawing.Point(104, 136)
      Me.Serial2.MaxLength = 5
      Me.Serial2.Name = "Serial2"
      Me.Serial2.Size = New System.Drawing.Size(64, 21)
      Me.Serial2.TabIndex = 2
      Me.Serial2.Text = ""
      '
      'Serial3
      '
      Me.Serial3.Location = New System.Drawing.Point(176, 136)
      Me.Serial3.MaxLength = 5
      Me.Serial3.Name = "Serial3"
      Me.Serial3.Size = New System.Drawing.Size(64, 21)
      Me.Serial3.TabIndex = 3
      Me.Serial3.Text = ""
      '
      'Serial4
      '
      Me.Serial4.Location = New System.Drawing.Point(248, 136)
      Me.Serial4.MaxLength = 5
      Me.Serial4.Name = "Serial4"
      Me.Serial4.Size = New System.Drawing.Size(64, 21)
      Me.Serial4.TabIndex = 4
      Me.Serial4.Text = ""
      '
      'Panel1
      '
      Me.Panel1.BackColor = System.Drawing.SystemColors.ActiveCaption
      Me.Panel1.Controls.Add(Me.Label6)
      Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
      Me.Panel1.DockPadding.All = 10
      Me.Panel1.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
      Me.Panel1.Location = New System.Drawing.Point(0, 0)
      Me.Panel1.Name = "Panel1"
      Me.Panel1.Size = New System.Drawing.Size(406, 56)
      Me.Panel1.TabIndex = 7
      '
      'Label6
      '
      Me.Label6.Dock = System.Windows.Forms.DockStyle.Fill
      Me.Label6.FlatStyle = System.Windows.Forms.FlatStyle.System
      Me.Label6.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.Label6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
      Me.Label6.Location = New System.Drawing.Point(10, 10)
      Me.Label6.Name = "Label6"
      Me.Label6.Size = New System.Drawing.Size(386, 36)
      Me.Label6.TabIndex = 10
      Me.Label6.Text = "If you plan to use this software for anything other than for evaluation then you " & _
      "must purchase a commercial license..."
      '
      'Label3
      '
      Me.Label3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
      Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
      Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
      Me.Label3.FlatStyle = System.Windows.Forms.FlatStyle.System
      Me.Label3.Location = New System.Drawing.Point(8, 192)
      Me.Label3.Name = "Label3"
      Me.Label3.Size = New System.Drawing.Size(392, 2)
      Me.Label3.TabIndex = 8
      '
      'Label4
      '
      Me.Label4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
      Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
      Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
      Me.Label4.FlatStyle = System.Windows.Forms.FlatStyle.System
      Me.Label4.Location = New System.Drawing.Point(0, 56)
      Me.Label4.Name = "Label4"
      Me.Label4.Size = New System.Drawing.Size(408, 3)
      Me.Label4.TabIndex = 9
      '
      'cmdcancel
      '
      Me.cmdcancel.Anchor = (System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right)
      Me.cmdcancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
      Me.cmdcancel.FlatStyle = System.Windows.Forms.FlatStyle.System
      Me.cmdcancel.Location = New System.Drawing.Point(328, 200)
      Me.cmdcancel.Name = "cmdcancel"
      Me.cmdcancel.TabIndex = 6
      Me.cmdcancel.Text = "Cancel"
      '
      'cmdAccept
      '
      Me.cmdAccept.Anchor = (System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right)
      Me.cmdAccept.Enabled = False
      Me.cmdAccept.FlatStyle = System.Windows.Forms.FlatStyle.System
      Me.cmdAccept.Location = New System.Drawing.Point(248, 200)
      Me.cmdAccept.Name = "cmdAccept"
      Me.cmdAccept.TabIndex = 5
      Me.cmdAccept.Text = "Accept"
      '
      'Button1
      '
      Me.Button1.Anchor = (System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right)
      Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.System
      Me.Button1.Location = New System.Drawing.Point(8, 200)
      Me.Button1.Name = "Button1"
      Me.Button1.Size = New System.Drawing.Size(104, 23)
      Me.Button1.TabIndex = 7
      Me.Button1.Text = "Request Serial No."
      '
      'cmdPurchase
      '
      Me.cmdPurchase.Anchor = (System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right)
      Me.cmdPurchase.FlatStyle = System.Windows.Forms.FlatStyle.System
      Me.cmdPurchase.Location = New System.Drawing.Point(120, 200)
      Me.cmdPurchase.Name = "cmdPurchase"
      Me.cmdPurchase.Size = New System.Drawing.Size(104, 23)
      Me.cmdPurchase.TabIndex = 10
      Me.cmdPurchase.Text = "Purchase Now"
      '
      'frmRegistration
      '
      Me.AcceptButton = Me.cmdAccept
      Me.AutoScaleBaseSize = New System.Drawing.Size(5, 14)
      Me.CancelButton = Me.cmdcancel
      Me.ClientSize = New System.Drawing.Size(406, 228)
      Me.ControlBox = False
      Me.Controls.Add(Me.cmdPurchase)
      Me.Controls.Add(Me.cmdAccept)
      Me.Controls.Add(Me.cmdcancel)
      Me.Controls.Add(Me.Label4)
      Me.Controls.Add(Me.Label3)
      Me.Controls.Add(Me.Panel1)
      Me.Controls.Add(Me.Serial4)
      Me.Controls.Add(Me.Serial3)
      Me.Controls.Add(Me.Serial2)
      Me.Controls.Add(Me.Serial1)
      Me.Controls.Add(Me.txtLicensee)
      Me.Controls.Add(Me.Label2)
      Me.Controls.Add(Me.Label1)
      Me.Controls.Add(Me.Button1)
      Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
      Me.Name = "frmRegistration"
      Me.ShowInTaskbar = False
      Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
      Me.Text = "DALNONO Registration."
      Me.Panel1.ResumeLayout(False)
      Me.ResumeLayout(False)

   End Sub

End Class
