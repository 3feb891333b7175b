<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMAMUTDatabaseSetup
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
    Public WithEvents lblIniLocationCaption As System.Windows.Forms.Label
    Public WithEvents txtIniLocation As System.Windows.Forms.TextBox
    Public WithEvents lblServerNameCaption As System.Windows.Forms.Label
    Public WithEvents txtServerName As System.Windows.Forms.TextBox
    Public WithEvents lblInstanceNameCaption As System.Windows.Forms.Label
    Public WithEvents txtInstanceName As System.Windows.Forms.TextBox
    Public WithEvents lblSystemDatabaseIDCaption As System.Windows.Forms.Label
    Public WithEvents txtSystemDatabaseID As System.Windows.Forms.TextBox
    Public WithEvents cmdSave As System.Windows.Forms.Button
    Public WithEvents cmdClose As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.lblIniLocationCaption = New System.Windows.Forms.Label()
        Me.txtIniLocation = New System.Windows.Forms.TextBox()
        Me.lblServerNameCaption = New System.Windows.Forms.Label()
        Me.txtServerName = New System.Windows.Forms.TextBox()
        Me.lblInstanceNameCaption = New System.Windows.Forms.Label()
        Me.txtInstanceName = New System.Windows.Forms.TextBox()
        Me.lblSystemDatabaseIDCaption = New System.Windows.Forms.Label()
        Me.txtSystemDatabaseID = New System.Windows.Forms.TextBox()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.cmdClose = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblIniLocationCaption
        '
        Me.lblIniLocationCaption.Location = New System.Drawing.Point(12, 15)
        Me.lblIniLocationCaption.Name = "lblIniLocationCaption"
        Me.lblIniLocationCaption.Size = New System.Drawing.Size(150, 17)
        Me.lblIniLocationCaption.TabIndex = 0
        Me.lblIniLocationCaption.Text = "MAMUT ini location"
        '
        'txtIniLocation
        '
        Me.txtIniLocation.Location = New System.Drawing.Point(170, 12)
        Me.txtIniLocation.Name = "txtIniLocation"
        Me.txtIniLocation.Size = New System.Drawing.Size(298, 20)
        Me.txtIniLocation.TabIndex = 1
        '
        'lblServerNameCaption
        '
        Me.lblServerNameCaption.Location = New System.Drawing.Point(12, 41)
        Me.lblServerNameCaption.Name = "lblServerNameCaption"
        Me.lblServerNameCaption.Size = New System.Drawing.Size(150, 17)
        Me.lblServerNameCaption.TabIndex = 2
        Me.lblServerNameCaption.Text = "Server name"
        '
        'txtServerName
        '
        Me.txtServerName.Location = New System.Drawing.Point(170, 38)
        Me.txtServerName.Name = "txtServerName"
        Me.txtServerName.Size = New System.Drawing.Size(298, 20)
        Me.txtServerName.TabIndex = 3
        '
        'lblInstanceNameCaption
        '
        Me.lblInstanceNameCaption.Location = New System.Drawing.Point(12, 67)
        Me.lblInstanceNameCaption.Name = "lblInstanceNameCaption"
        Me.lblInstanceNameCaption.Size = New System.Drawing.Size(150, 17)
        Me.lblInstanceNameCaption.TabIndex = 4
        Me.lblInstanceNameCaption.Text = "Instance name"
        '
        'txtInstanceName
        '
        Me.txtInstanceName.Location = New System.Drawing.Point(170, 64)
        Me.txtInstanceName.Name = "txtInstanceName"
        Me.txtInstanceName.Size = New System.Drawing.Size(298, 20)
        Me.txtInstanceName.TabIndex = 5
        '
        'lblSystemDatabaseIDCaption
        '
        Me.lblSystemDatabaseIDCaption.Location = New System.Drawing.Point(12, 93)
        Me.lblSystemDatabaseIDCaption.Name = "lblSystemDatabaseIDCaption"
        Me.lblSystemDatabaseIDCaption.Size = New System.Drawing.Size(150, 17)
        Me.lblSystemDatabaseIDCaption.TabIndex = 6
        Me.lblSystemDatabaseIDCaption.Text = "System database ID"
        '
        'txtSystemDatabaseID
        '
        Me.txtSystemDatabaseID.Location = New System.Drawing.Point(170, 90)
        Me.txtSystemDatabaseID.Name = "txtSystemDatabaseID"
        Me.txtSystemDatabaseID.Size = New System.Drawing.Size(80, 20)
        Me.txtSystemDatabaseID.TabIndex = 7
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(282, 120)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(90, 27)
        Me.cmdSave.TabIndex = 8
        Me.cmdSave.Text = "&Save"
        '
        'cmdClose
        '
        Me.cmdClose.Location = New System.Drawing.Point(378, 120)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(90, 27)
        Me.cmdClose.TabIndex = 9
        Me.cmdClose.Text = "&Close"
        '
        'frmMAMUTDatabaseSetup
        '
        Me.ClientSize = New System.Drawing.Size(480, 159)
        Me.Controls.Add(Me.lblIniLocationCaption)
        Me.Controls.Add(Me.txtIniLocation)
        Me.Controls.Add(Me.lblServerNameCaption)
        Me.Controls.Add(Me.txtServerName)
        Me.Controls.Add(Me.lblInstanceNameCaption)
        Me.Controls.Add(Me.txtInstanceName)
        Me.Controls.Add(Me.lblSystemDatabaseIDCaption)
        Me.Controls.Add(Me.txtSystemDatabaseID)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.cmdClose)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmMAMUTDatabaseSetup"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "MAMUT Database"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

End Class
