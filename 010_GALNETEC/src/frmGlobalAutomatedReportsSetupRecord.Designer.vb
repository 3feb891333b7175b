<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmGlobalAutomatedReportsSetupRecord
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.lblHeaderTitle = New System.Windows.Forms.Label()
        Me.pnlFooter = New System.Windows.Forms.Panel()
        Me.pnlHR = New System.Windows.Forms.Panel()
        Me.btnAdd = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.lblReportType = New System.Windows.Forms.Label()
        Me.cboReportCategory = New System.Windows.Forms.ComboBox()
        Me.cboReport = New System.Windows.Forms.ComboBox()
        Me.lblRecipient = New System.Windows.Forms.Label()
        Me.lblReport = New System.Windows.Forms.Label()
        Me.cboRecipient = New System.Windows.Forms.ComboBox()
        Me.cboAction = New System.Windows.Forms.ComboBox()
        Me.lblAction = New System.Windows.Forms.Label()
        Me.chkFinalReport = New System.Windows.Forms.CheckBox()
        Me.chkChecking = New System.Windows.Forms.CheckBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.chkOnlyDisplayEmployeesBelonging = New System.Windows.Forms.CheckBox()
        Me.lblPayrollGroup = New System.Windows.Forms.Label()
        Me.cboPayrollGroup = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.cboLocation = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cboDepartment = New System.Windows.Forms.ComboBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.cboDivision = New System.Windows.Forms.ComboBox()
        Me.panel5 = New System.Windows.Forms.Panel()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblControl = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cboGroupLevel3 = New System.Windows.Forms.ComboBox()
        Me.cboGroupLevel2 = New System.Windows.Forms.ComboBox()
        Me.cboGroupLevel1 = New System.Windows.Forms.ComboBox()
        Me.Panel3.SuspendLayout()
        Me.pnlFooter.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.panel5.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(143, Byte), Integer))
        Me.Panel3.Controls.Add(Me.lblHeaderTitle)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel3.Location = New System.Drawing.Point(0, 0)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(711, 77)
        Me.Panel3.TabIndex = 20
        '
        'lblHeaderTitle
        '
        Me.lblHeaderTitle.AutoSize = True
        Me.lblHeaderTitle.BackColor = System.Drawing.Color.Transparent
        Me.lblHeaderTitle.Font = New System.Drawing.Font("Segoe UI", 19.0!)
        Me.lblHeaderTitle.ForeColor = System.Drawing.Color.White
        Me.lblHeaderTitle.Location = New System.Drawing.Point(13, 18)
        Me.lblHeaderTitle.Name = "lblHeaderTitle"
        Me.lblHeaderTitle.Size = New System.Drawing.Size(394, 36)
        Me.lblHeaderTitle.TabIndex = 26
        Me.lblHeaderTitle.Tag = "headertitle"
        Me.lblHeaderTitle.Text = "Automated Reports - Add Report"
        '
        'pnlFooter
        '
        Me.pnlFooter.BackColor = System.Drawing.Color.WhiteSmoke
        Me.pnlFooter.Controls.Add(Me.pnlHR)
        Me.pnlFooter.Controls.Add(Me.btnAdd)
        Me.pnlFooter.Controls.Add(Me.btnClose)
        Me.pnlFooter.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlFooter.Location = New System.Drawing.Point(0, 537)
        Me.pnlFooter.Name = "pnlFooter"
        Me.pnlFooter.Size = New System.Drawing.Size(711, 80)
        Me.pnlFooter.TabIndex = 83
        '
        'pnlHR
        '
        Me.pnlHR.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlHR.BackColor = System.Drawing.Color.LightGray
        Me.pnlHR.Location = New System.Drawing.Point(-11, 2)
        Me.pnlHR.Name = "pnlHR"
        Me.pnlHR.Size = New System.Drawing.Size(743, 1)
        Me.pnlHR.TabIndex = 13
        Me.pnlHR.Tag = "horizontalrule"
        '
        'btnAdd
        '
        Me.btnAdd.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAdd.BackColor = System.Drawing.Color.FromArgb(CType(CType(68, Byte), Integer), CType(CType(142, Byte), Integer), CType(CType(239, Byte), Integer))
        Me.btnAdd.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnAdd.FlatAppearance.BorderSize = 0
        Me.btnAdd.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnAdd.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.btnAdd.ForeColor = System.Drawing.Color.White
        Me.btnAdd.Location = New System.Drawing.Point(364, 20)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(158, 42)
        Me.btnAdd.TabIndex = 11
        Me.btnAdd.Tag = "MainAction"
        Me.btnAdd.Text = "Add"
        Me.btnAdd.UseVisualStyleBackColor = False
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.BackColor = System.Drawing.Color.White
        Me.btnClose.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnClose.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(132, Byte), Integer), CType(CType(45, Byte), Integer), CType(CType(145, Byte), Integer))
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnClose.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.btnClose.ForeColor = System.Drawing.Color.FromArgb(CType(CType(132, Byte), Integer), CType(CType(45, Byte), Integer), CType(CType(145, Byte), Integer))
        Me.btnClose.Location = New System.Drawing.Point(528, 20)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(158, 42)
        Me.btnClose.TabIndex = 7
        Me.btnClose.Tag = "CancelAction"
        Me.btnClose.Text = "Close"
        Me.btnClose.UseVisualStyleBackColor = False
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(238, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.Panel2.Controls.Add(Me.Label8)
        Me.Panel2.Controls.Add(Me.lblReportType)
        Me.Panel2.Controls.Add(Me.cboReportCategory)
        Me.Panel2.Controls.Add(Me.cboReport)
        Me.Panel2.Controls.Add(Me.lblRecipient)
        Me.Panel2.Controls.Add(Me.lblReport)
        Me.Panel2.Controls.Add(Me.cboRecipient)
        Me.Panel2.Controls.Add(Me.cboAction)
        Me.Panel2.Controls.Add(Me.lblAction)
        Me.Panel2.Controls.Add(Me.chkFinalReport)
        Me.Panel2.Controls.Add(Me.chkChecking)
        Me.Panel2.Location = New System.Drawing.Point(39, 99)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(633, 169)
        Me.Panel2.TabIndex = 93
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Segoe UI", 12.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(17, 12)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(135, 23)
        Me.Label8.TabIndex = 130
        Me.Label8.Tag = "h4"
        Me.Label8.Text = "Report Selection"
        '
        'lblReportType
        '
        Me.lblReportType.AutoSize = True
        Me.lblReportType.Font = New System.Drawing.Font("Segoe UI", 11.0!)
        Me.lblReportType.Location = New System.Drawing.Point(17, 54)
        Me.lblReportType.Name = "lblReportType"
        Me.lblReportType.Size = New System.Drawing.Size(118, 20)
        Me.lblReportType.TabIndex = 32
        Me.lblReportType.Tag = "controltitle"
        Me.lblReportType.Text = "Report Category"
        Me.lblReportType.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cboReportCategory
        '
        Me.cboReportCategory.FormattingEnabled = True
        Me.cboReportCategory.Location = New System.Drawing.Point(141, 56)
        Me.cboReportCategory.Name = "cboReportCategory"
        Me.cboReportCategory.Size = New System.Drawing.Size(180, 21)
        Me.cboReportCategory.TabIndex = 31
        '
        'cboReport
        '
        Me.cboReport.FormattingEnabled = True
        Me.cboReport.Location = New System.Drawing.Point(141, 93)
        Me.cboReport.Name = "cboReport"
        Me.cboReport.Size = New System.Drawing.Size(180, 21)
        Me.cboReport.TabIndex = 33
        '
        'lblRecipient
        '
        Me.lblRecipient.AutoSize = True
        Me.lblRecipient.Font = New System.Drawing.Font("Segoe UI", 11.0!)
        Me.lblRecipient.Location = New System.Drawing.Point(348, 92)
        Me.lblRecipient.Name = "lblRecipient"
        Me.lblRecipient.Size = New System.Drawing.Size(71, 20)
        Me.lblRecipient.TabIndex = 85
        Me.lblRecipient.Tag = "controltitle"
        Me.lblRecipient.Text = "Recipient"
        Me.lblRecipient.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblReport
        '
        Me.lblReport.AutoSize = True
        Me.lblReport.Font = New System.Drawing.Font("Segoe UI", 11.0!)
        Me.lblReport.Location = New System.Drawing.Point(80, 91)
        Me.lblReport.Name = "lblReport"
        Me.lblReport.Size = New System.Drawing.Size(54, 20)
        Me.lblReport.TabIndex = 34
        Me.lblReport.Tag = "controltitle"
        Me.lblReport.Text = "Report"
        Me.lblReport.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cboRecipient
        '
        Me.cboRecipient.FormattingEnabled = True
        Me.cboRecipient.Location = New System.Drawing.Point(429, 93)
        Me.cboRecipient.Name = "cboRecipient"
        Me.cboRecipient.Size = New System.Drawing.Size(180, 21)
        Me.cboRecipient.TabIndex = 84
        '
        'cboAction
        '
        Me.cboAction.FormattingEnabled = True
        Me.cboAction.Location = New System.Drawing.Point(429, 56)
        Me.cboAction.Name = "cboAction"
        Me.cboAction.Size = New System.Drawing.Size(180, 21)
        Me.cboAction.TabIndex = 35
        '
        'lblAction
        '
        Me.lblAction.AutoSize = True
        Me.lblAction.Font = New System.Drawing.Font("Segoe UI", 11.0!)
        Me.lblAction.Location = New System.Drawing.Point(367, 55)
        Me.lblAction.Name = "lblAction"
        Me.lblAction.Size = New System.Drawing.Size(52, 20)
        Me.lblAction.TabIndex = 36
        Me.lblAction.Tag = "controltitle"
        Me.lblAction.Text = "Action"
        Me.lblAction.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'chkFinalReport
        '
        Me.chkFinalReport.AutoSize = True
        Me.chkFinalReport.Checked = True
        Me.chkFinalReport.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkFinalReport.Location = New System.Drawing.Point(358, 134)
        Me.chkFinalReport.Name = "chkFinalReport"
        Me.chkFinalReport.Size = New System.Drawing.Size(83, 17)
        Me.chkFinalReport.TabIndex = 38
        Me.chkFinalReport.Tag = "controltitle"
        Me.chkFinalReport.Text = "Final Report"
        Me.chkFinalReport.UseVisualStyleBackColor = True
        '
        'chkChecking
        '
        Me.chkChecking.AutoSize = True
        Me.chkChecking.Location = New System.Drawing.Point(224, 134)
        Me.chkChecking.Name = "chkChecking"
        Me.chkChecking.Size = New System.Drawing.Size(106, 17)
        Me.chkChecking.TabIndex = 37
        Me.chkChecking.Tag = "controltitle"
        Me.chkChecking.Text = "Checking Report"
        Me.chkChecking.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(238, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.Panel1.Controls.Add(Me.chkOnlyDisplayEmployeesBelonging)
        Me.Panel1.Controls.Add(Me.lblPayrollGroup)
        Me.Panel1.Controls.Add(Me.cboPayrollGroup)
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Controls.Add(Me.cboLocation)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.cboDepartment)
        Me.Panel1.Controls.Add(Me.Label6)
        Me.Panel1.Controls.Add(Me.Label7)
        Me.Panel1.Controls.Add(Me.cboDivision)
        Me.Panel1.Location = New System.Drawing.Point(341, 283)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(331, 233)
        Me.Panel1.TabIndex = 92
        '
        'chkOnlyDisplayEmployeesBelonging
        '
        Me.chkOnlyDisplayEmployeesBelonging.AutoSize = True
        Me.chkOnlyDisplayEmployeesBelonging.Font = New System.Drawing.Font("Segoe UI", 8.5!)
        Me.chkOnlyDisplayEmployeesBelonging.Location = New System.Drawing.Point(11, 193)
        Me.chkOnlyDisplayEmployeesBelonging.Name = "chkOnlyDisplayEmployeesBelonging"
        Me.chkOnlyDisplayEmployeesBelonging.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.chkOnlyDisplayEmployeesBelonging.Size = New System.Drawing.Size(296, 19)
        Me.chkOnlyDisplayEmployeesBelonging.TabIndex = 137
        Me.chkOnlyDisplayEmployeesBelonging.Tag = "nostyle"
        Me.chkOnlyDisplayEmployeesBelonging.Text = "Only display employees belonging to payroll group"
        Me.chkOnlyDisplayEmployeesBelonging.UseVisualStyleBackColor = True
        '
        'lblPayrollGroup
        '
        Me.lblPayrollGroup.AutoSize = True
        Me.lblPayrollGroup.Font = New System.Drawing.Font("Segoe UI", 11.0!)
        Me.lblPayrollGroup.Location = New System.Drawing.Point(19, 154)
        Me.lblPayrollGroup.Name = "lblPayrollGroup"
        Me.lblPayrollGroup.Size = New System.Drawing.Size(98, 20)
        Me.lblPayrollGroup.TabIndex = 136
        Me.lblPayrollGroup.Tag = "controltitle"
        Me.lblPayrollGroup.Text = "Payroll Group"
        Me.lblPayrollGroup.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cboPayrollGroup
        '
        Me.cboPayrollGroup.FormattingEnabled = True
        Me.cboPayrollGroup.Location = New System.Drawing.Point(124, 156)
        Me.cboPayrollGroup.Name = "cboPayrollGroup"
        Me.cboPayrollGroup.Size = New System.Drawing.Size(183, 21)
        Me.cboPayrollGroup.TabIndex = 135
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Segoe UI", 11.0!)
        Me.Label5.Location = New System.Drawing.Point(52, 120)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(66, 20)
        Me.Label5.TabIndex = 134
        Me.Label5.Tag = "controltitle"
        Me.Label5.Text = "Location"
        '
        'cboLocation
        '
        Me.cboLocation.FormattingEnabled = True
        Me.cboLocation.Location = New System.Drawing.Point(124, 120)
        Me.cboLocation.Name = "cboLocation"
        Me.cboLocation.Size = New System.Drawing.Size(183, 21)
        Me.cboLocation.TabIndex = 133
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Segoe UI", 11.0!)
        Me.Label4.Location = New System.Drawing.Point(28, 86)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(89, 20)
        Me.Label4.TabIndex = 132
        Me.Label4.Tag = "controltitle"
        Me.Label4.Text = "Department"
        '
        'cboDepartment
        '
        Me.cboDepartment.FormattingEnabled = True
        Me.cboDepartment.Location = New System.Drawing.Point(124, 86)
        Me.cboDepartment.Name = "cboDepartment"
        Me.cboDepartment.Size = New System.Drawing.Size(183, 21)
        Me.cboDepartment.TabIndex = 131
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Segoe UI", 11.0!)
        Me.Label6.Location = New System.Drawing.Point(56, 54)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(62, 20)
        Me.Label6.TabIndex = 130
        Me.Label6.Tag = "controltitle"
        Me.Label6.Text = "Division"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Segoe UI", 12.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(19, 13)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(127, 23)
        Me.Label7.TabIndex = 129
        Me.Label7.Tag = "h4"
        Me.Label7.Text = "Report Filtering"
        '
        'cboDivision
        '
        Me.cboDivision.FormattingEnabled = True
        Me.cboDivision.Location = New System.Drawing.Point(124, 54)
        Me.cboDivision.Name = "cboDivision"
        Me.cboDivision.Size = New System.Drawing.Size(183, 21)
        Me.cboDivision.TabIndex = 33
        '
        'panel5
        '
        Me.panel5.BackColor = System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(238, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.panel5.Controls.Add(Me.Label3)
        Me.panel5.Controls.Add(Me.Label1)
        Me.panel5.Controls.Add(Me.lblControl)
        Me.panel5.Controls.Add(Me.Label2)
        Me.panel5.Controls.Add(Me.cboGroupLevel3)
        Me.panel5.Controls.Add(Me.cboGroupLevel2)
        Me.panel5.Controls.Add(Me.cboGroupLevel1)
        Me.panel5.Location = New System.Drawing.Point(39, 283)
        Me.panel5.Name = "panel5"
        Me.panel5.Size = New System.Drawing.Size(283, 177)
        Me.panel5.TabIndex = 91
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Segoe UI", 11.0!)
        Me.Label3.Location = New System.Drawing.Point(19, 121)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(55, 20)
        Me.Label3.TabIndex = 132
        Me.Label3.Tag = "controltitle"
        Me.Label3.Text = "Level 3"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 11.0!)
        Me.Label1.Location = New System.Drawing.Point(19, 88)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(55, 20)
        Me.Label1.TabIndex = 131
        Me.Label1.Tag = "controltitle"
        Me.Label1.Text = "Level 2"
        '
        'lblControl
        '
        Me.lblControl.AutoSize = True
        Me.lblControl.Font = New System.Drawing.Font("Segoe UI", 11.0!)
        Me.lblControl.Location = New System.Drawing.Point(19, 52)
        Me.lblControl.Name = "lblControl"
        Me.lblControl.Size = New System.Drawing.Size(55, 20)
        Me.lblControl.TabIndex = 130
        Me.lblControl.Tag = "controltitle"
        Me.lblControl.Text = "Level 1"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 12.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(19, 13)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(138, 23)
        Me.Label2.TabIndex = 129
        Me.Label2.Tag = "h4"
        Me.Label2.Text = "Report Grouping"
        '
        'cboGroupLevel3
        '
        Me.cboGroupLevel3.FormattingEnabled = True
        Me.cboGroupLevel3.Location = New System.Drawing.Point(80, 121)
        Me.cboGroupLevel3.Name = "cboGroupLevel3"
        Me.cboGroupLevel3.Size = New System.Drawing.Size(183, 21)
        Me.cboGroupLevel3.TabIndex = 38
        '
        'cboGroupLevel2
        '
        Me.cboGroupLevel2.FormattingEnabled = True
        Me.cboGroupLevel2.Location = New System.Drawing.Point(80, 86)
        Me.cboGroupLevel2.Name = "cboGroupLevel2"
        Me.cboGroupLevel2.Size = New System.Drawing.Size(183, 21)
        Me.cboGroupLevel2.TabIndex = 36
        '
        'cboGroupLevel1
        '
        Me.cboGroupLevel1.FormattingEnabled = True
        Me.cboGroupLevel1.Location = New System.Drawing.Point(80, 52)
        Me.cboGroupLevel1.Name = "cboGroupLevel1"
        Me.cboGroupLevel1.Size = New System.Drawing.Size(183, 21)
        Me.cboGroupLevel1.TabIndex = 33
        '
        'frmGlobalAutomatedReportsSetupRecord
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(711, 617)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.panel5)
        Me.Controls.Add(Me.pnlFooter)
        Me.Controls.Add(Me.Panel3)
        Me.Name = "frmGlobalAutomatedReportsSetupRecord"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Automated Reports Setup"
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.pnlFooter.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.panel5.ResumeLayout(False)
        Me.panel5.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Private WithEvents lblHeaderTitle As System.Windows.Forms.Label
    Private WithEvents pnlFooter As System.Windows.Forms.Panel
    Private WithEvents pnlHR As System.Windows.Forms.Panel
    Private WithEvents btnAdd As System.Windows.Forms.Button
    Private WithEvents btnClose As System.Windows.Forms.Button
    Private WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents lblReportType As System.Windows.Forms.Label
    Friend WithEvents cboReportCategory As System.Windows.Forms.ComboBox
    Friend WithEvents cboReport As System.Windows.Forms.ComboBox
    Friend WithEvents lblRecipient As System.Windows.Forms.Label
    Friend WithEvents lblReport As System.Windows.Forms.Label
    Friend WithEvents cboRecipient As System.Windows.Forms.ComboBox
    Friend WithEvents cboAction As System.Windows.Forms.ComboBox
    Friend WithEvents lblAction As System.Windows.Forms.Label
    Friend WithEvents chkFinalReport As System.Windows.Forms.CheckBox
    Friend WithEvents chkChecking As System.Windows.Forms.CheckBox
    Private WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents lblPayrollGroup As System.Windows.Forms.Label
    Friend WithEvents cboPayrollGroup As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents cboLocation As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cboDepartment As System.Windows.Forms.ComboBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents cboDivision As System.Windows.Forms.ComboBox
    Private WithEvents panel5 As System.Windows.Forms.Panel
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblControl As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cboGroupLevel3 As System.Windows.Forms.ComboBox
    Friend WithEvents cboGroupLevel2 As System.Windows.Forms.ComboBox
    Friend WithEvents cboGroupLevel1 As System.Windows.Forms.ComboBox
    Friend WithEvents chkOnlyDisplayEmployeesBelonging As System.Windows.Forms.CheckBox
End Class
