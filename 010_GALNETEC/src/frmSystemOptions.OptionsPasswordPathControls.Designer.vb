Partial Class frmSystemOptions
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
    Public WithEvents chkThreePartP45 As System.Windows.Forms.CheckBox
    Public WithEvents chkNoParallelRun As CheckBox
    Public WithEvents chkCompRef As CheckBox
    Public WithEvents chkLeaveClosed As CheckBox
    Public WithEvents chkNoFBIDelay As CheckBox
    Public WithEvents chkPasswordEmployeePayslips As CheckBox
    Public WithEvents chkCompress As CheckBox
    Public WithEvents chkAutoAllocateFunding As CheckBox
    Public WithEvents chkAutoAdjustForStatutoryFunding As CheckBox
    Public WithEvents chkDoNotAdjust As CheckBox
    Public WithEvents chkHourlyNetCalc As CheckBox
    Public WithEvents chkPasswordGlobalIRRem As CheckBox
    Public WithEvents chkUseBureauEmailMessage As CheckBox
    Public WithEvents chkWindDefPrinter As CheckBox
    Public WithEvents fraPasswordPolicy As GroupBox
    Public WithEvents lblMinimumPasswordLength As Label
    Public WithEvents chkEnforcePasswordPolicy As CheckBox
    Public WithEvents chkChangePaswordEvery30Days As CheckBox
    Public WithEvents grpReportsFileNameAndPath As GroupBox
    Public WithEvents cmdBrowseP32 As Button
    Public WithEvents cmdBrowseEP45 As Button
    Public WithEvents cmdBrowseEP60 As Button
    Public WithEvents cmdBrowse As Button
    Public WithEvents Label8 As Label
    Public WithEvents Label7 As Label
    Public WithEvents Label3 As Label
    Public WithEvents Label6 As Label
#End Region

End Class
