<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmUpdateEmployeeHours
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
    Public WithEvents lblHours As System.Windows.Forms.Label
    Public WithEvents dgvHours As System.Windows.Forms.DataGridView
    Public WithEvents cmdUpdate As System.Windows.Forms.Button
    Public WithEvents cmdClose As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.lblHours = New System.Windows.Forms.Label()
        Me.dgvHours = New System.Windows.Forms.DataGridView()
        Me.cmdUpdate = New System.Windows.Forms.Button()
        Me.cmdClose = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblHours
        '
        Me.lblHours.Location = New System.Drawing.Point(12, 9)
        Me.lblHours.Name = "lblHours"
        Me.lblHours.Size = New System.Drawing.Size(456, 30)
        Me.lblHours.TabIndex = 0
        Me.lblHours.Text = "Salaried employees paid at these frequencies have no hours. Enter the hours they work in each pay period."
        '
        'dgvHours
        '
        Me.dgvHours.AllowUserToAddRows = False
        Me.dgvHours.AllowUserToDeleteRows = False
        Me.dgvHours.Location = New System.Drawing.Point(12, 42)
        Me.dgvHours.Name = "dgvHours"
        Me.dgvHours.RowHeadersVisible = False
        Me.dgvHours.Size = New System.Drawing.Size(456, 120)
        Me.dgvHours.TabIndex = 1
        Me.dgvHours.Columns.Add("colPayFrequency", "Pay Frequency")
        Me.dgvHours.Columns.Add("colHours", "Hours")
        Me.dgvHours.Columns(0).ReadOnly = True
        Me.dgvHours.Columns(0).Width = 200
        '
        'cmdUpdate
        '
        Me.cmdUpdate.Location = New System.Drawing.Point(282, 170)
        Me.cmdUpdate.Name = "cmdUpdate"
        Me.cmdUpdate.Size = New System.Drawing.Size(90, 27)
        Me.cmdUpdate.TabIndex = 2
        Me.cmdUpdate.Text = "&Update"
        '
        'cmdClose
        '
        Me.cmdClose.Location = New System.Drawing.Point(378, 170)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(90, 27)
        Me.cmdClose.TabIndex = 3
        Me.cmdClose.Text = "&Close"
        '
        'frmUpdateEmployeeHours
        '
        Me.ClientSize = New System.Drawing.Size(480, 209)
        Me.Controls.Add(Me.lblHours)
        Me.Controls.Add(Me.dgvHours)
        Me.Controls.Add(Me.cmdUpdate)
        Me.Controls.Add(Me.cmdClose)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmUpdateEmployeeHours"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Update Employee Hours"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

End Class
