<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPortalDownloadNewRecords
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
    Public WithEvents clbRecords As System.Windows.Forms.CheckedListBox
    Public WithEvents lstResults As System.Windows.Forms.ListBox
    Public WithEvents cmdAccept As System.Windows.Forms.Button
    Public WithEvents cmdReject As System.Windows.Forms.Button
    Public WithEvents cmdClose As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.clbRecords = New System.Windows.Forms.CheckedListBox()
        Me.lstResults = New System.Windows.Forms.ListBox()
        Me.cmdAccept = New System.Windows.Forms.Button()
        Me.cmdReject = New System.Windows.Forms.Button()
        Me.cmdClose = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'clbRecords
        '
        Me.clbRecords.CheckOnClick = True
        Me.clbRecords.Location = New System.Drawing.Point(12, 12)
        Me.clbRecords.Name = "clbRecords"
        Me.clbRecords.Size = New System.Drawing.Size(456, 160)
        Me.clbRecords.TabIndex = 0
        '
        'lstResults
        '
        Me.lstResults.HorizontalScrollbar = True
        Me.lstResults.Location = New System.Drawing.Point(12, 178)
        Me.lstResults.Name = "lstResults"
        Me.lstResults.Size = New System.Drawing.Size(456, 95)
        Me.lstResults.TabIndex = 1
        '
        'cmdAccept
        '
        Me.cmdAccept.Location = New System.Drawing.Point(186, 285)
        Me.cmdAccept.Name = "cmdAccept"
        Me.cmdAccept.Size = New System.Drawing.Size(90, 27)
        Me.cmdAccept.TabIndex = 2
        Me.cmdAccept.Text = "&Accept"
        '
        'cmdReject
        '
        Me.cmdReject.Location = New System.Drawing.Point(282, 285)
        Me.cmdReject.Name = "cmdReject"
        Me.cmdReject.Size = New System.Drawing.Size(90, 27)
        Me.cmdReject.TabIndex = 3
        Me.cmdReject.Text = "&Reject"
        '
        'cmdClose
        '
        Me.cmdClose.Location = New System.Drawing.Point(378, 285)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(90, 27)
        Me.cmdClose.TabIndex = 4
        Me.cmdClose.Text = "&Close"
        '
        'frmPortalDownloadNewRecords
        '
        Me.ClientSize = New System.Drawing.Size(480, 324)
        Me.Controls.Add(Me.clbRecords)
        Me.Controls.Add(Me.lstResults)
        Me.Controls.Add(Me.cmdAccept)
        Me.Controls.Add(Me.cmdReject)
        Me.Controls.Add(Me.cmdClose)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPortalDownloadNewRecords"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Download New Records"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

End Class
