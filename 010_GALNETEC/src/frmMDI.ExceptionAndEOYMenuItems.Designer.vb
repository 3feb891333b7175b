Partial Class frmMDI
    Inherits System.Windows.Forms.Form

    Friend WithEvents ExportPayrollJournalsToMBSToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExportJournalsToSage50AccountsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AutoEnrolmentHistoryToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HMRCPaymentsExportToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UserOptionsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SetHMRCPaymentFrequencyToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFBIGlobalRTIQuerySubmissionStatus As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuHMRCPayrollIDToStaffNumber As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem13 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuReportsRTISubmissions As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuReportRTIEPSSubmissions As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAdminEPSPayrollStatusReport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EmployeeNVRStatusToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuProException As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuProTaxCodeException As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _mnuGlobalExceptionReports_2 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _mnuGlobalExceptionReports_3 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _mnuGlobalExceptionReports_4 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _mnuGlobalExceptionReports_5 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAdminEmailMessageMaintenance As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FPSSubmissionsDueToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EOYDeclarationsToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EOYDeclarationsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EOYDeclarationsToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EarlierYearUpdateToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EYUTotalsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents IrregularPaymentToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CompanyImportFromFPSXMLToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CompanyImportFromFPSXMLToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CreatedLiabilitySpreadsheetFromFPSToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ResubmitFPSToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents SetEmploymentAllowanceToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BeneficiaryMaintenanceToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuGlobalReportStatutoryPaymentsSummary As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SetOldPayrollIDFlagToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

End Class
