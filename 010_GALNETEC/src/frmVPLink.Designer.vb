<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmVPLink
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
    Public WithEvents lblVPCompanyRef As System.Windows.Forms.Label
    Public WithEvents txtVPCompanyRef As System.Windows.Forms.TextBox
    Public WithEvents lblVPDBName As System.Windows.Forms.Label
    Public WithEvents cboVPDBName As System.Windows.Forms.ComboBox
    Public WithEvents dgvEmployees As System.Windows.Forms.DataGridView
    Public WithEvents cmdSave As System.Windows.Forms.Button
    Public WithEvents cmdClose As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.lblCompany = New System.Windows.Forms.Label()
        Me.lblVPCompanyRef = New System.Windows.Forms.Label()
        Me.txtVPCompanyRef = New System.Windows.Forms.TextBox()
        Me.lblVPDBName = New System.Windows.Forms.Label()
        Me.cboVPDBName = New System.Windows.Forms.ComboBox()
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
        'lblVPCompanyRef
        '
        Me.lblVPCompanyRef.Location = New System.Drawing.Point(12, 43)
        Me.lblVPCompanyRef.Name = "lblVPCompanyRef"
        Me.lblVPCompanyRef.Size = New System.Drawing.Size(180, 17)
        Me.lblVPCompanyRef.TabIndex = 1
        Me.lblVPCompanyRef.Text = "Personnel manager reference"
        '
        'txtVPCompanyRef
        '
        Me.txtVPCompanyRef.Location = New System.Drawing.Point(200, 40)
        Me.txtVPCompanyRef.Name = "txtVPCompanyRef"
        Me.txtVPCompanyRef.Size = New System.Drawing.Size(200, 20)
        Me.txtVPCompanyRef.TabIndex = 2
        '
        'lblVPDBName
        '
        Me.lblVPDBName.Location = New System.Drawing.Point(12, 73)
        Me.lblVPDBName.Name = "lblVPDBName"
        Me.lblVPDBName.Size = New System.Drawing.Size(180, 17)
        Me.lblVPDBName.TabIndex = 3
        Me.lblVPDBName.Text = "Link selected employees to"
        '
        'cboVPDBName
        '
        Me.cboVPDBName.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboVPDBName.Location = New System.Drawing.Point(200, 70)
        Me.cboVPDBName.Name = "cboVPDBName"
        Me.cboVPDBName.Size = New System.Drawing.Size(200, 21)
        Me.cboVPDBName.TabIndex = 4
        '
        'dgvEmployees
        '
        Me.dgvEmployees.AllowUserToAddRows = False
        Me.dgvEmployees.Columns.Add("StaffNo", "Staff no")
        Me.dgvEmployees.Columns.Add("Name", "Name")
        Me.dgvEmployees.Columns.Add("VPDBName", "Personnel manager database")
        Me.dgvEmployees.Location = New System.Drawing.Point(12, 100)
        Me.dgvEmployees.Name = "dgvEmployees"
        Me.dgvEmployees.ReadOnly = True
        Me.dgvEmployees.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvEmployees.Size = New System.Drawing.Size(576, 260)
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
        'frmVPLink
        '
        Me.ClientSize = New System.Drawing.Size(600, 420)
        Me.Controls.Add(Me.lblCompany)
        Me.Controls.Add(Me.lblVPCompanyRef)
        Me.Controls.Add(Me.txtVPCompanyRef)
        Me.Controls.Add(Me.lblVPDBName)
        Me.Controls.Add(Me.cboVPDBName)
        Me.Controls.Add(Me.dgvEmployees)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.cmdClose)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmVPLink"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Personnel Manager Link"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

End Class
