<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFPSSelection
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
    Public WithEvents lblCompany As System.Windows.Forms.Label
    Public WithEvents lblPayFrequency As System.Windows.Forms.Label
    Public WithEvents cboPayFrequency As System.Windows.Forms.ComboBox
    Public WithEvents lblPeriod As System.Windows.Forms.Label
    Public WithEvents cboPeriod As System.Windows.Forms.ComboBox
    Public WithEvents lblStatus As System.Windows.Forms.Label
    Public WithEvents cmdSubmit As System.Windows.Forms.Button
    Public WithEvents cmdClose As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.lblCompany = New System.Windows.Forms.Label()
        Me.lblPayFrequency = New System.Windows.Forms.Label()
        Me.cboPayFrequency = New System.Windows.Forms.ComboBox()
        Me.lblPeriod = New System.Windows.Forms.Label()
        Me.cboPeriod = New System.Windows.Forms.ComboBox()
        Me.lblStatus = New System.Windows.Forms.Label()
        Me.cmdSubmit = New System.Windows.Forms.Button()
        Me.cmdClose = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblCompany
        '
        Me.lblCompany.Location = New System.Drawing.Point(12, 15)
        Me.lblCompany.Name = "lblCompany"
        Me.lblCompany.Size = New System.Drawing.Size(456, 17)
        Me.lblCompany.TabIndex = 0
        '
        'lblPayFrequency
        '
        Me.lblPayFrequency.Location = New System.Drawing.Point(12, 45)
        Me.lblPayFrequency.Name = "lblPayFrequency"
        Me.lblPayFrequency.Size = New System.Drawing.Size(110, 17)
        Me.lblPayFrequency.Text = "Pay frequency"
        '
        'cboPayFrequency
        '
        Me.cboPayFrequency.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPayFrequency.Location = New System.Drawing.Point(128, 42)
        Me.cboPayFrequency.Name = "cboPayFrequency"
        Me.cboPayFrequency.Size = New System.Drawing.Size(150, 21)
        Me.cboPayFrequency.TabIndex = 1
        '
        'lblPeriod
        '
        Me.lblPeriod.Location = New System.Drawing.Point(12, 75)
        Me.lblPeriod.Name = "lblPeriod"
        Me.lblPeriod.Size = New System.Drawing.Size(110, 17)
        Me.lblPeriod.Text = "Pay period"
        '
        'cboPeriod
        '
        Me.cboPeriod.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPeriod.Location = New System.Drawing.Point(128, 72)
        Me.cboPeriod.Name = "cboPeriod"
        Me.cboPeriod.Size = New System.Drawing.Size(70, 21)
        Me.cboPeriod.TabIndex = 2
        '
        'lblStatus
        '
        Me.lblStatus.Location = New System.Drawing.Point(12, 105)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(456, 34)
        '
        'cmdSubmit
        '
        Me.cmdSubmit.Location = New System.Drawing.Point(282, 145)
        Me.cmdSubmit.Name = "cmdSubmit"
        Me.cmdSubmit.Size = New System.Drawing.Size(90, 27)
        Me.cmdSubmit.TabIndex = 3
        Me.cmdSubmit.Text = "&Submit"
        '
        'cmdClose
        '
        Me.cmdClose.Location = New System.Drawing.Point(378, 145)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(90, 27)
        Me.cmdClose.TabIndex = 4
        Me.cmdClose.Text = "&Close"
        '
        'frmFPSSelection
        '
        Me.ClientSize = New System.Drawing.Size(480, 184)
        Me.Controls.Add(Me.lblCompany)
        Me.Controls.Add(Me.lblPayFrequency)
        Me.Controls.Add(Me.cboPayFrequency)
        Me.Controls.Add(Me.lblPeriod)
        Me.Controls.Add(Me.cboPeriod)
        Me.Controls.Add(Me.lblStatus)
        Me.Controls.Add(Me.cmdSubmit)
        Me.Controls.Add(Me.cmdClose)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmFPSSelection"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Full Payment Submission"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

End Class
