<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEmployeeAbsence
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
    Public WithEvents lblEmployee As System.Windows.Forms.Label
    Public WithEvents txtEmployeeName As System.Windows.Forms.TextBox
    Public WithEvents lvwAbsences As System.Windows.Forms.ListView
    Public WithEvents lblAbsenceType As System.Windows.Forms.Label
    Public WithEvents cboAbsenceType As System.Windows.Forms.ComboBox
    Public WithEvents lblStartDate As System.Windows.Forms.Label
    Public WithEvents dtpStartDate As System.Windows.Forms.DateTimePicker
    Public WithEvents lblEndDate As System.Windows.Forms.Label
    Public WithEvents dtpEndDate As System.Windows.Forms.DateTimePicker
    Public WithEvents lblDescription As System.Windows.Forms.Label
    Public WithEvents txtDescription As System.Windows.Forms.TextBox
    Public WithEvents cmdNew As System.Windows.Forms.Button
    Public WithEvents cmdSave As System.Windows.Forms.Button
    Public WithEvents cmdDelete As System.Windows.Forms.Button
    Public WithEvents cmdClose As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.lblEmployee = New System.Windows.Forms.Label()
        Me.txtEmployeeName = New System.Windows.Forms.TextBox()
        Me.lvwAbsences = New System.Windows.Forms.ListView()
        Me.lblAbsenceType = New System.Windows.Forms.Label()
        Me.cboAbsenceType = New System.Windows.Forms.ComboBox()
        Me.lblStartDate = New System.Windows.Forms.Label()
        Me.dtpStartDate = New System.Windows.Forms.DateTimePicker()
        Me.lblEndDate = New System.Windows.Forms.Label()
        Me.dtpEndDate = New System.Windows.Forms.DateTimePicker()
        Me.lblDescription = New System.Windows.Forms.Label()
        Me.txtDescription = New System.Windows.Forms.TextBox()
        Me.cmdNew = New System.Windows.Forms.Button()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.cmdDelete = New System.Windows.Forms.Button()
        Me.cmdClose = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblEmployee
        '
        Me.lblEmployee.Location = New System.Drawing.Point(12, 15)
        Me.lblEmployee.Name = "lblEmployee"
        Me.lblEmployee.Size = New System.Drawing.Size(150, 17)
        Me.lblEmployee.TabIndex = 0
        Me.lblEmployee.Text = "Employee"
        '
        'txtEmployeeName
        '
        Me.txtEmployeeName.Location = New System.Drawing.Point(170, 12)
        Me.txtEmployeeName.Name = "txtEmployeeName"
        Me.txtEmployeeName.Size = New System.Drawing.Size(418, 21)
        Me.txtEmployeeName.TabIndex = 1
        Me.txtEmployeeName.ReadOnly = True
        '
        'lvwAbsences
        '
        Me.lvwAbsences.Location = New System.Drawing.Point(12, 42)
        Me.lvwAbsences.Name = "lvwAbsences"
        Me.lvwAbsences.Size = New System.Drawing.Size(576, 180)
        Me.lvwAbsences.TabIndex = 2
        Me.lvwAbsences.View = System.Windows.Forms.View.Details
        Me.lvwAbsences.FullRowSelect = True
        Me.lvwAbsences.HideSelection = False
        Me.lvwAbsences.MultiSelect = False
        '
        'lblAbsenceType
        '
        Me.lblAbsenceType.Location = New System.Drawing.Point(12, 234)
        Me.lblAbsenceType.Name = "lblAbsenceType"
        Me.lblAbsenceType.Size = New System.Drawing.Size(150, 17)
        Me.lblAbsenceType.TabIndex = 3
        Me.lblAbsenceType.Text = "Absence type"
        '
        'cboAbsenceType
        '
        Me.cboAbsenceType.Location = New System.Drawing.Point(170, 231)
        Me.cboAbsenceType.Name = "cboAbsenceType"
        Me.cboAbsenceType.Size = New System.Drawing.Size(250, 21)
        Me.cboAbsenceType.TabIndex = 4
        Me.cboAbsenceType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'lblStartDate
        '
        Me.lblStartDate.Location = New System.Drawing.Point(12, 261)
        Me.lblStartDate.Name = "lblStartDate"
        Me.lblStartDate.Size = New System.Drawing.Size(150, 17)
        Me.lblStartDate.TabIndex = 5
        Me.lblStartDate.Text = "Start date"
        '
        'dtpStartDate
        '
        Me.dtpStartDate.Location = New System.Drawing.Point(170, 258)
        Me.dtpStartDate.Name = "dtpStartDate"
        Me.dtpStartDate.Size = New System.Drawing.Size(150, 21)
        Me.dtpStartDate.TabIndex = 6
        Me.dtpStartDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpStartDate.CustomFormat = "dd/MM/yyyy"
        '
        'lblEndDate
        '
        Me.lblEndDate.Location = New System.Drawing.Point(12, 288)
        Me.lblEndDate.Name = "lblEndDate"
        Me.lblEndDate.Size = New System.Drawing.Size(150, 17)
        Me.lblEndDate.TabIndex = 7
        Me.lblEndDate.Text = "End date"
        '
        'dtpEndDate
        '
        Me.dtpEndDate.Location = New System.Drawing.Point(170, 285)
        Me.dtpEndDate.Name = "dtpEndDate"
        Me.dtpEndDate.Size = New System.Drawing.Size(150, 21)
        Me.dtpEndDate.TabIndex = 8
        Me.dtpEndDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpEndDate.CustomFormat = "dd/MM/yyyy"
        '
        'lblDescription
        '
        Me.lblDescription.Location = New System.Drawing.Point(12, 315)
        Me.lblDescription.Name = "lblDescription"
        Me.lblDescription.Size = New System.Drawing.Size(150, 17)
        Me.lblDescription.TabIndex = 9
        Me.lblDescription.Text = "Description"
        '
        'txtDescription
        '
        Me.txtDescription.Location = New System.Drawing.Point(170, 312)
        Me.txtDescription.Name = "txtDescription"
        Me.txtDescription.Size = New System.Drawing.Size(418, 21)
        Me.txtDescription.TabIndex = 10
        '
        'cmdNew
        '
        Me.cmdNew.Location = New System.Drawing.Point(210, 361)
        Me.cmdNew.Name = "cmdNew"
        Me.cmdNew.Size = New System.Drawing.Size(90, 27)
        Me.cmdNew.TabIndex = 11
        Me.cmdNew.Text = "&New"
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(306, 361)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(90, 27)
        Me.cmdSave.TabIndex = 12
        Me.cmdSave.Text = "&Save"
        '
        'cmdDelete
        '
        Me.cmdDelete.Location = New System.Drawing.Point(402, 361)
        Me.cmdDelete.Name = "cmdDelete"
        Me.cmdDelete.Size = New System.Drawing.Size(90, 27)
        Me.cmdDelete.TabIndex = 13
        Me.cmdDelete.Text = "&Delete"
        '
        'cmdClose
        '
        Me.cmdClose.Location = New System.Drawing.Point(498, 361)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(90, 27)
        Me.cmdClose.TabIndex = 14
        Me.cmdClose.Text = "&Close"
        '
        'frmEmployeeAbsence
        '
        Me.ClientSize = New System.Drawing.Size(600, 400)
        Me.Controls.Add(Me.lblEmployee)
        Me.Controls.Add(Me.txtEmployeeName)
        Me.Controls.Add(Me.lvwAbsences)
        Me.Controls.Add(Me.lblAbsenceType)
        Me.Controls.Add(Me.cboAbsenceType)
        Me.Controls.Add(Me.lblStartDate)
        Me.Controls.Add(Me.dtpStartDate)
        Me.Controls.Add(Me.lblEndDate)
        Me.Controls.Add(Me.dtpEndDate)
        Me.Controls.Add(Me.lblDescription)
        Me.Controls.Add(Me.txtDescription)
        Me.Controls.Add(Me.cmdNew)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.cmdDelete)
        Me.Controls.Add(Me.cmdClose)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmEmployeeAbsence"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Employee Absence"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

End Class
