Partial Class frmMDI
    Inherits System.Windows.Forms.Form

    Friend WithEvents mnuEmployeeDetailsPortal_P60 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuPopUpPortal As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuPopUpPortal_PayPeriodSync As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuPopUpPortal_Payslips As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuPopUpPortal_P45 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuPopUpPortal_YearEndSync As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuPopUpPortal_P60 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuPopUpPortalSeparator As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents RecallReportsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRecallPayslips As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RecallReportsToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PayslipsToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SynchronisationRecoveryToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ForcePushToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EmailP45ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuPensionSubmission As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CompanyP45sVersion2ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CompanyP60sVersion2ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CompanySynchronisationVersion2ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CompanyPayslipsVersion2ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RecallP60sVersion2ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuPortal As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PortalSettingsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SynchroniseCompanyToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DocumentToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PayPeriodSynchroniseToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents YearEndSynchroniseToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GlobalToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem16 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ClearPortalLockToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PayslipsToolStripMenuItem3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents P45sToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RecallReportsToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PayslipsToolStripMenuItem4 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents P60sToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents P45sToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RecallReportsToolStripMenuItem3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents P60sToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RecallPayslipsVersion2ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RecallP60ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EmployeeP60RecallToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RecallP45ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PayPeriodSynchroniseToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuGlobalPayslipsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
End Class
