<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmPasswordChange
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents cmdCancel As System.Windows.Forms.Button
	Public WithEvents cmdSave As System.Windows.Forms.Button
	Public WithEvents txtConfirmPassword As System.Windows.Forms.TextBox
	Public WithEvents txtNewPassword As System.Windows.Forms.TextBox
	Public WithEvents txtCurrentPassword As System.Windows.Forms.TextBox
    Public WithEvents lblConfirmPassword As System.Windows.Forms.Label
    Public WithEvents lblNewPassword As System.Windows.Forms.Label
    Public WithEvents _lblFormLabel_0 As System.Windows.Forms.Label
    Public WithEvents fraPassword As System.Windows.Forms.GroupBox
	Public WithEvents lblFormLabel As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.cmdSave = New System.Windows.Forms.Button
        Me.fraPassword = New System.Windows.Forms.GroupBox
        Me.txtConfirmPassword = New System.Windows.Forms.TextBox
        Me.txtNewPassword = New System.Windows.Forms.TextBox
        Me.txtCurrentPassword = New System.Windows.Forms.TextBox
        Me.lblConfirmPassword = New System.Windows.Forms.Label
        Me.lblNewPassword = New System.Windows.Forms.Label
        Me._lblFormLabel_0 = New System.Windows.Forms.Label
        Me.lblFormLabel = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.lblPasswordDoesNotMatch = New System.Windows.Forms.Label
        Me.lblPasswordPolicy = New System.Windows.Forms.Label
        Me.fraPassword.SuspendLayout()
        CType(Me.lblFormLabel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmdCancel
        '
        Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCancel.Location = New System.Drawing.Point(187, 186)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCancel.Size = New System.Drawing.Size(66, 34)
        Me.cmdCancel.TabIndex = 4
        Me.cmdCancel.Text = "&Cancel"
        Me.ToolTip1.SetToolTip(Me.cmdCancel, "Cancel the log on")
        Me.cmdCancel.UseVisualStyleBackColor = False
        '
        'cmdSave
        '
        Me.cmdSave.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSave.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSave.Enabled = False
        Me.cmdSave.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSave.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSave.Location = New System.Drawing.Point(267, 186)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSave.Size = New System.Drawing.Size(66, 34)
        Me.cmdSave.TabIndex = 5
        Me.cmdSave.Text = "&Save"
        Me.ToolTip1.SetToolTip(Me.cmdSave, "Start the application")
        Me.cmdSave.UseVisualStyleBackColor = False
        '
        'fraPassword
        '
        Me.fraPassword.BackColor = System.Drawing.SystemColors.Control
        Me.fraPassword.Controls.Add(Me.txtConfirmPassword)
        Me.fraPassword.Controls.Add(Me.txtNewPassword)
        Me.fraPassword.Controls.Add(Me.txtCurrentPassword)
        Me.fraPassword.Controls.Add(Me.lblConfirmPassword)
        Me.fraPassword.Controls.Add(Me.lblNewPassword)
        Me.fraPassword.Controls.Add(Me._lblFormLabel_0)
        Me.fraPassword.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fraPassword.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraPassword.Location = New System.Drawing.Point(5, 49)
        Me.fraPassword.Name = "fraPassword"
        Me.fraPassword.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraPassword.Size = New System.Drawing.Size(330, 104)
        Me.fraPassword.TabIndex = 5
        Me.fraPassword.TabStop = False
        Me.fraPassword.Text = "Change Password"
        '
        'txtConfirmPassword
        '
        Me.txtConfirmPassword.AcceptsReturn = True
        Me.txtConfirmPassword.BackColor = System.Drawing.SystemColors.Window
        Me.txtConfirmPassword.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtConfirmPassword.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtConfirmPassword.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtConfirmPassword.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtConfirmPassword.Location = New System.Drawing.Point(198, 68)
        Me.txtConfirmPassword.MaxLength = 16
        Me.txtConfirmPassword.Name = "txtConfirmPassword"
        Me.txtConfirmPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtConfirmPassword.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtConfirmPassword.Size = New System.Drawing.Size(126, 21)
        Me.txtConfirmPassword.TabIndex = 2
        '
        'txtNewPassword
        '
        Me.txtNewPassword.AcceptsReturn = True
        Me.txtNewPassword.BackColor = System.Drawing.SystemColors.Window
        Me.txtNewPassword.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtNewPassword.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNewPassword.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtNewPassword.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtNewPassword.Location = New System.Drawing.Point(198, 44)
        Me.txtNewPassword.MaxLength = 16
        Me.txtNewPassword.Name = "txtNewPassword"
        Me.txtNewPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtNewPassword.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtNewPassword.Size = New System.Drawing.Size(126, 21)
        Me.txtNewPassword.TabIndex = 1
        '
        'txtCurrentPassword
        '
        Me.txtCurrentPassword.AcceptsReturn = True
        Me.txtCurrentPassword.BackColor = System.Drawing.SystemColors.Window
        Me.txtCurrentPassword.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtCurrentPassword.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCurrentPassword.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCurrentPassword.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtCurrentPassword.Location = New System.Drawing.Point(198, 20)
        Me.txtCurrentPassword.MaxLength = 16
        Me.txtCurrentPassword.Name = "txtCurrentPassword"
        Me.txtCurrentPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtCurrentPassword.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtCurrentPassword.Size = New System.Drawing.Size(126, 21)
        Me.txtCurrentPassword.TabIndex = 0
        '
        'lblConfirmPassword
        '
        Me.lblConfirmPassword.BackColor = System.Drawing.SystemColors.Control
        Me.lblConfirmPassword.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblConfirmPassword.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblConfirmPassword.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblConfirmPassword.Location = New System.Drawing.Point(16, 69)
        Me.lblConfirmPassword.Name = "lblConfirmPassword"
        Me.lblConfirmPassword.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblConfirmPassword.Size = New System.Drawing.Size(176, 19)
        Me.lblConfirmPassword.TabIndex = 8
        Me.lblConfirmPassword.Text = "Confirm Password"
        Me.lblConfirmPassword.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblNewPassword
        '
        Me.lblNewPassword.BackColor = System.Drawing.SystemColors.Control
        Me.lblNewPassword.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblNewPassword.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNewPassword.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblNewPassword.Location = New System.Drawing.Point(16, 44)
        Me.lblNewPassword.Name = "lblNewPassword"
        Me.lblNewPassword.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblNewPassword.Size = New System.Drawing.Size(176, 21)
        Me.lblNewPassword.TabIndex = 7
        Me.lblNewPassword.Text = "New Password"
        Me.lblNewPassword.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        '_lblFormLabel_0
        '
        Me._lblFormLabel_0.BackColor = System.Drawing.SystemColors.Control
        Me._lblFormLabel_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblFormLabel_0.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblFormLabel_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblFormLabel.SetIndex(Me._lblFormLabel_0, CType(0, Short))
        Me._lblFormLabel_0.Location = New System.Drawing.Point(16, 20)
        Me._lblFormLabel_0.Name = "_lblFormLabel_0"
        Me._lblFormLabel_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblFormLabel_0.Size = New System.Drawing.Size(176, 18)
        Me._lblFormLabel_0.TabIndex = 6
        Me._lblFormLabel_0.Text = "Old Password"
        Me._lblFormLabel_0.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblPasswordDoesNotMatch
        '
        Me.lblPasswordDoesNotMatch.BackColor = System.Drawing.SystemColors.Control
        Me.lblPasswordDoesNotMatch.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPasswordDoesNotMatch.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPasswordDoesNotMatch.ForeColor = System.Drawing.Color.Red
        Me.lblPasswordDoesNotMatch.Location = New System.Drawing.Point(12, 162)
        Me.lblPasswordDoesNotMatch.Name = "lblPasswordDoesNotMatch"
        Me.lblPasswordDoesNotMatch.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPasswordDoesNotMatch.Size = New System.Drawing.Size(146, 21)
        Me.lblPasswordDoesNotMatch.TabIndex = 8
        Me.lblPasswordDoesNotMatch.Text = "Passwords do not match"
        Me.lblPasswordDoesNotMatch.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblPasswordDoesNotMatch.Visible = False
        '
        'lblPasswordPolicy
        '
        Me.lblPasswordPolicy.BackColor = System.Drawing.SystemColors.Control
        Me.lblPasswordPolicy.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPasswordPolicy.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPasswordPolicy.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPasswordPolicy.Location = New System.Drawing.Point(12, 9)
        Me.lblPasswordPolicy.Name = "lblPasswordPolicy"
        Me.lblPasswordPolicy.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPasswordPolicy.Size = New System.Drawing.Size(308, 29)
        Me.lblPasswordPolicy.TabIndex = 10
        Me.lblPasswordPolicy.Text = "Password should contain at least 1 upper case, 1 lower case, 1 number and 1 symb" & _
            "ol."
        Me.lblPasswordPolicy.Visible = False
        '
        'frmPasswordChange
        '
        Me.AcceptButton = Me.cmdSave
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(342, 232)
        Me.ControlBox = False
        Me.Controls.Add(Me.lblPasswordPolicy)
        Me.Controls.Add(Me.lblPasswordDoesNotMatch)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.fraPassword)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPasswordChange"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Password Maintenance"
        Me.fraPassword.ResumeLayout(False)
        Me.fraPassword.PerformLayout()
        CType(Me.lblFormLabel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Public WithEvents lblPasswordDoesNotMatch As System.Windows.Forms.Label
    Public WithEvents lblPasswordPolicy As System.Windows.Forms.Label
#End Region
End Class
