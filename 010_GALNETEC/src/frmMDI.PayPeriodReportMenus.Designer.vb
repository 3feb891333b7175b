Partial Class frmMDI
    Inherits System.Windows.Forms.Form

    Public WithEvents mnuReportsEmployeeSeperator As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuReportsEmployeeAbsenceByDate As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuReportsEmployeeAbsenceByType As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuReportsEmployee As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuReportsPayperiodPayslips As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuReportsPayperiodSeparator0 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuReportsPayperiodPayrolllabels38mm As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuReportsPayperiodPayrolllabels As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuReportsPayperiodSeparator1 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuReportsPayperiodRemittanceadviceEOYTotals As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuReportsPayperiodRemittanceadvicePrint As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuReportsPayperiodRemittanceadvicePAYIR As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuReportsPayperiodRemittanceadvice As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuReportsPayperiodSeparator2 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuReportsPayperiodPaymethodChequeList As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuReportsPayperiodPaymethodSeparator1 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuReportsPayperiodPaymethodGiros As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuReportsPayperiodPaymethodBankGiroList As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuReportsPayperiodPaymethodSeparator2 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuReportsPayperiodPaymethodAutopaylist As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuReportsPayperiodPaymethodAutomatedPaymentList As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuReportsPayperiodPaymethodAutopaySubmission As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuReportsPayperiodPaymethodBACSList As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuReportsPayperiodPaymethodBOBSList As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuReportsPayperiodPaymethodFaxpayList As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuReportsPayperiodPaymethodTelepayList As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuReportsPayperiodPaymethodPayflowlist As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuReportsPayperiodPaymethodSeparator3 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuReportsPayperiodPaymethodCoinAnalysis As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuReportsPayperiodPaymethodCashReceiptList As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuReportsPayperiodPaymethod As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuReportsPayperiodSeparator3 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuReportsPayperiodAddsanddeds As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuReportsPayperiodSummary As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuReportsPayperiodDeplocdiv As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuReportsPayperiodGLReport As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuReportsPayperiodPensionSummary As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuReportsPayperiodPensionDetails As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuReportsPayperiodPaymentSummary As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuReportsPayperiodSeparator4 As System.Windows.Forms.ToolStripSeparator
End Class
