<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmViewFBIResponses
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
    Public WithEvents lvwResponses As System.Windows.Forms.ListView
    Public WithEvents cmdClose As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.lvwResponses = New System.Windows.Forms.ListView()
        Me.cmdClose = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lvwResponses
        '
        Me.lvwResponses.FullRowSelect = True
        Me.lvwResponses.Location = New System.Drawing.Point(12, 12)
        Me.lvwResponses.Name = "lvwResponses"
        Me.lvwResponses.Size = New System.Drawing.Size(756, 260)
        Me.lvwResponses.TabIndex = 0
        Me.lvwResponses.View = System.Windows.Forms.View.Details
        Me.lvwResponses.Columns.Add("Type", 45)
        Me.lvwResponses.Columns.Add("Periods", 55)
        Me.lvwResponses.Columns.Add("Created", 105)
        Me.lvwResponses.Columns.Add("Sent", 105)
        Me.lvwResponses.Columns.Add("Answered", 105)
        Me.lvwResponses.Columns.Add("Status", 65)
        Me.lvwResponses.Columns.Add("Correlation id", 120)
        Me.lvwResponses.Columns.Add("Error", 150)
        '
        'cmdClose
        '
        Me.cmdClose.Location = New System.Drawing.Point(678, 280)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(90, 27)
        Me.cmdClose.TabIndex = 1
        Me.cmdClose.Text = "&Close"
        '
        'frmViewFBIResponses
        '
        Me.ClientSize = New System.Drawing.Size(780, 319)
        Me.Controls.Add(Me.lvwResponses)
        Me.Controls.Add(Me.cmdClose)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmViewFBIResponses"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "FBI Responses"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

End Class
