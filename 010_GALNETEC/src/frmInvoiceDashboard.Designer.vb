<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmInvoiceDashboard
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
    Public WithEvents lblInvoiceNumber As System.Windows.Forms.Label
    Public WithEvents txtInvoiceNumber As System.Windows.Forms.TextBox
    Public WithEvents lblStatus As System.Windows.Forms.Label
    Public WithEvents cboStatus As System.Windows.Forms.ComboBox
    Public WithEvents cmdFilter As System.Windows.Forms.Button
    Public WithEvents dgvInvoices As System.Windows.Forms.DataGridView
    Public WithEvents lblFigures As System.Windows.Forms.Label
    Public WithEvents cmdClose As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.lblInvoiceNumber = New System.Windows.Forms.Label()
        Me.txtInvoiceNumber = New System.Windows.Forms.TextBox()
        Me.lblStatus = New System.Windows.Forms.Label()
        Me.cboStatus = New System.Windows.Forms.ComboBox()
        Me.cmdFilter = New System.Windows.Forms.Button()
        Me.dgvInvoices = New System.Windows.Forms.DataGridView()
        Me.lblFigures = New System.Windows.Forms.Label()
        Me.cmdClose = New System.Windows.Forms.Button()
        CType(Me.dgvInvoices, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblInvoiceNumber
        '
        Me.lblInvoiceNumber.Location = New System.Drawing.Point(12, 15)
        Me.lblInvoiceNumber.Name = "lblInvoiceNumber"
        Me.lblInvoiceNumber.Size = New System.Drawing.Size(95, 17)
        Me.lblInvoiceNumber.Text = "Invoice Number"
        '
        'txtInvoiceNumber
        '
        Me.txtInvoiceNumber.Location = New System.Drawing.Point(110, 12)
        Me.txtInvoiceNumber.Name = "txtInvoiceNumber"
        Me.txtInvoiceNumber.Size = New System.Drawing.Size(120, 20)
        Me.txtInvoiceNumber.TabIndex = 0
        '
        'lblStatus
        '
        Me.lblStatus.Location = New System.Drawing.Point(250, 15)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(45, 17)
        Me.lblStatus.Text = "Status"
        '
        'cboStatus
        '
        Me.cboStatus.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboStatus.Location = New System.Drawing.Point(300, 12)
        Me.cboStatus.Name = "cboStatus"
        Me.cboStatus.Size = New System.Drawing.Size(160, 21)
        Me.cboStatus.TabIndex = 1
        '
        'cmdFilter
        '
        Me.cmdFilter.Location = New System.Drawing.Point(476, 9)
        Me.cmdFilter.Name = "cmdFilter"
        Me.cmdFilter.Size = New System.Drawing.Size(90, 27)
        Me.cmdFilter.TabIndex = 2
        Me.cmdFilter.Text = "&Filter"
        '
        'dgvInvoices
        '
        Me.dgvInvoices.AllowUserToAddRows = False
        Me.dgvInvoices.AllowUserToDeleteRows = False
        Me.dgvInvoices.Location = New System.Drawing.Point(12, 45)
        Me.dgvInvoices.MultiSelect = False
        Me.dgvInvoices.Name = "dgvInvoices"
        Me.dgvInvoices.ReadOnly = True
        Me.dgvInvoices.RowHeadersVisible = False
        Me.dgvInvoices.Size = New System.Drawing.Size(860, 300)
        Me.dgvInvoices.TabIndex = 3
        '
        'lblFigures
        '
        Me.lblFigures.Location = New System.Drawing.Point(12, 360)
        Me.lblFigures.Name = "lblFigures"
        Me.lblFigures.Size = New System.Drawing.Size(400, 17)
        '
        'cmdClose
        '
        Me.cmdClose.Location = New System.Drawing.Point(782, 355)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(90, 27)
        Me.cmdClose.TabIndex = 4
        Me.cmdClose.Text = "&Close"
        '
        'frmInvoiceDashboard
        '
        Me.ClientSize = New System.Drawing.Size(884, 394)
        Me.Controls.Add(Me.lblInvoiceNumber)
        Me.Controls.Add(Me.txtInvoiceNumber)
        Me.Controls.Add(Me.lblStatus)
        Me.Controls.Add(Me.cboStatus)
        Me.Controls.Add(Me.cmdFilter)
        Me.Controls.Add(Me.dgvInvoices)
        Me.Controls.Add(Me.lblFigures)
        Me.Controls.Add(Me.cmdClose)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmInvoiceDashboard"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Invoice Dashboard"
        CType(Me.dgvInvoices, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

End Class
