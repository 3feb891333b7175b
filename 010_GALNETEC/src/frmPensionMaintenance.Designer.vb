<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPensionMaintenance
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
    Public WithEvents cboCompany As System.Windows.Forms.ComboBox
    Public WithEvents lstPensionFunds As System.Windows.Forms.ListBox
    Public WithEvents lblNameCaption As System.Windows.Forms.Label
    Public WithEvents txtName As System.Windows.Forms.TextBox
    Public WithEvents lblSchemeRefCaption As System.Windows.Forms.Label
    Public WithEvents txtSchemeRef As System.Windows.Forms.TextBox
    Public WithEvents lblEePercentageCaption As System.Windows.Forms.Label
    Public WithEvents txtEePercentage As System.Windows.Forms.TextBox
    Public WithEvents lblErPercentageCaption As System.Windows.Forms.Label
    Public WithEvents txtErPercentage As System.Windows.Forms.TextBox
    Public WithEvents chkNetPayArrangement As System.Windows.Forms.CheckBox
    Public WithEvents chkQualifyingScheme As System.Windows.Forms.CheckBox
    Public WithEvents cmdNew As System.Windows.Forms.Button
    Public WithEvents cmdSave As System.Windows.Forms.Button
    Public WithEvents cmdClose As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.lblCompanyCaption = New System.Windows.Forms.Label()
        Me.cboCompany = New System.Windows.Forms.ComboBox()
        Me.lstPensionFunds = New System.Windows.Forms.ListBox()
        Me.lblNameCaption = New System.Windows.Forms.Label()
        Me.txtName = New System.Windows.Forms.TextBox()
        Me.lblSchemeRefCaption = New System.Windows.Forms.Label()
        Me.txtSchemeRef = New System.Windows.Forms.TextBox()
        Me.lblEePercentageCaption = New System.Windows.Forms.Label()
        Me.txtEePercentage = New System.Windows.Forms.TextBox()
        Me.lblErPercentageCaption = New System.Windows.Forms.Label()
        Me.txtErPercentage = New System.Windows.Forms.TextBox()
        Me.chkNetPayArrangement = New System.Windows.Forms.CheckBox()
        Me.chkQualifyingScheme = New System.Windows.Forms.CheckBox()
        Me.cmdNew = New System.Windows.Forms.Button()
        Me.cmdSave = New System.Windows.Forms.Button()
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
        'cboCompany
        '
        Me.cboCompany.Location = New System.Drawing.Point(170, 12)
        Me.cboCompany.Name = "cboCompany"
        Me.cboCompany.Size = New System.Drawing.Size(298, 21)
        Me.cboCompany.TabIndex = 1
        Me.cboCompany.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'lstPensionFunds
        '
        Me.lstPensionFunds.Location = New System.Drawing.Point(12, 42)
        Me.lstPensionFunds.Name = "lstPensionFunds"
        Me.lstPensionFunds.Size = New System.Drawing.Size(150, 160)
        Me.lstPensionFunds.TabIndex = 2
        '
        'lblNameCaption
        '
        Me.lblNameCaption.Location = New System.Drawing.Point(170, 45)
        Me.lblNameCaption.Name = "lblNameCaption"
        Me.lblNameCaption.Size = New System.Drawing.Size(120, 17)
        Me.lblNameCaption.TabIndex = 3
        Me.lblNameCaption.Text = "Scheme name"
        '
        'txtName
        '
        Me.txtName.Location = New System.Drawing.Point(298, 42)
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(170, 20)
        Me.txtName.TabIndex = 4
        '
        'lblSchemeRefCaption
        '
        Me.lblSchemeRefCaption.Location = New System.Drawing.Point(170, 71)
        Me.lblSchemeRefCaption.Name = "lblSchemeRefCaption"
        Me.lblSchemeRefCaption.Size = New System.Drawing.Size(120, 17)
        Me.lblSchemeRefCaption.TabIndex = 5
        Me.lblSchemeRefCaption.Text = "Scheme reference"
        '
        'txtSchemeRef
        '
        Me.txtSchemeRef.Location = New System.Drawing.Point(298, 68)
        Me.txtSchemeRef.Name = "txtSchemeRef"
        Me.txtSchemeRef.Size = New System.Drawing.Size(170, 20)
        Me.txtSchemeRef.TabIndex = 6
        '
        'lblEePercentageCaption
        '
        Me.lblEePercentageCaption.Location = New System.Drawing.Point(170, 97)
        Me.lblEePercentageCaption.Name = "lblEePercentageCaption"
        Me.lblEePercentageCaption.Size = New System.Drawing.Size(120, 17)
        Me.lblEePercentageCaption.TabIndex = 7
        Me.lblEePercentageCaption.Text = "Employee %"
        '
        'txtEePercentage
        '
        Me.txtEePercentage.Location = New System.Drawing.Point(298, 94)
        Me.txtEePercentage.Name = "txtEePercentage"
        Me.txtEePercentage.Size = New System.Drawing.Size(60, 20)
        Me.txtEePercentage.TabIndex = 8
        '
        'lblErPercentageCaption
        '
        Me.lblErPercentageCaption.Location = New System.Drawing.Point(170, 123)
        Me.lblErPercentageCaption.Name = "lblErPercentageCaption"
        Me.lblErPercentageCaption.Size = New System.Drawing.Size(120, 17)
        Me.lblErPercentageCaption.TabIndex = 9
        Me.lblErPercentageCaption.Text = "Employer %"
        '
        'txtErPercentage
        '
        Me.txtErPercentage.Location = New System.Drawing.Point(298, 120)
        Me.txtErPercentage.Name = "txtErPercentage"
        Me.txtErPercentage.Size = New System.Drawing.Size(60, 20)
        Me.txtErPercentage.TabIndex = 10
        '
        'chkNetPayArrangement
        '
        Me.chkNetPayArrangement.Location = New System.Drawing.Point(170, 146)
        Me.chkNetPayArrangement.Name = "chkNetPayArrangement"
        Me.chkNetPayArrangement.Size = New System.Drawing.Size(200, 21)
        Me.chkNetPayArrangement.TabIndex = 11
        Me.chkNetPayArrangement.Text = "Net pay arrangement"
        '
        'chkQualifyingScheme
        '
        Me.chkQualifyingScheme.Location = New System.Drawing.Point(170, 170)
        Me.chkQualifyingScheme.Name = "chkQualifyingScheme"
        Me.chkQualifyingScheme.Size = New System.Drawing.Size(200, 21)
        Me.chkQualifyingScheme.TabIndex = 12
        Me.chkQualifyingScheme.Text = "Qualifying scheme"
        '
        'cmdNew
        '
        Me.cmdNew.Location = New System.Drawing.Point(186, 210)
        Me.cmdNew.Name = "cmdNew"
        Me.cmdNew.Size = New System.Drawing.Size(90, 27)
        Me.cmdNew.TabIndex = 13
        Me.cmdNew.Text = "&New"
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(282, 210)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(90, 27)
        Me.cmdSave.TabIndex = 14
        Me.cmdSave.Text = "&Save"
        '
        'cmdClose
        '
        Me.cmdClose.Location = New System.Drawing.Point(378, 210)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(90, 27)
        Me.cmdClose.TabIndex = 15
        Me.cmdClose.Text = "&Close"
        '
        'frmPensionMaintenance
        '
        Me.ClientSize = New System.Drawing.Size(480, 249)
        Me.Controls.Add(Me.lblCompanyCaption)
        Me.Controls.Add(Me.cboCompany)
        Me.Controls.Add(Me.lstPensionFunds)
        Me.Controls.Add(Me.lblNameCaption)
        Me.Controls.Add(Me.txtName)
        Me.Controls.Add(Me.lblSchemeRefCaption)
        Me.Controls.Add(Me.txtSchemeRef)
        Me.Controls.Add(Me.lblEePercentageCaption)
        Me.Controls.Add(Me.txtEePercentage)
        Me.Controls.Add(Me.lblErPercentageCaption)
        Me.Controls.Add(Me.txtErPercentage)
        Me.Controls.Add(Me.chkNetPayArrangement)
        Me.Controls.Add(Me.chkQualifyingScheme)
        Me.Controls.Add(Me.cmdNew)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.cmdClose)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPensionMaintenance"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Pension Schemes"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

End Class
