<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDocumentUploadSelectFile
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing AndAlso components IsNot Nothing Then components.Dispose()
        MyBase.Dispose(Disposing)
    End Sub

    Private components As System.ComponentModel.IContainer
    Public WithEvents lblPayrollGroup As System.Windows.Forms.Label
    Public WithEvents cboPayrollGroup As System.Windows.Forms.ComboBox
    Public WithEvents lblPayFrequency As System.Windows.Forms.Label
    Public WithEvents cboPayFrequency As System.Windows.Forms.ComboBox
    Public WithEvents lblPayPeriod As System.Windows.Forms.Label
    Public WithEvents nudPayPeriod As System.Windows.Forms.NumericUpDown
    Public WithEvents lblDisplayName As System.Windows.Forms.Label
    Public WithEvents txtDisplayName As System.Windows.Forms.TextBox
    Public WithEvents cmdBrowse As System.Windows.Forms.Button
    Public WithEvents lstFiles As System.Windows.Forms.ListBox
    Public WithEvents cmdOK As System.Windows.Forms.Button
    Public WithEvents dlgOpenFile As System.Windows.Forms.OpenFileDialog

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.lblPayrollGroup = New System.Windows.Forms.Label()
        Me.cboPayrollGroup = New System.Windows.Forms.ComboBox()
        Me.lblPayFrequency = New System.Windows.Forms.Label()
        Me.cboPayFrequency = New System.Windows.Forms.ComboBox()
        Me.lblPayPeriod = New System.Windows.Forms.Label()
        Me.nudPayPeriod = New System.Windows.Forms.NumericUpDown()
        Me.lblDisplayName = New System.Windows.Forms.Label()
        Me.txtDisplayName = New System.Windows.Forms.TextBox()
        Me.cmdBrowse = New System.Windows.Forms.Button()
        Me.lstFiles = New System.Windows.Forms.ListBox()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.dlgOpenFile = New System.Windows.Forms.OpenFileDialog()
        Me.SuspendLayout()
        '
        'lblPayrollGroup
        '
        Me.lblPayrollGroup.Location = New System.Drawing.Point(12, 15)
        Me.lblPayrollGroup.Name = "lblPayrollGroup"
        Me.lblPayrollGroup.Size = New System.Drawing.Size(110, 17)
        Me.lblPayrollGroup.TabIndex = 0
        Me.lblPayrollGroup.Text = "Payroll Group"
        '
        'cboPayrollGroup
        '
        Me.cboPayrollGroup.Location = New System.Drawing.Point(130, 12)
        Me.cboPayrollGroup.Name = "cboPayrollGroup"
        Me.cboPayrollGroup.Size = New System.Drawing.Size(250, 21)
        Me.cboPayrollGroup.TabIndex = 1
        Me.cboPayrollGroup.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'lblPayFrequency
        '
        Me.lblPayFrequency.Location = New System.Drawing.Point(12, 42)
        Me.lblPayFrequency.Name = "lblPayFrequency"
        Me.lblPayFrequency.Size = New System.Drawing.Size(110, 17)
        Me.lblPayFrequency.TabIndex = 2
        Me.lblPayFrequency.Text = "Pay Frequency"
        '
        'cboPayFrequency
        '
        Me.cboPayFrequency.Location = New System.Drawing.Point(130, 39)
        Me.cboPayFrequency.Name = "cboPayFrequency"
        Me.cboPayFrequency.Size = New System.Drawing.Size(250, 21)
        Me.cboPayFrequency.TabIndex = 3
        Me.cboPayFrequency.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'lblPayPeriod
        '
        Me.lblPayPeriod.Location = New System.Drawing.Point(12, 69)
        Me.lblPayPeriod.Name = "lblPayPeriod"
        Me.lblPayPeriod.Size = New System.Drawing.Size(110, 17)
        Me.lblPayPeriod.TabIndex = 4
        Me.lblPayPeriod.Text = "Pay Period"
        '
        'nudPayPeriod
        '
        Me.nudPayPeriod.Location = New System.Drawing.Point(130, 66)
        Me.nudPayPeriod.Name = "nudPayPeriod"
        Me.nudPayPeriod.Size = New System.Drawing.Size(60, 21)
        Me.nudPayPeriod.TabIndex = 5
        Me.nudPayPeriod.Minimum = New Decimal(1)
        Me.nudPayPeriod.Maximum = New Decimal(53)
        '
        'lblDisplayName
        '
        Me.lblDisplayName.Location = New System.Drawing.Point(12, 96)
        Me.lblDisplayName.Name = "lblDisplayName"
        Me.lblDisplayName.Size = New System.Drawing.Size(110, 17)
        Me.lblDisplayName.TabIndex = 6
        Me.lblDisplayName.Text = "Display Name"
        '
        'txtDisplayName
        '
        Me.txtDisplayName.Location = New System.Drawing.Point(130, 93)
        Me.txtDisplayName.Name = "txtDisplayName"
        Me.txtDisplayName.Size = New System.Drawing.Size(250, 21)
        Me.txtDisplayName.TabIndex = 7
        '
        'cmdBrowse
        '
        Me.cmdBrowse.Location = New System.Drawing.Point(390, 91)
        Me.cmdBrowse.Name = "cmdBrowse"
        Me.cmdBrowse.Size = New System.Drawing.Size(90, 25)
        Me.cmdBrowse.TabIndex = 8
        Me.cmdBrowse.Text = "&Browse..."
        '
        'lstFiles
        '
        Me.lstFiles.Location = New System.Drawing.Point(12, 124)
        Me.lstFiles.Name = "lstFiles"
        Me.lstFiles.Size = New System.Drawing.Size(468, 121)
        Me.lstFiles.TabIndex = 9
        '
        'cmdOK
        '
        Me.cmdOK.Location = New System.Drawing.Point(390, 253)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(90, 27)
        Me.cmdOK.TabIndex = 10
        Me.cmdOK.Text = "&OK"
        '
        'frmDocumentUploadSelectFile
        '
        Me.ClientSize = New System.Drawing.Size(492, 292)
        Me.Controls.Add(Me.lblPayrollGroup)
        Me.Controls.Add(Me.cboPayrollGroup)
        Me.Controls.Add(Me.lblPayFrequency)
        Me.Controls.Add(Me.cboPayFrequency)
        Me.Controls.Add(Me.lblPayPeriod)
        Me.Controls.Add(Me.nudPayPeriod)
        Me.Controls.Add(Me.lblDisplayName)
        Me.Controls.Add(Me.txtDisplayName)
        Me.Controls.Add(Me.cmdBrowse)
        Me.Controls.Add(Me.lstFiles)
        Me.Controls.Add(Me.cmdOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmDocumentUploadSelectFile"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Select Documents to Upload"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

End Class
