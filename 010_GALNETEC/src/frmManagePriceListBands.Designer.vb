<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmManagePriceListBands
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
    Public WithEvents lblPriceList As System.Windows.Forms.Label
    Public WithEvents cboPriceList As System.Windows.Forms.ComboBox
    Public WithEvents lblNewPriceList As System.Windows.Forms.Label
    Public WithEvents txtPriceList As System.Windows.Forms.TextBox
    Public WithEvents cmdAddPriceList As System.Windows.Forms.Button
    Public WithEvents dgvBands As System.Windows.Forms.DataGridView
    Public WithEvents cmdSave As System.Windows.Forms.Button
    Public WithEvents cmdClose As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.lblPriceList = New System.Windows.Forms.Label()
        Me.cboPriceList = New System.Windows.Forms.ComboBox()
        Me.lblNewPriceList = New System.Windows.Forms.Label()
        Me.txtPriceList = New System.Windows.Forms.TextBox()
        Me.cmdAddPriceList = New System.Windows.Forms.Button()
        Me.dgvBands = New System.Windows.Forms.DataGridView()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.cmdClose = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblPriceList
        '
        Me.lblPriceList.Location = New System.Drawing.Point(12, 15)
        Me.lblPriceList.Name = "lblPriceList"
        Me.lblPriceList.Size = New System.Drawing.Size(95, 18)
        Me.lblPriceList.Text = "Price List:"
        '
        'cboPriceList
        '
        Me.cboPriceList.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPriceList.Location = New System.Drawing.Point(110, 12)
        Me.cboPriceList.Name = "cboPriceList"
        Me.cboPriceList.Size = New System.Drawing.Size(250, 21)
        Me.cboPriceList.TabIndex = 0
        '
        'lblNewPriceList
        '
        Me.lblNewPriceList.Location = New System.Drawing.Point(12, 45)
        Me.lblNewPriceList.Name = "lblNewPriceList"
        Me.lblNewPriceList.Size = New System.Drawing.Size(95, 18)
        Me.lblNewPriceList.Text = "New Price List:"
        '
        'txtPriceList
        '
        Me.txtPriceList.Location = New System.Drawing.Point(110, 42)
        Me.txtPriceList.Name = "txtPriceList"
        Me.txtPriceList.Size = New System.Drawing.Size(250, 20)
        Me.txtPriceList.TabIndex = 1
        '
        'cmdAddPriceList
        '
        Me.cmdAddPriceList.Location = New System.Drawing.Point(366, 39)
        Me.cmdAddPriceList.Name = "cmdAddPriceList"
        Me.cmdAddPriceList.Size = New System.Drawing.Size(90, 25)
        Me.cmdAddPriceList.TabIndex = 2
        Me.cmdAddPriceList.Text = "&Add List"
        '
        'dgvBands
        '
        Me.dgvBands.AllowUserToDeleteRows = True
        Me.dgvBands.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvBands.Location = New System.Drawing.Point(12, 75)
        Me.dgvBands.Name = "dgvBands"
        Me.dgvBands.Size = New System.Drawing.Size(536, 270)
        Me.dgvBands.TabIndex = 3
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(362, 357)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(90, 27)
        Me.cmdSave.TabIndex = 4
        Me.cmdSave.Text = "&Save"
        '
        'cmdClose
        '
        Me.cmdClose.Location = New System.Drawing.Point(458, 357)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(90, 27)
        Me.cmdClose.TabIndex = 5
        Me.cmdClose.Text = "&Close"
        '
        'frmManagePriceListBands
        '
        Me.ClientSize = New System.Drawing.Size(560, 396)
        Me.Controls.Add(Me.lblPriceList)
        Me.Controls.Add(Me.cboPriceList)
        Me.Controls.Add(Me.lblNewPriceList)
        Me.Controls.Add(Me.txtPriceList)
        Me.Controls.Add(Me.cmdAddPriceList)
        Me.Controls.Add(Me.dgvBands)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.cmdClose)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmManagePriceListBands"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Price Lists"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

End Class
