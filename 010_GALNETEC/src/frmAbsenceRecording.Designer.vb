<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAbsenceRecording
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
    Public WithEvents lblSickness As System.Windows.Forms.Label
    Public WithEvents lvwSickness As System.Windows.Forms.ListView
    Public WithEvents lblSickStart As System.Windows.Forms.Label
    Public WithEvents dtpSickStart As System.Windows.Forms.DateTimePicker
    Public WithEvents lblSickEnd As System.Windows.Forms.Label
    Public WithEvents dtpSickEnd As System.Windows.Forms.DateTimePicker
    Public WithEvents cmdCalculatePIW As System.Windows.Forms.Button
    Public WithEvents lstPIW As System.Windows.Forms.ListBox
    Public WithEvents lblMaternity As System.Windows.Forms.Label
    Public WithEvents lvwMaternity As System.Windows.Forms.ListView
    Public WithEvents lblExpectedDate As System.Windows.Forms.Label
    Public WithEvents dtpExpectedDate As System.Windows.Forms.DateTimePicker
    Public WithEvents lblLeaveStart As System.Windows.Forms.Label
    Public WithEvents dtpLeaveStart As System.Windows.Forms.DateTimePicker
    Public WithEvents lblActualDate As System.Windows.Forms.Label
    Public WithEvents dtpActualDate As System.Windows.Forms.DateTimePicker
    Public WithEvents lblQualifying As System.Windows.Forms.Label
    Public WithEvents cmdNewSMP As System.Windows.Forms.Button
    Public WithEvents cmdSaveSMP As System.Windows.Forms.Button
    Public WithEvents cmdClose As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.lblEmployee = New System.Windows.Forms.Label()
        Me.txtEmployeeName = New System.Windows.Forms.TextBox()
        Me.lblSickness = New System.Windows.Forms.Label()
        Me.lvwSickness = New System.Windows.Forms.ListView()
        Me.lblSickStart = New System.Windows.Forms.Label()
        Me.dtpSickStart = New System.Windows.Forms.DateTimePicker()
        Me.lblSickEnd = New System.Windows.Forms.Label()
        Me.dtpSickEnd = New System.Windows.Forms.DateTimePicker()
        Me.cmdCalculatePIW = New System.Windows.Forms.Button()
        Me.lstPIW = New System.Windows.Forms.ListBox()
        Me.lblMaternity = New System.Windows.Forms.Label()
        Me.lvwMaternity = New System.Windows.Forms.ListView()
        Me.lblExpectedDate = New System.Windows.Forms.Label()
        Me.dtpExpectedDate = New System.Windows.Forms.DateTimePicker()
        Me.lblLeaveStart = New System.Windows.Forms.Label()
        Me.dtpLeaveStart = New System.Windows.Forms.DateTimePicker()
        Me.lblActualDate = New System.Windows.Forms.Label()
        Me.dtpActualDate = New System.Windows.Forms.DateTimePicker()
        Me.lblQualifying = New System.Windows.Forms.Label()
        Me.cmdNewSMP = New System.Windows.Forms.Button()
        Me.cmdSaveSMP = New System.Windows.Forms.Button()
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
        Me.txtEmployeeName.Size = New System.Drawing.Size(458, 21)
        Me.txtEmployeeName.TabIndex = 1
        Me.txtEmployeeName.ReadOnly = True
        '
        'lblSickness
        '
        Me.lblSickness.Location = New System.Drawing.Point(12, 42)
        Me.lblSickness.Name = "lblSickness"
        Me.lblSickness.Size = New System.Drawing.Size(616, 17)
        Me.lblSickness.TabIndex = 2
        Me.lblSickness.Text = "Sickness recorded in the pay periods"
        '
        'lvwSickness
        '
        Me.lvwSickness.Location = New System.Drawing.Point(12, 62)
        Me.lvwSickness.Name = "lvwSickness"
        Me.lvwSickness.Size = New System.Drawing.Size(616, 120)
        Me.lvwSickness.TabIndex = 3
        Me.lvwSickness.View = System.Windows.Forms.View.Details
        Me.lvwSickness.FullRowSelect = True
        '
        'lblSickStart
        '
        Me.lblSickStart.Location = New System.Drawing.Point(12, 193)
        Me.lblSickStart.Name = "lblSickStart"
        Me.lblSickStart.Size = New System.Drawing.Size(150, 17)
        Me.lblSickStart.TabIndex = 4
        Me.lblSickStart.Text = "Sickness from"
        '
        'dtpSickStart
        '
        Me.dtpSickStart.Location = New System.Drawing.Point(170, 190)
        Me.dtpSickStart.Name = "dtpSickStart"
        Me.dtpSickStart.Size = New System.Drawing.Size(120, 21)
        Me.dtpSickStart.TabIndex = 5
        Me.dtpSickStart.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpSickStart.CustomFormat = "dd/MM/yyyy"
        '
        'lblSickEnd
        '
        Me.lblSickEnd.Location = New System.Drawing.Point(310, 193)
        Me.lblSickEnd.Name = "lblSickEnd"
        Me.lblSickEnd.Size = New System.Drawing.Size(40, 17)
        Me.lblSickEnd.TabIndex = 6
        Me.lblSickEnd.Text = "to"
        '
        'dtpSickEnd
        '
        Me.dtpSickEnd.Location = New System.Drawing.Point(350, 190)
        Me.dtpSickEnd.Name = "dtpSickEnd"
        Me.dtpSickEnd.Size = New System.Drawing.Size(120, 21)
        Me.dtpSickEnd.TabIndex = 7
        Me.dtpSickEnd.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpSickEnd.CustomFormat = "dd/MM/yyyy"
        '
        'cmdCalculatePIW
        '
        Me.cmdCalculatePIW.Location = New System.Drawing.Point(490, 187)
        Me.cmdCalculatePIW.Name = "cmdCalculatePIW"
        Me.cmdCalculatePIW.Size = New System.Drawing.Size(138, 27)
        Me.cmdCalculatePIW.TabIndex = 8
        Me.cmdCalculatePIW.Text = "Calculate &PIW"
        '
        'lstPIW
        '
        Me.lstPIW.Location = New System.Drawing.Point(12, 220)
        Me.lstPIW.Name = "lstPIW"
        Me.lstPIW.Size = New System.Drawing.Size(616, 95)
        Me.lstPIW.TabIndex = 9
        '
        'lblMaternity
        '
        Me.lblMaternity.Location = New System.Drawing.Point(12, 324)
        Me.lblMaternity.Name = "lblMaternity"
        Me.lblMaternity.Size = New System.Drawing.Size(616, 17)
        Me.lblMaternity.TabIndex = 10
        Me.lblMaternity.Text = "Maternity, paternity and adoption (expected week of childbirth)"
        '
        'lvwMaternity
        '
        Me.lvwMaternity.Location = New System.Drawing.Point(12, 344)
        Me.lvwMaternity.Name = "lvwMaternity"
        Me.lvwMaternity.Size = New System.Drawing.Size(616, 110)
        Me.lvwMaternity.TabIndex = 11
        Me.lvwMaternity.View = System.Windows.Forms.View.Details
        Me.lvwMaternity.FullRowSelect = True
        Me.lvwMaternity.HideSelection = False
        Me.lvwMaternity.MultiSelect = False
        '
        'lblExpectedDate
        '
        Me.lblExpectedDate.Location = New System.Drawing.Point(12, 465)
        Me.lblExpectedDate.Name = "lblExpectedDate"
        Me.lblExpectedDate.Size = New System.Drawing.Size(150, 17)
        Me.lblExpectedDate.TabIndex = 12
        Me.lblExpectedDate.Text = "Expected date"
        '
        'dtpExpectedDate
        '
        Me.dtpExpectedDate.Location = New System.Drawing.Point(170, 462)
        Me.dtpExpectedDate.Name = "dtpExpectedDate"
        Me.dtpExpectedDate.Size = New System.Drawing.Size(120, 21)
        Me.dtpExpectedDate.TabIndex = 13
        Me.dtpExpectedDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpExpectedDate.CustomFormat = "dd/MM/yyyy"
        '
        'lblLeaveStart
        '
        Me.lblLeaveStart.Location = New System.Drawing.Point(310, 465)
        Me.lblLeaveStart.Name = "lblLeaveStart"
        Me.lblLeaveStart.Size = New System.Drawing.Size(150, 17)
        Me.lblLeaveStart.TabIndex = 14
        Me.lblLeaveStart.Text = "Leave starts"
        '
        'dtpLeaveStart
        '
        Me.dtpLeaveStart.Location = New System.Drawing.Point(470, 462)
        Me.dtpLeaveStart.Name = "dtpLeaveStart"
        Me.dtpLeaveStart.Size = New System.Drawing.Size(120, 21)
        Me.dtpLeaveStart.TabIndex = 15
        Me.dtpLeaveStart.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpLeaveStart.CustomFormat = "dd/MM/yyyy"
        '
        'lblActualDate
        '
        Me.lblActualDate.Location = New System.Drawing.Point(12, 492)
        Me.lblActualDate.Name = "lblActualDate"
        Me.lblActualDate.Size = New System.Drawing.Size(150, 17)
        Me.lblActualDate.TabIndex = 16
        Me.lblActualDate.Text = "Actual date"
        '
        'dtpActualDate
        '
        Me.dtpActualDate.Location = New System.Drawing.Point(170, 489)
        Me.dtpActualDate.Name = "dtpActualDate"
        Me.dtpActualDate.Size = New System.Drawing.Size(120, 21)
        Me.dtpActualDate.TabIndex = 17
        Me.dtpActualDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpActualDate.CustomFormat = "dd/MM/yyyy"
        Me.dtpActualDate.ShowCheckBox = True
        Me.dtpActualDate.Checked = False
        '
        'lblQualifying
        '
        Me.lblQualifying.Location = New System.Drawing.Point(310, 492)
        Me.lblQualifying.Name = "lblQualifying"
        Me.lblQualifying.Size = New System.Drawing.Size(318, 17)
        Me.lblQualifying.TabIndex = 18
        '
        'cmdNewSMP
        '
        Me.cmdNewSMP.Location = New System.Drawing.Point(250, 551)
        Me.cmdNewSMP.Name = "cmdNewSMP"
        Me.cmdNewSMP.Size = New System.Drawing.Size(90, 27)
        Me.cmdNewSMP.TabIndex = 19
        Me.cmdNewSMP.Text = "&New"
        '
        'cmdSaveSMP
        '
        Me.cmdSaveSMP.Location = New System.Drawing.Point(346, 551)
        Me.cmdSaveSMP.Name = "cmdSaveSMP"
        Me.cmdSaveSMP.Size = New System.Drawing.Size(90, 27)
        Me.cmdSaveSMP.TabIndex = 20
        Me.cmdSaveSMP.Text = "&Save"
        '
        'cmdClose
        '
        Me.cmdClose.Location = New System.Drawing.Point(538, 551)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(90, 27)
        Me.cmdClose.TabIndex = 21
        Me.cmdClose.Text = "&Close"
        '
        'frmAbsenceRecording
        '
        Me.ClientSize = New System.Drawing.Size(640, 590)
        Me.Controls.Add(Me.lblEmployee)
        Me.Controls.Add(Me.txtEmployeeName)
        Me.Controls.Add(Me.lblSickness)
        Me.Controls.Add(Me.lvwSickness)
        Me.Controls.Add(Me.lblSickStart)
        Me.Controls.Add(Me.dtpSickStart)
        Me.Controls.Add(Me.lblSickEnd)
        Me.Controls.Add(Me.dtpSickEnd)
        Me.Controls.Add(Me.cmdCalculatePIW)
        Me.Controls.Add(Me.lstPIW)
        Me.Controls.Add(Me.lblMaternity)
        Me.Controls.Add(Me.lvwMaternity)
        Me.Controls.Add(Me.lblExpectedDate)
        Me.Controls.Add(Me.dtpExpectedDate)
        Me.Controls.Add(Me.lblLeaveStart)
        Me.Controls.Add(Me.dtpLeaveStart)
        Me.Controls.Add(Me.lblActualDate)
        Me.Controls.Add(Me.dtpActualDate)
        Me.Controls.Add(Me.lblQualifying)
        Me.Controls.Add(Me.cmdNewSMP)
        Me.Controls.Add(Me.cmdSaveSMP)
        Me.Controls.Add(Me.cmdClose)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAbsenceRecording"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Absence Recording"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

End Class
