<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRetrieveSubmissions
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
    Public WithEvents cmdRetrieve As System.Windows.Forms.Button
    Public WithEvents cmdClose As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.lstResults = New System.Windows.Forms.ListBox()
        Me.cmdRetrieve = New System.Windows.Forms.Button()
        Me.cmdClose = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lstResults
        '
        Me.lstResults.HorizontalScrollbar = True
        Me.lstResults.Location = New System.Drawing.Point(12, 12)
        Me.lstResults.Name = "lstResults"
        Me.lstResults.Size = New System.Drawing.Size(456, 238)
        Me.lstResults.TabIndex = 0
        '
        'cmdRetrieve
        '
        Me.cmdRetrieve.Location = New System.Drawing.Point(282, 262)
        Me.cmdRetrieve.Name = "cmdRetrieve"
        Me.cmdRetrieve.Size = New System.Drawing.Size(90, 27)
        Me.cmdRetrieve.TabIndex = 1
        Me.cmdRetrieve.Text = "&Retrieve"
        '
        'cmdClose
        '
        Me.cmdClose.Location = New System.Drawing.Point(378, 262)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(90, 27)
        Me.cmdClose.TabIndex = 2
        Me.cmdClose.Text = "&Close"
        '
        'frmRetrieveSubmissions
        '
        Me.ClientSize = New System.Drawing.Size(480, 301)
        Me.Controls.Add(Me.lstResults)
        Me.Controls.Add(Me.cmdRetrieve)
        Me.Controls.Add(Me.cmdClose)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmRetrieveSubmissions"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Retrieve All from NEST"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

End Class
