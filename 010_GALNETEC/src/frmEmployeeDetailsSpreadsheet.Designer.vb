<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEmployeeDetailsSpreadsheet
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
    Public WithEvents dgvEmployees As System.Windows.Forms.DataGridView
    Public WithEvents txtFile As System.Windows.Forms.TextBox
    Public WithEvents cmdCreate As System.Windows.Forms.Button
    Public WithEvents cmdClose As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.dgvEmployees = New System.Windows.Forms.DataGridView()
        Me.txtFile = New System.Windows.Forms.TextBox()
        Me.cmdCreate = New System.Windows.Forms.Button()
        Me.cmdClose = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'dgvEmployees
        '
        Me.dgvEmployees.AllowUserToAddRows = False
        Me.dgvEmployees.Location = New System.Drawing.Point(12, 12)
        Me.dgvEmployees.Name = "dgvEmployees"
        Me.dgvEmployees.ReadOnly = True
        Me.dgvEmployees.RowHeadersVisible = False
        Me.dgvEmployees.Size = New System.Drawing.Size(656, 260)
        Me.dgvEmployees.TabIndex = 0
        '
        'txtFile
        '
        Me.txtFile.Location = New System.Drawing.Point(12, 284)
        Me.txtFile.Name = "txtFile"
        Me.txtFile.Size = New System.Drawing.Size(460, 20)
        Me.txtFile.TabIndex = 1
        '
        'cmdCreate
        '
        Me.cmdCreate.Location = New System.Drawing.Point(482, 280)
        Me.cmdCreate.Name = "cmdCreate"
        Me.cmdCreate.Size = New System.Drawing.Size(90, 27)
        Me.cmdCreate.TabIndex = 2
        Me.cmdCreate.Text = "C&reate"
        '
        'cmdClose
        '
        Me.cmdClose.Location = New System.Drawing.Point(578, 280)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(90, 27)
        Me.cmdClose.TabIndex = 3
        Me.cmdClose.Text = "&Close"
        '
        'frmEmployeeDetailsSpreadsheet
        '
        Me.ClientSize = New System.Drawing.Size(680, 319)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.dgvEmployees, Me.txtFile, Me.cmdCreate, Me.cmdClose})
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmEmployeeDetailsSpreadsheet"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Employee Details Spreadsheet"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

End Class
