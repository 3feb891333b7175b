<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmBulkEmploymentAllowance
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
    Public WithEvents lblSectionCaption As System.Windows.Forms.Label
    Public WithEvents lblSection As System.Windows.Forms.Label
    Public WithEvents lblNote As System.Windows.Forms.Label
    Public WithEvents lblResult As System.Windows.Forms.Label
    Public WithEvents cmdOK As System.Windows.Forms.Button
    Public WithEvents cmdClose As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.lblSectionCaption = New System.Windows.Forms.Label()
        Me.lblSection = New System.Windows.Forms.Label()
        Me.lblNote = New System.Windows.Forms.Label()
        Me.lblResult = New System.Windows.Forms.Label()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.cmdClose = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblSectionCaption
        '
        Me.lblSectionCaption.Location = New System.Drawing.Point(12, 15)
        Me.lblSectionCaption.Name = "lblSectionCaption"
        Me.lblSectionCaption.Size = New System.Drawing.Size(150, 17)
        Me.lblSectionCaption.TabIndex = 0
        Me.lblSectionCaption.Text = "Section"
        '
        'lblSection
        '
        Me.lblSection.Location = New System.Drawing.Point(170, 15)
        Me.lblSection.Name = "lblSection"
        Me.lblSection.Size = New System.Drawing.Size(298, 17)
        Me.lblSection.TabIndex = 1
        '
        'lblNote
        '
        Me.lblNote.Location = New System.Drawing.Point(12, 39)
        Me.lblNote.Name = "lblNote"
        Me.lblNote.Size = New System.Drawing.Size(456, 17)
        Me.lblNote.TabIndex = 2
        Me.lblNote.Text = "Open companies of the section that do not claim it will claim it."
        '
        'lblResult
        '
        Me.lblResult.Location = New System.Drawing.Point(12, 63)
        Me.lblResult.Name = "lblResult"
        Me.lblResult.Size = New System.Drawing.Size(456, 17)
        Me.lblResult.TabIndex = 3
        '
        'cmdOK
        '
        Me.cmdOK.Location = New System.Drawing.Point(282, 91)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(90, 27)
        Me.cmdOK.TabIndex = 4
        Me.cmdOK.Text = "&Apply"
        '
        'cmdClose
        '
        Me.cmdClose.Location = New System.Drawing.Point(378, 91)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(90, 27)
        Me.cmdClose.TabIndex = 5
        Me.cmdClose.Text = "&Close"
        '
        'frmBulkEmploymentAllowance
        '
        Me.ClientSize = New System.Drawing.Size(480, 130)
        Me.Controls.Add(Me.lblSectionCaption)
        Me.Controls.Add(Me.lblSection)
        Me.Controls.Add(Me.lblNote)
        Me.Controls.Add(Me.lblResult)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.cmdClose)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmBulkEmploymentAllowance"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Employment Allowance"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

End Class
