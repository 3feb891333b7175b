<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRecallEmployeeP60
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
    Public WithEvents lblEmployee As System.Windows.Forms.Label
    Public WithEvents txtEmployeeName As System.Windows.Forms.TextBox
    Public WithEvents lstResults As System.Windows.Forms.ListBox
    Public WithEvents cmdRun As System.Windows.Forms.Button
    Public WithEvents cmdClose As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.lblEmployee = New System.Windows.Forms.Label()
        Me.txtEmployeeName = New System.Windows.Forms.TextBox()
        Me.lstResults = New System.Windows.Forms.ListBox()
        Me.cmdRun = New System.Windows.Forms.Button()
        Me.cmdClose = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblEmployee
        '
        Me.lblEmployee.Location = New System.Drawing.Point(12, 15)
        Me.lblEmployee.Name = "lblEmployee"
        Me.lblEmployee.Size = New System.Drawing.Size(150, 17)
        Me.lblEmployee.Text = "Employee"
        '
        'txtEmployeeName
        '
        Me.txtEmployeeName.ReadOnly = True
        Me.txtEmployeeName.Location = New System.Drawing.Point(170, 12)
        Me.txtEmployeeName.Name = "txtEmployeeName"
        Me.txtEmployeeName.Size = New System.Drawing.Size(298, 21)
        Me.txtEmployeeName.TabIndex = 0
        '
        'lstResults
        '
        Me.lstResults.HorizontalScrollbar = True
        Me.lstResults.Location = New System.Drawing.Point(12, 42)
        Me.lstResults.Name = "lstResults"
        Me.lstResults.Size = New System.Drawing.Size(456, 160)
        Me.lstResults.TabIndex = 1
        '
        'cmdRun
        '
        Me.cmdRun.Location = New System.Drawing.Point(282, 214)
        Me.cmdRun.Name = "cmdRun"
        Me.cmdRun.Size = New System.Drawing.Size(90, 27)
        Me.cmdRun.TabIndex = 2
        Me.cmdRun.Text = "&Recall"
        '
        'cmdClose
        '
        Me.cmdClose.Location = New System.Drawing.Point(378, 214)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(90, 27)
        Me.cmdClose.TabIndex = 3
        Me.cmdClose.Text = "&Close"
        '
        'frmRecallEmployeeP60
        '
        Me.ClientSize = New System.Drawing.Size(480, 253)
        Me.Controls.Add(Me.lblEmployee)
        Me.Controls.Add(Me.txtEmployeeName)
        Me.Controls.Add(Me.lstResults)
        Me.Controls.Add(Me.cmdRun)
        Me.Controls.Add(Me.cmdClose)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmRecallEmployeeP60"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Recall Employee P60"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

End Class
