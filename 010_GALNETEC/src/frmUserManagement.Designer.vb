<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmUserManagement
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
    Public WithEvents lvwUsers As System.Windows.Forms.ListView
    Public WithEvents lblUserName As System.Windows.Forms.Label
    Public WithEvents txtUserName As System.Windows.Forms.TextBox
    Public WithEvents lblDisplayName As System.Windows.Forms.Label
    Public WithEvents txtDisplayName As System.Windows.Forms.TextBox
    Public WithEvents lblPassword As System.Windows.Forms.Label
    Public WithEvents txtPassword As System.Windows.Forms.TextBox
    Public WithEvents lblPasswordNote As System.Windows.Forms.Label
    Public WithEvents chkSupervisor As System.Windows.Forms.CheckBox
    Public WithEvents chkLocked As System.Windows.Forms.CheckBox
    Public WithEvents chkCreateCompanies As System.Windows.Forms.CheckBox
    Public WithEvents chkFBIAllowed As System.Windows.Forms.CheckBox
    Public WithEvents chkBackupAllowed As System.Windows.Forms.CheckBox
    Public WithEvents chkShowReportSelection As System.Windows.Forms.CheckBox
    Public WithEvents chkQPayModeAllowed As System.Windows.Forms.CheckBox
    Public WithEvents chkHideBulletinMsg As System.Windows.Forms.CheckBox
    Public WithEvents chkProcessPortalUpdates As System.Windows.Forms.CheckBox
    Public WithEvents cmdNew As System.Windows.Forms.Button
    Public WithEvents cmdSave As System.Windows.Forms.Button
    Public WithEvents cmdClose As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.lvwUsers = New System.Windows.Forms.ListView()
        Me.lblUserName = New System.Windows.Forms.Label()
        Me.txtUserName = New System.Windows.Forms.TextBox()
        Me.lblDisplayName = New System.Windows.Forms.Label()
        Me.txtDisplayName = New System.Windows.Forms.TextBox()
        Me.lblPassword = New System.Windows.Forms.Label()
        Me.txtPassword = New System.Windows.Forms.TextBox()
        Me.lblPasswordNote = New System.Windows.Forms.Label()
        Me.chkSupervisor = New System.Windows.Forms.CheckBox()
        Me.chkLocked = New System.Windows.Forms.CheckBox()
        Me.chkCreateCompanies = New System.Windows.Forms.CheckBox()
        Me.chkFBIAllowed = New System.Windows.Forms.CheckBox()
        Me.chkBackupAllowed = New System.Windows.Forms.CheckBox()
        Me.chkShowReportSelection = New System.Windows.Forms.CheckBox()
        Me.chkQPayModeAllowed = New System.Windows.Forms.CheckBox()
        Me.chkHideBulletinMsg = New System.Windows.Forms.CheckBox()
        Me.chkProcessPortalUpdates = New System.Windows.Forms.CheckBox()
        Me.cmdNew = New System.Windows.Forms.Button()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.cmdClose = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lvwUsers
        '
        Me.lvwUsers.Location = New System.Drawing.Point(12, 12)
        Me.lvwUsers.Name = "lvwUsers"
        Me.lvwUsers.Size = New System.Drawing.Size(536, 170)
        Me.lvwUsers.TabIndex = 0
        Me.lvwUsers.View = System.Windows.Forms.View.Details
        Me.lvwUsers.FullRowSelect = True
        Me.lvwUsers.HideSelection = False
        Me.lvwUsers.MultiSelect = False
        '
        'lblUserName
        '
        Me.lblUserName.Location = New System.Drawing.Point(12, 195)
        Me.lblUserName.Name = "lblUserName"
        Me.lblUserName.Size = New System.Drawing.Size(120, 17)
        Me.lblUserName.TabIndex = 1
        Me.lblUserName.Text = "User name"
        '
        'txtUserName
        '
        Me.txtUserName.Location = New System.Drawing.Point(140, 192)
        Me.txtUserName.Name = "txtUserName"
        Me.txtUserName.Size = New System.Drawing.Size(150, 21)
        Me.txtUserName.TabIndex = 2
        '
        'lblDisplayName
        '
        Me.lblDisplayName.Location = New System.Drawing.Point(300, 195)
        Me.lblDisplayName.Name = "lblDisplayName"
        Me.lblDisplayName.Size = New System.Drawing.Size(90, 17)
        Me.lblDisplayName.TabIndex = 3
        Me.lblDisplayName.Text = "Display name"
        '
        'txtDisplayName
        '
        Me.txtDisplayName.Location = New System.Drawing.Point(398, 192)
        Me.txtDisplayName.Name = "txtDisplayName"
        Me.txtDisplayName.Size = New System.Drawing.Size(150, 21)
        Me.txtDisplayName.TabIndex = 4
        '
        'lblPassword
        '
        Me.lblPassword.Location = New System.Drawing.Point(12, 222)
        Me.lblPassword.Name = "lblPassword"
        Me.lblPassword.Size = New System.Drawing.Size(120, 17)
        Me.lblPassword.TabIndex = 5
        Me.lblPassword.Text = "Password"
        '
        'txtPassword
        '
        Me.txtPassword.Location = New System.Drawing.Point(140, 219)
        Me.txtPassword.Name = "txtPassword"
        Me.txtPassword.Size = New System.Drawing.Size(150, 21)
        Me.txtPassword.TabIndex = 6
        Me.txtPassword.PasswordChar = "*"c
        '
        'lblPasswordNote
        '
        Me.lblPasswordNote.Location = New System.Drawing.Point(300, 222)
        Me.lblPasswordNote.Name = "lblPasswordNote"
        Me.lblPasswordNote.Size = New System.Drawing.Size(248, 17)
        Me.lblPasswordNote.TabIndex = 7
        Me.lblPasswordNote.Text = "(leave blank to keep it)"
        '
        'chkSupervisor
        '
        Me.chkSupervisor.Location = New System.Drawing.Point(12, 252)
        Me.chkSupervisor.Name = "chkSupervisor"
        Me.chkSupervisor.Size = New System.Drawing.Size(175, 21)
        Me.chkSupervisor.TabIndex = 8
        Me.chkSupervisor.Text = "Supervisor"
        '
        'chkLocked
        '
        Me.chkLocked.Location = New System.Drawing.Point(12, 276)
        Me.chkLocked.Name = "chkLocked"
        Me.chkLocked.Size = New System.Drawing.Size(175, 21)
        Me.chkLocked.TabIndex = 9
        Me.chkLocked.Text = "Locked"
        '
        'chkCreateCompanies
        '
        Me.chkCreateCompanies.Location = New System.Drawing.Point(12, 300)
        Me.chkCreateCompanies.Name = "chkCreateCompanies"
        Me.chkCreateCompanies.Size = New System.Drawing.Size(175, 21)
        Me.chkCreateCompanies.TabIndex = 10
        Me.chkCreateCompanies.Text = "Create companies"
        '
        'chkFBIAllowed
        '
        Me.chkFBIAllowed.Location = New System.Drawing.Point(195, 252)
        Me.chkFBIAllowed.Name = "chkFBIAllowed"
        Me.chkFBIAllowed.Size = New System.Drawing.Size(175, 21)
        Me.chkFBIAllowed.TabIndex = 11
        Me.chkFBIAllowed.Text = "File by internet"
        '
        'chkBackupAllowed
        '
        Me.chkBackupAllowed.Location = New System.Drawing.Point(195, 276)
        Me.chkBackupAllowed.Name = "chkBackupAllowed"
        Me.chkBackupAllowed.Size = New System.Drawing.Size(175, 21)
        Me.chkBackupAllowed.TabIndex = 12
        Me.chkBackupAllowed.Text = "Backup"
        '
        'chkShowReportSelection
        '
        Me.chkShowReportSelection.Location = New System.Drawing.Point(195, 300)
        Me.chkShowReportSelection.Name = "chkShowReportSelection"
        Me.chkShowReportSelection.Size = New System.Drawing.Size(175, 21)
        Me.chkShowReportSelection.TabIndex = 13
        Me.chkShowReportSelection.Text = "Report selection"
        '
        'chkQPayModeAllowed
        '
        Me.chkQPayModeAllowed.Location = New System.Drawing.Point(378, 252)
        Me.chkQPayModeAllowed.Name = "chkQPayModeAllowed"
        Me.chkQPayModeAllowed.Size = New System.Drawing.Size(170, 21)
        Me.chkQPayModeAllowed.TabIndex = 14
        Me.chkQPayModeAllowed.Text = "Payroll mode"
        '
        'chkHideBulletinMsg
        '
        Me.chkHideBulletinMsg.Location = New System.Drawing.Point(378, 276)
        Me.chkHideBulletinMsg.Name = "chkHideBulletinMsg"
        Me.chkHideBulletinMsg.Size = New System.Drawing.Size(170, 21)
        Me.chkHideBulletinMsg.TabIndex = 15
        Me.chkHideBulletinMsg.Text = "Hide bulletins"
        '
        'chkProcessPortalUpdates
        '
        Me.chkProcessPortalUpdates.Location = New System.Drawing.Point(378, 300)
        Me.chkProcessPortalUpdates.Name = "chkProcessPortalUpdates"
        Me.chkProcessPortalUpdates.Size = New System.Drawing.Size(170, 21)
        Me.chkProcessPortalUpdates.TabIndex = 16
        Me.chkProcessPortalUpdates.Text = "Process portal updates"
        '
        'cmdNew
        '
        Me.cmdNew.Location = New System.Drawing.Point(266, 431)
        Me.cmdNew.Name = "cmdNew"
        Me.cmdNew.Size = New System.Drawing.Size(90, 27)
        Me.cmdNew.TabIndex = 17
        Me.cmdNew.Text = "&New"
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(362, 431)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(90, 27)
        Me.cmdSave.TabIndex = 18
        Me.cmdSave.Text = "&Save"
        '
        'cmdClose
        '
        Me.cmdClose.Location = New System.Drawing.Point(458, 431)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(90, 27)
        Me.cmdClose.TabIndex = 19
        Me.cmdClose.Text = "&Close"
        '
        'frmUserManagement
        '
        Me.ClientSize = New System.Drawing.Size(560, 470)
        Me.Controls.Add(Me.lvwUsers)
        Me.Controls.Add(Me.lblUserName)
        Me.Controls.Add(Me.txtUserName)
        Me.Controls.Add(Me.lblDisplayName)
        Me.Controls.Add(Me.txtDisplayName)
        Me.Controls.Add(Me.lblPassword)
        Me.Controls.Add(Me.txtPassword)
        Me.Controls.Add(Me.lblPasswordNote)
        Me.Controls.Add(Me.chkSupervisor)
        Me.Controls.Add(Me.chkLocked)
        Me.Controls.Add(Me.chkCreateCompanies)
        Me.Controls.Add(Me.chkFBIAllowed)
        Me.Controls.Add(Me.chkBackupAllowed)
        Me.Controls.Add(Me.chkShowReportSelection)
        Me.Controls.Add(Me.chkQPayModeAllowed)
        Me.Controls.Add(Me.chkHideBulletinMsg)
        Me.Controls.Add(Me.chkProcessPortalUpdates)
        Me.Controls.Add(Me.cmdNew)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.cmdClose)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmUserManagement"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "User Management"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

End Class
