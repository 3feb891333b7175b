<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDefaultUserManagement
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
    Public WithEvents lblDefault As System.Windows.Forms.Label
    Public WithEvents chkSupervisor As System.Windows.Forms.CheckBox
    Public WithEvents chkViewCompany As System.Windows.Forms.CheckBox
    Public WithEvents chkChangeCompany As System.Windows.Forms.CheckBox
    Public WithEvents chkCreateCompanies As System.Windows.Forms.CheckBox
    Public WithEvents chkViewEmployee As System.Windows.Forms.CheckBox
    Public WithEvents chkChangeEmployee As System.Windows.Forms.CheckBox
    Public WithEvents chkDeleteEmployee As System.Windows.Forms.CheckBox
    Public WithEvents chkBackProcessEmployee As System.Windows.Forms.CheckBox
    Public WithEvents chkFBI As System.Windows.Forms.CheckBox
    Public WithEvents chkAllowPayrollMode As System.Windows.Forms.CheckBox
    Public WithEvents chkShowReportSelection As System.Windows.Forms.CheckBox
    Public WithEvents chkBackupAllowed As System.Windows.Forms.CheckBox
    Public WithEvents chkHideBulletinMsg As System.Windows.Forms.CheckBox
    Public WithEvents chkProcessPortalUpdates As System.Windows.Forms.CheckBox
    Public WithEvents cmdSave As System.Windows.Forms.Button
    Public WithEvents cmdClose As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.lblDefault = New System.Windows.Forms.Label()
        Me.chkSupervisor = New System.Windows.Forms.CheckBox()
        Me.chkViewCompany = New System.Windows.Forms.CheckBox()
        Me.chkChangeCompany = New System.Windows.Forms.CheckBox()
        Me.chkCreateCompanies = New System.Windows.Forms.CheckBox()
        Me.chkViewEmployee = New System.Windows.Forms.CheckBox()
        Me.chkChangeEmployee = New System.Windows.Forms.CheckBox()
        Me.chkDeleteEmployee = New System.Windows.Forms.CheckBox()
        Me.chkBackProcessEmployee = New System.Windows.Forms.CheckBox()
        Me.chkFBI = New System.Windows.Forms.CheckBox()
        Me.chkAllowPayrollMode = New System.Windows.Forms.CheckBox()
        Me.chkShowReportSelection = New System.Windows.Forms.CheckBox()
        Me.chkBackupAllowed = New System.Windows.Forms.CheckBox()
        Me.chkHideBulletinMsg = New System.Windows.Forms.CheckBox()
        Me.chkProcessPortalUpdates = New System.Windows.Forms.CheckBox()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.cmdClose = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblDefault
        '
        Me.lblDefault.Location = New System.Drawing.Point(12, 12)
        Me.lblDefault.Name = "lblDefault"
        Me.lblDefault.Size = New System.Drawing.Size(396, 17)
        Me.lblDefault.TabIndex = 0
        Me.lblDefault.Text = "A new user starts with these permissions"
        '
        'chkSupervisor
        '
        Me.chkSupervisor.Location = New System.Drawing.Point(12, 36)
        Me.chkSupervisor.Name = "chkSupervisor"
        Me.chkSupervisor.Size = New System.Drawing.Size(190, 21)
        Me.chkSupervisor.TabIndex = 1
        Me.chkSupervisor.Text = "Supervisor"
        '
        'chkViewCompany
        '
        Me.chkViewCompany.Location = New System.Drawing.Point(12, 60)
        Me.chkViewCompany.Name = "chkViewCompany"
        Me.chkViewCompany.Size = New System.Drawing.Size(190, 21)
        Me.chkViewCompany.TabIndex = 2
        Me.chkViewCompany.Text = "View companies"
        '
        'chkChangeCompany
        '
        Me.chkChangeCompany.Location = New System.Drawing.Point(12, 84)
        Me.chkChangeCompany.Name = "chkChangeCompany"
        Me.chkChangeCompany.Size = New System.Drawing.Size(190, 21)
        Me.chkChangeCompany.TabIndex = 3
        Me.chkChangeCompany.Text = "Change companies"
        '
        'chkCreateCompanies
        '
        Me.chkCreateCompanies.Location = New System.Drawing.Point(12, 108)
        Me.chkCreateCompanies.Name = "chkCreateCompanies"
        Me.chkCreateCompanies.Size = New System.Drawing.Size(190, 21)
        Me.chkCreateCompanies.TabIndex = 4
        Me.chkCreateCompanies.Text = "Create companies"
        '
        'chkViewEmployee
        '
        Me.chkViewEmployee.Location = New System.Drawing.Point(12, 132)
        Me.chkViewEmployee.Name = "chkViewEmployee"
        Me.chkViewEmployee.Size = New System.Drawing.Size(190, 21)
        Me.chkViewEmployee.TabIndex = 5
        Me.chkViewEmployee.Text = "View employees"
        '
        'chkChangeEmployee
        '
        Me.chkChangeEmployee.Location = New System.Drawing.Point(12, 156)
        Me.chkChangeEmployee.Name = "chkChangeEmployee"
        Me.chkChangeEmployee.Size = New System.Drawing.Size(190, 21)
        Me.chkChangeEmployee.TabIndex = 6
        Me.chkChangeEmployee.Text = "Change employees"
        '
        'chkDeleteEmployee
        '
        Me.chkDeleteEmployee.Location = New System.Drawing.Point(12, 180)
        Me.chkDeleteEmployee.Name = "chkDeleteEmployee"
        Me.chkDeleteEmployee.Size = New System.Drawing.Size(190, 21)
        Me.chkDeleteEmployee.TabIndex = 7
        Me.chkDeleteEmployee.Text = "Delete employees"
        '
        'chkBackProcessEmployee
        '
        Me.chkBackProcessEmployee.Location = New System.Drawing.Point(12, 204)
        Me.chkBackProcessEmployee.Name = "chkBackProcessEmployee"
        Me.chkBackProcessEmployee.Size = New System.Drawing.Size(190, 21)
        Me.chkBackProcessEmployee.TabIndex = 8
        Me.chkBackProcessEmployee.Text = "Back process employees"
        '
        'chkFBI
        '
        Me.chkFBI.Location = New System.Drawing.Point(218, 36)
        Me.chkFBI.Name = "chkFBI"
        Me.chkFBI.Size = New System.Drawing.Size(190, 21)
        Me.chkFBI.TabIndex = 9
        Me.chkFBI.Text = "File by internet"
        '
        'chkAllowPayrollMode
        '
        Me.chkAllowPayrollMode.Location = New System.Drawing.Point(218, 60)
        Me.chkAllowPayrollMode.Name = "chkAllowPayrollMode"
        Me.chkAllowPayrollMode.Size = New System.Drawing.Size(190, 21)
        Me.chkAllowPayrollMode.TabIndex = 10
        Me.chkAllowPayrollMode.Text = "Payroll mode"
        '
        'chkShowReportSelection
        '
        Me.chkShowReportSelection.Location = New System.Drawing.Point(218, 84)
        Me.chkShowReportSelection.Name = "chkShowReportSelection"
        Me.chkShowReportSelection.Size = New System.Drawing.Size(190, 21)
        Me.chkShowReportSelection.TabIndex = 11
        Me.chkShowReportSelection.Text = "Report selection"
        '
        'chkBackupAllowed
        '
        Me.chkBackupAllowed.Location = New System.Drawing.Point(218, 108)
        Me.chkBackupAllowed.Name = "chkBackupAllowed"
        Me.chkBackupAllowed.Size = New System.Drawing.Size(190, 21)
        Me.chkBackupAllowed.TabIndex = 12
        Me.chkBackupAllowed.Text = "Backup"
        '
        'chkHideBulletinMsg
        '
        Me.chkHideBulletinMsg.Location = New System.Drawing.Point(218, 132)
        Me.chkHideBulletinMsg.Name = "chkHideBulletinMsg"
        Me.chkHideBulletinMsg.Size = New System.Drawing.Size(190, 21)
        Me.chkHideBulletinMsg.TabIndex = 13
        Me.chkHideBulletinMsg.Text = "Hide bulletins"
        '
        'chkProcessPortalUpdates
        '
        Me.chkProcessPortalUpdates.Location = New System.Drawing.Point(218, 156)
        Me.chkProcessPortalUpdates.Name = "chkProcessPortalUpdates"
        Me.chkProcessPortalUpdates.Size = New System.Drawing.Size(190, 21)
        Me.chkProcessPortalUpdates.TabIndex = 14
        Me.chkProcessPortalUpdates.Text = "Process portal updates"
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(222, 291)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(90, 27)
        Me.cmdSave.TabIndex = 15
        Me.cmdSave.Text = "&Save"
        '
        'cmdClose
        '
        Me.cmdClose.Location = New System.Drawing.Point(318, 291)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(90, 27)
        Me.cmdClose.TabIndex = 16
        Me.cmdClose.Text = "&Close"
        '
        'frmDefaultUserManagement
        '
        Me.ClientSize = New System.Drawing.Size(420, 330)
        Me.Controls.Add(Me.lblDefault)
        Me.Controls.Add(Me.chkSupervisor)
        Me.Controls.Add(Me.chkViewCompany)
        Me.Controls.Add(Me.chkChangeCompany)
        Me.Controls.Add(Me.chkCreateCompanies)
        Me.Controls.Add(Me.chkViewEmployee)
        Me.Controls.Add(Me.chkChangeEmployee)
        Me.Controls.Add(Me.chkDeleteEmployee)
        Me.Controls.Add(Me.chkBackProcessEmployee)
        Me.Controls.Add(Me.chkFBI)
        Me.Controls.Add(Me.chkAllowPayrollMode)
        Me.Controls.Add(Me.chkShowReportSelection)
        Me.Controls.Add(Me.chkBackupAllowed)
        Me.Controls.Add(Me.chkHideBulletinMsg)
        Me.Controls.Add(Me.chkProcessPortalUpdates)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.cmdClose)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmDefaultUserManagement"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Default User Management"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

End Class
