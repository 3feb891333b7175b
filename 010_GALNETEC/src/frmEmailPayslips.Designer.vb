<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEmailPayslips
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
    Public WithEvents lblCompanyCaption As System.Windows.Forms.Label
    Public WithEvents lblCompany As System.Windows.Forms.Label
    Public WithEvents lblPayFrequency As System.Windows.Forms.Label
    Public WithEvents cboPayFrequency As System.Windows.Forms.ComboBox
    Public WithEvents lblPeriod As System.Windows.Forms.Label
    Public WithEvents cboPeriod As System.Windows.Forms.ComboBox
    Public WithEvents lblResult As System.Windows.Forms.Label
    Public WithEvents cmdSend As System.Windows.Forms.Button
    Public WithEvents cmdClose As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.lblCompanyCaption = New System.Windows.Forms.Label()
        Me.lblCompany = New System.Windows.Forms.Label()
        Me.lblPayFrequency = New System.Windows.Forms.Label()
        Me.cboPayFrequency = New System.Windows.Forms.ComboBox()
        Me.lblPeriod = New System.Windows.Forms.Label()
        Me.cboPeriod = New System.Windows.Forms.ComboBox()
        Me.lblResult = New System.Windows.Forms.Label()
        Me.cmdSend = New System.Windows.Forms.Button()
        Me.cmdClose = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblCompanyCaption
        '
        Me.lblCompanyCaption.Location = New System.Drawing.Point(12, 15)
        Me.lblCompanyCaption.Size = New System.Drawing.Size(150, 17)
        Me.lblCompanyCaption.Text = "Company"
        Me.lblCompanyCaption.Name = "lblCompanyCaption"
        Me.lblCompanyCaption.TabIndex = 0
        '
        'lblCompany
        '
        Me.lblCompany.Location = New System.Drawing.Point(170, 15)
        Me.lblCompany.Size = New System.Drawing.Size(298, 17)
        Me.lblCompany.Name = "lblCompany"
        Me.lblCompany.TabIndex = 1
        '
        'lblPayFrequency
        '
        Me.lblPayFrequency.Location = New System.Drawing.Point(12, 45)
        Me.lblPayFrequency.Size = New System.Drawing.Size(150, 17)
        Me.lblPayFrequency.Text = "Pay frequency"
        Me.lblPayFrequency.Name = "lblPayFrequency"
        Me.lblPayFrequency.TabIndex = 2
        '
        'cboPayFrequency
        '
        Me.cboPayFrequency.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPayFrequency.Location = New System.Drawing.Point(170, 42)
        Me.cboPayFrequency.Size = New System.Drawing.Size(180, 21)
        Me.cboPayFrequency.Name = "cboPayFrequency"
        Me.cboPayFrequency.TabIndex = 3
        '
        'lblPeriod
        '
        Me.lblPeriod.Location = New System.Drawing.Point(12, 72)
        Me.lblPeriod.Size = New System.Drawing.Size(150, 17)
        Me.lblPeriod.Text = "Tax period"
        Me.lblPeriod.Name = "lblPeriod"
        Me.lblPeriod.TabIndex = 4
        '
        'cboPeriod
        '
        Me.cboPeriod.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPeriod.Location = New System.Drawing.Point(170, 69)
        Me.cboPeriod.Size = New System.Drawing.Size(80, 21)
        Me.cboPeriod.Name = "cboPeriod"
        Me.cboPeriod.TabIndex = 5
        '
        'lblResult
        '
        Me.lblResult.Location = New System.Drawing.Point(12, 96)
        Me.lblResult.Size = New System.Drawing.Size(456, 17)
        Me.lblResult.Name = "lblResult"
        Me.lblResult.TabIndex = 6
        '
        'cmdSend
        '
        Me.cmdSend.Location = New System.Drawing.Point(282, 121)
        Me.cmdSend.Size = New System.Drawing.Size(90, 27)
        Me.cmdSend.Text = "&Send"
        Me.cmdSend.Name = "cmdSend"
        Me.cmdSend.TabIndex = 7
        '
        'cmdClose
        '
        Me.cmdClose.Location = New System.Drawing.Point(378, 121)
        Me.cmdClose.Size = New System.Drawing.Size(90, 27)
        Me.cmdClose.Text = "&Close"
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.TabIndex = 8
        '
        'frmEmailPayslips
        '
        Me.ClientSize = New System.Drawing.Size(480, 160)
        Me.Controls.Add(Me.lblCompanyCaption)
        Me.Controls.Add(Me.lblCompany)
        Me.Controls.Add(Me.lblPayFrequency)
        Me.Controls.Add(Me.cboPayFrequency)
        Me.Controls.Add(Me.lblPeriod)
        Me.Controls.Add(Me.cboPeriod)
        Me.Controls.Add(Me.lblResult)
        Me.Controls.Add(Me.cmdSend)
        Me.Controls.Add(Me.cmdClose)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmEmailPayslips"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "E-mail Payslips"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

End Class
