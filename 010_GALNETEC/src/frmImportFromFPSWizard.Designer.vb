<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmImportFromFPSWizard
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
    Public WithEvents txtFPSFile As System.Windows.Forms.TextBox
    Public WithEvents cmdBrowse As System.Windows.Forms.Button
    Public WithEvents chkUseFileName As System.Windows.Forms.CheckBox
    Public WithEvents chkAddGrossPay As System.Windows.Forms.CheckBox
    Public WithEvents lstResults As System.Windows.Forms.ListBox
    Public WithEvents cmdImport As System.Windows.Forms.Button
    Public WithEvents cmdClose As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.txtFPSFile = New System.Windows.Forms.TextBox()
        Me.cmdBrowse = New System.Windows.Forms.Button()
        Me.chkUseFileName = New System.Windows.Forms.CheckBox()
        Me.chkAddGrossPay = New System.Windows.Forms.CheckBox()
        Me.lstResults = New System.Windows.Forms.ListBox()
        Me.cmdImport = New System.Windows.Forms.Button()
        Me.cmdClose = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'txtFPSFile
        '
        Me.txtFPSFile.Location = New System.Drawing.Point(12, 15)
        Me.txtFPSFile.Name = "txtFPSFile"
        Me.txtFPSFile.Size = New System.Drawing.Size(360, 20)
        Me.txtFPSFile.TabIndex = 0
        '
        'cmdBrowse
        '
        Me.cmdBrowse.Location = New System.Drawing.Point(378, 12)
        Me.cmdBrowse.Name = "cmdBrowse"
        Me.cmdBrowse.Size = New System.Drawing.Size(90, 27)
        Me.cmdBrowse.TabIndex = 1
        Me.cmdBrowse.Text = "&Browse..."
        '
        'chkUseFileName
        '
        Me.chkUseFileName.Location = New System.Drawing.Point(12, 45)
        Me.chkUseFileName.Name = "chkUseFileName"
        Me.chkUseFileName.Size = New System.Drawing.Size(300, 20)
        Me.chkUseFileName.TabIndex = 2
        Me.chkUseFileName.Text = "Use the file name as the company name"
        '
        'chkAddGrossPay
        '
        Me.chkAddGrossPay.Location = New System.Drawing.Point(12, 68)
        Me.chkAddGrossPay.Name = "chkAddGrossPay"
        Me.chkAddGrossPay.Size = New System.Drawing.Size(300, 20)
        Me.chkAddGrossPay.TabIndex = 3
        Me.chkAddGrossPay.Text = "Add the gross pay to date"
        '
        'lstResults
        '
        Me.lstResults.Location = New System.Drawing.Point(12, 95)
        Me.lstResults.Name = "lstResults"
        Me.lstResults.Size = New System.Drawing.Size(456, 95)
        Me.lstResults.TabIndex = 4
        '
        'cmdImport
        '
        Me.cmdImport.Location = New System.Drawing.Point(282, 198)
        Me.cmdImport.Name = "cmdImport"
        Me.cmdImport.Size = New System.Drawing.Size(90, 27)
        Me.cmdImport.TabIndex = 5
        Me.cmdImport.Text = "&Import"
        '
        'cmdClose
        '
        Me.cmdClose.Location = New System.Drawing.Point(378, 198)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(90, 27)
        Me.cmdClose.TabIndex = 6
        Me.cmdClose.Text = "&Close"
        '
        'frmImportFromFPSWizard
        '
        Me.ClientSize = New System.Drawing.Size(480, 237)
        Me.Controls.Add(Me.txtFPSFile)
        Me.Controls.Add(Me.cmdBrowse)
        Me.Controls.Add(Me.chkUseFileName)
        Me.Controls.Add(Me.chkAddGrossPay)
        Me.Controls.Add(Me.lstResults)
        Me.Controls.Add(Me.cmdImport)
        Me.Controls.Add(Me.cmdClose)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmImportFromFPSWizard"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Import From FPS"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

End Class
