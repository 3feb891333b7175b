<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmBatchSelection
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
    Public WithEvents lblBatches As System.Windows.Forms.Label
    Public WithEvents lstBatches As System.Windows.Forms.ListBox
    Public WithEvents lvwBatchInput As System.Windows.Forms.ListView
    Public WithEvents cmdOK As System.Windows.Forms.Button
    Public WithEvents cmdClose As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.lblBatches = New System.Windows.Forms.Label()
        Me.lstBatches = New System.Windows.Forms.ListBox()
        Me.lvwBatchInput = New System.Windows.Forms.ListView()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.cmdClose = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblBatches
        '
        Me.lblBatches.Location = New System.Drawing.Point(12, 12)
        Me.lblBatches.Name = "lblBatches"
        Me.lblBatches.Size = New System.Drawing.Size(150, 17)
        Me.lblBatches.TabIndex = 0
        Me.lblBatches.Text = "Batches"
        '
        'lstBatches
        '
        Me.lstBatches.Location = New System.Drawing.Point(12, 32)
        Me.lstBatches.Name = "lstBatches"
        Me.lstBatches.Size = New System.Drawing.Size(150, 330)
        Me.lstBatches.TabIndex = 1
        '
        'lvwBatchInput
        '
        Me.lvwBatchInput.Location = New System.Drawing.Point(170, 32)
        Me.lvwBatchInput.Name = "lvwBatchInput"
        Me.lvwBatchInput.Size = New System.Drawing.Size(378, 330)
        Me.lvwBatchInput.TabIndex = 2
        Me.lvwBatchInput.View = System.Windows.Forms.View.Details
        Me.lvwBatchInput.FullRowSelect = True
        '
        'cmdOK
        '
        Me.cmdOK.Location = New System.Drawing.Point(362, 381)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(90, 27)
        Me.cmdOK.TabIndex = 3
        Me.cmdOK.Text = "&OK"
        '
        'cmdClose
        '
        Me.cmdClose.Location = New System.Drawing.Point(458, 381)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(90, 27)
        Me.cmdClose.TabIndex = 4
        Me.cmdClose.Text = "&Close"
        '
        'frmBatchSelection
        '
        Me.ClientSize = New System.Drawing.Size(560, 420)
        Me.Controls.Add(Me.lblBatches)
        Me.Controls.Add(Me.lstBatches)
        Me.Controls.Add(Me.lvwBatchInput)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.cmdClose)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmBatchSelection"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Batch Selection"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

End Class
