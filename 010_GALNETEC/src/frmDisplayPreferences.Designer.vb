<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDisplayPreferences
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
    Public WithEvents lblCompany As System.Windows.Forms.Label
    Public WithEvents lblViewByDivision As System.Windows.Forms.Label
    Public WithEvents cboViewByDivision As System.Windows.Forms.ComboBox
    Public WithEvents lblViewByDepartment As System.Windows.Forms.Label
    Public WithEvents cboViewByDepartment As System.Windows.Forms.ComboBox
    Public WithEvents lblViewByLocation As System.Windows.Forms.Label
    Public WithEvents cboViewByLocation As System.Windows.Forms.ComboBox
    Public WithEvents cmdOK As System.Windows.Forms.Button
    Public WithEvents cmdClose As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.lblCompanyCaption = New System.Windows.Forms.Label()
        Me.lblCompany = New System.Windows.Forms.Label()
        Me.lblViewByDivision = New System.Windows.Forms.Label()
        Me.cboViewByDivision = New System.Windows.Forms.ComboBox()
        Me.lblViewByDepartment = New System.Windows.Forms.Label()
        Me.cboViewByDepartment = New System.Windows.Forms.ComboBox()
        Me.lblViewByLocation = New System.Windows.Forms.Label()
        Me.cboViewByLocation = New System.Windows.Forms.ComboBox()
        Me.cmdOK = New System.Windows.Forms.Button()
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
        'lblCompany
        '
        Me.lblCompany.Location = New System.Drawing.Point(170, 15)
        Me.lblCompany.Name = "lblCompany"
        Me.lblCompany.Size = New System.Drawing.Size(298, 17)
        Me.lblCompany.TabIndex = 1
        '
        'lblViewByDivision
        '
        Me.lblViewByDivision.Location = New System.Drawing.Point(12, 42)
        Me.lblViewByDivision.Name = "lblViewByDivision"
        Me.lblViewByDivision.Size = New System.Drawing.Size(150, 17)
        Me.lblViewByDivision.TabIndex = 2
        Me.lblViewByDivision.Text = "Divisions"
        '
        'cboViewByDivision
        '
        Me.cboViewByDivision.Location = New System.Drawing.Point(170, 39)
        Me.cboViewByDivision.Name = "cboViewByDivision"
        Me.cboViewByDivision.Size = New System.Drawing.Size(180, 21)
        Me.cboViewByDivision.TabIndex = 3
        Me.cboViewByDivision.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'lblViewByDepartment
        '
        Me.lblViewByDepartment.Location = New System.Drawing.Point(12, 69)
        Me.lblViewByDepartment.Name = "lblViewByDepartment"
        Me.lblViewByDepartment.Size = New System.Drawing.Size(150, 17)
        Me.lblViewByDepartment.TabIndex = 4
        Me.lblViewByDepartment.Text = "Departments"
        '
        'cboViewByDepartment
        '
        Me.cboViewByDepartment.Location = New System.Drawing.Point(170, 66)
        Me.cboViewByDepartment.Name = "cboViewByDepartment"
        Me.cboViewByDepartment.Size = New System.Drawing.Size(180, 21)
        Me.cboViewByDepartment.TabIndex = 5
        Me.cboViewByDepartment.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'lblViewByLocation
        '
        Me.lblViewByLocation.Location = New System.Drawing.Point(12, 96)
        Me.lblViewByLocation.Name = "lblViewByLocation"
        Me.lblViewByLocation.Size = New System.Drawing.Size(150, 17)
        Me.lblViewByLocation.TabIndex = 6
        Me.lblViewByLocation.Text = "Locations"
        '
        'cboViewByLocation
        '
        Me.cboViewByLocation.Location = New System.Drawing.Point(170, 93)
        Me.cboViewByLocation.Name = "cboViewByLocation"
        Me.cboViewByLocation.Size = New System.Drawing.Size(180, 21)
        Me.cboViewByLocation.TabIndex = 7
        Me.cboViewByLocation.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'cmdOK
        '
        Me.cmdOK.Location = New System.Drawing.Point(282, 151)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(90, 27)
        Me.cmdOK.TabIndex = 8
        Me.cmdOK.Text = "&OK"
        '
        'cmdClose
        '
        Me.cmdClose.Location = New System.Drawing.Point(378, 151)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(90, 27)
        Me.cmdClose.TabIndex = 9
        Me.cmdClose.Text = "&Close"
        '
        'frmDisplayPreferences
        '
        Me.ClientSize = New System.Drawing.Size(480, 190)
        Me.Controls.Add(Me.lblCompanyCaption)
        Me.Controls.Add(Me.lblCompany)
        Me.Controls.Add(Me.lblViewByDivision)
        Me.Controls.Add(Me.cboViewByDivision)
        Me.Controls.Add(Me.lblViewByDepartment)
        Me.Controls.Add(Me.cboViewByDepartment)
        Me.Controls.Add(Me.lblViewByLocation)
        Me.Controls.Add(Me.cboViewByLocation)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.cmdClose)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmDisplayPreferences"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Display Preferences"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

End Class
