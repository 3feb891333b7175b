<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCompanyInvoiceStatus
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
    Public WithEvents dgvCompanies As System.Windows.Forms.DataGridView
    Public WithEvents cmdBuild As System.Windows.Forms.Button
    Public WithEvents cmdClose As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.dgvCompanies = New System.Windows.Forms.DataGridView()
        Me.cmdBuild = New System.Windows.Forms.Button()
        Me.cmdClose = New System.Windows.Forms.Button()
        CType(Me.dgvCompanies, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'dgvCompanies
        '
        Me.dgvCompanies.AllowUserToAddRows = False
        Me.dgvCompanies.AllowUserToDeleteRows = False
        Me.dgvCompanies.Location = New System.Drawing.Point(12, 12)
        Me.dgvCompanies.Name = "dgvCompanies"
        Me.dgvCompanies.RowHeadersVisible = False
        Me.dgvCompanies.Size = New System.Drawing.Size(600, 260)
        Me.dgvCompanies.TabIndex = 0
        '
        'cmdBuild
        '
        Me.cmdBuild.Location = New System.Drawing.Point(426, 282)
        Me.cmdBuild.Name = "cmdBuild"
        Me.cmdBuild.Size = New System.Drawing.Size(90, 27)
        Me.cmdBuild.TabIndex = 1
        Me.cmdBuild.Text = "&Build"
        '
        'cmdClose
        '
        Me.cmdClose.Location = New System.Drawing.Point(522, 282)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(90, 27)
        Me.cmdClose.TabIndex = 2
        Me.cmdClose.Text = "&Close"
        '
        'frmCompanyInvoiceStatus
        '
        Me.ClientSize = New System.Drawing.Size(624, 321)
        Me.Controls.Add(Me.dgvCompanies)
        Me.Controls.Add(Me.cmdBuild)
        Me.Controls.Add(Me.cmdClose)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCompanyInvoiceStatus"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Build Invoices"
        CType(Me.dgvCompanies, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

End Class
