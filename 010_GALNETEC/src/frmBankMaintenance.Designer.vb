<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmBankMaintenance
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
    Public WithEvents lblSortCode As System.Windows.Forms.Label
    Public WithEvents cboSortCode As System.Windows.Forms.ComboBox
    Public WithEvents lblBankNameCaption As System.Windows.Forms.Label
    Public WithEvents lblBankName As System.Windows.Forms.Label
    Public WithEvents lblBankBranchCaption As System.Windows.Forms.Label
    Public WithEvents lblBankBranch As System.Windows.Forms.Label
    Public WithEvents lblNewName As System.Windows.Forms.Label
    Public WithEvents txtBankName As System.Windows.Forms.TextBox
    Public WithEvents lblNewBranch As System.Windows.Forms.Label
    Public WithEvents txtBankBranch As System.Windows.Forms.TextBox
    Public WithEvents cmdSave As System.Windows.Forms.Button
    Public WithEvents cmdNew As System.Windows.Forms.Button
    Public WithEvents cmdClose As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.lblSortCode = New System.Windows.Forms.Label()
        Me.cboSortCode = New System.Windows.Forms.ComboBox()
        Me.lblBankNameCaption = New System.Windows.Forms.Label()
        Me.lblBankName = New System.Windows.Forms.Label()
        Me.lblBankBranchCaption = New System.Windows.Forms.Label()
        Me.lblBankBranch = New System.Windows.Forms.Label()
        Me.lblNewName = New System.Windows.Forms.Label()
        Me.txtBankName = New System.Windows.Forms.TextBox()
        Me.lblNewBranch = New System.Windows.Forms.Label()
        Me.txtBankBranch = New System.Windows.Forms.TextBox()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.cmdNew = New System.Windows.Forms.Button()
        Me.cmdClose = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblSortCode
        '
        Me.lblSortCode.Location = New System.Drawing.Point(12, 15)
        Me.lblSortCode.Name = "lblSortCode"
        Me.lblSortCode.Size = New System.Drawing.Size(150, 17)
        Me.lblSortCode.TabIndex = 0
        Me.lblSortCode.Text = "Sort code"
        '
        'cboSortCode
        '
        Me.cboSortCode.Location = New System.Drawing.Point(170, 12)
        Me.cboSortCode.Name = "cboSortCode"
        Me.cboSortCode.Size = New System.Drawing.Size(180, 21)
        Me.cboSortCode.TabIndex = 1
        '
        'lblBankNameCaption
        '
        Me.lblBankNameCaption.Location = New System.Drawing.Point(12, 42)
        Me.lblBankNameCaption.Name = "lblBankNameCaption"
        Me.lblBankNameCaption.Size = New System.Drawing.Size(150, 17)
        Me.lblBankNameCaption.TabIndex = 2
        Me.lblBankNameCaption.Text = "Bank name"
        '
        'lblBankName
        '
        Me.lblBankName.Location = New System.Drawing.Point(170, 42)
        Me.lblBankName.Name = "lblBankName"
        Me.lblBankName.Size = New System.Drawing.Size(298, 17)
        Me.lblBankName.TabIndex = 3
        '
        'lblBankBranchCaption
        '
        Me.lblBankBranchCaption.Location = New System.Drawing.Point(12, 66)
        Me.lblBankBranchCaption.Name = "lblBankBranchCaption"
        Me.lblBankBranchCaption.Size = New System.Drawing.Size(150, 17)
        Me.lblBankBranchCaption.TabIndex = 4
        Me.lblBankBranchCaption.Text = "Branch"
        '
        'lblBankBranch
        '
        Me.lblBankBranch.Location = New System.Drawing.Point(170, 66)
        Me.lblBankBranch.Name = "lblBankBranch"
        Me.lblBankBranch.Size = New System.Drawing.Size(298, 17)
        Me.lblBankBranch.TabIndex = 5
        '
        'lblNewName
        '
        Me.lblNewName.Location = New System.Drawing.Point(12, 93)
        Me.lblNewName.Name = "lblNewName"
        Me.lblNewName.Size = New System.Drawing.Size(150, 17)
        Me.lblNewName.TabIndex = 6
        Me.lblNewName.Text = "New name"
        '
        'txtBankName
        '
        Me.txtBankName.Location = New System.Drawing.Point(170, 90)
        Me.txtBankName.Name = "txtBankName"
        Me.txtBankName.Size = New System.Drawing.Size(298, 21)
        Me.txtBankName.TabIndex = 7
        '
        'lblNewBranch
        '
        Me.lblNewBranch.Location = New System.Drawing.Point(12, 120)
        Me.lblNewBranch.Name = "lblNewBranch"
        Me.lblNewBranch.Size = New System.Drawing.Size(150, 17)
        Me.lblNewBranch.TabIndex = 8
        Me.lblNewBranch.Text = "New branch"
        '
        'txtBankBranch
        '
        Me.txtBankBranch.Location = New System.Drawing.Point(170, 117)
        Me.txtBankBranch.Name = "txtBankBranch"
        Me.txtBankBranch.Size = New System.Drawing.Size(298, 21)
        Me.txtBankBranch.TabIndex = 9
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(186, 151)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(90, 27)
        Me.cmdSave.TabIndex = 10
        Me.cmdSave.Text = "&Save"
        '
        'cmdNew
        '
        Me.cmdNew.Location = New System.Drawing.Point(282, 151)
        Me.cmdNew.Name = "cmdNew"
        Me.cmdNew.Size = New System.Drawing.Size(90, 27)
        Me.cmdNew.TabIndex = 11
        Me.cmdNew.Text = "&New"
        '
        'cmdClose
        '
        Me.cmdClose.Location = New System.Drawing.Point(378, 151)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(90, 27)
        Me.cmdClose.TabIndex = 12
        Me.cmdClose.Text = "&Close"
        '
        'frmBankMaintenance
        '
        Me.ClientSize = New System.Drawing.Size(480, 190)
        Me.Controls.Add(Me.lblSortCode)
        Me.Controls.Add(Me.cboSortCode)
        Me.Controls.Add(Me.lblBankNameCaption)
        Me.Controls.Add(Me.lblBankName)
        Me.Controls.Add(Me.lblBankBranchCaption)
        Me.Controls.Add(Me.lblBankBranch)
        Me.Controls.Add(Me.lblNewName)
        Me.Controls.Add(Me.txtBankName)
        Me.Controls.Add(Me.lblNewBranch)
        Me.Controls.Add(Me.txtBankBranch)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.cmdNew)
        Me.Controls.Add(Me.cmdClose)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmBankMaintenance"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Bank Maintenance"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

End Class
