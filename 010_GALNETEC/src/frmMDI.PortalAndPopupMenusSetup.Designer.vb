Partial Class frmMDI
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart6()
        '
        'mnuDatabaseEmailMessageManagement
        '
        Me.mnuDatabaseEmailMessageManagement.Size = New System.Drawing.Size(254, 22)
        Me.mnuDatabaseEmailMessageManagement.Text = "Manage Database Email Messages"
        '
        'ToolStripSeparator18
        '
        Me.ToolStripSeparator18.Name = "ToolStripSeparator18"
        Me.ToolStripSeparator18.Size = New System.Drawing.Size(251, 6)
        '
        'mnuPortalSettings
        '
        Me.mnuPortalSettings.Name = "mnuPortalSettings"
        Me.mnuPortalSettings.Size = New System.Drawing.Size(254, 22)
        Me.mnuPortalSettings.Text = "Portal Settings"
        '
        'mnuSyncTalmevikInternalFeatures
        '
        Me.mnuSyncTalmevikInternalFeatures.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DownloadNewRecordsFromPortalToolStripMenuItem, Me.ProcessUpdatesFromPortalToolStripMenuItem, Me.UploadRecordsPendingSynchronisationToolStripMenuItem, Me.CompanyP45sVersion2ToolStripMenuItem, Me.CompanyP60sVersion2ToolStripMenuItem, Me.CompanySynchronisationVersion2ToolStripMenuItem, Me.CompanyPayslipsVersion2ToolStripMenuItem, Me.RecallP60sVersion2ToolStripMenuItem, Me.RecallPayslipsVersion2ToolStripMenuItem})
        Me.mnuSyncTalmevikInternalFeatures.Name = "mnuSyncTalmevikInternalFeatures"
        Me.mnuSyncTalmevikInternalFeatures.Size = New System.Drawing.Size(254, 22)
        Me.mnuSyncTalmevikInternalFeatures.Text = "Talmevik Internal Features"
        '
        'DownloadNewRecordsFromPortalToolStripMenuItem
        '
        Me.DownloadNewRecordsFromPortalToolStripMenuItem.Name = "DownloadNewRecordsFromPortalToolStripMenuItem"
        Me.DownloadNewRecordsFromPortalToolStripMenuItem.Size = New System.Drawing.Size(292, 22)
        Me.DownloadNewRecordsFromPortalToolStripMenuItem.Text = "Download New Records from Portal"
        '
        'ProcessUpdatesFromPortalToolStripMenuItem
        '
        Me.ProcessUpdatesFromPortalToolStripMenuItem.Name = "ProcessUpdatesFromPortalToolStripMenuItem"
        Me.ProcessUpdatesFromPortalToolStripMenuItem.Size = New System.Drawing.Size(292, 22)
        Me.ProcessUpdatesFromPortalToolStripMenuItem.Text = "Process Updates from Portal"
        '
        'UploadRecordsPendingSynchronisationToolStripMenuItem
        '
        Me.UploadRecordsPendingSynchronisationToolStripMenuItem.Name = "UploadRecordsPendingSynchronisationToolStripMenuItem"
        Me.UploadRecordsPendingSynchronisationToolStripMenuItem.Size = New System.Drawing.Size(292, 22)
        Me.UploadRecordsPendingSynchronisationToolStripMenuItem.Text = "Upload Records Pending Synchronisation"
        '
        'CompanyP45sVersion2ToolStripMenuItem
        '
        Me.CompanyP45sVersion2ToolStripMenuItem.Name = "CompanyP45sVersion2ToolStripMenuItem"
        Me.CompanyP45sVersion2ToolStripMenuItem.Size = New System.Drawing.Size(292, 22)
        Me.CompanyP45sVersion2ToolStripMenuItem.Text = "Company P45s - Version 2"
        '
        'CompanyP60sVersion2ToolStripMenuItem
        '
        Me.CompanyP60sVersion2ToolStripMenuItem.Name = "CompanyP60sVersion2ToolStripMenuItem"
        Me.CompanyP60sVersion2ToolStripMenuItem.Size = New System.Drawing.Size(292, 22)
        Me.CompanyP60sVersion2ToolStripMenuItem.Text = "Company P60s - Version 2"
        '
        'CompanySynchronisationVersion2ToolStripMenuItem
        '
        Me.CompanySynchronisationVersion2ToolStripMenuItem.Name = "CompanySynchronisationVersion2ToolStripMenuItem"
        Me.CompanySynchronisationVersion2ToolStripMenuItem.Size = New System.Drawing.Size(292, 22)
        Me.CompanySynchronisationVersion2ToolStripMenuItem.Text = "Company Synchronisation - Version 2"
        '
        'CompanyPayslipsVersion2ToolStripMenuItem
        '
        Me.CompanyPayslipsVersion2ToolStripMenuItem.Name = "CompanyPayslipsVersion2ToolStripMenuItem"
        Me.CompanyPayslipsVersion2ToolStripMenuItem.Size = New System.Drawing.Size(292, 22)
        Me.CompanyPayslipsVersion2ToolStripMenuItem.Text = "Company Payslips - Version 2"
        '
        'RecallP60sVersion2ToolStripMenuItem
        '
        Me.RecallP60sVersion2ToolStripMenuItem.Name = "RecallP60sVersion2ToolStripMenuItem"
        Me.RecallP60sVersion2ToolStripMenuItem.Size = New System.Drawing.Size(292, 22)
        Me.RecallP60sVersion2ToolStripMenuItem.Text = "Recall P60s - Version 2"
        '
        'RecallPayslipsVersion2ToolStripMenuItem
        '
        Me.RecallPayslipsVersion2ToolStripMenuItem.Name = "RecallPayslipsVersion2ToolStripMenuItem"
        Me.RecallPayslipsVersion2ToolStripMenuItem.Size = New System.Drawing.Size(292, 22)
        Me.RecallPayslipsVersion2ToolStripMenuItem.Text = "Recall Payslips - Version 2"
        '
        'SynchroniseCompanyToolStripMenuItem
        '
        Me.SynchroniseCompanyToolStripMenuItem.Name = "SynchroniseCompanyToolStripMenuItem"
        Me.SynchroniseCompanyToolStripMenuItem.Size = New System.Drawing.Size(254, 22)
        Me.SynchroniseCompanyToolStripMenuItem.Text = "Synchronise Company"
        '
        'mnuDocumentUpload
        '
        Me.mnuDocumentUpload.Name = "mnuDocumentUpload"
        Me.mnuDocumentUpload.Size = New System.Drawing.Size(254, 22)
        Me.mnuDocumentUpload.Text = "Document Upload"
        '
        'mnuYearEndSynchronise
        '
        Me.mnuYearEndSynchronise.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuYearEndSynchroniseP60s})
        Me.mnuYearEndSynchronise.Name = "mnuYearEndSynchronise"
        Me.mnuYearEndSynchronise.Size = New System.Drawing.Size(254, 22)
        Me.mnuYearEndSynchronise.Text = "Year End Synchronise"
        '
        'mnuYearEndSynchroniseP60s
        '
        Me.mnuYearEndSynchroniseP60s.Name = "mnuYearEndSynchroniseP60s"
        Me.mnuYearEndSynchroniseP60s.Size = New System.Drawing.Size(98, 22)
        Me.mnuYearEndSynchroniseP60s.Text = "P60s"
        '
        'mnuPayPeriodSynchronise
        '
        Me.mnuPayPeriodSynchronise.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuPayPeriodSynchronisePayslips, Me.mnuPayPeriodSynchroniseP45s, Me.RecallReportsToolStripMenuItem})
        Me.mnuPayPeriodSynchronise.Name = "mnuPayPeriodSynchronise"
        Me.mnuPayPeriodSynchronise.Size = New System.Drawing.Size(254, 22)
        Me.mnuPayPeriodSynchronise.Text = "Pay Period Synchronise"
        '
        'mnuPayPeriodSynchronisePayslips
        '
        Me.mnuPayPeriodSynchronisePayslips.Name = "mnuPayPeriodSynchronisePayslips"
        Me.mnuPayPeriodSynchronisePayslips.Size = New System.Drawing.Size(148, 22)
        Me.mnuPayPeriodSynchronisePayslips.Text = "Payslips"
        '
        'mnuPayPeriodSynchroniseP45s
        '
        Me.mnuPayPeriodSynchroniseP45s.Name = "mnuPayPeriodSynchroniseP45s"
        Me.mnuPayPeriodSynchroniseP45s.Size = New System.Drawing.Size(148, 22)
        Me.mnuPayPeriodSynchroniseP45s.Text = "P45s"
        '
        'RecallReportsToolStripMenuItem
        '
        Me.RecallReportsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuRecallPayslips})
        Me.RecallReportsToolStripMenuItem.Name = "RecallReportsToolStripMenuItem"
        Me.RecallReportsToolStripMenuItem.Size = New System.Drawing.Size(148, 22)
        Me.RecallReportsToolStripMenuItem.Text = "Recall Reports"
        '
        'mnuRecallPayslips
        '
        Me.mnuRecallPayslips.Name = "mnuRecallPayslips"
        Me.mnuRecallPayslips.Size = New System.Drawing.Size(116, 22)
        Me.mnuRecallPayslips.Text = "Payslips"
        '
        'mnuSyncGlobal
        '
        Me.mnuSyncGlobal.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SynchroniseAllToolStripMenuItem})
        Me.mnuSyncGlobal.Name = "mnuSyncGlobal"
        Me.mnuSyncGlobal.Size = New System.Drawing.Size(254, 22)
        Me.mnuSyncGlobal.Text = "Global"
        '
        'SynchroniseAllToolStripMenuItem
        '
        Me.SynchroniseAllToolStripMenuItem.Name = "SynchroniseAllToolStripMenuItem"
        Me.SynchroniseAllToolStripMenuItem.Size = New System.Drawing.Size(155, 22)
        Me.SynchroniseAllToolStripMenuItem.Text = "Synchronise All"
        '
        'ToolStripSeparator20
        '
        Me.ToolStripSeparator20.Name = "ToolStripSeparator20"
        Me.ToolStripSeparator20.Size = New System.Drawing.Size(251, 6)
        '
        'SynchronisationRecoveryToolStripMenuItem
        '
        Me.SynchronisationRecoveryToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ForcePushToolStripMenuItem})
        Me.SynchronisationRecoveryToolStripMenuItem.Name = "SynchronisationRecoveryToolStripMenuItem"
        Me.SynchronisationRecoveryToolStripMenuItem.Size = New System.Drawing.Size(254, 22)
        Me.SynchronisationRecoveryToolStripMenuItem.Text = "Synchronisation Recovery"
        '
        'ForcePushToolStripMenuItem
        '
        Me.ForcePushToolStripMenuItem.Name = "ForcePushToolStripMenuItem"
        Me.ForcePushToolStripMenuItem.Size = New System.Drawing.Size(132, 22)
        Me.ForcePushToolStripMenuItem.Text = "Force Push"
        '
        'ClearPortalLockToolStripMenuItem
        '
        Me.ClearPortalLockToolStripMenuItem.Name = "ClearPortalLockToolStripMenuItem"
        Me.ClearPortalLockToolStripMenuItem.Size = New System.Drawing.Size(254, 22)
        Me.ClearPortalLockToolStripMenuItem.Text = "Clear Portal Lock"
        '
        'ToolStripSeparator19
        '
        Me.ToolStripSeparator19.Name = "ToolStripSeparator19"
        Me.ToolStripSeparator19.Size = New System.Drawing.Size(251, 6)
        '
        'mnuPortal
        '
        Me.mnuPortal.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PortalSettingsToolStripMenuItem, Me.SynchroniseCompanyToolStripMenuItem1, Me.DocumentToolStripMenuItem, Me.PayPeriodSynchroniseToolStripMenuItem, Me.YearEndSynchroniseToolStripMenuItem, Me.GlobalToolStripMenuItem1, Me.ToolStripMenuItem16, Me.ClearPortalLockToolStripMenuItem1})
        Me.mnuPortal.Name = "mnuPortal"
        Me.mnuPortal.Size = New System.Drawing.Size(50, 20)
        Me.mnuPortal.Text = "&Portal"
        '
        'PortalSettingsToolStripMenuItem
        '
        Me.PortalSettingsToolStripMenuItem.Name = "PortalSettingsToolStripMenuItem"
        Me.PortalSettingsToolStripMenuItem.Size = New System.Drawing.Size(197, 22)
        Me.PortalSettingsToolStripMenuItem.Text = "Portal Settings"
        '
        'SynchroniseCompanyToolStripMenuItem1
        '
        Me.SynchroniseCompanyToolStripMenuItem1.Name = "SynchroniseCompanyToolStripMenuItem1"
        Me.SynchroniseCompanyToolStripMenuItem1.Size = New System.Drawing.Size(197, 22)
        Me.SynchroniseCompanyToolStripMenuItem1.Text = "Synchronise Company"
        '
        'DocumentToolStripMenuItem
        '
        Me.DocumentToolStripMenuItem.Name = "DocumentToolStripMenuItem"
        Me.DocumentToolStripMenuItem.Size = New System.Drawing.Size(197, 22)
        Me.DocumentToolStripMenuItem.Text = "Document Upload"
        '
        'PayPeriodSynchroniseToolStripMenuItem
        '
        Me.PayPeriodSynchroniseToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PayslipsToolStripMenuItem3, Me.P45sToolStripMenuItem, Me.RecallReportsToolStripMenuItem2})
        Me.PayPeriodSynchroniseToolStripMenuItem.Name = "PayPeriodSynchroniseToolStripMenuItem"
        Me.PayPeriodSynchroniseToolStripMenuItem.Size = New System.Drawing.Size(197, 22)
        Me.PayPeriodSynchroniseToolStripMenuItem.Text = "Pay Period Synchronise"
        '
        'PayslipsToolStripMenuItem3
        '
        Me.PayslipsToolStripMenuItem3.Name = "PayslipsToolStripMenuItem3"
        Me.PayslipsToolStripMenuItem3.Size = New System.Drawing.Size(148, 22)
        Me.PayslipsToolStripMenuItem3.Text = "Payslips"
        '
        'P45sToolStripMenuItem
        '
        Me.P45sToolStripMenuItem.Name = "P45sToolStripMenuItem"
        Me.P45sToolStripMenuItem.Size = New System.Drawing.Size(148, 22)
        Me.P45sToolStripMenuItem.Text = "P45s"
        '
        'RecallReportsToolStripMenuItem2
        '
        Me.RecallReportsToolStripMenuItem2.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PayslipsToolStripMenuItem4, Me.P45sToolStripMenuItem1})
        Me.RecallReportsToolStripMenuItem2.Name = "RecallReportsToolStripMenuItem2"
        Me.RecallReportsToolStripMenuItem2.Size = New System.Drawing.Size(148, 22)
        Me.RecallReportsToolStripMenuItem2.Text = "Recall Reports"
        '
        'PayslipsToolStripMenuItem4
        '
        Me.PayslipsToolStripMenuItem4.Name = "PayslipsToolStripMenuItem4"
        Me.PayslipsToolStripMenuItem4.Size = New System.Drawing.Size(116, 22)
        Me.PayslipsToolStripMenuItem4.Text = "Payslips"
        '
        'P45sToolStripMenuItem1
        '
        Me.P45sToolStripMenuItem1.Name = "P45sToolStripMenuItem1"
        Me.P45sToolStripMenuItem1.Size = New System.Drawing.Size(116, 22)
        Me.P45sToolStripMenuItem1.Text = "P45s"
        '
        'YearEndSynchroniseToolStripMenuItem
        '
        Me.YearEndSynchroniseToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.P60sToolStripMenuItem, Me.RecallReportsToolStripMenuItem3})
        Me.YearEndSynchroniseToolStripMenuItem.Name = "YearEndSynchroniseToolStripMenuItem"
        Me.YearEndSynchroniseToolStripMenuItem.Size = New System.Drawing.Size(197, 22)
        Me.YearEndSynchroniseToolStripMenuItem.Text = "Year End Synchronise"
        '
        'P60sToolStripMenuItem
        '
        Me.P60sToolStripMenuItem.Name = "P60sToolStripMenuItem"
        Me.P60sToolStripMenuItem.Size = New System.Drawing.Size(148, 22)
        Me.P60sToolStripMenuItem.Text = "P60s"
        '
        'RecallReportsToolStripMenuItem3
        '
        Me.RecallReportsToolStripMenuItem3.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.P60sToolStripMenuItem1})
        Me.RecallReportsToolStripMenuItem3.Name = "RecallReportsToolStripMenuItem3"
        Me.RecallReportsToolStripMenuItem3.Size = New System.Drawing.Size(148, 22)
        Me.RecallReportsToolStripMenuItem3.Text = "Recall Reports"
        '
        'P60sToolStripMenuItem1
        '
        Me.P60sToolStripMenuItem1.Name = "P60sToolStripMenuItem1"
        Me.P60sToolStripMenuItem1.Size = New System.Drawing.Size(98, 22)
        Me.P60sToolStripMenuItem1.Text = "P60s"
        '
        'GlobalToolStripMenuItem1
        '
        Me.GlobalToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PayPeriodSynchroniseToolStripMenuItem1, Me.YearEndSynchroniseToolStripMenuItem1})
        Me.GlobalToolStripMenuItem1.Name = "GlobalToolStripMenuItem1"
        Me.GlobalToolStripMenuItem1.Size = New System.Drawing.Size(197, 22)
        Me.GlobalToolStripMenuItem1.Text = "Global"
        '
        'PayPeriodSynchroniseToolStripMenuItem1
        '
        Me.PayPeriodSynchroniseToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuGlobalPayslipsToolStripMenuItem, Me.mnuGlobalP45sToolStripMenuItem})
        Me.PayPeriodSynchroniseToolStripMenuItem1.Name = "PayPeriodSynchroniseToolStripMenuItem1"
        Me.PayPeriodSynchroniseToolStripMenuItem1.Size = New System.Drawing.Size(197, 22)
        Me.PayPeriodSynchroniseToolStripMenuItem1.Text = "Pay Period Synchronise"
        '
        'mnuGlobalPayslipsToolStripMenuItem
        '
        Me.mnuGlobalPayslipsToolStripMenuItem.Name = "mnuGlobalPayslipsToolStripMenuItem"
        Me.mnuGlobalPayslipsToolStripMenuItem.Size = New System.Drawing.Size(116, 22)
        Me.mnuGlobalPayslipsToolStripMenuItem.Text = "Payslips"
        '
        'mnuGlobalP45sToolStripMenuItem
        '
        Me.mnuGlobalP45sToolStripMenuItem.Name = "mnuGlobalP45sToolStripMenuItem"
        Me.mnuGlobalP45sToolStripMenuItem.Size = New System.Drawing.Size(116, 22)
        Me.mnuGlobalP45sToolStripMenuItem.Text = "P45s"
        '
        'YearEndSynchroniseToolStripMenuItem1
        '
        Me.YearEndSynchroniseToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuGlobalP60sToolStripMenuItem})
        Me.YearEndSynchroniseToolStripMenuItem1.Name = "YearEndSynchroniseToolStripMenuItem1"
        Me.YearEndSynchroniseToolStripMenuItem1.Size = New System.Drawing.Size(197, 22)
        Me.YearEndSynchroniseToolStripMenuItem1.Text = "Year End Synchronise"
        '
        'mnuGlobalP60sToolStripMenuItem
        '
        Me.mnuGlobalP60sToolStripMenuItem.Name = "mnuGlobalP60sToolStripMenuItem"
        Me.mnuGlobalP60sToolStripMenuItem.Size = New System.Drawing.Size(98, 22)
        Me.mnuGlobalP60sToolStripMenuItem.Text = "P60s"
        '
        'ToolStripMenuItem16
        '
        Me.ToolStripMenuItem16.Name = "ToolStripMenuItem16"
        Me.ToolStripMenuItem16.Size = New System.Drawing.Size(194, 6)
        '
        'ClearPortalLockToolStripMenuItem1
        '
        Me.ClearPortalLockToolStripMenuItem1.Name = "ClearPortalLockToolStripMenuItem1"
        Me.ClearPortalLockToolStripMenuItem1.Size = New System.Drawing.Size(197, 22)
        Me.ClearPortalLockToolStripMenuItem1.Text = "Clear Portal Lock"
        '
        'mnuHelpmnu
        '
        Me.mnuHelpmnu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me._mnuHelp_1, Me._mnuHelp_2, Me._mnuHelp_3, Me._mnuHelp_4, Me._mnuHelp_5, Me._mnuHelp_6, Me._mnuHelp_7, Me._mnuHelp_8, Me._mnuHelp_9, Me._mnuHelp_10, Me.SetTALMEVIKSystemDateToolStripMenuItem})
        Me.mnuHelpmnu.MergeAction = System.Windows.Forms.MergeAction.Remove
        Me.mnuHelpmnu.Name = "mnuHelpmnu"
        Me.mnuHelpmnu.Size = New System.Drawing.Size(44, 20)
        Me.mnuHelpmnu.Text = "&Help"
        '
        '_mnuHelp_3
        '
        Me._mnuHelp_3.Name = "_mnuHelp_3"
        Me._mnuHelp_3.Size = New System.Drawing.Size(203, 6)
        '
        '_mnuHelp_5
        '
        Me._mnuHelp_5.Name = "_mnuHelp_5"
        Me._mnuHelp_5.Size = New System.Drawing.Size(203, 6)
        '
        'SetTALMEVIKSystemDateToolStripMenuItem
        '
        Me.SetTALMEVIKSystemDateToolStripMenuItem.Name = "SetTALMEVIKSystemDateToolStripMenuItem"
        Me.SetTALMEVIKSystemDateToolStripMenuItem.Size = New System.Drawing.Size(206, 22)
        Me.SetTALMEVIKSystemDateToolStripMenuItem.Text = "Set TALMEVIK System Date..."
        '
        'mnuPopupEmployeeold
        '
        Me.mnuPopupEmployeeold.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuPopupEmployeeLoad, Me.mnuPopupEmployeeOpenandPay, Me.mnuPopupEmployeeClosePayPeriod, Me.mnuPopupSeparator0, Me.mnuPopupEmployeeSecondPayment, Me.mnuPopupSeparator1, Me.mnuPopupEmployeeChanges, Me.mnuPopupSeparator2, Me.mnuPopupEmployeeDelete, Me.mnuPopupSeparator3, Me.mnuPopupEmployeePrint, Me.mnuPopupEmployeeSubmitRTI, Me.EmployeeDetailsPortalSeparator, Me.mnuEmployeeDetailsPortalold})
        Me.mnuPopupEmployeeold.MergeAction = System.Windows.Forms.MergeAction.Remove
        Me.mnuPopupEmployeeold.Name = "mnuPopupEmployeeold"
        Me.mnuPopupEmployeeold.Size = New System.Drawing.Size(109, 20)
        Me.mnuPopupEmployeeold.Text = "&Employee Details"
        Me.mnuPopupEmployeeold.Visible = False
        '
        'mnuPopupEmployeeLoad
        '
        Me.mnuPopupEmployeeLoad.Name = "mnuPopupEmployeeLoad"
        Me.mnuPopupEmployeeLoad.Size = New System.Drawing.Size(207, 22)
        Me.mnuPopupEmployeeLoad.Text = "Load Employee"
        '
        'mnuPopupEmployeeOpenandPay
        '
        Me.mnuPopupEmployeeOpenandPay.Name = "mnuPopupEmployeeOpenandPay"
        Me.mnuPopupEmployeeOpenandPay.Size = New System.Drawing.Size(207, 22)
        Me.mnuPopupEmployeeOpenandPay.Text = "Open && Pay Employee"
        '
        'mnuPopupEmployeeClosePayPeriod
        '
        Me.mnuPopupEmployeeClosePayPeriod.Name = "mnuPopupEmployeeClosePayPeriod"
        Me.mnuPopupEmployeeClosePayPeriod.Size = New System.Drawing.Size(207, 22)
        Me.mnuPopupEmployeeClosePayPeriod.Text = "Close Pay Period"
        '
        'mnuPopupSeparator0
        '
        Me.mnuPopupSeparator0.Name = "mnuPopupSeparator0"
        Me.mnuPopupSeparator0.Size = New System.Drawing.Size(204, 6)
        '
        'mnuPopupEmployeeSecondPayment
        '
        Me.mnuPopupEmployeeSecondPayment.Name = "mnuPopupEmployeeSecondPayment"
        Me.mnuPopupEmployeeSecondPayment.Size = New System.Drawing.Size(207, 22)
        Me.mnuPopupEmployeeSecondPayment.Text = "&Second Payment..."
        '
        'mnuPopupSeparator1
        '
        Me.mnuPopupSeparator1.Name = "mnuPopupSeparator1"
        Me.mnuPopupSeparator1.Size = New System.Drawing.Size(204, 6)
        '
        'mnuPopupEmployeeChanges
        '
        Me.mnuPopupEmployeeChanges.Name = "mnuPopupEmployeeChanges"
        Me.mnuPopupEmployeeChanges.Size = New System.Drawing.Size(207, 22)
        Me.mnuPopupEmployeeChanges.Text = "Employee Maintenance..."
        '
        'mnuPopupSeparator2
        '
        Me.mnuPopupSeparator2.Name = "mnuPopupSeparator2"
        Me.mnuPopupSeparator2.Size = New System.Drawing.Size(204, 6)
        '
        'mnuPopupEmployeeDelete
        '
        Me.mnuPopupEmployeeDelete.Name = "mnuPopupEmployeeDelete"
        Me.mnuPopupEmployeeDelete.Size = New System.Drawing.Size(207, 22)
        Me.mnuPopupEmployeeDelete.Text = "Delete Employee"
        '
        'mnuPopupSeparator3
        '
        Me.mnuPopupSeparator3.Name = "mnuPopupSeparator3"
        Me.mnuPopupSeparator3.Size = New System.Drawing.Size(204, 6)
        '
        'mnuPopupEmployeePrint
        '
        Me.mnuPopupEmployeePrint.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuPopupEmployeePrintCalculationAuditReport, Me.mnuPopupEmployeePrintEmployeeRecordCard, Me.mnuPopupEmployeePrintEmployeeNotes, Me.mnuPopupEmployeeSubcontractorDetails, Me.mnuHelpSeparator4, Me.mnuPopupEmployeePrintPayslips, Me.mnuPopupEmployeePrintPayrollLabels38mm, Me.mnuPopupEmployeePrintPayrollLabels, Me.mnuPopupEmployeePrintGiros, Me.mnuHelpSeparator5, Me.mnuPopupEmployeePrintP11NIC, Me.mnuPopupEmployeePrintP11Tax, Me.mnuPopupEmployeePrintP11Combo, Me.mnuPopupEmployeePrintP45PlainPaper, Me.mnuPopupEmployeePrintP45Certificate, Me.mnuPopupEmployeePrintP45Starter, Me.mnuPopupEmployeePrintP46Declaration, Me.mnuHelpSeparator6, Me._mnuPopupEmployeePrintYearEnd_1, Me._mnuPopupEmployeePrintYearEnd_2, Me._mnuPopupEmployeePrintYearEnd_3, Me._mnuPopupEmployeePrintYearEnd_4})
        Me.mnuPopupEmployeePrint.Name = "mnuPopupEmployeePrint"
        Me.mnuPopupEmployeePrint.Size = New System.Drawing.Size(207, 22)
        Me.mnuPopupEmployeePrint.Text = "Employee Print"
        '
        'mnuPopupEmployeePrintCalculationAuditReport
        '
        Me.mnuPopupEmployeePrintCalculationAuditReport.Name = "mnuPopupEmployeePrintCalculationAuditReport"
        Me.mnuPopupEmployeePrintCalculationAuditReport.Size = New System.Drawing.Size(247, 22)
        Me.mnuPopupEmployeePrintCalculationAuditReport.Text = "Calculation Audit Report"
        '
        'mnuPopupEmployeePrintEmployeeRecordCard
        '
        Me.mnuPopupEmployeePrintEmployeeRecordCard.Name = "mnuPopupEmployeePrintEmployeeRecordCard"
        Me.mnuPopupEmployeePrintEmployeeRecordCard.Size = New System.Drawing.Size(247, 22)
        Me.mnuPopupEmployeePrintEmployeeRecordCard.Text = "Employee Record Card"
        '
        'mnuPopupEmployeePrintEmployeeNotes
        '
        Me.mnuPopupEmployeePrintEmployeeNotes.Name = "mnuPopupEmployeePrintEmployeeNotes"
        Me.mnuPopupEmployeePrintEmployeeNotes.Size = New System.Drawing.Size(247, 22)
        Me.mnuPopupEmployeePrintEmployeeNotes.Text = "Employee Notes"
        '
        'mnuPopupEmployeeSubcontractorDetails
        '
        Me.mnuPopupEmployeeSubcontractorDetails.Name = "mnuPopupEmployeeSubcontractorDetails"
        Me.mnuPopupEmployeeSubcontractorDetails.Size = New System.Drawing.Size(247, 22)
        Me.mnuPopupEmployeeSubcontractorDetails.Text = "&Subcontractor Details"
        '
        'mnuHelpSeparator4
        '
        Me.mnuHelpSeparator4.Name = "mnuHelpSeparator4"
        Me.mnuHelpSeparator4.Size = New System.Drawing.Size(244, 6)
        '
        'mnuPopupEmployeePrintPayslips
        '
        Me.mnuPopupEmployeePrintPayslips.Name = "mnuPopupEmployeePrintPayslips"
        Me.mnuPopupEmployeePrintPayslips.Size = New System.Drawing.Size(247, 22)
        Me.mnuPopupEmployeePrintPayslips.Text = "Payslips"
        '
        'mnuPopupEmployeePrintPayrollLabels38mm
        '
        Me.mnuPopupEmployeePrintPayrollLabels38mm.Name = "mnuPopupEmployeePrintPayrollLabels38mm"
        Me.mnuPopupEmployeePrintPayrollLabels38mm.Size = New System.Drawing.Size(247, 22)
        Me.mnuPopupEmployeePrintPayrollLabels38mm.Text = "Payroll &Labels 63.5 x 38.1mm x 21"
        '
        'mnuPopupEmployeePrintPayrollLabels
        '
        Me.mnuPopupEmployeePrintPayrollLabels.Name = "mnuPopupEmployeePrintPayrollLabels"
        Me.mnuPopupEmployeePrintPayrollLabels.Size = New System.Drawing.Size(247, 22)
        Me.mnuPopupEmployeePrintPayrollLabels.Text = "Payroll &Labels 63.5 x 46.6mm x 18"
        '
        'mnuPopupEmployeePrintGiros
        '
        Me.mnuPopupEmployeePrintGiros.Name = "mnuPopupEmployeePrintGiros"
        Me.mnuPopupEmployeePrintGiros.Size = New System.Drawing.Size(247, 22)
        Me.mnuPopupEmployeePrintGiros.Text = "Giros"
        '
        'mnuHelpSeparator5
        '
        Me.mnuHelpSeparator5.Name = "mnuHelpSeparator5"
        Me.mnuHelpSeparator5.Size = New System.Drawing.Size(244, 6)
        '
        'mnuPopupEmployeePrintP11NIC
        '
        Me.mnuPopupEmployeePrintP11NIC.Name = "mnuPopupEmployeePrintP11NIC"
        Me.mnuPopupEmployeePrintP11NIC.Size = New System.Drawing.Size(247, 22)
        Me.mnuPopupEmployeePrintP11NIC.Text = "P11 Deduction Sheet (NIC)"
        '
        'mnuPopupEmployeePrintP11Tax
        '
        Me.mnuPopupEmployeePrintP11Tax.Name = "mnuPopupEmployeePrintP11Tax"
        Me.mnuPopupEmployeePrintP11Tax.Size = New System.Drawing.Size(247, 22)
        Me.mnuPopupEmployeePrintP11Tax.Text = "P11 Deduction Sheet (Tax)"
        '
        'mnuPopupEmployeePrintP11Combo
        '
        Me.mnuPopupEmployeePrintP11Combo.Name = "mnuPopupEmployeePrintP11Combo"
        Me.mnuPopupEmployeePrintP11Combo.Size = New System.Drawing.Size(247, 22)
        Me.mnuPopupEmployeePrintP11Combo.Text = "P11 Deduction Sheet (Combo)"
        '
        'mnuPopupEmployeePrintP45PlainPaper
        '
        Me.mnuPopupEmployeePrintP45PlainPaper.Name = "mnuPopupEmployeePrintP45PlainPaper"
        Me.mnuPopupEmployeePrintP45PlainPaper.Size = New System.Drawing.Size(247, 22)
        Me.mnuPopupEmployeePrintP45PlainPaper.Text = "P45 Plain Paper"
        '
        'mnuPopupEmployeePrintP45Certificate
        '
        Me.mnuPopupEmployeePrintP45Certificate.Name = "mnuPopupEmployeePrintP45Certificate"
        Me.mnuPopupEmployeePrintP45Certificate.Size = New System.Drawing.Size(247, 22)
        Me.mnuPopupEmployeePrintP45Certificate.Text = "P45(1) Leavers Certificate"
        '
        'mnuPopupEmployeePrintP45Starter
        '
        Me.mnuPopupEmployeePrintP45Starter.Name = "mnuPopupEmployeePrintP45Starter"
        Me.mnuPopupEmployeePrintP45Starter.Size = New System.Drawing.Size(247, 22)
        Me.mnuPopupEmployeePrintP45Starter.Text = "P45(3) &Starter"
        '
        'mnuPopupEmployeePrintP46Declaration
        '
        Me.mnuPopupEmployeePrintP46Declaration.Name = "mnuPopupEmployeePrintP46Declaration"
        Me.mnuPopupEmployeePrintP46Declaration.Size = New System.Drawing.Size(247, 22)
        Me.mnuPopupEmployeePrintP46Declaration.Text = "P46 &Declaration"
        '
        'mnuHelpSeparator6
        '
        Me.mnuHelpSeparator6.Name = "mnuHelpSeparator6"
        Me.mnuHelpSeparator6.Size = New System.Drawing.Size(244, 6)
        '
        'mnuPopupEmployeeSubmitRTI
        '
        Me.mnuPopupEmployeeSubmitRTI.Name = "mnuPopupEmployeeSubmitRTI"
        Me.mnuPopupEmployeeSubmitRTI.Size = New System.Drawing.Size(207, 22)
        Me.mnuPopupEmployeeSubmitRTI.Text = "Submit RTI"
        '
        'EmployeeDetailsPortalSeparator
        '
        Me.EmployeeDetailsPortalSeparator.Name = "EmployeeDetailsPortalSeparator"
        Me.EmployeeDetailsPortalSeparator.Size = New System.Drawing.Size(204, 6)
        Me.EmployeeDetailsPortalSeparator.Visible = False
        '
        'mnuEmployeeDetailsPortalold
        '
        Me.mnuEmployeeDetailsPortalold.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuEmployeeDetailsPortal_PayPeriodSyncold, Me.mnuEmployeeDetailsPortal_YearEndSyncold})
        Me.mnuEmployeeDetailsPortalold.Name = "mnuEmployeeDetailsPortalold"
        Me.mnuEmployeeDetailsPortalold.Size = New System.Drawing.Size(207, 22)
        Me.mnuEmployeeDetailsPortalold.Text = "Portal"
        '
        'mnuEmployeeDetailsPortal_PayPeriodSyncold
        '
        Me.mnuEmployeeDetailsPortal_PayPeriodSyncold.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuEmployeeDetailsPortal_Payslips, Me.mnuEmployeeDetailsPortal_P45})
        Me.mnuEmployeeDetailsPortal_PayPeriodSyncold.Name = "mnuEmployeeDetailsPortal_PayPeriodSyncold"
        Me.mnuEmployeeDetailsPortal_PayPeriodSyncold.Size = New System.Drawing.Size(197, 22)
        Me.mnuEmployeeDetailsPortal_PayPeriodSyncold.Text = "Pay Period Synchronise"
        '
        'mnuEmployeeDetailsPortal_Payslips
        '
        Me.mnuEmployeeDetailsPortal_Payslips.Name = "mnuEmployeeDetailsPortal_Payslips"
        Me.mnuEmployeeDetailsPortal_Payslips.Size = New System.Drawing.Size(116, 22)
        Me.mnuEmployeeDetailsPortal_Payslips.Text = "Payslips"
        '
        'mnuEmployeeDetailsPortal_P45
        '
        Me.mnuEmployeeDetailsPortal_P45.Name = "mnuEmployeeDetailsPortal_P45"
        Me.mnuEmployeeDetailsPortal_P45.Size = New System.Drawing.Size(116, 22)
        Me.mnuEmployeeDetailsPortal_P45.Text = "P45"
        '
        'mnuEmployeeDetailsPortal_YearEndSyncold
        '
        Me.mnuEmployeeDetailsPortal_YearEndSyncold.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuEmployeeDetailsPortal_P60})
        Me.mnuEmployeeDetailsPortal_YearEndSyncold.Name = "mnuEmployeeDetailsPortal_YearEndSyncold"
        Me.mnuEmployeeDetailsPortal_YearEndSyncold.Size = New System.Drawing.Size(197, 22)
        Me.mnuEmployeeDetailsPortal_YearEndSyncold.Text = "Year End Synchronise"
        '
        'mnuEmployeeDetailsPortal_P60
        '
        Me.mnuEmployeeDetailsPortal_P60.Name = "mnuEmployeeDetailsPortal_P60"
        Me.mnuEmployeeDetailsPortal_P60.Size = New System.Drawing.Size(93, 22)
        Me.mnuEmployeeDetailsPortal_P60.Text = "P60"
        '
        'cboTaxYear
        '
        Me.cboTaxYear.FormattingEnabled = True
        Me.cboTaxYear.Location = New System.Drawing.Point(211, 26)
        Me.cboTaxYear.Name = "cboTaxYear"
        Me.cboTaxYear.Size = New System.Drawing.Size(96, 21)
        Me.cboTaxYear.TabIndex = 3
        '
        'cboPayFrequency
        '
        Me.cboPayFrequency.FormattingEnabled = True
        Me.cboPayFrequency.Location = New System.Drawing.Point(310, 26)
        Me.cboPayFrequency.Name = "cboPayFrequency"
        Me.cboPayFrequency.Size = New System.Drawing.Size(86, 21)
        Me.cboPayFrequency.TabIndex = 4
        '
        'cboNICalc
        '
        Me.cboNICalc.FormattingEnabled = True
        Me.cboNICalc.Location = New System.Drawing.Point(400, 26)
        Me.cboNICalc.Name = "cboNICalc"
        Me.cboNICalc.Size = New System.Drawing.Size(61, 21)
        Me.cboNICalc.TabIndex = 5
        '
        'cboCalcType
        '
        Me.cboCalcType.FormattingEnabled = True
        Me.cboCalcType.Location = New System.Drawing.Point(463, 26)
        Me.cboCalcType.Name = "cboCalcType"
        Me.cboCalcType.Size = New System.Drawing.Size(85, 21)
        Me.cboCalcType.TabIndex = 6
        '
        'pnlPayrollorCalculator
        '
        Me.pnlPayrollorCalculator.BackColor = System.Drawing.SystemColors.ControlLight
        Me.pnlPayrollorCalculator.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlPayrollorCalculator.Controls.Add(Me.optCyneTec)
        Me.pnlPayrollorCalculator.Controls.Add(Me.optQPay)
        Me.pnlPayrollorCalculator.Location = New System.Drawing.Point(554, 28)
        Me.pnlPayrollorCalculator.Name = "pnlPayrollorCalculator"
        Me.pnlPayrollorCalculator.Size = New System.Drawing.Size(255, 19)
        Me.pnlPayrollorCalculator.TabIndex = 7
        '
        'optCyneTec
        '
        Me.optCyneTec.AutoSize = True
        Me.optCyneTec.CausesValidation = False
        Me.optCyneTec.Location = New System.Drawing.Point(154, -1)
        Me.optCyneTec.Name = "optCyneTec"
        Me.optCyneTec.Size = New System.Drawing.Size(72, 17)
        Me.optCyneTec.TabIndex = 1
        Me.optCyneTec.TabStop = True
        Me.optCyneTec.Text = "&Calculator"
        Me.optCyneTec.UseVisualStyleBackColor = True
        '
        'optQPay
        '
        Me.optQPay.AutoSize = True
        Me.optQPay.CausesValidation = False
        Me.optQPay.Location = New System.Drawing.Point(30, -1)
        Me.optQPay.Name = "optQPay"
        Me.optQPay.Size = New System.Drawing.Size(56, 17)
        Me.optQPay.TabIndex = 0
        Me.optQPay.TabStop = True
        Me.optQPay.Text = "&Payroll"
        Me.optQPay.UseVisualStyleBackColor = True
        '
        'mnuPopupEmployee
        '
        Me.mnuPopupEmployee.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.LoadEmployeeToolStripMenuItem, Me.OpenAndPayEmployeeToolStripMenuItem, Me.ClosePayPeriodToolStripMenuItem, Me.ToolStripMenuItem1, Me.SecondPaymentToolStripMenuItem, Me.ToolStripMenuItem2, Me.EmployeeMaintenanceToolStripMenuItem, Me.ToolStripMenuItem3, Me.DeleteEmployeeToolStripMenuItem, Me.ToolStripMenuItem4, Me.EmployeePrintToolStripMenuItem, Me.mnuPopupPaySpreadsheet, Me.mnuPopupSubmitRTI, Me.ResubmitFPSToolStripMenuItem, Me.mnuPopUpPortalSeparator, Me.mnuPopUpPortal})
        Me.mnuPopupEmployee.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        Me.mnuPopupEmployee.Name = "ContextMenuStrip1"
        Me.mnuPopupEmployee.Size = New System.Drawing.Size(208, 276)
        '
        'LoadEmployeeToolStripMenuItem
        '
        Me.LoadEmployeeToolStripMenuItem.Name = "LoadEmployeeToolStripMenuItem"
        Me.LoadEmployeeToolStripMenuItem.Size = New System.Drawing.Size(207, 22)
        Me.LoadEmployeeToolStripMenuItem.Text = "Load Employee"
        '
        'OpenAndPayEmployeeToolStripMenuItem
        '
        Me.OpenAndPayEmployeeToolStripMenuItem.Name = "OpenAndPayEmployeeToolStripMenuItem"
        Me.OpenAndPayEmployeeToolStripMenuItem.Size = New System.Drawing.Size(207, 22)
        Me.OpenAndPayEmployeeToolStripMenuItem.Text = "Open && Pay Employee"
        '
        'ClosePayPeriodToolStripMenuItem
        '
        Me.ClosePayPeriodToolStripMenuItem.Name = "ClosePayPeriodToolStripMenuItem"
        Me.ClosePayPeriodToolStripMenuItem.Size = New System.Drawing.Size(207, 22)
        Me.ClosePayPeriodToolStripMenuItem.Text = "Close Pay Period"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(204, 6)
        '
        'SecondPaymentToolStripMenuItem
        '
        Me.SecondPaymentToolStripMenuItem.Name = "SecondPaymentToolStripMenuItem"
        Me.SecondPaymentToolStripMenuItem.Size = New System.Drawing.Size(207, 22)
        Me.SecondPaymentToolStripMenuItem.Text = "&Second Payment..."
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(204, 6)
        '
        'EmployeeMaintenanceToolStripMenuItem
        '
        Me.EmployeeMaintenanceToolStripMenuItem.Name = "EmployeeMaintenanceToolStripMenuItem"
        Me.EmployeeMaintenanceToolStripMenuItem.Size = New System.Drawing.Size(207, 22)
        Me.EmployeeMaintenanceToolStripMenuItem.Text = "Employee Maintenance..."
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(204, 6)
        '
        'DeleteEmployeeToolStripMenuItem
        '
        Me.DeleteEmployeeToolStripMenuItem.Name = "DeleteEmployeeToolStripMenuItem"
        Me.DeleteEmployeeToolStripMenuItem.Size = New System.Drawing.Size(207, 22)
        Me.DeleteEmployeeToolStripMenuItem.Text = "Delete Employee"
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        Me.ToolStripMenuItem4.Size = New System.Drawing.Size(204, 6)
        '
        'EmployeePrintToolStripMenuItem
        '
        Me.EmployeePrintToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CalculationAuditReportToolStripMenuItem, Me.EmployeeRecordCardToolStripMenuItem, Me.EmployeeNotesToolStripMenuItem, Me.SubcontractorDetailsToolStripMenuItem, Me.ToolStripMenuItem5, Me.PayslipsToolStripMenuItem, Me.PayrollLabels635X381mmX21ToolStripMenuItem, Me.PayrollLabels635X466mmX18ToolStripMenuItem, Me.ToolStripMenuItem6, Me.P11DeductionSheetNICToolStripMenuItem, Me.P11DeductionSheetTaxToolStripMenuItem, Me.P11DeductionSheetComboToolStripMenuItem, Me.P45PlainPaperToolStripMenuItem, Me.P451LeaversCertificateToolStripMenuItem, Me.P453StarterToolStripMenuItem, Me.P46DeclarationToolStripMenuItem, Me.ToolStripMenuItem7, Me.P60CertificatesToolStripMenuItem, Me.P60HandsealToolStripMenuItem, Me.P60PressureSealToolStripMenuItem, Me.ElectronicP60ToolStripMenuItem1})
        Me.EmployeePrintToolStripMenuItem.Name = "EmployeePrintToolStripMenuItem"
        Me.EmployeePrintToolStripMenuItem.Size = New System.Drawing.Size(207, 22)
        Me.EmployeePrintToolStripMenuItem.Text = "Employee Print"
        '
        'CalculationAuditReportToolStripMenuItem
        '
        Me.CalculationAuditReportToolStripMenuItem.Name = "CalculationAuditReportToolStripMenuItem"
        Me.CalculationAuditReportToolStripMenuItem.Size = New System.Drawing.Size(247, 22)
        Me.CalculationAuditReportToolStripMenuItem.Text = "Calculation Audit Report"
        '
        'EmployeeRecordCardToolStripMenuItem
        '
        Me.EmployeeRecordCardToolStripMenuItem.Name = "EmployeeRecordCardToolStripMenuItem"
        Me.EmployeeRecordCardToolStripMenuItem.Size = New System.Drawing.Size(247, 22)
        Me.EmployeeRecordCardToolStripMenuItem.Text = "Employee Record Card"
        '
        'EmployeeNotesToolStripMenuItem
        '
        Me.EmployeeNotesToolStripMenuItem.Name = "EmployeeNotesToolStripMenuItem"
        Me.EmployeeNotesToolStripMenuItem.Size = New System.Drawing.Size(247, 22)
        Me.EmployeeNotesToolStripMenuItem.Text = "Employee Notes"
        '
        'SubcontractorDetailsToolStripMenuItem
        '
        Me.SubcontractorDetailsToolStripMenuItem.Name = "SubcontractorDetailsToolStripMenuItem"
        Me.SubcontractorDetailsToolStripMenuItem.Size = New System.Drawing.Size(247, 22)
        Me.SubcontractorDetailsToolStripMenuItem.Text = "&Subcontractor Details"
        '
        'ToolStripMenuItem5
        '
        Me.ToolStripMenuItem5.Name = "ToolStripMenuItem5"
        Me.ToolStripMenuItem5.Size = New System.Drawing.Size(244, 6)
        '
        'PayslipsToolStripMenuItem
        '
        Me.PayslipsToolStripMenuItem.Name = "PayslipsToolStripMenuItem"
        Me.PayslipsToolStripMenuItem.Size = New System.Drawing.Size(247, 22)
        Me.PayslipsToolStripMenuItem.Text = "Payslips"
        '
        'PayrollLabels635X381mmX21ToolStripMenuItem
        '
        Me.PayrollLabels635X381mmX21ToolStripMenuItem.Name = "PayrollLabels635X381mmX21ToolStripMenuItem"
        Me.PayrollLabels635X381mmX21ToolStripMenuItem.Size = New System.Drawing.Size(247, 22)
        Me.PayrollLabels635X381mmX21ToolStripMenuItem.Text = "Payroll &Labels 63.5 x 38.1mm x 21"
        '
        'PayrollLabels635X466mmX18ToolStripMenuItem
        '
        Me.PayrollLabels635X466mmX18ToolStripMenuItem.Name = "PayrollLabels635X466mmX18ToolStripMenuItem"
        Me.PayrollLabels635X466mmX18ToolStripMenuItem.Size = New System.Drawing.Size(247, 22)
        Me.PayrollLabels635X466mmX18ToolStripMenuItem.Text = "Payroll &Labels 63.5 x 46.6mm x 18"
        '
        'ToolStripMenuItem6
        '
        Me.ToolStripMenuItem6.Name = "ToolStripMenuItem6"
        Me.ToolStripMenuItem6.Size = New System.Drawing.Size(244, 6)
        '
        'P11DeductionSheetNICToolStripMenuItem
        '
        Me.P11DeductionSheetNICToolStripMenuItem.Name = "P11DeductionSheetNICToolStripMenuItem"
        Me.P11DeductionSheetNICToolStripMenuItem.Size = New System.Drawing.Size(247, 22)
        Me.P11DeductionSheetNICToolStripMenuItem.Text = "P11 Deduction Sheet (NIC)"
        '
        'P11DeductionSheetTaxToolStripMenuItem
        '
        Me.P11DeductionSheetTaxToolStripMenuItem.Name = "P11DeductionSheetTaxToolStripMenuItem"
        Me.P11DeductionSheetTaxToolStripMenuItem.Size = New System.Drawing.Size(247, 22)
        Me.P11DeductionSheetTaxToolStripMenuItem.Text = "P11 Deduction Sheet (Tax)"
        '
        'P11DeductionSheetComboToolStripMenuItem
        '
        Me.P11DeductionSheetComboToolStripMenuItem.Name = "P11DeductionSheetComboToolStripMenuItem"
        Me.P11DeductionSheetComboToolStripMenuItem.Size = New System.Drawing.Size(247, 22)
        Me.P11DeductionSheetComboToolStripMenuItem.Text = "P11 Deduction Sheet (Combo)"
        '
        'P45PlainPaperToolStripMenuItem
        '
        Me.P45PlainPaperToolStripMenuItem.Name = "P45PlainPaperToolStripMenuItem"
        Me.P45PlainPaperToolStripMenuItem.Size = New System.Drawing.Size(247, 22)
        Me.P45PlainPaperToolStripMenuItem.Text = "P45 Plain Paper"
        '
        'P451LeaversCertificateToolStripMenuItem
        '
        Me.P451LeaversCertificateToolStripMenuItem.Name = "P451LeaversCertificateToolStripMenuItem"
        Me.P451LeaversCertificateToolStripMenuItem.Size = New System.Drawing.Size(247, 22)
        Me.P451LeaversCertificateToolStripMenuItem.Text = "P45(1) Leavers Certificate"
        '
        'P453StarterToolStripMenuItem
        '
        Me.P453StarterToolStripMenuItem.Name = "P453StarterToolStripMenuItem"
        Me.P453StarterToolStripMenuItem.Size = New System.Drawing.Size(247, 22)
        Me.P453StarterToolStripMenuItem.Text = "P45(3) &Starter"
        '
        'P46DeclarationToolStripMenuItem
        '
        Me.P46DeclarationToolStripMenuItem.Name = "P46DeclarationToolStripMenuItem"
        Me.P46DeclarationToolStripMenuItem.Size = New System.Drawing.Size(247, 22)
        Me.P46DeclarationToolStripMenuItem.Text = "P46 &Declaration"
        '
        'ToolStripMenuItem7
        '
        Me.ToolStripMenuItem7.Name = "ToolStripMenuItem7"
        Me.ToolStripMenuItem7.Size = New System.Drawing.Size(244, 6)
        '
        'P60CertificatesToolStripMenuItem
        '
        Me.P60CertificatesToolStripMenuItem.Name = "P60CertificatesToolStripMenuItem"
    End Sub


End Class
