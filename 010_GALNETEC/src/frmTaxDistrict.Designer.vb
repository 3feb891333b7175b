<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTaxDistrict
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
    Public WithEvents lblTaxDistrictCaption As System.Windows.Forms.Label
    Public WithEvents cboTaxDistrict As System.Windows.Forms.ComboBox
    Public WithEvents lblDescriptionCaption As System.Windows.Forms.Label
    Public WithEvents lblTaxDistrict As System.Windows.Forms.Label
    Public WithEvents lblNewDescription As System.Windows.Forms.Label
    Public WithEvents txtDescription As System.Windows.Forms.TextBox
    Public WithEvents cmdSave As System.Windows.Forms.Button
    Public WithEvents cmdNew As System.Windows.Forms.Button
    Public WithEvents cmdClose As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.lblTaxDistrictCaption = New System.Windows.Forms.Label()
        Me.cboTaxDistrict = New System.Windows.Forms.ComboBox()
        Me.lblDescriptionCaption = New System.Windows.Forms.Label()
        Me.lblTaxDistrict = New System.Windows.Forms.Label()
        Me.lblNewDescription = New System.Windows.Forms.Label()
        Me.txtDescription = New System.Windows.Forms.TextBox()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.cmdNew = New System.Windows.Forms.Button()
        Me.cmdClose = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblTaxDistrictCaption
        '
        Me.lblTaxDistrictCaption.Location = New System.Drawing.Point(12, 15)
        Me.lblTaxDistrictCaption.Name = "lblTaxDistrictCaption"
        Me.lblTaxDistrictCaption.Size = New System.Drawing.Size(150, 17)
        Me.lblTaxDistrictCaption.TabIndex = 0
        Me.lblTaxDistrictCaption.Text = "Tax district"
        '
        'cboTaxDistrict
        '
        Me.cboTaxDistrict.Location = New System.Drawing.Point(170, 12)
        Me.cboTaxDistrict.Name = "cboTaxDistrict"
        Me.cboTaxDistrict.Size = New System.Drawing.Size(180, 21)
        Me.cboTaxDistrict.TabIndex = 1
        '
        'lblDescriptionCaption
        '
        Me.lblDescriptionCaption.Location = New System.Drawing.Point(12, 42)
        Me.lblDescriptionCaption.Name = "lblDescriptionCaption"
        Me.lblDescriptionCaption.Size = New System.Drawing.Size(150, 17)
        Me.lblDescriptionCaption.TabIndex = 2
        Me.lblDescriptionCaption.Text = "Description"
        '
        'lblTaxDistrict
        '
        Me.lblTaxDistrict.Location = New System.Drawing.Point(170, 42)
        Me.lblTaxDistrict.Name = "lblTaxDistrict"
        Me.lblTaxDistrict.Size = New System.Drawing.Size(298, 17)
        Me.lblTaxDistrict.TabIndex = 3
        '
        'lblNewDescription
        '
        Me.lblNewDescription.Location = New System.Drawing.Point(12, 69)
        Me.lblNewDescription.Name = "lblNewDescription"
        Me.lblNewDescription.Size = New System.Drawing.Size(150, 17)
        Me.lblNewDescription.TabIndex = 4
        Me.lblNewDescription.Text = "New description"
        '
        'txtDescription
        '
        Me.txtDescription.Location = New System.Drawing.Point(170, 66)
        Me.txtDescription.Name = "txtDescription"
        Me.txtDescription.Size = New System.Drawing.Size(298, 21)
        Me.txtDescription.TabIndex = 5
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(186, 111)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(90, 27)
        Me.cmdSave.TabIndex = 6
        Me.cmdSave.Text = "&Save"
        '
        'cmdNew
        '
        Me.cmdNew.Location = New System.Drawing.Point(282, 111)
        Me.cmdNew.Name = "cmdNew"
        Me.cmdNew.Size = New System.Drawing.Size(90, 27)
        Me.cmdNew.TabIndex = 7
        Me.cmdNew.Text = "&New"
        '
        'cmdClose
        '
        Me.cmdClose.Location = New System.Drawing.Point(378, 111)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(90, 27)
        Me.cmdClose.TabIndex = 8
        Me.cmdClose.Text = "&Close"
        '
        'frmTaxDistrict
        '
        Me.ClientSize = New System.Drawing.Size(480, 150)
        Me.Controls.Add(Me.lblTaxDistrictCaption)
        Me.Controls.Add(Me.cboTaxDistrict)
        Me.Controls.Add(Me.lblDescriptionCaption)
        Me.Controls.Add(Me.lblTaxDistrict)
        Me.Controls.Add(Me.lblNewDescription)
        Me.Controls.Add(Me.txtDescription)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.cmdNew)
        Me.Controls.Add(Me.cmdClose)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmTaxDistrict"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Tax Districts"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

End Class
