<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEOYTotals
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
    Public WithEvents lvwTotals As System.Windows.Forms.ListView
    Public WithEvents cmdClose As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.lvwTotals = New System.Windows.Forms.ListView()
        Me.cmdClose = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lvwTotals
        '
        Me.lvwTotals.FullRowSelect = True
        Me.lvwTotals.Location = New System.Drawing.Point(12, 12)
        Me.lvwTotals.Name = "lvwTotals"
        Me.lvwTotals.Size = New System.Drawing.Size(656, 260)
        Me.lvwTotals.TabIndex = 0
        Me.lvwTotals.View = System.Windows.Forms.View.Details
        Me.lvwTotals.Columns.Add("Month", 50)
        Me.lvwTotals.Columns.Add("Due to HMRC", 90)
        Me.lvwTotals.Columns.Add("SSP recovered", 90)
        Me.lvwTotals.Columns.Add("SMP recovered", 90)
        Me.lvwTotals.Columns.Add("SMP compensation", 100)
        Me.lvwTotals.Columns.Add("CIS deductions", 90)
        Me.lvwTotals.Columns.Add("Employment allowance", 120)
        '
        'cmdClose
        '
        Me.cmdClose.Location = New System.Drawing.Point(578, 280)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(90, 27)
        Me.cmdClose.TabIndex = 1
        Me.cmdClose.Text = "&Close"
        '
        'frmEOYTotals
        '
        Me.ClientSize = New System.Drawing.Size(680, 319)
        Me.Controls.Add(Me.lvwTotals)
        Me.Controls.Add(Me.cmdClose)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmEOYTotals"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "End of Year Totals"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

End Class
