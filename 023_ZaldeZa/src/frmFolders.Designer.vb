<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmFolders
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
	Public WithEvents drvSelection As Microsoft.VisualBasic.Compatibility.VB6.DriveListBox
    Public WithEvents filSelection As Microsoft.VisualBasic.Compatibility.VB6.FileListBox
    Public WithEvents dirSelection As Microsoft.VisualBasic.Compatibility.VB6.DirListBox
    Public WithEvents _lblFormLabel_2 As System.Windows.Forms.Label
    Public WithEvents _lblFormLabel_1 As System.Windows.Forms.Label
    Public WithEvents _lblFormLabel_0 As System.Windows.Forms.Label
    Public WithEvents fraSelection As System.Windows.Forms.GroupBox
    Public WithEvents cmdCancel As System.Windows.Forms.Button
    Public WithEvents cmdOK As System.Windows.Forms.Button
    Public WithEvents lblFormLabel As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me._lblFormLabel_2 = New System.Windows.Forms.Label
        Me._lblFormLabel_1 = New System.Windows.Forms.Label
        Me._lblFormLabel_0 = New System.Windows.Forms.Label
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.cmdOK = New System.Windows.Forms.Button
        Me.fraSelection = New System.Windows.Forms.GroupBox
        Me.drvSelection = New Microsoft.VisualBasic.Compatibility.VB6.DriveListBox
        Me.filSelection = New Microsoft.VisualBasic.Compatibility.VB6.FileListBox
        Me.dirSelection = New Microsoft.VisualBasic.Compatibility.VB6.DirListBox
        Me.lblFormLabel = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.fraSelection.SuspendLayout()
        CType(Me.lblFormLabel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        '_lblFormLabel_2
        '
        Me._lblFormLabel_2.BackColor = System.Drawing.SystemColors.Control
        Me._lblFormLabel_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblFormLabel_2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblFormLabel_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblFormLabel.SetIndex(Me._lblFormLabel_2, CType(2, Short))
        Me._lblFormLabel_2.Location = New System.Drawing.Point(236, 16)
        Me._lblFormLabel_2.Name = "_lblFormLabel_2"
        Me._lblFormLabel_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblFormLabel_2.Size = New System.Drawing.Size(129, 13)
        Me._lblFormLabel_2.TabIndex = 8
        Me._lblFormLabel_2.Text = "Files in selected folder:"
        Me.ToolTip1.SetToolTip(Me._lblFormLabel_2, "List of files in the selected folder - for information only")
        '
        '_lblFormLabel_1
        '
        Me._lblFormLabel_1.BackColor = System.Drawing.SystemColors.Control
        Me._lblFormLabel_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblFormLabel_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblFormLabel_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblFormLabel.SetIndex(Me._lblFormLabel_1, CType(1, Short))
        Me._lblFormLabel_1.Location = New System.Drawing.Point(4, 72)
        Me._lblFormLabel_1.Name = "_lblFormLabel_1"
        Me._lblFormLabel_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblFormLabel_1.Size = New System.Drawing.Size(41, 13)
        Me._lblFormLabel_1.TabIndex = 7
        Me._lblFormLabel_1.Text = "&Folders:"
        Me._lblFormLabel_1.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ToolTip1.SetToolTip(Me._lblFormLabel_1, "List of folders on the drive that you are currently looking in - double-click to s" & _
                "elect")
        '
        '_lblFormLabel_0
        '
        Me._lblFormLabel_0.BackColor = System.Drawing.SystemColors.Control
        Me._lblFormLabel_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblFormLabel_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblFormLabel_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblFormLabel.SetIndex(Me._lblFormLabel_0, CType(0, Short))
        Me._lblFormLabel_0.Location = New System.Drawing.Point(4, 36)
        Me._lblFormLabel_0.Name = "_lblFormLabel_0"
        Me._lblFormLabel_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblFormLabel_0.Size = New System.Drawing.Size(41, 13)
        Me._lblFormLabel_0.TabIndex = 6
        Me._lblFormLabel_0.Text = "Look &in:"
        Me._lblFormLabel_0.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ToolTip1.SetToolTip(Me._lblFormLabel_0, "List of drives (including mapped network drives) available to your computer - clic" & _
                "k then select from dropdown list")
        '
        'cmdCancel
        '
        Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCancel.Location = New System.Drawing.Point(316, 292)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCancel.Size = New System.Drawing.Size(73, 25)
        Me.cmdCancel.TabIndex = 4
        Me.cmdCancel.Text = "&Cancel"
        Me.ToolTip1.SetToolTip(Me.cmdCancel, "Click to close this dialog box without choosing a folder")
        Me.cmdCancel.UseVisualStyleBackColor = False
        '
        'cmdOK
        '
        Me.cmdOK.BackColor = System.Drawing.SystemColors.Control
        Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOK.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdOK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdOK.Location = New System.Drawing.Point(232, 292)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOK.Size = New System.Drawing.Size(73, 25)
        Me.cmdOK.TabIndex = 3
        Me.cmdOK.Text = "&OK"
        Me.ToolTip1.SetToolTip(Me.cmdOK, "Click to choose the selected folder and close this dialog box")
        Me.cmdOK.UseVisualStyleBackColor = False
        '
        'fraSelection
        '
        Me.fraSelection.BackColor = System.Drawing.SystemColors.Control
        Me.fraSelection.Controls.Add(Me.drvSelection)
        Me.fraSelection.Controls.Add(Me.filSelection)
        Me.fraSelection.Controls.Add(Me.dirSelection)
        Me.fraSelection.Controls.Add(Me._lblFormLabel_2)
        Me.fraSelection.Controls.Add(Me._lblFormLabel_1)
        Me.fraSelection.Controls.Add(Me._lblFormLabel_0)
        Me.fraSelection.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fraSelection.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraSelection.Location = New System.Drawing.Point(8, 4)
        Me.fraSelection.Name = "fraSelection"
        Me.fraSelection.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraSelection.Size = New System.Drawing.Size(381, 281)
        Me.fraSelection.TabIndex = 5
        Me.fraSelection.TabStop = False
        '
        'drvSelection
        '
        Me.drvSelection.BackColor = System.Drawing.SystemColors.Window
        Me.drvSelection.Cursor = System.Windows.Forms.Cursors.Default
        Me.drvSelection.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.drvSelection.ForeColor = System.Drawing.SystemColors.WindowText
        Me.drvSelection.FormattingEnabled = True
        Me.drvSelection.Location = New System.Drawing.Point(48, 32)
        Me.drvSelection.Name = "drvSelection"
        Me.drvSelection.Size = New System.Drawing.Size(173, 21)
        Me.drvSelection.TabIndex = 0
        '
        'filSelection
        '
        Me.filSelection.BackColor = System.Drawing.SystemColors.Window
        Me.filSelection.Cursor = System.Windows.Forms.Cursors.Default
        Me.filSelection.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.filSelection.ForeColor = System.Drawing.SystemColors.WindowText
        Me.filSelection.FormattingEnabled = True
        Me.filSelection.Location = New System.Drawing.Point(236, 32)
        Me.filSelection.Name = "filSelection"
        Me.filSelection.Pattern = "*.exe;*.ini"
        Me.filSelection.Size = New System.Drawing.Size(133, 228)
        Me.filSelection.TabIndex = 2
        '
        'dirSelection
        '
        Me.dirSelection.BackColor = System.Drawing.SystemColors.Window
        Me.dirSelection.Cursor = System.Windows.Forms.Cursors.Default
        Me.dirSelection.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dirSelection.ForeColor = System.Drawing.SystemColors.WindowText
        Me.dirSelection.FormattingEnabled = True
        Me.dirSelection.IntegralHeight = False
        Me.dirSelection.Location = New System.Drawing.Point(48, 68)
        Me.dirSelection.Name = "dirSelection"
        Me.dirSelection.Size = New System.Drawing.Size(173, 201)
        Me.dirSelection.TabIndex = 1
        '
        'frmFolders
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(396, 354)
        Me.ControlBox = False
        Me.Controls.Add(Me.fraSelection)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOK)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmFolders"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "(Set at runtime)"
        Me.fraSelection.ResumeLayout(False)
        CType(Me.lblFormLabel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
#End Region 
End Class
