<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmContactManagement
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
    Public WithEvents lvwContacts As System.Windows.Forms.ListView
    Public WithEvents lblForename As System.Windows.Forms.Label
    Public WithEvents txtForename As System.Windows.Forms.TextBox
    Public WithEvents lblSurname As System.Windows.Forms.Label
    Public WithEvents txtSurname As System.Windows.Forms.TextBox
    Public WithEvents lblCompanyName As System.Windows.Forms.Label
    Public WithEvents txtCompanyName As System.Windows.Forms.TextBox
    Public WithEvents lblAddress1 As System.Windows.Forms.Label
    Public WithEvents txtAddress1 As System.Windows.Forms.TextBox
    Public WithEvents lblPostcode As System.Windows.Forms.Label
    Public WithEvents txtPostcode As System.Windows.Forms.TextBox
    Public WithEvents lblTelephone As System.Windows.Forms.Label
    Public WithEvents txtTelephone As System.Windows.Forms.TextBox
    Public WithEvents lblEmail As System.Windows.Forms.Label
    Public WithEvents txtEmail As System.Windows.Forms.TextBox
    Public WithEvents cmdNew As System.Windows.Forms.Button
    Public WithEvents cmdSave As System.Windows.Forms.Button
    Public WithEvents cmdClose As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.lvwContacts = New System.Windows.Forms.ListView()
        Me.lblForename = New System.Windows.Forms.Label()
        Me.txtForename = New System.Windows.Forms.TextBox()
        Me.lblSurname = New System.Windows.Forms.Label()
        Me.txtSurname = New System.Windows.Forms.TextBox()
        Me.lblCompanyName = New System.Windows.Forms.Label()
        Me.txtCompanyName = New System.Windows.Forms.TextBox()
        Me.lblAddress1 = New System.Windows.Forms.Label()
        Me.txtAddress1 = New System.Windows.Forms.TextBox()
        Me.lblPostcode = New System.Windows.Forms.Label()
        Me.txtPostcode = New System.Windows.Forms.TextBox()
        Me.lblTelephone = New System.Windows.Forms.Label()
        Me.txtTelephone = New System.Windows.Forms.TextBox()
        Me.lblEmail = New System.Windows.Forms.Label()
        Me.txtEmail = New System.Windows.Forms.TextBox()
        Me.cmdNew = New System.Windows.Forms.Button()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.cmdClose = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lvwContacts
        '
        Me.lvwContacts.Location = New System.Drawing.Point(12, 12)
        Me.lvwContacts.Name = "lvwContacts"
        Me.lvwContacts.Size = New System.Drawing.Size(536, 180)
        Me.lvwContacts.TabIndex = 0
        Me.lvwContacts.View = System.Windows.Forms.View.Details
        Me.lvwContacts.FullRowSelect = True
        Me.lvwContacts.HideSelection = False
        Me.lvwContacts.MultiSelect = False
        '
        'lblForename
        '
        Me.lblForename.Location = New System.Drawing.Point(12, 205)
        Me.lblForename.Name = "lblForename"
        Me.lblForename.Size = New System.Drawing.Size(120, 17)
        Me.lblForename.TabIndex = 1
        Me.lblForename.Text = "Forename"
        '
        'txtForename
        '
        Me.txtForename.Location = New System.Drawing.Point(140, 202)
        Me.txtForename.Name = "txtForename"
        Me.txtForename.Size = New System.Drawing.Size(150, 21)
        Me.txtForename.TabIndex = 2
        '
        'lblSurname
        '
        Me.lblSurname.Location = New System.Drawing.Point(300, 205)
        Me.lblSurname.Name = "lblSurname"
        Me.lblSurname.Size = New System.Drawing.Size(80, 17)
        Me.lblSurname.TabIndex = 3
        Me.lblSurname.Text = "Surname"
        '
        'txtSurname
        '
        Me.txtSurname.Location = New System.Drawing.Point(388, 202)
        Me.txtSurname.Name = "txtSurname"
        Me.txtSurname.Size = New System.Drawing.Size(160, 21)
        Me.txtSurname.TabIndex = 4
        '
        'lblCompanyName
        '
        Me.lblCompanyName.Location = New System.Drawing.Point(12, 232)
        Me.lblCompanyName.Name = "lblCompanyName"
        Me.lblCompanyName.Size = New System.Drawing.Size(120, 17)
        Me.lblCompanyName.TabIndex = 5
        Me.lblCompanyName.Text = "Company name"
        '
        'txtCompanyName
        '
        Me.txtCompanyName.Location = New System.Drawing.Point(140, 229)
        Me.txtCompanyName.Name = "txtCompanyName"
        Me.txtCompanyName.Size = New System.Drawing.Size(408, 21)
        Me.txtCompanyName.TabIndex = 6
        '
        'lblAddress1
        '
        Me.lblAddress1.Location = New System.Drawing.Point(12, 259)
        Me.lblAddress1.Name = "lblAddress1"
        Me.lblAddress1.Size = New System.Drawing.Size(120, 17)
        Me.lblAddress1.TabIndex = 7
        Me.lblAddress1.Text = "Address"
        '
        'txtAddress1
        '
        Me.txtAddress1.Location = New System.Drawing.Point(140, 256)
        Me.txtAddress1.Name = "txtAddress1"
        Me.txtAddress1.Size = New System.Drawing.Size(408, 21)
        Me.txtAddress1.TabIndex = 8
        '
        'lblPostcode
        '
        Me.lblPostcode.Location = New System.Drawing.Point(12, 286)
        Me.lblPostcode.Name = "lblPostcode"
        Me.lblPostcode.Size = New System.Drawing.Size(120, 17)
        Me.lblPostcode.TabIndex = 9
        Me.lblPostcode.Text = "Postcode"
        '
        'txtPostcode
        '
        Me.txtPostcode.Location = New System.Drawing.Point(140, 283)
        Me.txtPostcode.Name = "txtPostcode"
        Me.txtPostcode.Size = New System.Drawing.Size(150, 21)
        Me.txtPostcode.TabIndex = 10
        '
        'lblTelephone
        '
        Me.lblTelephone.Location = New System.Drawing.Point(300, 286)
        Me.lblTelephone.Name = "lblTelephone"
        Me.lblTelephone.Size = New System.Drawing.Size(80, 17)
        Me.lblTelephone.TabIndex = 11
        Me.lblTelephone.Text = "Telephone"
        '
        'txtTelephone
        '
        Me.txtTelephone.Location = New System.Drawing.Point(388, 283)
        Me.txtTelephone.Name = "txtTelephone"
        Me.txtTelephone.Size = New System.Drawing.Size(160, 21)
        Me.txtTelephone.TabIndex = 12
        '
        'lblEmail
        '
        Me.lblEmail.Location = New System.Drawing.Point(12, 313)
        Me.lblEmail.Name = "lblEmail"
        Me.lblEmail.Size = New System.Drawing.Size(120, 17)
        Me.lblEmail.TabIndex = 13
        Me.lblEmail.Text = "E-mail"
        '
        'txtEmail
        '
        Me.txtEmail.Location = New System.Drawing.Point(140, 310)
        Me.txtEmail.Name = "txtEmail"
        Me.txtEmail.Size = New System.Drawing.Size(408, 21)
        Me.txtEmail.TabIndex = 14
        '
        'cmdNew
        '
        Me.cmdNew.Location = New System.Drawing.Point(266, 381)
        Me.cmdNew.Name = "cmdNew"
        Me.cmdNew.Size = New System.Drawing.Size(90, 27)
        Me.cmdNew.TabIndex = 15
        Me.cmdNew.Text = "&New"
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(362, 381)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(90, 27)
        Me.cmdSave.TabIndex = 16
        Me.cmdSave.Text = "&Save"
        '
        'cmdClose
        '
        Me.cmdClose.Location = New System.Drawing.Point(458, 381)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(90, 27)
        Me.cmdClose.TabIndex = 17
        Me.cmdClose.Text = "&Close"
        '
        'frmContactManagement
        '
        Me.ClientSize = New System.Drawing.Size(560, 420)
        Me.Controls.Add(Me.lvwContacts)
        Me.Controls.Add(Me.lblForename)
        Me.Controls.Add(Me.txtForename)
        Me.Controls.Add(Me.lblSurname)
        Me.Controls.Add(Me.txtSurname)
        Me.Controls.Add(Me.lblCompanyName)
        Me.Controls.Add(Me.txtCompanyName)
        Me.Controls.Add(Me.lblAddress1)
        Me.Controls.Add(Me.txtAddress1)
        Me.Controls.Add(Me.lblPostcode)
        Me.Controls.Add(Me.txtPostcode)
        Me.Controls.Add(Me.lblTelephone)
        Me.Controls.Add(Me.txtTelephone)
        Me.Controls.Add(Me.lblEmail)
        Me.Controls.Add(Me.txtEmail)
        Me.Controls.Add(Me.cmdNew)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.cmdClose)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmContactManagement"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Contacts"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

End Class
