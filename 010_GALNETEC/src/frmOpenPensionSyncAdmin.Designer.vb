<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmOpenPensionSyncAdmin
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
    Public WithEvents cmdSubmit As System.Windows.Forms.Button
    Public WithEvents cmdClose As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.lstResults = New System.Windows.Forms.ListBox()
        Me.cmdSubmit = New System.Windows.Forms.Button()
        Me.cmdClose = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lstResults
        '
        Me.lstResults.Location = New System.Drawing.Point(12, 12)
        Me.lstResults.Name = "lstResults"
        Me.lstResults.Size = New System.Drawing.Size(456, 120)
        Me.lstResults.TabIndex = 0
        '
        'cmdSubmit
        '
        Me.cmdSubmit.Location = New System.Drawing.Point(282, 141)
        Me.cmdSubmit.Name = "cmdSubmit"
        Me.cmdSubmit.Size = New System.Drawing.Size(90, 27)
        Me.cmdSubmit.TabIndex = 1
        Me.cmdSubmit.Text = "&Submit"
        '
        'cmdClose
        '
        Me.cmdClose.Location = New System.Drawing.Point(378, 141)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(90, 27)
        Me.cmdClose.TabIndex = 2
        Me.cmdClose.Text = "&Close"
        '
        'frmOpenPensionSyncAdmin
        '
        Me.ClientSize = New System.Drawing.Size(480, 180)
        Me.Controls.Add(Me.lstResults)
        Me.Controls.Add(Me.cmdSubmit)
        Me.Controls.Add(Me.cmdClose)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmOpenPensionSyncAdmin"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "PensionSync Administration"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

End Class
