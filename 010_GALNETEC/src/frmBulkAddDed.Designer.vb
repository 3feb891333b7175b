<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmBulkAddDed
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
    Public WithEvents lblCompany As System.Windows.Forms.Label
    Public WithEvents lblAdditionDeduction As System.Windows.Forms.Label
    Public WithEvents cboAdditionDeduction As System.Windows.Forms.ComboBox
    Public WithEvents dgvEmployees As System.Windows.Forms.DataGridView
    Public WithEvents cmdSave As System.Windows.Forms.Button
    Public WithEvents cmdClose As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.lblCompany = New System.Windows.Forms.Label()
        Me.lblAdditionDeduction = New System.Windows.Forms.Label()
        Me.cboAdditionDeduction = New System.Windows.Forms.ComboBox()
        Me.dgvEmployees = New System.Windows.Forms.DataGridView()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.cmdClose = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblCompany
        '
        Me.lblCompany.Location = New System.Drawing.Point(12, 15)
        Me.lblCompany.Name = "lblCompany"
        Me.lblCompany.Size = New System.Drawing.Size(576, 17)
        Me.lblCompany.TabIndex = 0
        '
        'lblAdditionDeduction
        '
        Me.lblAdditionDeduction.Location = New System.Drawing.Point(12, 43)
        Me.lblAdditionDeduction.Name = "lblAdditionDeduction"
        Me.lblAdditionDeduction.Size = New System.Drawing.Size(180, 17)
        Me.lblAdditionDeduction.TabIndex = 3
        Me.lblAdditionDeduction.Text = "Addition or deduction"
        '
        'cboAdditionDeduction
        '
        Me.cboAdditionDeduction.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAdditionDeduction.Location = New System.Drawing.Point(200, 40)
        Me.cboAdditionDeduction.Name = "cboAdditionDeduction"
        Me.cboAdditionDeduction.Size = New System.Drawing.Size(200, 21)
        Me.cboAdditionDeduction.TabIndex = 4
        '
        'dgvEmployees
        '
        Me.dgvEmployees.AllowUserToAddRows = False
        Me.dgvEmployees.Columns.Add("StaffNo", "Staff no")
        Me.dgvEmployees.Columns.Add("Name", "Name")
        Me.dgvEmployees.Columns.Add("Rate", "Rate")
        Me.dgvEmployees.Columns.Add("Value", "Value")
        Me.dgvEmployees.Location = New System.Drawing.Point(12, 70)
        Me.dgvEmployees.Name = "dgvEmployees"
        Me.dgvEmployees.Size = New System.Drawing.Size(576, 290)
        Me.dgvEmployees.TabIndex = 5
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(402, 381)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(90, 27)
        Me.cmdSave.TabIndex = 6
        Me.cmdSave.Text = "&Save"
        '
        'cmdClose
        '
        Me.cmdClose.Location = New System.Drawing.Point(498, 381)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(90, 27)
        Me.cmdClose.TabIndex = 7
        Me.cmdClose.Text = "&Close"
        '
        'frmBulkAddDed
        '
        Me.ClientSize = New System.Drawing.Size(600, 420)
        Me.Controls.Add(Me.lblCompany)
        Me.Controls.Add(Me.lblAdditionDeduction)
        Me.Controls.Add(Me.cboAdditionDeduction)
        Me.Controls.Add(Me.dgvEmployees)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.cmdClose)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmBulkAddDed"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Bulk Additions and Deductions"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

End Class
