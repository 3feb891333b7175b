<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmBulkEmpHoursWorked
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
    Public WithEvents lblHours As System.Windows.Forms.Label
    Public WithEvents cboHours As System.Windows.Forms.ComboBox
    Public WithEvents lblResult As System.Windows.Forms.Label
    Public WithEvents cmdOK As System.Windows.Forms.Button
    Public WithEvents cmdClose As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.lblCompanyCaption = New System.Windows.Forms.Label()
        Me.lblCompany = New System.Windows.Forms.Label()
        Me.lblHours = New System.Windows.Forms.Label()
        Me.cboHours = New System.Windows.Forms.ComboBox()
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
        'lblHours
        '
        Me.lblHours.Location = New System.Drawing.Point(12, 42)
        Me.lblHours.Name = "lblHours"
        Me.lblHours.Size = New System.Drawing.Size(150, 17)
        Me.lblHours.TabIndex = 2
        Me.lblHours.Text = "Normal hours worked"
        '
        'cboHours
        '
        Me.cboHours.Location = New System.Drawing.Point(170, 39)
        Me.cboHours.Name = "cboHours"
        Me.cboHours.Size = New System.Drawing.Size(298, 21)
        Me.cboHours.TabIndex = 3
        Me.cboHours.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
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
        'frmBulkEmpHoursWorked
        '
        Me.ClientSize = New System.Drawing.Size(480, 150)
        Me.Controls.Add(Me.lblCompanyCaption)
        Me.Controls.Add(Me.lblCompany)
        Me.Controls.Add(Me.lblHours)
        Me.Controls.Add(Me.cboHours)
        Me.Controls.Add(Me.lblResult)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.cmdClose)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmBulkEmpHoursWorked"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Normal Hours Worked"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

End Class
