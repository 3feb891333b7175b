<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCreateCSVFile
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
    Public WithEvents cboHeading As System.Windows.Forms.ComboBox
    Public WithEvents cmdAdd As System.Windows.Forms.Button
    Public WithEvents lstHeadings As System.Windows.Forms.ListBox
    Public WithEvents cmdRemove As System.Windows.Forms.Button
    Public WithEvents cmdCreate As System.Windows.Forms.Button
    Public WithEvents cmdClose As System.Windows.Forms.Button
    Public WithEvents dlgSave As System.Windows.Forms.SaveFileDialog

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.lblCompany = New System.Windows.Forms.Label()
        Me.cboHeading = New System.Windows.Forms.ComboBox()
        Me.cmdAdd = New System.Windows.Forms.Button()
        Me.lstHeadings = New System.Windows.Forms.ListBox()
        Me.cmdRemove = New System.Windows.Forms.Button()
        Me.cmdCreate = New System.Windows.Forms.Button()
        Me.cmdClose = New System.Windows.Forms.Button()
        Me.dlgSave = New System.Windows.Forms.SaveFileDialog()
        Me.SuspendLayout()
        '
        'lblCompany
        '
        Me.lblCompany.Location = New System.Drawing.Point(12, 15)
        Me.lblCompany.Name = "lblCompany"
        Me.lblCompany.Size = New System.Drawing.Size(576, 17)
        Me.lblCompany.TabIndex = 0
        '
        'cboHeading
        '
        Me.cboHeading.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboHeading.Location = New System.Drawing.Point(12, 40)
        Me.cboHeading.Name = "cboHeading"
        Me.cboHeading.Size = New System.Drawing.Size(200, 21)
        Me.cboHeading.TabIndex = 1
        '
        'cmdAdd
        '
        Me.cmdAdd.Location = New System.Drawing.Point(220, 37)
        Me.cmdAdd.Name = "cmdAdd"
        Me.cmdAdd.Size = New System.Drawing.Size(90, 27)
        Me.cmdAdd.TabIndex = 2
        Me.cmdAdd.Text = "&Add"
        '
        'lstHeadings
        '
        Me.lstHeadings.Location = New System.Drawing.Point(12, 72)
        Me.lstHeadings.Name = "lstHeadings"
        Me.lstHeadings.Size = New System.Drawing.Size(298, 290)
        Me.lstHeadings.TabIndex = 3
        '
        'cmdRemove
        '
        Me.cmdRemove.Location = New System.Drawing.Point(318, 72)
        Me.cmdRemove.Name = "cmdRemove"
        Me.cmdRemove.Size = New System.Drawing.Size(90, 27)
        Me.cmdRemove.TabIndex = 4
        Me.cmdRemove.Text = "&Remove"
        '
        'cmdCreate
        '
        Me.cmdCreate.Location = New System.Drawing.Point(402, 381)
        Me.cmdCreate.Name = "cmdCreate"
        Me.cmdCreate.Size = New System.Drawing.Size(90, 27)
        Me.cmdCreate.TabIndex = 5
        Me.cmdCreate.Text = "C&reate"
        '
        'cmdClose
        '
        Me.cmdClose.Location = New System.Drawing.Point(498, 381)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(90, 27)
        Me.cmdClose.TabIndex = 6
        Me.cmdClose.Text = "&Close"
        '
        'dlgSave
        '
        Me.dlgSave.Filter = "CSV files (*.csv)|*.csv"
        '
        'frmCreateCSVFile
        '
        Me.ClientSize = New System.Drawing.Size(600, 420)
        Me.Controls.Add(Me.lblCompany)
        Me.Controls.Add(Me.cboHeading)
        Me.Controls.Add(Me.cmdAdd)
        Me.Controls.Add(Me.lstHeadings)
        Me.Controls.Add(Me.cmdRemove)
        Me.Controls.Add(Me.cmdCreate)
        Me.Controls.Add(Me.cmdClose)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCreateCSVFile"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Create Import File"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

End Class
