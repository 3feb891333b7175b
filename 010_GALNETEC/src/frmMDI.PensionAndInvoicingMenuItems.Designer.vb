Partial Class frmMDI
    Inherits System.Windows.Forms.Form

    Friend WithEvents mnuAEPeoplesPensionMemAndConts As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRetrieveWorkerChangesPeoplesPension As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator10 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator11 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents GlobalToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NestSubmissionsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAEGlobalEnrolWorkers As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAEGlobalUpdateContributions As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExportsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuPeoplesPensionCSVExport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StandardLifeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ScottishWidowsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator12 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator

    Friend WithEvents mnuAutomatedReports As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAutomatedReportsConfigure As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAutomatedReportsProcess As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PastelMigrationToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator13 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuAutomatedReports2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAutomatedReports2_Configure As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAutomatedReports2_Process As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ManageDBAccountsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem15 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuBureauSetup As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _mnuCompany_22 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ManageBureauAccountLoginsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAESmartPension As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CreatePensionSchemeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SubmitMembersContributionsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RetrieveWorkerChangesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuInvoicing As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents InvoiceDashboardToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuBuildInvoice As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuConfigureCompanyInvoices As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAutoEnrolmentControlCentre As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator14 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents BackProcessCompanyToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuInvoicingRegularCharges As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparatorAEReenrolment As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuReportsAESelectReEnrolment As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAEHealthCheckToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripModern As System.Windows.Forms.ToolStrip
    Friend WithEvents btnStart As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnPayroll As System.Windows.Forms.ToolStripButton
End Class
