<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmProcessUpdatesSelection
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
    Public WithEvents optSelectedRows As System.Windows.Forms.RadioButton
    Public WithEvents optAllRows As System.Windows.Forms.RadioButton
    Public WithEvents cmdOK As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.optSelectedRows = New System.Windows.Forms.RadioButton()
        Me.optAllRows = New System.Windows.Forms.RadioButton()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'optSelectedRows
        '
        Me.optSelectedRows.Location = New System.Drawing.Point(12, 12)
        Me.optSelectedRows.Name = "optSelectedRows"
        Me.optSelectedRows.Size = New System.Drawing.Size(300, 20)
        Me.optSelectedRows.TabIndex = 0
        '
        'optAllRows
        '
        Me.optAllRows.Location = New System.Drawing.Point(12, 38)
        Me.optAllRows.Name = "optAllRows"
        Me.optAllRows.Size = New System.Drawing.Size(300, 20)
        Me.optAllRows.TabIndex = 1
        '
        'cmdOK
        '
        Me.cmdOK.Location = New System.Drawing.Point(222, 70)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(90, 27)
        Me.cmdOK.TabIndex = 2
        Me.cmdOK.Text = "&OK"
        '
        'frmProcessUpdatesSelection
        '
        Me.AcceptButton = Me.cmdOK
        Me.ClientSize = New System.Drawing.Size(324, 109)
        Me.Controls.Add(Me.optSelectedRows)
        Me.Controls.Add(Me.optAllRows)
        Me.Controls.Add(Me.cmdOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmProcessUpdatesSelection"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Process Updates"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

End Class
