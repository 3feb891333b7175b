<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCompanyBroughtForward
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
    Public WithEvents lblEmploymentAllowance As System.Windows.Forms.Label
    Public WithEvents txtEmploymentAllowance As System.Windows.Forms.TextBox
    Public WithEvents lblApprenticeLevy As System.Windows.Forms.Label
    Public WithEvents txtApprenticeLevy As System.Windows.Forms.TextBox
    Public WithEvents cmdSave As System.Windows.Forms.Button
    Public WithEvents cmdClose As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.lblEmploymentAllowance = New System.Windows.Forms.Label()
        Me.txtEmploymentAllowance = New System.Windows.Forms.TextBox()
        Me.lblApprenticeLevy = New System.Windows.Forms.Label()
        Me.txtApprenticeLevy = New System.Windows.Forms.TextBox()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.cmdClose = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblEmploymentAllowance
        '
        Me.lblEmploymentAllowance.Location = New System.Drawing.Point(12, 15)
        Me.lblEmploymentAllowance.Name = "lblEmploymentAllowance"
        Me.lblEmploymentAllowance.Size = New System.Drawing.Size(150, 17)
        Me.lblEmploymentAllowance.TabIndex = 0
        Me.lblEmploymentAllowance.Text = "Employment allowance"
        '
        'txtEmploymentAllowance
        '
        Me.txtEmploymentAllowance.Location = New System.Drawing.Point(170, 12)
        Me.txtEmploymentAllowance.Name = "txtEmploymentAllowance"
        Me.txtEmploymentAllowance.Size = New System.Drawing.Size(298, 21)
        Me.txtEmploymentAllowance.TabIndex = 1
        '
        'lblApprenticeLevy
        '
        Me.lblApprenticeLevy.Location = New System.Drawing.Point(12, 42)
        Me.lblApprenticeLevy.Name = "lblApprenticeLevy"
        Me.lblApprenticeLevy.Size = New System.Drawing.Size(150, 17)
        Me.lblApprenticeLevy.TabIndex = 2
        Me.lblApprenticeLevy.Text = "Apprentice levy"
        '
        'txtApprenticeLevy
        '
        Me.txtApprenticeLevy.Location = New System.Drawing.Point(170, 39)
        Me.txtApprenticeLevy.Name = "txtApprenticeLevy"
        Me.txtApprenticeLevy.Size = New System.Drawing.Size(298, 21)
        Me.txtApprenticeLevy.TabIndex = 3
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(282, 72)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(90, 27)
        Me.cmdSave.TabIndex = 4
        Me.cmdSave.Text = "&Save"
        '
        'cmdClose
        '
        Me.cmdClose.Location = New System.Drawing.Point(378, 72)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(90, 27)
        Me.cmdClose.TabIndex = 5
        Me.cmdClose.Text = "&Close"
        '
        'frmCompanyBroughtForward
        '
        Me.ClientSize = New System.Drawing.Size(480, 111)
        Me.Controls.Add(Me.lblEmploymentAllowance)
        Me.Controls.Add(Me.txtEmploymentAllowance)
        Me.Controls.Add(Me.lblApprenticeLevy)
        Me.Controls.Add(Me.txtApprenticeLevy)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.cmdClose)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCompanyBroughtForward"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Company Brought Forward"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

End Class
