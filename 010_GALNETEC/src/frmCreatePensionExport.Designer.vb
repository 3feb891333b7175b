<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCreatePensionExport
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
    Public WithEvents lblName As System.Windows.Forms.Label
    Public WithEvents txtName As System.Windows.Forms.TextBox
    Public WithEvents lblBeneficiary As System.Windows.Forms.Label
    Public WithEvents cboBeneficiary As System.Windows.Forms.ComboBox
    Public WithEvents lblFolder As System.Windows.Forms.Label
    Public WithEvents txtFolder As System.Windows.Forms.TextBox
    Public WithEvents lblDelimiter As System.Windows.Forms.Label
    Public WithEvents txtDelimiter As System.Windows.Forms.TextBox
    Public WithEvents lblColumns As System.Windows.Forms.Label
    Public WithEvents txtColumns As System.Windows.Forms.TextBox
    Public WithEvents lblFrom As System.Windows.Forms.Label
    Public WithEvents txtFrom As System.Windows.Forms.TextBox
    Public WithEvents lblWhere As System.Windows.Forms.Label
    Public WithEvents txtWhere As System.Windows.Forms.TextBox
    Public WithEvents lblOrderBy As System.Windows.Forms.Label
    Public WithEvents txtOrderBy As System.Windows.Forms.TextBox
    Public WithEvents lblHeader As System.Windows.Forms.Label
    Public WithEvents txtHeader As System.Windows.Forms.TextBox
    Public WithEvents lblTrailer As System.Windows.Forms.Label
    Public WithEvents txtTrailer As System.Windows.Forms.TextBox
    Public WithEvents cmdSave As System.Windows.Forms.Button
    Public WithEvents cmdClose As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.lblName = New System.Windows.Forms.Label()
        Me.txtName = New System.Windows.Forms.TextBox()
        Me.lblBeneficiary = New System.Windows.Forms.Label()
        Me.cboBeneficiary = New System.Windows.Forms.ComboBox()
        Me.lblFolder = New System.Windows.Forms.Label()
        Me.txtFolder = New System.Windows.Forms.TextBox()
        Me.lblDelimiter = New System.Windows.Forms.Label()
        Me.txtDelimiter = New System.Windows.Forms.TextBox()
        Me.lblColumns = New System.Windows.Forms.Label()
        Me.txtColumns = New System.Windows.Forms.TextBox()
        Me.lblFrom = New System.Windows.Forms.Label()
        Me.txtFrom = New System.Windows.Forms.TextBox()
        Me.lblWhere = New System.Windows.Forms.Label()
        Me.txtWhere = New System.Windows.Forms.TextBox()
        Me.lblOrderBy = New System.Windows.Forms.Label()
        Me.txtOrderBy = New System.Windows.Forms.TextBox()
        Me.lblHeader = New System.Windows.Forms.Label()
        Me.txtHeader = New System.Windows.Forms.TextBox()
        Me.lblTrailer = New System.Windows.Forms.Label()
        Me.txtTrailer = New System.Windows.Forms.TextBox()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.cmdClose = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblName
        '
        Me.lblName.Location = New System.Drawing.Point(12, 15)
        Me.lblName.Name = "lblName"
        Me.lblName.Size = New System.Drawing.Size(150, 17)
        Me.lblName.TabIndex = 0
        Me.lblName.Text = "Name"
        '
        'txtName
        '
        Me.txtName.Location = New System.Drawing.Point(170, 12)
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(298, 21)
        Me.txtName.TabIndex = 1
        '
        'lblBeneficiary
        '
        Me.lblBeneficiary.Location = New System.Drawing.Point(12, 42)
        Me.lblBeneficiary.Name = "lblBeneficiary"
        Me.lblBeneficiary.Size = New System.Drawing.Size(150, 17)
        Me.lblBeneficiary.TabIndex = 2
        Me.lblBeneficiary.Text = "Beneficiary (PAPDIS)"
        '
        'cboBeneficiary
        '
        Me.cboBeneficiary.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboBeneficiary.Location = New System.Drawing.Point(170, 39)
        Me.cboBeneficiary.Name = "cboBeneficiary"
        Me.cboBeneficiary.Size = New System.Drawing.Size(298, 21)
        Me.cboBeneficiary.TabIndex = 3
        '
        'lblFolder
        '
        Me.lblFolder.Location = New System.Drawing.Point(12, 69)
        Me.lblFolder.Name = "lblFolder"
        Me.lblFolder.Size = New System.Drawing.Size(150, 17)
        Me.lblFolder.TabIndex = 4
        Me.lblFolder.Text = "Export folder"
        '
        'txtFolder
        '
        Me.txtFolder.Location = New System.Drawing.Point(170, 66)
        Me.txtFolder.Name = "txtFolder"
        Me.txtFolder.Size = New System.Drawing.Size(298, 21)
        Me.txtFolder.TabIndex = 5
        '
        'lblDelimiter
        '
        Me.lblDelimiter.Location = New System.Drawing.Point(12, 96)
        Me.lblDelimiter.Name = "lblDelimiter"
        Me.lblDelimiter.Size = New System.Drawing.Size(150, 17)
        Me.lblDelimiter.TabIndex = 6
        Me.lblDelimiter.Text = "Delimiter"
        '
        'txtDelimiter
        '
        Me.txtDelimiter.Location = New System.Drawing.Point(170, 93)
        Me.txtDelimiter.Name = "txtDelimiter"
        Me.txtDelimiter.Size = New System.Drawing.Size(298, 21)
        Me.txtDelimiter.TabIndex = 7
        '
        'lblColumns
        '
        Me.lblColumns.Location = New System.Drawing.Point(12, 123)
        Me.lblColumns.Name = "lblColumns"
        Me.lblColumns.Size = New System.Drawing.Size(150, 17)
        Me.lblColumns.TabIndex = 8
        Me.lblColumns.Text = "Columns"
        '
        'txtColumns
        '
        Me.txtColumns.Location = New System.Drawing.Point(170, 120)
        Me.txtColumns.Name = "txtColumns"
        Me.txtColumns.Size = New System.Drawing.Size(298, 21)
        Me.txtColumns.TabIndex = 9
        '
        'lblFrom
        '
        Me.lblFrom.Location = New System.Drawing.Point(12, 150)
        Me.lblFrom.Name = "lblFrom"
        Me.lblFrom.Size = New System.Drawing.Size(150, 17)
        Me.lblFrom.TabIndex = 10
        Me.lblFrom.Text = "Tables (FROM)"
        '
        'txtFrom
        '
        Me.txtFrom.Location = New System.Drawing.Point(170, 147)
        Me.txtFrom.Name = "txtFrom"
        Me.txtFrom.Size = New System.Drawing.Size(298, 21)
        Me.txtFrom.TabIndex = 11
        '
        'lblWhere
        '
        Me.lblWhere.Location = New System.Drawing.Point(12, 177)
        Me.lblWhere.Name = "lblWhere"
        Me.lblWhere.Size = New System.Drawing.Size(150, 17)
        Me.lblWhere.TabIndex = 12
        Me.lblWhere.Text = "Condition (WHERE)"
        '
        'txtWhere
        '
        Me.txtWhere.Location = New System.Drawing.Point(170, 174)
        Me.txtWhere.Name = "txtWhere"
        Me.txtWhere.Size = New System.Drawing.Size(298, 21)
        Me.txtWhere.TabIndex = 13
        '
        'lblOrderBy
        '
        Me.lblOrderBy.Location = New System.Drawing.Point(12, 204)
        Me.lblOrderBy.Name = "lblOrderBy"
        Me.lblOrderBy.Size = New System.Drawing.Size(150, 17)
        Me.lblOrderBy.TabIndex = 14
        Me.lblOrderBy.Text = "Order (ORDER BY)"
        '
        'txtOrderBy
        '
        Me.txtOrderBy.Location = New System.Drawing.Point(170, 201)
        Me.txtOrderBy.Name = "txtOrderBy"
        Me.txtOrderBy.Size = New System.Drawing.Size(298, 21)
        Me.txtOrderBy.TabIndex = 15
        '
        'lblHeader
        '
        Me.lblHeader.Location = New System.Drawing.Point(12, 231)
        Me.lblHeader.Name = "lblHeader"
        Me.lblHeader.Size = New System.Drawing.Size(150, 17)
        Me.lblHeader.TabIndex = 16
        Me.lblHeader.Text = "Header query"
        '
        'txtHeader
        '
        Me.txtHeader.Location = New System.Drawing.Point(170, 228)
        Me.txtHeader.Name = "txtHeader"
        Me.txtHeader.Size = New System.Drawing.Size(298, 21)
        Me.txtHeader.TabIndex = 17
        '
        'lblTrailer
        '
        Me.lblTrailer.Location = New System.Drawing.Point(12, 258)
        Me.lblTrailer.Name = "lblTrailer"
        Me.lblTrailer.Size = New System.Drawing.Size(150, 17)
        Me.lblTrailer.TabIndex = 18
        Me.lblTrailer.Text = "Trailer query"
        '
        'txtTrailer
        '
        Me.txtTrailer.Location = New System.Drawing.Point(170, 255)
        Me.txtTrailer.Name = "txtTrailer"
        Me.txtTrailer.Size = New System.Drawing.Size(298, 21)
        Me.txtTrailer.TabIndex = 19
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(282, 285)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(90, 27)
        Me.cmdSave.TabIndex = 20
        Me.cmdSave.Text = "&Save"
        '
        'cmdClose
        '
        Me.cmdClose.Location = New System.Drawing.Point(378, 285)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(90, 27)
        Me.cmdClose.TabIndex = 21
        Me.cmdClose.Text = "&Close"
        '
        'frmCreatePensionExport
        '
        Me.ClientSize = New System.Drawing.Size(480, 324)
        Me.Controls.Add(Me.lblName)
        Me.Controls.Add(Me.txtName)
        Me.Controls.Add(Me.lblBeneficiary)
        Me.Controls.Add(Me.cboBeneficiary)
        Me.Controls.Add(Me.lblFolder)
        Me.Controls.Add(Me.txtFolder)
        Me.Controls.Add(Me.lblDelimiter)
        Me.Controls.Add(Me.txtDelimiter)
        Me.Controls.Add(Me.lblColumns)
        Me.Controls.Add(Me.txtColumns)
        Me.Controls.Add(Me.lblFrom)
        Me.Controls.Add(Me.txtFrom)
        Me.Controls.Add(Me.lblWhere)
        Me.Controls.Add(Me.txtWhere)
        Me.Controls.Add(Me.lblOrderBy)
        Me.Controls.Add(Me.txtOrderBy)
        Me.Controls.Add(Me.lblHeader)
        Me.Controls.Add(Me.txtHeader)
        Me.Controls.Add(Me.lblTrailer)
        Me.Controls.Add(Me.txtTrailer)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.cmdClose)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCreatePensionExport"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Create Pension File"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

End Class
