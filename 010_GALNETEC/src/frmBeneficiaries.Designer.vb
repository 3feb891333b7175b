<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmBeneficiaries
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
    Public WithEvents lstBeneficiaries As System.Windows.Forms.ListBox
    Public WithEvents lblBeneficiary As System.Windows.Forms.Label
    Public WithEvents txtBeneficiary As System.Windows.Forms.TextBox
    Public WithEvents lblAddress1 As System.Windows.Forms.Label
    Public WithEvents txtAddress1 As System.Windows.Forms.TextBox
    Public WithEvents lblPostcode As System.Windows.Forms.Label
    Public WithEvents txtPostcode As System.Windows.Forms.TextBox
    Public WithEvents lblPhoneNumber As System.Windows.Forms.Label
    Public WithEvents txtPhoneNumber As System.Windows.Forms.TextBox
    Public WithEvents lblEmail As System.Windows.Forms.Label
    Public WithEvents txtEmail As System.Windows.Forms.TextBox
    Public WithEvents chkPensions As System.Windows.Forms.CheckBox
    Public WithEvents cmdNew As System.Windows.Forms.Button
    Public WithEvents cmdSave As System.Windows.Forms.Button
    Public WithEvents cmdClose As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.lstBeneficiaries = New System.Windows.Forms.ListBox()
        Me.lblBeneficiary = New System.Windows.Forms.Label()
        Me.txtBeneficiary = New System.Windows.Forms.TextBox()
        Me.lblAddress1 = New System.Windows.Forms.Label()
        Me.txtAddress1 = New System.Windows.Forms.TextBox()
        Me.lblPostcode = New System.Windows.Forms.Label()
        Me.txtPostcode = New System.Windows.Forms.TextBox()
        Me.lblPhoneNumber = New System.Windows.Forms.Label()
        Me.txtPhoneNumber = New System.Windows.Forms.TextBox()
        Me.lblEmail = New System.Windows.Forms.Label()
        Me.txtEmail = New System.Windows.Forms.TextBox()
        Me.chkPensions = New System.Windows.Forms.CheckBox()
        Me.cmdNew = New System.Windows.Forms.Button()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.cmdClose = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lstBeneficiaries
        '
        Me.lstBeneficiaries.Location = New System.Drawing.Point(12, 12)
        Me.lstBeneficiaries.Name = "lstBeneficiaries"
        Me.lstBeneficiaries.Size = New System.Drawing.Size(200, 270)
        Me.lstBeneficiaries.TabIndex = 0
        '
        'lblBeneficiary
        '
        Me.lblBeneficiary.Location = New System.Drawing.Point(224, 15)
        Me.lblBeneficiary.Name = "lblBeneficiary"
        Me.lblBeneficiary.Size = New System.Drawing.Size(90, 17)
        Me.lblBeneficiary.TabIndex = 1
        Me.lblBeneficiary.Text = "Name"
        '
        'txtBeneficiary
        '
        Me.txtBeneficiary.Location = New System.Drawing.Point(320, 12)
        Me.txtBeneficiary.Name = "txtBeneficiary"
        Me.txtBeneficiary.Size = New System.Drawing.Size(228, 21)
        Me.txtBeneficiary.TabIndex = 2
        '
        'lblAddress1
        '
        Me.lblAddress1.Location = New System.Drawing.Point(224, 42)
        Me.lblAddress1.Name = "lblAddress1"
        Me.lblAddress1.Size = New System.Drawing.Size(90, 17)
        Me.lblAddress1.TabIndex = 3
        Me.lblAddress1.Text = "Address"
        '
        'txtAddress1
        '
        Me.txtAddress1.Location = New System.Drawing.Point(320, 39)
        Me.txtAddress1.Name = "txtAddress1"
        Me.txtAddress1.Size = New System.Drawing.Size(228, 21)
        Me.txtAddress1.TabIndex = 4
        '
        'lblPostcode
        '
        Me.lblPostcode.Location = New System.Drawing.Point(224, 69)
        Me.lblPostcode.Name = "lblPostcode"
        Me.lblPostcode.Size = New System.Drawing.Size(90, 17)
        Me.lblPostcode.TabIndex = 5
        Me.lblPostcode.Text = "Postcode"
        '
        'txtPostcode
        '
        Me.txtPostcode.Location = New System.Drawing.Point(320, 66)
        Me.txtPostcode.Name = "txtPostcode"
        Me.txtPostcode.Size = New System.Drawing.Size(228, 21)
        Me.txtPostcode.TabIndex = 6
        '
        'lblPhoneNumber
        '
        Me.lblPhoneNumber.Location = New System.Drawing.Point(224, 96)
        Me.lblPhoneNumber.Name = "lblPhoneNumber"
        Me.lblPhoneNumber.Size = New System.Drawing.Size(90, 17)
        Me.lblPhoneNumber.TabIndex = 7
        Me.lblPhoneNumber.Text = "Telephone"
        '
        'txtPhoneNumber
        '
        Me.txtPhoneNumber.Location = New System.Drawing.Point(320, 93)
        Me.txtPhoneNumber.Name = "txtPhoneNumber"
        Me.txtPhoneNumber.Size = New System.Drawing.Size(228, 21)
        Me.txtPhoneNumber.TabIndex = 8
        '
        'lblEmail
        '
        Me.lblEmail.Location = New System.Drawing.Point(224, 123)
        Me.lblEmail.Name = "lblEmail"
        Me.lblEmail.Size = New System.Drawing.Size(90, 17)
        Me.lblEmail.TabIndex = 9
        Me.lblEmail.Text = "E-mail"
        '
        'txtEmail
        '
        Me.txtEmail.Location = New System.Drawing.Point(320, 120)
        Me.txtEmail.Name = "txtEmail"
        Me.txtEmail.Size = New System.Drawing.Size(228, 21)
        Me.txtEmail.TabIndex = 10
        '
        'chkPensions
        '
        Me.chkPensions.Location = New System.Drawing.Point(320, 147)
        Me.chkPensions.Name = "chkPensions"
        Me.chkPensions.Size = New System.Drawing.Size(228, 21)
        Me.chkPensions.TabIndex = 11
        Me.chkPensions.Text = "Pension provider"
        '
        'cmdNew
        '
        Me.cmdNew.Location = New System.Drawing.Point(266, 291)
        Me.cmdNew.Name = "cmdNew"
        Me.cmdNew.Size = New System.Drawing.Size(90, 27)
        Me.cmdNew.TabIndex = 12
        Me.cmdNew.Text = "&New"
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(362, 291)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(90, 27)
        Me.cmdSave.TabIndex = 13
        Me.cmdSave.Text = "&Save"
        '
        'cmdClose
        '
        Me.cmdClose.Location = New System.Drawing.Point(458, 291)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(90, 27)
        Me.cmdClose.TabIndex = 14
        Me.cmdClose.Text = "&Close"
        '
        'frmBeneficiaries
        '
        Me.ClientSize = New System.Drawing.Size(560, 330)
        Me.Controls.Add(Me.lstBeneficiaries)
        Me.Controls.Add(Me.lblBeneficiary)
        Me.Controls.Add(Me.txtBeneficiary)
        Me.Controls.Add(Me.lblAddress1)
        Me.Controls.Add(Me.txtAddress1)
        Me.Controls.Add(Me.lblPostcode)
        Me.Controls.Add(Me.txtPostcode)
        Me.Controls.Add(Me.lblPhoneNumber)
        Me.Controls.Add(Me.txtPhoneNumber)
        Me.Controls.Add(Me.lblEmail)
        Me.Controls.Add(Me.txtEmail)
        Me.Controls.Add(Me.chkPensions)
        Me.Controls.Add(Me.cmdNew)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.cmdClose)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmBeneficiaries"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Beneficiaries"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

End Class
