<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCreateEmpAddDed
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
    Public WithEvents lblAdditionDeduction As System.Windows.Forms.Label
    Public WithEvents cboAdditionDeduction As System.Windows.Forms.ComboBox
    Public WithEvents chkHours As System.Windows.Forms.CheckBox
    Public WithEvents lblRate As System.Windows.Forms.Label
    Public WithEvents txtRate As System.Windows.Forms.TextBox
    Public WithEvents lblValue As System.Windows.Forms.Label
    Public WithEvents txtValue As System.Windows.Forms.TextBox
    Public WithEvents lblResult As System.Windows.Forms.Label
    Public WithEvents cmdOK As System.Windows.Forms.Button
    Public WithEvents cmdClose As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.lblCompanyCaption = New System.Windows.Forms.Label()
        Me.lblCompany = New System.Windows.Forms.Label()
        Me.lblAdditionDeduction = New System.Windows.Forms.Label()
        Me.cboAdditionDeduction = New System.Windows.Forms.ComboBox()
        Me.chkHours = New System.Windows.Forms.CheckBox()
        Me.lblRate = New System.Windows.Forms.Label()
        Me.txtRate = New System.Windows.Forms.TextBox()
        Me.lblValue = New System.Windows.Forms.Label()
        Me.txtValue = New System.Windows.Forms.TextBox()
        Me.lblResult = New System.Windows.Forms.Label()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.cmdClose = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblCompanyCaption
        '
        Me.lblCompanyCaption.Location = New System.Drawing.Point(12, 15)
        Me.lblCompanyCaption.Name = "lblCompanyCaption"
        Me.lblCompanyCaption.Size = New System.Drawing.Size(150, 17)
        Me.lblCompanyCaption.TabIndex = 0
        Me.lblCompanyCaption.Text = "Company"
        '
        'lblCompany
        '
        Me.lblCompany.Location = New System.Drawing.Point(170, 15)
        Me.lblCompany.Name = "lblCompany"
        Me.lblCompany.Size = New System.Drawing.Size(298, 17)
        Me.lblCompany.TabIndex = 1
        '
        'lblAdditionDeduction
        '
        Me.lblAdditionDeduction.Location = New System.Drawing.Point(12, 42)
        Me.lblAdditionDeduction.Name = "lblAdditionDeduction"
        Me.lblAdditionDeduction.Size = New System.Drawing.Size(150, 17)
        Me.lblAdditionDeduction.TabIndex = 2
        Me.lblAdditionDeduction.Text = "Addition or deduction"
        '
        'cboAdditionDeduction
        '
        Me.cboAdditionDeduction.Location = New System.Drawing.Point(170, 39)
        Me.cboAdditionDeduction.Name = "cboAdditionDeduction"
        Me.cboAdditionDeduction.Size = New System.Drawing.Size(298, 21)
        Me.cboAdditionDeduction.TabIndex = 3
        Me.cboAdditionDeduction.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'chkHours
        '
        Me.chkHours.Location = New System.Drawing.Point(170, 66)
        Me.chkHours.Name = "chkHours"
        Me.chkHours.Size = New System.Drawing.Size(200, 21)
        Me.chkHours.TabIndex = 4
        Me.chkHours.Text = "Value is in hours"
        '
        'lblRate
        '
        Me.lblRate.Location = New System.Drawing.Point(12, 96)
        Me.lblRate.Name = "lblRate"
        Me.lblRate.Size = New System.Drawing.Size(150, 17)
        Me.lblRate.TabIndex = 5
        Me.lblRate.Text = "Rate"
        '
        'txtRate
        '
        Me.txtRate.Location = New System.Drawing.Point(170, 93)
        Me.txtRate.Name = "txtRate"
        Me.txtRate.Size = New System.Drawing.Size(100, 21)
        Me.txtRate.TabIndex = 6
        Me.txtRate.Text = "0"
        '
        'lblValue
        '
        Me.lblValue.Location = New System.Drawing.Point(12, 123)
        Me.lblValue.Name = "lblValue"
        Me.lblValue.Size = New System.Drawing.Size(150, 17)
        Me.lblValue.TabIndex = 7
        Me.lblValue.Text = "Value"
        '
        'txtValue
        '
        Me.txtValue.Location = New System.Drawing.Point(170, 120)
        Me.txtValue.Name = "txtValue"
        Me.txtValue.Size = New System.Drawing.Size(100, 21)
        Me.txtValue.TabIndex = 8
        Me.txtValue.Text = "0"
        '
        'lblResult
        '
        Me.lblResult.Location = New System.Drawing.Point(12, 148)
        Me.lblResult.Name = "lblResult"
        Me.lblResult.Size = New System.Drawing.Size(456, 17)
        Me.lblResult.TabIndex = 9
        '
        'cmdOK
        '
        Me.cmdOK.Location = New System.Drawing.Point(282, 161)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(90, 27)
        Me.cmdOK.TabIndex = 10
        Me.cmdOK.Text = "&Apply"
        '
        'cmdClose
        '
        Me.cmdClose.Location = New System.Drawing.Point(378, 161)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(90, 27)
        Me.cmdClose.TabIndex = 11
        Me.cmdClose.Text = "&Close"
        '
        'frmCreateEmpAddDed
        '
        Me.ClientSize = New System.Drawing.Size(480, 200)
        Me.Controls.Add(Me.lblCompanyCaption)
        Me.Controls.Add(Me.lblCompany)
        Me.Controls.Add(Me.lblAdditionDeduction)
        Me.Controls.Add(Me.cboAdditionDeduction)
        Me.Controls.Add(Me.chkHours)
        Me.Controls.Add(Me.lblRate)
        Me.Controls.Add(Me.txtRate)
        Me.Controls.Add(Me.lblValue)
        Me.Controls.Add(Me.txtValue)
        Me.Controls.Add(Me.lblResult)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.cmdClose)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCreateEmpAddDed"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Bulk Employee Additions and Deductions"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

End Class
