Partial Class frmMDI
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart7()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMDI))
        '
        'P60CertificatesToolStripMenuItem
        '
        Me.P60CertificatesToolStripMenuItem.Size = New System.Drawing.Size(247, 22)
        Me.P60CertificatesToolStripMenuItem.Text = "&P60 Certificates..."
        '
        'P60HandsealToolStripMenuItem
        '
        Me.P60HandsealToolStripMenuItem.Name = "P60HandsealToolStripMenuItem"
        Me.P60HandsealToolStripMenuItem.Size = New System.Drawing.Size(247, 22)
        Me.P60HandsealToolStripMenuItem.Text = "P60 Handseal (PS60)"
        '
        'P60PressureSealToolStripMenuItem
        '
        Me.P60PressureSealToolStripMenuItem.Name = "P60PressureSealToolStripMenuItem"
        Me.P60PressureSealToolStripMenuItem.Size = New System.Drawing.Size(247, 22)
        Me.P60PressureSealToolStripMenuItem.Text = "P60 Pressure Seal (PS66)"
        '
        'ElectronicP60ToolStripMenuItem1
        '
        Me.ElectronicP60ToolStripMenuItem1.Name = "ElectronicP60ToolStripMenuItem1"
        Me.ElectronicP60ToolStripMenuItem1.Size = New System.Drawing.Size(247, 22)
        Me.ElectronicP60ToolStripMenuItem1.Text = "Electronic P60"
        '
        'mnuPopupPaySpreadsheet
        '
        Me.mnuPopupPaySpreadsheet.Name = "mnuPopupPaySpreadsheet"
        Me.mnuPopupPaySpreadsheet.Size = New System.Drawing.Size(207, 22)
        Me.mnuPopupPaySpreadsheet.Text = "Pay Spreadsheet"
        '
        'mnuPopupSubmitRTI
        '
        Me.mnuPopupSubmitRTI.Name = "mnuPopupSubmitRTI"
        Me.mnuPopupSubmitRTI.Size = New System.Drawing.Size(207, 22)
        Me.mnuPopupSubmitRTI.Text = "Submit RTI FPS"
        '
        'ResubmitFPSToolStripMenuItem
        '
        Me.ResubmitFPSToolStripMenuItem.Name = "ResubmitFPSToolStripMenuItem"
        Me.ResubmitFPSToolStripMenuItem.Size = New System.Drawing.Size(207, 22)
        Me.ResubmitFPSToolStripMenuItem.Text = "Resubmit FPS"
        '
        'mnuPopUpPortalSeparator
        '
        Me.mnuPopUpPortalSeparator.Name = "mnuPopUpPortalSeparator"
        Me.mnuPopUpPortalSeparator.Size = New System.Drawing.Size(204, 6)
        Me.mnuPopUpPortalSeparator.Visible = False
        '
        'mnuPopUpPortal
        '
        Me.mnuPopUpPortal.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuPopUpPortal_PayPeriodSync, Me.mnuPopUpPortal_YearEndSync})
        Me.mnuPopUpPortal.Name = "mnuPopUpPortal"
        Me.mnuPopUpPortal.Size = New System.Drawing.Size(207, 22)
        Me.mnuPopUpPortal.Text = "Portal"
        '
        'mnuPopUpPortal_PayPeriodSync
        '
        Me.mnuPopUpPortal_PayPeriodSync.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuPopUpPortal_Payslips, Me.mnuPopUpPortal_P45, Me.RecallReportsToolStripMenuItem1})
        Me.mnuPopUpPortal_PayPeriodSync.Name = "mnuPopUpPortal_PayPeriodSync"
        Me.mnuPopUpPortal_PayPeriodSync.Size = New System.Drawing.Size(197, 22)
        Me.mnuPopUpPortal_PayPeriodSync.Text = "Pay Period Synchronise"
        '
        'mnuPopUpPortal_Payslips
        '
        Me.mnuPopUpPortal_Payslips.Name = "mnuPopUpPortal_Payslips"
        Me.mnuPopUpPortal_Payslips.Size = New System.Drawing.Size(148, 22)
        Me.mnuPopUpPortal_Payslips.Text = "Payslips"
        '
        'mnuPopUpPortal_P45
        '
        Me.mnuPopUpPortal_P45.Name = "mnuPopUpPortal_P45"
        Me.mnuPopUpPortal_P45.Size = New System.Drawing.Size(148, 22)
        Me.mnuPopUpPortal_P45.Text = "P45"
        '
        'RecallReportsToolStripMenuItem1
        '
        Me.RecallReportsToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PayslipsToolStripMenuItem2, Me.RecallP45ToolStripMenuItem})
        Me.RecallReportsToolStripMenuItem1.Name = "RecallReportsToolStripMenuItem1"
        Me.RecallReportsToolStripMenuItem1.Size = New System.Drawing.Size(148, 22)
        Me.RecallReportsToolStripMenuItem1.Text = "Recall Reports"
        '
        'PayslipsToolStripMenuItem2
        '
        Me.PayslipsToolStripMenuItem2.Name = "PayslipsToolStripMenuItem2"
        Me.PayslipsToolStripMenuItem2.Size = New System.Drawing.Size(145, 22)
        Me.PayslipsToolStripMenuItem2.Text = "Recall Payslip"
        '
        'RecallP45ToolStripMenuItem
        '
        Me.RecallP45ToolStripMenuItem.Name = "RecallP45ToolStripMenuItem"
        Me.RecallP45ToolStripMenuItem.Size = New System.Drawing.Size(145, 22)
        Me.RecallP45ToolStripMenuItem.Text = "Recall P45"
        '
        'mnuPopUpPortal_YearEndSync
        '
        Me.mnuPopUpPortal_YearEndSync.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuPopUpPortal_P60, Me.RecallP60ToolStripMenuItem})
        Me.mnuPopUpPortal_YearEndSync.Name = "mnuPopUpPortal_YearEndSync"
        Me.mnuPopUpPortal_YearEndSync.Size = New System.Drawing.Size(197, 22)
        Me.mnuPopUpPortal_YearEndSync.Text = "Year End Synchronise"
        '
        'mnuPopUpPortal_P60
        '
        Me.mnuPopUpPortal_P60.Name = "mnuPopUpPortal_P60"
        Me.mnuPopUpPortal_P60.Size = New System.Drawing.Size(127, 22)
        Me.mnuPopUpPortal_P60.Text = "P60"
        '
        'RecallP60ToolStripMenuItem
        '
        Me.RecallP60ToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.EmployeeP60RecallToolStripMenuItem})
        Me.RecallP60ToolStripMenuItem.Name = "RecallP60ToolStripMenuItem"
        Me.RecallP60ToolStripMenuItem.Size = New System.Drawing.Size(127, 22)
        Me.RecallP60ToolStripMenuItem.Text = "Recall P60"
        '
        'EmployeeP60RecallToolStripMenuItem
        '
        Me.EmployeeP60RecallToolStripMenuItem.Name = "EmployeeP60RecallToolStripMenuItem"
        Me.EmployeeP60RecallToolStripMenuItem.Size = New System.Drawing.Size(105, 22)
        Me.EmployeeP60RecallToolStripMenuItem.Text = "Recall"
        '
        'PrintDialog1
        '
        Me.PrintDialog1.UseEXDialog = True
        '
        'ToolStripModern
        '
        Me.ToolStripModern.BackColor = System.Drawing.Color.White
        Me.ToolStripModern.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.ToolStripModern.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnStart, Me.btnPayroll, Me.btnActivities})
        Me.ToolStripModern.Location = New System.Drawing.Point(0, 49)
        Me.ToolStripModern.Name = "ToolStripModern"
        Me.ToolStripModern.Size = New System.Drawing.Size(989, 52)
        Me.ToolStripModern.TabIndex = 11
        Me.ToolStripModern.Text = "ToolStrip1"
        '
        'btnStart
        '
        Me.btnStart.AutoSize = False
        Me.btnStart.BackColor = System.Drawing.Color.FromArgb(CType(CType(68, Byte), Integer), CType(CType(142, Byte), Integer), CType(CType(239, Byte), Integer))
        Me.btnStart.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.btnStart.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.btnStart.ForeColor = System.Drawing.Color.White
        Me.btnStart.Image = CType(resources.GetObject("btnStart.Image"), System.Drawing.Image)
        Me.btnStart.ImageTransparentColor = System.Drawing.Color.White
        Me.btnStart.Margin = New System.Windows.Forms.Padding(20, 5, 5, 5)
        Me.btnStart.Name = "btnStart"
        Me.btnStart.Padding = New System.Windows.Forms.Padding(5, 0, 0, 0)
        Me.btnStart.Size = New System.Drawing.Size(170, 42)
        Me.btnStart.Text = "Start"
        '
        'btnPayroll
        '
        Me.btnPayroll.AutoSize = False
        Me.btnPayroll.BackColor = System.Drawing.Color.FromArgb(CType(CType(68, Byte), Integer), CType(CType(142, Byte), Integer), CType(CType(239, Byte), Integer))
        Me.btnPayroll.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.btnPayroll.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.btnPayroll.ForeColor = System.Drawing.Color.White
        Me.btnPayroll.Image = CType(resources.GetObject("btnPayroll.Image"), System.Drawing.Image)
        Me.btnPayroll.ImageTransparentColor = System.Drawing.Color.White
        Me.btnPayroll.Margin = New System.Windows.Forms.Padding(5)
        Me.btnPayroll.Name = "btnPayroll"
        Me.btnPayroll.Size = New System.Drawing.Size(170, 42)
        Me.btnPayroll.Text = "Payroll"
        '
        'btnActivities
        '
        Me.btnActivities.AutoSize = False
        Me.btnActivities.BackColor = System.Drawing.Color.FromArgb(CType(CType(68, Byte), Integer), CType(CType(142, Byte), Integer), CType(CType(239, Byte), Integer))
        Me.btnActivities.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.btnActivities.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.btnActivities.ForeColor = System.Drawing.Color.White
        Me.btnActivities.Image = CType(resources.GetObject("btnActivities.Image"), System.Drawing.Image)
        Me.btnActivities.ImageTransparentColor = System.Drawing.Color.White
        Me.btnActivities.Margin = New System.Windows.Forms.Padding(5)
        Me.btnActivities.Name = "btnActivities"
        Me.btnActivities.Size = New System.Drawing.Size(170, 42)
        Me.btnActivities.Text = "Activities"
        '
        'btnTimer
        '
        Me.btnTimer.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnTimer.Location = New System.Drawing.Point(902, 24)
        Me.btnTimer.Name = "btnTimer"
        Me.btnTimer.Size = New System.Drawing.Size(75, 23)
        Me.btnTimer.TabIndex = 14
        Me.btnTimer.Text = "Start timer"
        Me.btnTimer.UseVisualStyleBackColor = True
        Me.btnTimer.Visible = False
        '
        'frmMDI
        '
        Me.BackColor = System.Drawing.SystemColors.InactiveBorder
        Me.ClientSize = New System.Drawing.Size(989, 545)
        Me.Controls.Add(Me.btnTimer)
        Me.Controls.Add(Me.ToolStripModern)
        Me.Controls.Add(Me.pnlPayrollorCalculator)
        Me.Controls.Add(Me.cboCalcType)
        Me.Controls.Add(Me.cboNICalc)
        Me.Controls.Add(Me.cboPayFrequency)
        Me.Controls.Add(Me.cboTaxYear)
        Me.Controls.Add(Me.tbrMain)
        Me.Controls.Add(Me.MainMenu1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.IsMdiContainer = True
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(4, 726)
        Me.Name = Me.mstr_MODULE_NAME
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "TorteTec2"
        Me.tbrMain.ResumeLayout(False)
        Me.tbrMain.PerformLayout()
        CType(Me.mnuAdmin, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.mnuAdminDataConversion, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.mnuAdminPersonnelManager, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.mnuAdminPurge, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.mnuBatchMaintenance, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.mnuCompany, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.mnuCompanyBulk, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.mnuCompanyIR, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.mnuCompanySections, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.mnuEmployeeMaintenance, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.mnuFBI, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.mnuFile, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.mnuGlobaReports, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.mnuGlobalExceptionReports, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.mnuHelp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.mnuMessage, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.mnuMessageReports, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.mnuPopupEmployeePrintYearEnd, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.mnuProExports, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.mnuProReports, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.mnuReportPayandBillReports, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.mnuStatusReports, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MainMenu1.ResumeLayout(False)
        Me.MainMenu1.PerformLayout()
        Me.pnlPayrollorCalculator.ResumeLayout(False)
        Me.pnlPayrollorCalculator.PerformLayout()
        Me.mnuPopupEmployee.ResumeLayout(False)
        Me.ToolStripModern.ResumeLayout(False)
        Me.ToolStripModern.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
