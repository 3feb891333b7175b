<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmBulkHMRCPayFrequency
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
    Public WithEvents lblFrequency As System.Windows.Forms.Label
    Public WithEvents cboFrequency As System.Windows.Forms.ComboBox
    Public WithEvents lblResult As System.Windows.Forms.Label
    Public WithEvents cmdOK As System.Windows.Forms.Button
    Public WithEvents cmdClose As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.lblSectionCaption = New System.Windows.Forms.Label()
        Me.lblSection = New System.Windows.Forms.Label()
        Me.lblFrequency = New System.Windows.Forms.Label()
        Me.cboFrequency = New System.Windows.Forms.ComboBox()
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
        'lblFrequency
        '
        Me.lblFrequency.Location = New System.Drawing.Point(12, 42)
        Me.lblFrequency.Name = "lblFrequency"
        Me.lblFrequency.Size = New System.Drawing.Size(150, 17)
        Me.lblFrequency.TabIndex = 2
        Me.lblFrequency.Text = "Pay HMRC"
        '
        'cboFrequency
        '
        Me.cboFrequency.Location = New System.Drawing.Point(170, 39)
        Me.cboFrequency.Name = "cboFrequency"
        Me.cboFrequency.Size = New System.Drawing.Size(180, 21)
        Me.cboFrequency.TabIndex = 3
        Me.cboFrequency.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'lblResult
        '
        Me.lblResult.Location = New System.Drawing.Point(12, 72)
        Me.lblResult.Name = "lblResult"
        Me.lblResult.Size = New System.Drawing.Size(456, 17)
        Me.lblResult.TabIndex = 4
        '
        'cmdOK
        '
        Me.cmdOK.Location = New System.Drawing.Point(282, 111)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(90, 27)
        Me.cmdOK.TabIndex = 5
        Me.cmdOK.Text = "&Apply"
        '
        'cmdClose
        '
        Me.cmdClose.Location = New System.Drawing.Point(378, 111)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(90, 27)
        Me.cmdClose.TabIndex = 6
        Me.cmdClose.Text = "&Close"
        '
        'frmBulkHMRCPayFrequency
        '
        Me.ClientSize = New System.Drawing.Size(480, 150)
        Me.Controls.Add(Me.lblSectionCaption)
        Me.Controls.Add(Me.lblSection)
        Me.Controls.Add(Me.lblFrequency)
        Me.Controls.Add(Me.cboFrequency)
        Me.Controls.Add(Me.lblResult)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.cmdClose)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmBulkHMRCPayFrequency"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "HMRC Payment Frequency"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

End Class
