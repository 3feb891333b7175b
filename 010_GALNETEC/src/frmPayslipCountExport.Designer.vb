<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPayslipCountExport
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
    Public WithEvents lblFrom As System.Windows.Forms.Label
    Public WithEvents txtFrom As System.Windows.Forms.TextBox
    Public WithEvents lblTo As System.Windows.Forms.Label
    Public WithEvents txtTo As System.Windows.Forms.TextBox
    Public WithEvents cmdList As System.Windows.Forms.Button
    Public WithEvents dgvCounts As System.Windows.Forms.DataGridView
    Public WithEvents txtFile As System.Windows.Forms.TextBox
    Public WithEvents cmdExport As System.Windows.Forms.Button
    Public WithEvents cmdClose As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.lblFrom = New System.Windows.Forms.Label()
        Me.txtFrom = New System.Windows.Forms.TextBox()
        Me.lblTo = New System.Windows.Forms.Label()
        Me.txtTo = New System.Windows.Forms.TextBox()
        Me.cmdList = New System.Windows.Forms.Button()
        Me.dgvCounts = New System.Windows.Forms.DataGridView()
        Me.txtFile = New System.Windows.Forms.TextBox()
        Me.cmdExport = New System.Windows.Forms.Button()
        Me.cmdClose = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblFrom
        '
        Me.lblFrom.Location = New System.Drawing.Point(12, 15)
        Me.lblFrom.Size = New System.Drawing.Size(70, 20)
        Me.lblFrom.Text = "Paid from"
        '
        'txtFrom
        '
        Me.txtFrom.Location = New System.Drawing.Point(85, 12)
        Me.txtFrom.Name = "txtFrom"
        Me.txtFrom.Size = New System.Drawing.Size(100, 20)
        Me.txtFrom.TabIndex = 0
        '
        'lblTo
        '
        Me.lblTo.Location = New System.Drawing.Point(200, 15)
        Me.lblTo.Size = New System.Drawing.Size(25, 20)
        Me.lblTo.Text = "to"
        '
        'txtTo
        '
        Me.txtTo.Location = New System.Drawing.Point(228, 12)
        Me.txtTo.Name = "txtTo"
        Me.txtTo.Size = New System.Drawing.Size(100, 20)
        Me.txtTo.TabIndex = 1
        '
        'cmdList
        '
        Me.cmdList.Location = New System.Drawing.Point(378, 9)
        Me.cmdList.Name = "cmdList"
        Me.cmdList.Size = New System.Drawing.Size(90, 27)
        Me.cmdList.TabIndex = 2
        Me.cmdList.Text = "&List"
        '
        'dgvCounts
        '
        Me.dgvCounts.AllowUserToAddRows = False
        Me.dgvCounts.Columns.Add("colCompany", "Company")
        Me.dgvCounts.Columns.Add("colPayslips", "Payslips")
        Me.dgvCounts.Columns(0).Width = 300
        Me.dgvCounts.Location = New System.Drawing.Point(12, 45)
        Me.dgvCounts.Name = "dgvCounts"
        Me.dgvCounts.ReadOnly = True
        Me.dgvCounts.RowHeadersVisible = False
        Me.dgvCounts.Size = New System.Drawing.Size(456, 200)
        Me.dgvCounts.TabIndex = 3
        '
        'txtFile
        '
        Me.txtFile.Location = New System.Drawing.Point(12, 258)
        Me.txtFile.Name = "txtFile"
        Me.txtFile.Size = New System.Drawing.Size(260, 20)
        Me.txtFile.TabIndex = 4
        '
        'cmdExport
        '
        Me.cmdExport.Location = New System.Drawing.Point(282, 254)
        Me.cmdExport.Name = "cmdExport"
        Me.cmdExport.Size = New System.Drawing.Size(90, 27)
        Me.cmdExport.TabIndex = 5
        Me.cmdExport.Text = "&Export"
        '
        'cmdClose
        '
        Me.cmdClose.Location = New System.Drawing.Point(378, 254)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(90, 27)
        Me.cmdClose.TabIndex = 6
        Me.cmdClose.Text = "&Close"
        '
        'frmPayslipCountExport
        '
        Me.ClientSize = New System.Drawing.Size(480, 293)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblFrom, Me.txtFrom, Me.lblTo, Me.txtTo, Me.cmdList, Me.dgvCounts, Me.txtFile, Me.cmdExport, Me.cmdClose})
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPayslipCountExport"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Payslip Count Export"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

End Class
