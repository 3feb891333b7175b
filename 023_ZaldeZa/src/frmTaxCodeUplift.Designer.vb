<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmTaxCodeUplift
	Inherits System.Windows.Forms.Form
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
	Public WithEvents _lblFormLabel_5 As System.Windows.Forms.Label
	Public WithEvents _lblFormLabel_4 As System.Windows.Forms.Label
	Public WithEvents _lblTaxCodeGroup_7 As System.Windows.Forms.Label
	Public WithEvents _lblTaxCodeUplift_7 As System.Windows.Forms.Label
	Public WithEvents _lblTaxCodeGroup_6 As System.Windows.Forms.Label
	Public WithEvents _lblTaxCodeUplift_6 As System.Windows.Forms.Label
	Public WithEvents _lblTaxCodeUplift_5 As System.Windows.Forms.Label
	Public WithEvents _lblTaxCodeGroup_5 As System.Windows.Forms.Label
	Public WithEvents _lblTaxCodeUplift_4 As System.Windows.Forms.Label
	Public WithEvents _lblTaxCodeGroup_4 As System.Windows.Forms.Label
	Public WithEvents _lblTaxCodeUplift_3 As System.Windows.Forms.Label
	Public WithEvents _lblTaxCodeGroup_3 As System.Windows.Forms.Label
	Public WithEvents _lblTaxCodeUplift_2 As System.Windows.Forms.Label
	Public WithEvents _lblTaxCodeGroup_2 As System.Windows.Forms.Label
	Public WithEvents _lblTaxCodeUplift_1 As System.Windows.Forms.Label
	Public WithEvents _lblTaxCodeGroup_1 As System.Windows.Forms.Label
	Public WithEvents _lblTaxCodeUplift_0 As System.Windows.Forms.Label
	Public WithEvents _lblTaxCodeGroup_0 As System.Windows.Forms.Label
	Public WithEvents _lblFormLabel_2 As System.Windows.Forms.Label
	Public WithEvents _lblFormLabel_3 As System.Windows.Forms.Label
	Public WithEvents fraUplift As System.Windows.Forms.GroupBox
	Public WithEvents _lblFormLabel_6 As System.Windows.Forms.Label
	Public WithEvents lblTargetTaxYear As System.Windows.Forms.Label
	Public WithEvents lblSourceTaxYear As System.Windows.Forms.Label
	Public WithEvents _lblFormLabel_0 As System.Windows.Forms.Label
	Public WithEvents _lblFormLabel_1 As System.Windows.Forms.Label
	Public WithEvents fraMain As System.Windows.Forms.GroupBox
	Public WithEvents cmdClose As System.Windows.Forms.Button
	Public WithEvents lblFormLabel As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
	Public WithEvents lblTaxCodeGroup As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
	Public WithEvents lblTaxCodeUplift As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmTaxCodeUplift))
		Me.components = New System.ComponentModel.Container()
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.fraMain = New System.Windows.Forms.GroupBox
		Me.fraUplift = New System.Windows.Forms.GroupBox
		Me._lblFormLabel_5 = New System.Windows.Forms.Label
		Me._lblFormLabel_4 = New System.Windows.Forms.Label
		Me._lblTaxCodeGroup_7 = New System.Windows.Forms.Label
		Me._lblTaxCodeUplift_7 = New System.Windows.Forms.Label
		Me._lblTaxCodeGroup_6 = New System.Windows.Forms.Label
		Me._lblTaxCodeUplift_6 = New System.Windows.Forms.Label
		Me._lblTaxCodeUplift_5 = New System.Windows.Forms.Label
		Me._lblTaxCodeGroup_5 = New System.Windows.Forms.Label
		Me._lblTaxCodeUplift_4 = New System.Windows.Forms.Label
		Me._lblTaxCodeGroup_4 = New System.Windows.Forms.Label
		Me._lblTaxCodeUplift_3 = New System.Windows.Forms.Label
		Me._lblTaxCodeGroup_3 = New System.Windows.Forms.Label
		Me._lblTaxCodeUplift_2 = New System.Windows.Forms.Label
		Me._lblTaxCodeGroup_2 = New System.Windows.Forms.Label
		Me._lblTaxCodeUplift_1 = New System.Windows.Forms.Label
		Me._lblTaxCodeGroup_1 = New System.Windows.Forms.Label
		Me._lblTaxCodeUplift_0 = New System.Windows.Forms.Label
		Me._lblTaxCodeGroup_0 = New System.Windows.Forms.Label
		Me._lblFormLabel_2 = New System.Windows.Forms.Label
		Me._lblFormLabel_3 = New System.Windows.Forms.Label
		Me._lblFormLabel_6 = New System.Windows.Forms.Label
		Me.lblTargetTaxYear = New System.Windows.Forms.Label
		Me.lblSourceTaxYear = New System.Windows.Forms.Label
		Me._lblFormLabel_0 = New System.Windows.Forms.Label
		Me._lblFormLabel_1 = New System.Windows.Forms.Label
		Me.cmdClose = New System.Windows.Forms.Button
		Me.lblFormLabel = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
		Me.lblTaxCodeGroup = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
		Me.lblTaxCodeUplift = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
		Me.fraMain.SuspendLayout()
		Me.fraUplift.SuspendLayout()
		Me.SuspendLayout()
		Me.ToolTip1.Active = True
		CType(Me.lblFormLabel, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.lblTaxCodeGroup, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.lblTaxCodeUplift, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.Text = "(Set at runtime)"
		Me.ClientSize = New System.Drawing.Size(416, 309)
		Me.Location = New System.Drawing.Point(3, 22)
		Me.ControlBox = False
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.Enabled = True
		Me.KeyPreview = False
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.HelpButton = False
		Me.WindowState = System.Windows.Forms.FormWindowState.Normal
		Me.Name = "frmTaxCodeUplift"
		Me.fraMain.Size = New System.Drawing.Size(401, 265)
		Me.fraMain.Location = New System.Drawing.Point(8, 4)
		Me.fraMain.TabIndex = 1
		Me.fraMain.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.fraMain.BackColor = System.Drawing.SystemColors.Control
		Me.fraMain.Enabled = True
		Me.fraMain.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fraMain.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.fraMain.Visible = True
		Me.fraMain.Name = "fraMain"
		Me.fraUplift.Text = "Codes and Uplifts"
		Me.fraUplift.Size = New System.Drawing.Size(385, 145)
		Me.fraUplift.Location = New System.Drawing.Point(8, 80)
		Me.fraUplift.TabIndex = 6
		Me.fraUplift.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.fraUplift.BackColor = System.Drawing.SystemColors.Control
		Me.fraUplift.Enabled = True
		Me.fraUplift.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fraUplift.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.fraUplift.Visible = True
		Me.fraUplift.Name = "fraUplift"
		Me._lblFormLabel_5.Text = "Code"
		Me._lblFormLabel_5.Size = New System.Drawing.Size(37, 13)
		Me._lblFormLabel_5.Location = New System.Drawing.Point(216, 20)
		Me._lblFormLabel_5.TabIndex = 26
		Me._lblFormLabel_5.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblFormLabel_5.TextAlign = System.Drawing.ContentAlignment.TopLeft
		Me._lblFormLabel_5.BackColor = System.Drawing.SystemColors.Control
		Me._lblFormLabel_5.Enabled = True
		Me._lblFormLabel_5.ForeColor = System.Drawing.SystemColors.ControlText
		Me._lblFormLabel_5.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblFormLabel_5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblFormLabel_5.UseMnemonic = True
		Me._lblFormLabel_5.Visible = True
		Me._lblFormLabel_5.AutoSize = False
		Me._lblFormLabel_5.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me._lblFormLabel_5.Name = "_lblFormLabel_5"
		Me._lblFormLabel_4.Text = "Uplift"
		Me._lblFormLabel_4.Size = New System.Drawing.Size(29, 13)
		Me._lblFormLabel_4.Location = New System.Drawing.Point(340, 20)
		Me._lblFormLabel_4.TabIndex = 25
		Me._lblFormLabel_4.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblFormLabel_4.TextAlign = System.Drawing.ContentAlignment.TopLeft
		Me._lblFormLabel_4.BackColor = System.Drawing.SystemColors.Control
		Me._lblFormLabel_4.Enabled = True
		Me._lblFormLabel_4.ForeColor = System.Drawing.SystemColors.ControlText
		Me._lblFormLabel_4.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblFormLabel_4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblFormLabel_4.UseMnemonic = True
		Me._lblFormLabel_4.Visible = True
		Me._lblFormLabel_4.AutoSize = False
		Me._lblFormLabel_4.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me._lblFormLabel_4.Name = "_lblFormLabel_4"
		Me._lblTaxCodeGroup_7.Size = New System.Drawing.Size(105, 21)
		Me._lblTaxCodeGroup_7.Location = New System.Drawing.Point(208, 108)
		Me._lblTaxCodeGroup_7.TabIndex = 24
		Me._lblTaxCodeGroup_7.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblTaxCodeGroup_7.TextAlign = System.Drawing.ContentAlignment.TopLeft
		Me._lblTaxCodeGroup_7.BackColor = System.Drawing.SystemColors.Control
		Me._lblTaxCodeGroup_7.Enabled = True
		Me._lblTaxCodeGroup_7.ForeColor = System.Drawing.SystemColors.ControlText
		Me._lblTaxCodeGroup_7.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblTaxCodeGroup_7.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblTaxCodeGroup_7.UseMnemonic = True
		Me._lblTaxCodeGroup_7.Visible = True
		Me._lblTaxCodeGroup_7.AutoSize = False
		Me._lblTaxCodeGroup_7.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me._lblTaxCodeGroup_7.Name = "_lblTaxCodeGroup_7"
		Me._lblTaxCodeUplift_7.TextAlign = System.Drawing.ContentAlignment.TopRight
		Me._lblTaxCodeUplift_7.Size = New System.Drawing.Size(49, 21)
		Me._lblTaxCodeUplift_7.Location = New System.Drawing.Point(320, 108)
		Me._lblTaxCodeUplift_7.TabIndex = 23
		Me._lblTaxCodeUplift_7.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblTaxCodeUplift_7.BackColor = System.Drawing.SystemColors.Control
		Me._lblTaxCodeUplift_7.Enabled = True
		Me._lblTaxCodeUplift_7.ForeColor = System.Drawing.SystemColors.ControlText
		Me._lblTaxCodeUplift_7.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblTaxCodeUplift_7.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblTaxCodeUplift_7.UseMnemonic = True
		Me._lblTaxCodeUplift_7.Visible = True
		Me._lblTaxCodeUplift_7.AutoSize = False
		Me._lblTaxCodeUplift_7.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me._lblTaxCodeUplift_7.Name = "_lblTaxCodeUplift_7"
		Me._lblTaxCodeGroup_6.Size = New System.Drawing.Size(105, 21)
		Me._lblTaxCodeGroup_6.Location = New System.Drawing.Point(208, 84)
		Me._lblTaxCodeGroup_6.TabIndex = 22
		Me._lblTaxCodeGroup_6.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblTaxCodeGroup_6.TextAlign = System.Drawing.ContentAlignment.TopLeft
		Me._lblTaxCodeGroup_6.BackColor = System.Drawing.SystemColors.Control
		Me._lblTaxCodeGroup_6.Enabled = True
		Me._lblTaxCodeGroup_6.ForeColor = System.Drawing.SystemColors.ControlText
		Me._lblTaxCodeGroup_6.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblTaxCodeGroup_6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblTaxCodeGroup_6.UseMnemonic = True
		Me._lblTaxCodeGroup_6.Visible = True
		Me._lblTaxCodeGroup_6.AutoSize = False
		Me._lblTaxCodeGroup_6.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me._lblTaxCodeGroup_6.Name = "_lblTaxCodeGroup_6"
		Me._lblTaxCodeUplift_6.TextAlign = System.Drawing.ContentAlignment.TopRight
		Me._lblTaxCodeUplift_6.Size = New System.Drawing.Size(49, 21)
		Me._lblTaxCodeUplift_6.Location = New System.Drawing.Point(320, 84)
		Me._lblTaxCodeUplift_6.TabIndex = 21
		Me._lblTaxCodeUplift_6.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblTaxCodeUplift_6.BackColor = System.Drawing.SystemColors.Control
		Me._lblTaxCodeUplift_6.Enabled = True
		Me._lblTaxCodeUplift_6.ForeColor = System.Drawing.SystemColors.ControlText
		Me._lblTaxCodeUplift_6.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblTaxCodeUplift_6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblTaxCodeUplift_6.UseMnemonic = True
		Me._lblTaxCodeUplift_6.Visible = True
		Me._lblTaxCodeUplift_6.AutoSize = False
		Me._lblTaxCodeUplift_6.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me._lblTaxCodeUplift_6.Name = "_lblTaxCodeUplift_6"
		Me._lblTaxCodeUplift_5.TextAlign = System.Drawing.ContentAlignment.TopRight
		Me._lblTaxCodeUplift_5.Size = New System.Drawing.Size(49, 21)
		Me._lblTaxCodeUplift_5.Location = New System.Drawing.Point(320, 60)
		Me._lblTaxCodeUplift_5.TabIndex = 20
		Me._lblTaxCodeUplift_5.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblTaxCodeUplift_5.BackColor = System.Drawing.SystemColors.Control
		Me._lblTaxCodeUplift_5.Enabled = True
		Me._lblTaxCodeUplift_5.ForeColor = System.Drawing.SystemColors.ControlText
		Me._lblTaxCodeUplift_5.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblTaxCodeUplift_5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblTaxCodeUplift_5.UseMnemonic = True
		Me._lblTaxCodeUplift_5.Visible = True
		Me._lblTaxCodeUplift_5.AutoSize = False
		Me._lblTaxCodeUplift_5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me._lblTaxCodeUplift_5.Name = "_lblTaxCodeUplift_5"
		Me._lblTaxCodeGroup_5.Size = New System.Drawing.Size(105, 21)
		Me._lblTaxCodeGroup_5.Location = New System.Drawing.Point(208, 60)
		Me._lblTaxCodeGroup_5.TabIndex = 19
		Me._lblTaxCodeGroup_5.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblTaxCodeGroup_5.TextAlign = System.Drawing.ContentAlignment.TopLeft
		Me._lblTaxCodeGroup_5.BackColor = System.Drawing.SystemColors.Control
		Me._lblTaxCodeGroup_5.Enabled = True
		Me._lblTaxCodeGroup_5.ForeColor = System.Drawing.SystemColors.ControlText
		Me._lblTaxCodeGroup_5.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblTaxCodeGroup_5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblTaxCodeGroup_5.UseMnemonic = True
		Me._lblTaxCodeGroup_5.Visible = True
		Me._lblTaxCodeGroup_5.AutoSize = False
		Me._lblTaxCodeGroup_5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me._lblTaxCodeGroup_5.Name = "_lblTaxCodeGroup_5"
		Me._lblTaxCodeUplift_4.TextAlign = System.Drawing.ContentAlignment.TopRight
		Me._lblTaxCodeUplift_4.Size = New System.Drawing.Size(49, 21)
		Me._lblTaxCodeUplift_4.Location = New System.Drawing.Point(320, 36)
		Me._lblTaxCodeUplift_4.TabIndex = 18
		Me._lblTaxCodeUplift_4.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblTaxCodeUplift_4.BackColor = System.Drawing.SystemColors.Control
		Me._lblTaxCodeUplift_4.Enabled = True
		Me._lblTaxCodeUplift_4.ForeColor = System.Drawing.SystemColors.ControlText
		Me._lblTaxCodeUplift_4.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblTaxCodeUplift_4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblTaxCodeUplift_4.UseMnemonic = True
		Me._lblTaxCodeUplift_4.Visible = True
		Me._lblTaxCodeUplift_4.AutoSize = False
		Me._lblTaxCodeUplift_4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me._lblTaxCodeUplift_4.Name = "_lblTaxCodeUplift_4"
		Me._lblTaxCodeGroup_4.Size = New System.Drawing.Size(105, 21)
		Me._lblTaxCodeGroup_4.Location = New System.Drawing.Point(208, 36)
		Me._lblTaxCodeGroup_4.TabIndex = 17
		Me._lblTaxCodeGroup_4.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblTaxCodeGroup_4.TextAlign = System.Drawing.ContentAlignment.TopLeft
		Me._lblTaxCodeGroup_4.BackColor = System.Drawing.SystemColors.Control
		Me._lblTaxCodeGroup_4.Enabled = True
		Me._lblTaxCodeGroup_4.ForeColor = System.Drawing.SystemColors.ControlText
		Me._lblTaxCodeGroup_4.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblTaxCodeGroup_4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblTaxCodeGroup_4.UseMnemonic = True
		Me._lblTaxCodeGroup_4.Visible = True
		Me._lblTaxCodeGroup_4.AutoSize = False
		Me._lblTaxCodeGroup_4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me._lblTaxCodeGroup_4.Name = "_lblTaxCodeGroup_4"
		Me._lblTaxCodeUplift_3.TextAlign = System.Drawing.ContentAlignment.TopRight
		Me._lblTaxCodeUplift_3.Size = New System.Drawing.Size(49, 21)
		Me._lblTaxCodeUplift_3.Location = New System.Drawing.Point(128, 108)
		Me._lblTaxCodeUplift_3.TabIndex = 16
		Me._lblTaxCodeUplift_3.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblTaxCodeUplift_3.BackColor = System.Drawing.SystemColors.Control
		Me._lblTaxCodeUplift_3.Enabled = True
		Me._lblTaxCodeUplift_3.ForeColor = System.Drawing.SystemColors.ControlText
		Me._lblTaxCodeUplift_3.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblTaxCodeUplift_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblTaxCodeUplift_3.UseMnemonic = True
		Me._lblTaxCodeUplift_3.Visible = True
		Me._lblTaxCodeUplift_3.AutoSize = False
		Me._lblTaxCodeUplift_3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me._lblTaxCodeUplift_3.Name = "_lblTaxCodeUplift_3"
		Me._lblTaxCodeGroup_3.Size = New System.Drawing.Size(105, 21)
		Me._lblTaxCodeGroup_3.Location = New System.Drawing.Point(16, 108)
		Me._lblTaxCodeGroup_3.TabIndex = 15
		Me._lblTaxCodeGroup_3.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblTaxCodeGroup_3.TextAlign = System.Drawing.ContentAlignment.TopLeft
		Me._lblTaxCodeGroup_3.BackColor = System.Drawing.SystemColors.Control
		Me._lblTaxCodeGroup_3.Enabled = True
		Me._lblTaxCodeGroup_3.ForeColor = System.Drawing.SystemColors.ControlText
		Me._lblTaxCodeGroup_3.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblTaxCodeGroup_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblTaxCodeGroup_3.UseMnemonic = True
		Me._lblTaxCodeGroup_3.Visible = True
		Me._lblTaxCodeGroup_3.AutoSize = False
		Me._lblTaxCodeGroup_3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me._lblTaxCodeGroup_3.Name = "_lblTaxCodeGroup_3"
		Me._lblTaxCodeUplift_2.TextAlign = System.Drawing.ContentAlignment.TopRight
		Me._lblTaxCodeUplift_2.Size = New System.Drawing.Size(49, 21)
		Me._lblTaxCodeUplift_2.Location = New System.Drawing.Point(128, 84)
		Me._lblTaxCodeUplift_2.TabIndex = 14
		Me._lblTaxCodeUplift_2.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblTaxCodeUplift_2.BackColor = System.Drawing.SystemColors.Control
		Me._lblTaxCodeUplift_2.Enabled = True
		Me._lblTaxCodeUplift_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me._lblTaxCodeUplift_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblTaxCodeUplift_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblTaxCodeUplift_2.UseMnemonic = True
		Me._lblTaxCodeUplift_2.Visible = True
		Me._lblTaxCodeUplift_2.AutoSize = False
		Me._lblTaxCodeUplift_2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me._lblTaxCodeUplift_2.Name = "_lblTaxCodeUplift_2"
		Me._lblTaxCodeGroup_2.Size = New System.Drawing.Size(105, 21)
		Me._lblTaxCodeGroup_2.Location = New System.Drawing.Point(16, 84)
		Me._lblTaxCodeGroup_2.TabIndex = 13
		Me._lblTaxCodeGroup_2.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblTaxCodeGroup_2.TextAlign = System.Drawing.ContentAlignment.TopLeft
		Me._lblTaxCodeGroup_2.BackColor = System.Drawing.SystemColors.Control
		Me._lblTaxCodeGroup_2.Enabled = True
		Me._lblTaxCodeGroup_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me._lblTaxCodeGroup_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblTaxCodeGroup_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblTaxCodeGroup_2.UseMnemonic = True
		Me._lblTaxCodeGroup_2.Visible = True
		Me._lblTaxCodeGroup_2.AutoSize = False
		Me._lblTaxCodeGroup_2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me._lblTaxCodeGroup_2.Name = "_lblTaxCodeGroup_2"
		Me._lblTaxCodeUplift_1.TextAlign = System.Drawing.ContentAlignment.TopRight
		Me._lblTaxCodeUplift_1.Size = New System.Drawing.Size(49, 21)
		Me._lblTaxCodeUplift_1.Location = New System.Drawing.Point(128, 60)
		Me._lblTaxCodeUplift_1.TabIndex = 12
		Me._lblTaxCodeUplift_1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblTaxCodeUplift_1.BackColor = System.Drawing.SystemColors.Control
		Me._lblTaxCodeUplift_1.Enabled = True
		Me._lblTaxCodeUplift_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me._lblTaxCodeUplift_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblTaxCodeUplift_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblTaxCodeUplift_1.UseMnemonic = True
		Me._lblTaxCodeUplift_1.Visible = True
		Me._lblTaxCodeUplift_1.AutoSize = False
		Me._lblTaxCodeUplift_1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me._lblTaxCodeUplift_1.Name = "_lblTaxCodeUplift_1"
		Me._lblTaxCodeGroup_1.Size = New System.Drawing.Size(105, 21)
		Me._lblTaxCodeGroup_1.Location = New System.Drawing.Point(16, 60)
		Me._lblTaxCodeGroup_1.TabIndex = 11
		Me._lblTaxCodeGroup_1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblTaxCodeGroup_1.TextAlign = System.Drawing.ContentAlignment.TopLeft
		Me._lblTaxCodeGroup_1.BackColor = System.Drawing.SystemColors.Control
		Me._lblTaxCodeGroup_1.Enabled = True
		Me._lblTaxCodeGroup_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me._lblTaxCodeGroup_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblTaxCodeGroup_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblTaxCodeGroup_1.UseMnemonic = True
		Me._lblTaxCodeGroup_1.Visible = True
		Me._lblTaxCodeGroup_1.AutoSize = False
		Me._lblTaxCodeGroup_1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me._lblTaxCodeGroup_1.Name = "_lblTaxCodeGroup_1"
		Me._lblTaxCodeUplift_0.TextAlign = System.Drawing.ContentAlignment.TopRight
		Me._lblTaxCodeUplift_0.Size = New System.Drawing.Size(49, 21)
		Me._lblTaxCodeUplift_0.Location = New System.Drawing.Point(128, 36)
		Me._lblTaxCodeUplift_0.TabIndex = 10
		Me._lblTaxCodeUplift_0.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblTaxCodeUplift_0.BackColor = System.Drawing.SystemColors.Control
		Me._lblTaxCodeUplift_0.Enabled = True
		Me._lblTaxCodeUplift_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me._lblTaxCodeUplift_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblTaxCodeUplift_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblTaxCodeUplift_0.UseMnemonic = True
		Me._lblTaxCodeUplift_0.Visible = True
		Me._lblTaxCodeUplift_0.AutoSize = False
		Me._lblTaxCodeUplift_0.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me._lblTaxCodeUplift_0.Name = "_lblTaxCodeUplift_0"
		Me._lblTaxCodeGroup_0.Size = New System.Drawing.Size(105, 21)
		Me._lblTaxCodeGroup_0.Location = New System.Drawing.Point(16, 36)
		Me._lblTaxCodeGroup_0.TabIndex = 9
		Me._lblTaxCodeGroup_0.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblTaxCodeGroup_0.TextAlign = System.Drawing.ContentAlignment.TopLeft
		Me._lblTaxCodeGroup_0.BackColor = System.Drawing.SystemColors.Control
		Me._lblTaxCodeGroup_0.Enabled = True
		Me._lblTaxCodeGroup_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me._lblTaxCodeGroup_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblTaxCodeGroup_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblTaxCodeGroup_0.UseMnemonic = True
		Me._lblTaxCodeGroup_0.Visible = True
		Me._lblTaxCodeGroup_0.AutoSize = False
		Me._lblTaxCodeGroup_0.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me._lblTaxCodeGroup_0.Name = "_lblTaxCodeGroup_0"
		Me._lblFormLabel_2.Text = "Uplift:"
		Me._lblFormLabel_2.Size = New System.Drawing.Size(25, 13)
		Me._lblFormLabel_2.Location = New System.Drawing.Point(148, 20)
		Me._lblFormLabel_2.TabIndex = 8
		Me._lblFormLabel_2.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblFormLabel_2.TextAlign = System.Drawing.ContentAlignment.TopLeft
		Me._lblFormLabel_2.BackColor = System.Drawing.SystemColors.Control
		Me._lblFormLabel_2.Enabled = True
		Me._lblFormLabel_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me._lblFormLabel_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblFormLabel_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblFormLabel_2.UseMnemonic = True
		Me._lblFormLabel_2.Visible = True
		Me._lblFormLabel_2.AutoSize = False
		Me._lblFormLabel_2.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me._lblFormLabel_2.Name = "_lblFormLabel_2"
		Me._lblFormLabel_3.Text = "Code"
		Me._lblFormLabel_3.Size = New System.Drawing.Size(37, 13)
		Me._lblFormLabel_3.Location = New System.Drawing.Point(24, 20)
		Me._lblFormLabel_3.TabIndex = 7
		Me._lblFormLabel_3.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblFormLabel_3.TextAlign = System.Drawing.ContentAlignment.TopLeft
		Me._lblFormLabel_3.BackColor = System.Drawing.SystemColors.Control
		Me._lblFormLabel_3.Enabled = True
		Me._lblFormLabel_3.ForeColor = System.Drawing.SystemColors.ControlText
		Me._lblFormLabel_3.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblFormLabel_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblFormLabel_3.UseMnemonic = True
		Me._lblFormLabel_3.Visible = True
		Me._lblFormLabel_3.AutoSize = False
		Me._lblFormLabel_3.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me._lblFormLabel_3.Name = "_lblFormLabel_3"
		Me._lblFormLabel_6.Text = "Note that all Week 1 / Month 1 settings will be reset."
		Me._lblFormLabel_6.Size = New System.Drawing.Size(265, 13)
		Me._lblFormLabel_6.Location = New System.Drawing.Point(24, 236)
		Me._lblFormLabel_6.TabIndex = 27
		Me._lblFormLabel_6.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblFormLabel_6.TextAlign = System.Drawing.ContentAlignment.TopLeft
		Me._lblFormLabel_6.BackColor = System.Drawing.SystemColors.Control
		Me._lblFormLabel_6.Enabled = True
		Me._lblFormLabel_6.ForeColor = System.Drawing.SystemColors.ControlText
		Me._lblFormLabel_6.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblFormLabel_6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblFormLabel_6.UseMnemonic = True
		Me._lblFormLabel_6.Visible = True
		Me._lblFormLabel_6.AutoSize = False
		Me._lblFormLabel_6.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me._lblFormLabel_6.Name = "_lblFormLabel_6"
		Me.lblTargetTaxYear.Size = New System.Drawing.Size(73, 21)
		Me.lblTargetTaxYear.Location = New System.Drawing.Point(304, 48)
		Me.lblTargetTaxYear.TabIndex = 5
		Me.lblTargetTaxYear.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblTargetTaxYear.TextAlign = System.Drawing.ContentAlignment.TopLeft
		Me.lblTargetTaxYear.BackColor = System.Drawing.SystemColors.Control
		Me.lblTargetTaxYear.Enabled = True
		Me.lblTargetTaxYear.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblTargetTaxYear.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblTargetTaxYear.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblTargetTaxYear.UseMnemonic = True
		Me.lblTargetTaxYear.Visible = True
		Me.lblTargetTaxYear.AutoSize = False
		Me.lblTargetTaxYear.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.lblTargetTaxYear.Name = "lblTargetTaxYear"
		Me.lblSourceTaxYear.Size = New System.Drawing.Size(73, 21)
		Me.lblSourceTaxYear.Location = New System.Drawing.Point(304, 20)
		Me.lblSourceTaxYear.TabIndex = 4
		Me.lblSourceTaxYear.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblSourceTaxYear.TextAlign = System.Drawing.ContentAlignment.TopLeft
		Me.lblSourceTaxYear.BackColor = System.Drawing.SystemColors.Control
		Me.lblSourceTaxYear.Enabled = True
		Me.lblSourceTaxYear.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblSourceTaxYear.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblSourceTaxYear.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblSourceTaxYear.UseMnemonic = True
		Me.lblSourceTaxYear.Visible = True
		Me.lblSourceTaxYear.AutoSize = False
		Me.lblSourceTaxYear.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.lblSourceTaxYear.Name = "lblSourceTaxYear"
		Me._lblFormLabel_0.TextAlign = System.Drawing.ContentAlignment.TopRight
		Me._lblFormLabel_0.Text = "Tax Year in which the existing codes were applied:"
		Me._lblFormLabel_0.Size = New System.Drawing.Size(269, 13)
		Me._lblFormLabel_0.Location = New System.Drawing.Point(32, 24)
		Me._lblFormLabel_0.TabIndex = 3
		Me._lblFormLabel_0.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblFormLabel_0.BackColor = System.Drawing.SystemColors.Control
		Me._lblFormLabel_0.Enabled = True
		Me._lblFormLabel_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me._lblFormLabel_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblFormLabel_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblFormLabel_0.UseMnemonic = True
		Me._lblFormLabel_0.Visible = True
		Me._lblFormLabel_0.AutoSize = False
		Me._lblFormLabel_0.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me._lblFormLabel_0.Name = "_lblFormLabel_0"
		Me._lblFormLabel_1.TextAlign = System.Drawing.ContentAlignment.TopRight
		Me._lblFormLabel_1.Text = "Tax Year in which the uplifted codes will be applied:"
		Me._lblFormLabel_1.Size = New System.Drawing.Size(265, 13)
		Me._lblFormLabel_1.Location = New System.Drawing.Point(36, 52)
		Me._lblFormLabel_1.TabIndex = 2
		Me._lblFormLabel_1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblFormLabel_1.BackColor = System.Drawing.SystemColors.Control
		Me._lblFormLabel_1.Enabled = True
		Me._lblFormLabel_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me._lblFormLabel_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblFormLabel_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblFormLabel_1.UseMnemonic = True
		Me._lblFormLabel_1.Visible = True
		Me._lblFormLabel_1.AutoSize = False
		Me._lblFormLabel_1.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me._lblFormLabel_1.Name = "_lblFormLabel_1"
		Me.cmdClose.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me.CancelButton = Me.cmdClose
		Me.cmdClose.Text = "&Close"
		Me.cmdClose.Size = New System.Drawing.Size(73, 25)
		Me.cmdClose.Location = New System.Drawing.Point(336, 276)
		Me.cmdClose.TabIndex = 0
		Me.ToolTip1.SetToolTip(Me.cmdClose, "Click to close this dialog box")
		Me.cmdClose.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdClose.BackColor = System.Drawing.SystemColors.Control
		Me.cmdClose.CausesValidation = True
		Me.cmdClose.Enabled = True
		Me.cmdClose.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdClose.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdClose.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdClose.TabStop = True
		Me.cmdClose.Name = "cmdClose"
		Me.Controls.Add(fraMain)
		Me.Controls.Add(cmdClose)
		Me.fraMain.Controls.Add(fraUplift)
		Me.fraMain.Controls.Add(_lblFormLabel_6)
		Me.fraMain.Controls.Add(lblTargetTaxYear)
		Me.fraMain.Controls.Add(lblSourceTaxYear)
		Me.fraMain.Controls.Add(_lblFormLabel_0)
		Me.fraMain.Controls.Add(_lblFormLabel_1)
		Me.fraUplift.Controls.Add(_lblFormLabel_5)
		Me.fraUplift.Controls.Add(_lblFormLabel_4)
		Me.fraUplift.Controls.Add(_lblTaxCodeGroup_7)
		Me.fraUplift.Controls.Add(_lblTaxCodeUplift_7)
		Me.fraUplift.Controls.Add(_lblTaxCodeGroup_6)
		Me.fraUplift.Controls.Add(_lblTaxCodeUplift_6)
		Me.fraUplift.Controls.Add(_lblTaxCodeUplift_5)
		Me.fraUplift.Controls.Add(_lblTaxCodeGroup_5)
		Me.fraUplift.Controls.Add(_lblTaxCodeUplift_4)
		Me.fraUplift.Controls.Add(_lblTaxCodeGroup_4)
		Me.fraUplift.Controls.Add(_lblTaxCodeUplift_3)
		Me.fraUplift.Controls.Add(_lblTaxCodeGroup_3)
		Me.fraUplift.Controls.Add(_lblTaxCodeUplift_2)
		Me.fraUplift.Controls.Add(_lblTaxCodeGroup_2)
		Me.fraUplift.Controls.Add(_lblTaxCodeUplift_1)
		Me.fraUplift.Controls.Add(_lblTaxCodeGroup_1)
		Me.fraUplift.Controls.Add(_lblTaxCodeUplift_0)
		Me.fraUplift.Controls.Add(_lblTaxCodeGroup_0)
		Me.fraUplift.Controls.Add(_lblFormLabel_2)
		Me.fraUplift.Controls.Add(_lblFormLabel_3)
		Me.lblFormLabel.SetIndex(_lblFormLabel_5, CType(5, Short))
		Me.lblFormLabel.SetIndex(_lblFormLabel_4, CType(4, Short))
		Me.lblFormLabel.SetIndex(_lblFormLabel_2, CType(2, Short))
		Me.lblFormLabel.SetIndex(_lblFormLabel_3, CType(3, Short))
		Me.lblFormLabel.SetIndex(_lblFormLabel_6, CType(6, Short))
		Me.lblFormLabel.SetIndex(_lblFormLabel_0, CType(0, Short))
		Me.lblFormLabel.SetIndex(_lblFormLabel_1, CType(1, Short))
		Me.lblTaxCodeGroup.SetIndex(_lblTaxCodeGroup_7, CType(7, Short))
		Me.lblTaxCodeGroup.SetIndex(_lblTaxCodeGroup_6, CType(6, Short))
		Me.lblTaxCodeGroup.SetIndex(_lblTaxCodeGroup_5, CType(5, Short))
		Me.lblTaxCodeGroup.SetIndex(_lblTaxCodeGroup_4, CType(4, Short))
		Me.lblTaxCodeGroup.SetIndex(_lblTaxCodeGroup_3, CType(3, Short))
		Me.lblTaxCodeGroup.SetIndex(_lblTaxCodeGroup_2, CType(2, Short))
		Me.lblTaxCodeGroup.SetIndex(_lblTaxCodeGroup_1, CType(1, Short))
		Me.lblTaxCodeGroup.SetIndex(_lblTaxCodeGroup_0, CType(0, Short))
		Me.lblTaxCodeUplift.SetIndex(_lblTaxCodeUplift_7, CType(7, Short))
		Me.lblTaxCodeUplift.SetIndex(_lblTaxCodeUplift_6, CType(6, Short))
		Me.lblTaxCodeUplift.SetIndex(_lblTaxCodeUplift_5, CType(5, Short))
		Me.lblTaxCodeUplift.SetIndex(_lblTaxCodeUplift_4, CType(4, Short))
		Me.lblTaxCodeUplift.SetIndex(_lblTaxCodeUplift_3, CType(3, Short))
		Me.lblTaxCodeUplift.SetIndex(_lblTaxCodeUplift_2, CType(2, Short))
		Me.lblTaxCodeUplift.SetIndex(_lblTaxCodeUplift_1, CType(1, Short))
		Me.lblTaxCodeUplift.SetIndex(_lblTaxCodeUplift_0, CType(0, Short))
		CType(Me.lblTaxCodeUplift, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.lblTaxCodeGroup, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.lblFormLabel, System.ComponentModel.ISupportInitialize).EndInit()
		Me.fraMain.ResumeLayout(False)
		Me.fraUplift.ResumeLayout(False)
		Me.ResumeLayout(False)
		Me.PerformLayout()
	End Sub
#End Region 
End Class
