<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSageJournalExport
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
	Public WithEvents Frame1 As System.Windows.Forms.GroupBox
	Public WithEvents cmdSearch As System.Windows.Forms.Button
	Public WithEvents lblDestination As System.Windows.Forms.Label
	Public WithEvents txtReference As System.Windows.Forms.TextBox
	Friend WithEvents Label1 As System.Windows.Forms.Label
	Public WithEvents cmdCancel As System.Windows.Forms.Button
	Public WithEvents cmdExport As System.Windows.Forms.Button
	Public WithEvents cboPayPeriod As System.Windows.Forms.ComboBox
	Public WithEvents lblPayPeriod As System.Windows.Forms.Label
	Friend WithEvents lblExporting As System.Windows.Forms.Label
	Friend WithEvents Label2 As System.Windows.Forms.Label
	Public WithEvents mecJournalDate As System.Windows.Forms.MaskedTextBox
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
    Me.Frame1 = New System.Windows.Forms.GroupBox
    Me.cmdSearch = New System.Windows.Forms.Button
    Me.lblDestination = New System.Windows.Forms.Label
    Me.txtReference = New System.Windows.Forms.TextBox
    Me.Label1 = New System.Windows.Forms.Label
    Me.cmdCancel = New System.Windows.Forms.Button
    Me.cmdExport = New System.Windows.Forms.Button
    Me.cboPayPeriod = New System.Windows.Forms.ComboBox
    Me.lblPayPeriod = New System.Windows.Forms.Label
    Me.lblExporting = New System.Windows.Forms.Label
    Me.Label2 = New System.Windows.Forms.Label
    Me.mecJournalDate = New System.Windows.Forms.MaskedTextBox
    Me.Frame1.SuspendLayout()
    Me.SuspendLayout()
    '
    'Frame1
    '
    Me.Frame1.BackColor = System.Drawing.SystemColors.Control
    Me.Frame1.Controls.Add(Me.cmdSearch)
    Me.Frame1.Controls.Add(Me.lblDestination)
    Me.Frame1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
    Me.Frame1.Location = New System.Drawing.Point(12, 111)
    Me.Frame1.Name = "Frame1"
    Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.Frame1.Size = New System.Drawing.Size(457, 57)
    Me.Frame1.TabIndex = 1
    Me.Frame1.TabStop = False
    Me.Frame1.Text = "Select File Location"
    '
    'cmdSearch
    '
    Me.cmdSearch.BackColor = System.Drawing.SystemColors.Control
    Me.cmdSearch.Cursor = System.Windows.Forms.Cursors.Default
    Me.cmdSearch.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.cmdSearch.ForeColor = System.Drawing.SystemColors.ControlText
    Me.cmdSearch.Location = New System.Drawing.Point(424, 24)
    Me.cmdSearch.Name = "cmdSearch"
    Me.cmdSearch.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.cmdSearch.Size = New System.Drawing.Size(27, 20)
    Me.cmdSearch.TabIndex = 1
    Me.cmdSearch.Text = "..."
    Me.cmdSearch.UseVisualStyleBackColor = False
    '
    'lblDestination
    '
    Me.lblDestination.BackColor = System.Drawing.SystemColors.HighlightText
    Me.lblDestination.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
    Me.lblDestination.Cursor = System.Windows.Forms.Cursors.Default
    Me.lblDestination.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblDestination.ForeColor = System.Drawing.SystemColors.ControlText
    Me.lblDestination.Location = New System.Drawing.Point(8, 24)
    Me.lblDestination.Name = "lblDestination"
    Me.lblDestination.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.lblDestination.Size = New System.Drawing.Size(409, 20)
    Me.lblDestination.TabIndex = 2
    '
    'txtReference
    '
    Me.txtReference.AcceptsReturn = True
    Me.txtReference.BackColor = System.Drawing.SystemColors.Window
    Me.txtReference.Cursor = System.Windows.Forms.Cursors.IBeam
    Me.txtReference.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.txtReference.ForeColor = System.Drawing.SystemColors.WindowText
    Me.txtReference.Location = New System.Drawing.Point(15, 30)
    Me.txtReference.MaxLength = 20
    Me.txtReference.Name = "txtReference"
    Me.txtReference.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.txtReference.Size = New System.Drawing.Size(306, 20)
    Me.txtReference.TabIndex = 7
    '
    'Label1
    '
    Me.Label1.AutoSize = True
    Me.Label1.Location = New System.Drawing.Point(12, 9)
    Me.Label1.Name = "Label1"
    Me.Label1.Size = New System.Drawing.Size(57, 13)
    Me.Label1.TabIndex = 8
    Me.Label1.Text = "Reference"
    '
    'cmdCancel
    '
    Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
    Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
    Me.cmdCancel.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
    Me.cmdCancel.Location = New System.Drawing.Point(394, 174)
    Me.cmdCancel.Name = "cmdCancel"
    Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.cmdCancel.Size = New System.Drawing.Size(75, 39)
    Me.cmdCancel.TabIndex = 30
    Me.cmdCancel.Text = "&Cancel"
    Me.cmdCancel.UseVisualStyleBackColor = False
    '
    'cmdExport
    '
    Me.cmdExport.BackColor = System.Drawing.SystemColors.Control
    Me.cmdExport.Cursor = System.Windows.Forms.Cursors.Default
    Me.cmdExport.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.cmdExport.ForeColor = System.Drawing.SystemColors.ControlText
    Me.cmdExport.Location = New System.Drawing.Point(313, 174)
    Me.cmdExport.Name = "cmdExport"
    Me.cmdExport.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.cmdExport.Size = New System.Drawing.Size(75, 39)
    Me.cmdExport.TabIndex = 29
    Me.cmdExport.Text = "&Export"
    Me.cmdExport.UseVisualStyleBackColor = False
    '
    'cboPayPeriod
    '
    Me.cboPayPeriod.BackColor = System.Drawing.SystemColors.Window
    Me.cboPayPeriod.Cursor = System.Windows.Forms.Cursors.Default
    Me.cboPayPeriod.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
    Me.cboPayPeriod.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.cboPayPeriod.ForeColor = System.Drawing.SystemColors.WindowText
    Me.cboPayPeriod.Location = New System.Drawing.Point(78, 64)
    Me.cboPayPeriod.Name = "cboPayPeriod"
    Me.cboPayPeriod.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.cboPayPeriod.Size = New System.Drawing.Size(41, 22)
    Me.cboPayPeriod.TabIndex = 32
    '
    'lblPayPeriod
    '
    Me.lblPayPeriod.BackColor = System.Drawing.Color.Transparent
    Me.lblPayPeriod.Cursor = System.Windows.Forms.Cursors.Default
    Me.lblPayPeriod.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblPayPeriod.ForeColor = System.Drawing.SystemColors.ControlText
    Me.lblPayPeriod.Location = New System.Drawing.Point(12, 64)
    Me.lblPayPeriod.Name = "lblPayPeriod"
    Me.lblPayPeriod.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.lblPayPeriod.Size = New System.Drawing.Size(77, 32)
    Me.lblPayPeriod.TabIndex = 33
    Me.lblPayPeriod.Text = "Pay Period"
    '
    'lblExporting
    '
    Me.lblExporting.AutoSize = True
    Me.lblExporting.Location = New System.Drawing.Point(24, 187)
    Me.lblExporting.Name = "lblExporting"
    Me.lblExporting.Size = New System.Drawing.Size(51, 13)
    Me.lblExporting.TabIndex = 34
    Me.lblExporting.Text = "Exporting"
    '
    'Label2
    '
    Me.Label2.AutoSize = True
    Me.Label2.Location = New System.Drawing.Point(159, 70)
    Me.Label2.Name = "Label2"
    Me.Label2.Size = New System.Drawing.Size(67, 13)
    Me.Label2.TabIndex = 35
    Me.Label2.Text = "Journal Date"
    '
    'mecJournalDate
    '
    Me.mecJournalDate.AllowPromptAsInput = False
    Me.mecJournalDate.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.mecJournalDate.Location = New System.Drawing.Point(241, 70)
    Me.mecJournalDate.Mask = "##/##/####"
    Me.mecJournalDate.Name = "mecJournalDate"
    Me.mecJournalDate.Size = New System.Drawing.Size(80, 20)
    Me.mecJournalDate.TabIndex = 911
    '
    'frmSageJournalExport
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.ClientSize = New System.Drawing.Size(481, 229)
    Me.Controls.Add(Me.mecJournalDate)
    Me.Controls.Add(Me.Label2)
    Me.Controls.Add(Me.lblExporting)
    Me.Controls.Add(Me.cboPayPeriod)
    Me.Controls.Add(Me.lblPayPeriod)
    Me.Controls.Add(Me.cmdCancel)
    Me.Controls.Add(Me.cmdExport)
    Me.Controls.Add(Me.Label1)
    Me.Controls.Add(Me.txtReference)
    Me.Controls.Add(Me.Frame1)
    Me.KeyPreview = True
    Me.Name = "frmSageJournalExport"
    Me.Text = "Sage Journal Export"
    Me.Frame1.ResumeLayout(False)
    Me.ResumeLayout(False)
    Me.PerformLayout()

  End Sub
#End Region 
End Class
