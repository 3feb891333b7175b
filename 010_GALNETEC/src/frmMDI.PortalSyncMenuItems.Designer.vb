Partial Class frmMDI
    Inherits System.Windows.Forms.Form

    Friend WithEvents mnuAvivaSubmitContributions As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAvivaRetrieveWorkerChanges As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EmailP60ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ImportFromFPSToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents mnuPayPeriodBenefitsInKindSummaryToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ApproveForPaymentToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCompanyEmailMessageManagement As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDatabaseEmailMessageManagement As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RetrieveResponsesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GenderPayGapToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator17 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator18 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ClearPortalLockToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator20 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator19 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuPayPeriodSynchronise As ToolStripMenuItem
    Friend WithEvents mnuPayPeriodSynchronisePayslips As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuPayPeriodSynchroniseP45s As ToolStripMenuItem
    Friend WithEvents mnuYearEndSynchronise As ToolStripMenuItem
    Friend WithEvents mnuYearEndSynchroniseP60s As ToolStripMenuItem
    Friend WithEvents MnuPayPeriodBenefitsInKindDetailToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AEUpliftExceptionReportToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents CompanyToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuGlobaReportsCompanyList As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuGlobaReportsEYUTotals As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuGlobaReportsIrregularPayment As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuGlobaReportsUpliftAEPercentages As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UpliftPercentagesForToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSyncTalmevikInternalFeatures As ToolStripMenuItem
    Friend WithEvents DownloadNewRecordsFromPortalToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ProcessUpdatesFromPortalToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents UploadRecordsPendingSynchronisationToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents SynchroniseCompanyToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents mnuSyncGlobal As ToolStripMenuItem
    Friend WithEvents SynchroniseAllToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents mnuDocumentUpload As ToolStripMenuItem
    Friend WithEvents btnTimer As Button
    Friend WithEvents EmployeeDetailsPortalSeparator As ToolStripSeparator
    Friend WithEvents mnuEmployeeDetailsPortalold As ToolStripMenuItem
    Friend WithEvents mnuEmployeeDetailsPortal_PayPeriodSyncold As ToolStripMenuItem
    Friend WithEvents mnuEmployeeDetailsPortal_Payslips As ToolStripMenuItem
    Friend WithEvents mnuEmployeeDetailsPortal_P45 As ToolStripMenuItem
    Friend WithEvents mnuEmployeeDetailsPortal_YearEndSyncold As ToolStripMenuItem
End Class
