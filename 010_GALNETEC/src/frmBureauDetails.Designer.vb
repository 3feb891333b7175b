<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmBureauDetails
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
    Public WithEvents lstBureaux As System.Windows.Forms.ListBox
    Public WithEvents lblBureauName As System.Windows.Forms.Label
    Public WithEvents txtBureauName As System.Windows.Forms.TextBox
    Public WithEvents cmdAdd As System.Windows.Forms.Button
    Public WithEvents cmdSave As System.Windows.Forms.Button
    Public WithEvents cmdClose As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.lblCompany = New System.Windows.Forms.Label()
        Me.lstBureaux = New System.Windows.Forms.ListBox()
        Me.lblBureauName = New System.Windows.Forms.Label()
        Me.txtBureauName = New System.Windows.Forms.TextBox()
        Me.cmdAdd = New System.Windows.Forms.Button()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.cmdClose = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblCompany
        '
        Me.lblCompany.Location = New System.Drawing.Point(12, 15)
        Me.lblCompany.Name = "lblCompany"
        Me.lblCompany.Size = New System.Drawing.Size(576, 17)
        Me.lblCompany.TabIndex = 0
        '
        'lstBureaux
        '
        Me.lstBureaux.Location = New System.Drawing.Point(12, 40)
        Me.lstBureaux.Name = "lstBureaux"
        Me.lstBureaux.Size = New System.Drawing.Size(576, 200)
        Me.lstBureaux.TabIndex = 1
        '
        'lblBureauName
        '
        Me.lblBureauName.Location = New System.Drawing.Point(12, 255)
        Me.lblBureauName.Name = "lblBureauName"
        Me.lblBureauName.Size = New System.Drawing.Size(120, 17)
        Me.lblBureauName.TabIndex = 2
        Me.lblBureauName.Text = "New bureau"
        '
        'txtBureauName
        '
        Me.txtBureauName.Location = New System.Drawing.Point(140, 252)
        Me.txtBureauName.Name = "txtBureauName"
        Me.txtBureauName.Size = New System.Drawing.Size(300, 20)
        Me.txtBureauName.TabIndex = 3
        '
        'cmdAdd
        '
        Me.cmdAdd.Location = New System.Drawing.Point(450, 249)
        Me.cmdAdd.Name = "cmdAdd"
        Me.cmdAdd.Size = New System.Drawing.Size(90, 27)
        Me.cmdAdd.TabIndex = 4
        Me.cmdAdd.Text = "&Add"
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(402, 381)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(90, 27)
        Me.cmdSave.TabIndex = 5
        Me.cmdSave.Text = "&Save"
        '
        'cmdClose
        '
        Me.cmdClose.Location = New System.Drawing.Point(498, 381)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(90, 27)
        Me.cmdClose.TabIndex = 6
        Me.cmdClose.Text = "&Close"
        '
        'frmBureauDetails
        '
        Me.ClientSize = New System.Drawing.Size(600, 420)
        Me.Controls.Add(Me.lblCompany)
        Me.Controls.Add(Me.lstBureaux)
        Me.Controls.Add(Me.lblBureauName)
        Me.Controls.Add(Me.txtBureauName)
        Me.Controls.Add(Me.cmdAdd)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.cmdClose)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmBureauDetails"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Bureau Details"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

End Class
