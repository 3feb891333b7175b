Partial Class frmMDI
    Inherits System.Windows.Forms.Form

    Public WithEvents mnuReports As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _mnuFBI_1 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _mnuFBI_2 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents _mnuFBI_3 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _mnuFBI_4 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _mnuFBI_5 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _mnuFBI_6 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _mnuFBI_7 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _mnuFBI_8 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents _mnuStatusReports_1 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _mnuStatusReports_2 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _mnuStatusReports_3 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _mnuStatusReports_4 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _mnuStatusReports_5 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _mnuStatusReports_6 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _mnuStatusReports_7 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _mnuStatusReports_8 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _mnuStatusReports_9 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _mnuStatusReports_10 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _mnuFBI_9 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _mnuFBI_10 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _mnuFBI_11 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _mnuFBI_12 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuAdminFBI As System.Windows.Forms.ToolStripMenuItem

    Public WithEvents mnuCalculatorCynetec As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuCalculatorQpay As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuCalculatorSeparator0 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuCalculatorReset As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuCalculatorSeparator1 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuCalculatorLoad As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuCalculatorAddsanddeds As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuCalculatorSeparator2 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuCalculatorOptionsTaxyear2010 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuCalculatorOptionsTaxyearSeparator0 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuCalculatorOptionsTaxyear2009 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuCalculatorOptionsTaxyear2008 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuCalculatorOptionsTaxyear2007 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuCalculatorOptionsTaxyear2006 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuCalculatorOptionsTaxyear2005 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuCalculatorOptionsTaxyear2004 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuCalculatorOptionsTaxyear As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuCalculatorOptionsPayfrequencyMonthly As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuCalculatorOptionsPayfrequencyWeekly As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuCalculatorOptionsPayfrequency2weekly As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuCalculatorOptionsPayfrequency4weekly As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuCalculatorOptionsPayfrequencyQuarterly As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuCalculatorOptionsPayfrequencyHalfYearly As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuCalculatorOptionsPayfrequencyAnnual As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuCalculatorOptionsPayfrequency As System.Windows.Forms.ToolStripMenuItem
End Class
