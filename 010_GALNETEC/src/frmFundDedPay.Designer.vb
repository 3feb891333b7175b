<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFundDedPay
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
    Public WithEvents lvwFunding As System.Windows.Forms.ListView
    Public WithEvents cmdSave As System.Windows.Forms.Button
    Public WithEvents cmdClose As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.lvwFunding = New System.Windows.Forms.ListView()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.cmdClose = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lvwFunding
        '
        Me.lvwFunding.FullRowSelect = True
        Me.lvwFunding.Location = New System.Drawing.Point(12, 12)
        Me.lvwFunding.Name = "lvwFunding"
        Me.lvwFunding.Size = New System.Drawing.Size(456, 260)
        Me.lvwFunding.TabIndex = 0
        Me.lvwFunding.View = System.Windows.Forms.View.Details
        Me.lvwFunding.Columns.Add("Month", 45)
        Me.lvwFunding.Columns.Add("SMP recovered", 90)
        Me.lvwFunding.Columns.Add("SPP recovered", 90)
        Me.lvwFunding.Columns.Add("SAP recovered", 90)
        Me.lvwFunding.Columns.Add("ShPP recovered", 90)
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(282, 280)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(90, 27)
        Me.cmdSave.TabIndex = 1
        Me.cmdSave.Text = "&Save"
        '
        'cmdClose
        '
        Me.cmdClose.Location = New System.Drawing.Point(378, 280)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(90, 27)
        Me.cmdClose.TabIndex = 2
        Me.cmdClose.Text = "&Close"
        '
        'frmFundDedPay
        '
        Me.ClientSize = New System.Drawing.Size(480, 319)
        Me.Controls.Add(Me.lvwFunding)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.cmdClose)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmFundDedPay"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Funding of Deductions and Payments"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

End Class
