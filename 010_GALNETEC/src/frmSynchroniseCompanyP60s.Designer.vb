<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSynchroniseCompanyP60s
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
    Public WithEvents lstResults As System.Windows.Forms.ListBox
    Public WithEvents cmdRun As System.Windows.Forms.Button
    Public WithEvents cmdCheck As System.Windows.Forms.Button
    Public WithEvents cmdClose As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.lstResults = New System.Windows.Forms.ListBox()
        Me.cmdRun = New System.Windows.Forms.Button()
        Me.cmdCheck = New System.Windows.Forms.Button()
        Me.cmdClose = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lstResults
        '
        Me.lstResults.HorizontalScrollbar = True
        Me.lstResults.Location = New System.Drawing.Point(12, 12)
        Me.lstResults.Name = "lstResults"
        Me.lstResults.Size = New System.Drawing.Size(456, 160)
        Me.lstResults.TabIndex = 0
        '
        'cmdRun
        '
        Me.cmdRun.Location = New System.Drawing.Point(186, 184)
        Me.cmdRun.Name = "cmdRun"
        Me.cmdRun.Size = New System.Drawing.Size(90, 27)
        Me.cmdRun.TabIndex = 1
        Me.cmdRun.Text = "&Synchronise"
        '
        'cmdCheck
        '
        Me.cmdCheck.Location = New System.Drawing.Point(282, 184)
        Me.cmdCheck.Name = "cmdCheck"
        Me.cmdCheck.Size = New System.Drawing.Size(90, 27)
        Me.cmdCheck.TabIndex = 2
        Me.cmdCheck.Text = "Check S&tatus"
        '
        'cmdClose
        '
        Me.cmdClose.Location = New System.Drawing.Point(378, 184)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(90, 27)
        Me.cmdClose.TabIndex = 3
        Me.cmdClose.Text = "&Close"
        '
        'frmSynchroniseCompanyP60s
        '
        Me.ClientSize = New System.Drawing.Size(480, 223)
        Me.Controls.Add(Me.lstResults)
        Me.Controls.Add(Me.cmdRun)
        Me.Controls.Add(Me.cmdCheck)
        Me.Controls.Add(Me.cmdClose)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSynchroniseCompanyP60s"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Synchronise Company P60s"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

End Class
