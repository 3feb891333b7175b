<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAdditionsDeductions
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
    Public WithEvents lblCompany As System.Windows.Forms.Label
    Public WithEvents dgvAdditionDeductions As System.Windows.Forms.DataGridView
    Public WithEvents lblShortDesc As System.Windows.Forms.Label
    Public WithEvents txtShortDesc As System.Windows.Forms.TextBox
    Public WithEvents lblDescription As System.Windows.Forms.Label
    Public WithEvents txtDescription As System.Windows.Forms.TextBox
    Public WithEvents chkAddition As System.Windows.Forms.CheckBox
    Public WithEvents cmdNew As System.Windows.Forms.Button
    Public WithEvents cmdSave As System.Windows.Forms.Button
    Public WithEvents cmdClose As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.lblCompany = New System.Windows.Forms.Label()
        Me.dgvAdditionDeductions = New System.Windows.Forms.DataGridView()
        Me.lblShortDesc = New System.Windows.Forms.Label()
        Me.txtShortDesc = New System.Windows.Forms.TextBox()
        Me.lblDescription = New System.Windows.Forms.Label()
        Me.txtDescription = New System.Windows.Forms.TextBox()
        Me.chkAddition = New System.Windows.Forms.CheckBox()
        Me.cmdNew = New System.Windows.Forms.Button()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.cmdClose = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblCompany
        '
        Me.lblCompany.Location = New System.Drawing.Point(12, 15)
        Me.lblCompany.Name = "lblCompany"
        Me.lblCompany.Size = New System.Drawing.Size(616, 17)
        Me.lblCompany.TabIndex = 0
        '
        'dgvAdditionDeductions
        '
        Me.dgvAdditionDeductions.Location = New System.Drawing.Point(12, 40)
        Me.dgvAdditionDeductions.Name = "dgvAdditionDeductions"
        Me.dgvAdditionDeductions.Size = New System.Drawing.Size(616, 290)
        Me.dgvAdditionDeductions.TabIndex = 1
        '
        'lblShortDesc
        '
        Me.lblShortDesc.Location = New System.Drawing.Point(12, 345)
        Me.lblShortDesc.Name = "lblShortDesc"
        Me.lblShortDesc.Size = New System.Drawing.Size(80, 17)
        Me.lblShortDesc.TabIndex = 2
        Me.lblShortDesc.Text = "New code"
        '
        'txtShortDesc
        '
        Me.txtShortDesc.Location = New System.Drawing.Point(96, 342)
        Me.txtShortDesc.Name = "txtShortDesc"
        Me.txtShortDesc.Size = New System.Drawing.Size(80, 21)
        Me.txtShortDesc.TabIndex = 3
        '
        'lblDescription
        '
        Me.lblDescription.Location = New System.Drawing.Point(186, 345)
        Me.lblDescription.Name = "lblDescription"
        Me.lblDescription.Size = New System.Drawing.Size(80, 17)
        Me.lblDescription.TabIndex = 4
        Me.lblDescription.Text = "Description"
        '
        'txtDescription
        '
        Me.txtDescription.Location = New System.Drawing.Point(270, 342)
        Me.txtDescription.Name = "txtDescription"
        Me.txtDescription.Size = New System.Drawing.Size(220, 21)
        Me.txtDescription.TabIndex = 5
        '
        'chkAddition
        '
        Me.chkAddition.Location = New System.Drawing.Point(500, 342)
        Me.chkAddition.Name = "chkAddition"
        Me.chkAddition.Size = New System.Drawing.Size(128, 21)
        Me.chkAddition.TabIndex = 6
        Me.chkAddition.Text = "Addition"
        '
        'cmdNew
        '
        Me.cmdNew.Location = New System.Drawing.Point(346, 381)
        Me.cmdNew.Name = "cmdNew"
        Me.cmdNew.Size = New System.Drawing.Size(90, 27)
        Me.cmdNew.TabIndex = 7
        Me.cmdNew.Text = "&Add"
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(442, 381)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(90, 27)
        Me.cmdSave.TabIndex = 8
        Me.cmdSave.Text = "&Save"
        '
        'cmdClose
        '
        Me.cmdClose.Location = New System.Drawing.Point(538, 381)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(90, 27)
        Me.cmdClose.TabIndex = 9
        Me.cmdClose.Text = "&Close"
        '
        'frmAdditionsDeductions
        '
        Me.ClientSize = New System.Drawing.Size(640, 420)
        Me.Controls.Add(Me.lblCompany)
        Me.Controls.Add(Me.dgvAdditionDeductions)
        Me.Controls.Add(Me.lblShortDesc)
        Me.Controls.Add(Me.txtShortDesc)
        Me.Controls.Add(Me.lblDescription)
        Me.Controls.Add(Me.txtDescription)
        Me.Controls.Add(Me.chkAddition)
        Me.Controls.Add(Me.cmdNew)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.cmdClose)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAdditionsDeductions"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Additions and Deductions"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

End Class
