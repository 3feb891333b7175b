' Turns the rows of a configuration recordset into a collection of configuration objects, one
' object per row. Each column is read by name, and any NULL is replaced with a fixed default. The
' only function here walks the recordset from its first row to EOF and fills the object that
' col.Add returns. It hands the finished collection back through its ByRef argument and reports
' through its return value whether it walked any rows. Its handler lets a missing column pass and
' re-raises every other error. Option Strict Off lets the untyped Field values go into typed
' properties without explicit casts.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports GALNETECDA
Imports GalneRen


Partial Public Class clsQTACBL

    ''' <summary>
    ''' Returns True when it walked the recordset and False when the recordset was already at BOF.
    ''' In both cases rcol is replaced by a freshly built collection, which is empty in the False
    ''' case, so the caller's previous collection is never added to. rst is read in place and is
    ''' left at EOF after a successful walk. If any error other than a missing column occurs, it is
    ''' raised to the caller before rcol is assigned, so rcol keeps whatever the caller passed in.
    ''' </summary>
    Private Function CopyRstToCollForConfiguration(ByRef rst As ADODB.Recordset, ByRef rcol As clsConfigurations) As Boolean
        ' Unstructured handling covers every line below, including each per-field read inside the
        ' loop, so a failure in any one of them jumps to ProcError.
        On Error GoTo ProcError

        ' Starts False, so only a completed walk of the rows turns it True.
        Dim rtn As Boolean = False

        ' A new collection is built on every call rather than filling the caller's rcol, so the
        ' result never mixes with rows from an earlier call.
        Dim col As clsConfigurations = New clsConfigurations()
        Dim item As clsConfiguration = New clsConfiguration()

        With rst
            ' ADO sets both BOF and EOF for an empty recordset, so an empty result goes to the
            ' False branch without the cursor being touched. A recordset whose cursor already sits
            ' before its first row takes that branch as well.
            If .BOF = False Then
                ' Rewinds to the first row, so no rows are skipped when the caller has already
                ' moved the cursor, for example by reading to EOF.
                .MoveFirst()
                ' One iteration per row; the MoveNext at the bottom of the body is what moves the
                ' cursor toward EOF.
                Do While Not .EOF
                    ' Each row gets its own object from col.Add, and every block below writes into
                    ' that object. The blocks can therefore run in any order, as long as each
                    ' reads its own column by name.
                    item = col.Add("")
                    ' Every column follows the same pattern: IsDBNull picks a fixed default for
                    ' NULL, and otherwise the raw Value is assigned. Long columns such as keys,
                    ' enums and counts fall back to -1. For example, a NULL lngPKConfiguration
                    ' gives PKConfiguration = -1 and a stored 7 gives 7. After the copy, a NULL
                    ' and a stored -1 look the same to callers.
                    If (IsDBNull(.Fields("lngPKConfiguration").Value) = True) Then
                        item.PKConfiguration = -1
                    Else
                        ' Value comes back as Object, and Option Strict Off converts it to the
                        ' property's type at run time. A value that cannot convert raises an error
                        ' that is not 3265, so ProcError re-raises it.
                        item.PKConfiguration = .Fields("lngPKConfiguration").Value
                    End If
                    If (IsDBNull(.Fields("lngFKVariant").Value) = True) Then
                        item.FKVariant = -1
                    Else
                        item.FKVariant = .Fields("lngFKVariant").Value
                    End If
                    ' Date columns fall back to 1 January 1800 rather than Nothing, so
                    ' DateLastArchived and the other dates always hold a real date that can be
                    ' compared against that marker.
                    If (IsDBNull(.Fields("dtmDateLastArchived").Value) = True) Then
                        item.DateLastArchived = #1/1/1800#
                    Else
                        item.DateLastArchived = .Fields("dtmDateLastArchived").Value
                    End If
                    If (IsDBNull(.Fields("lngMigrationMode").Value) = True) Then
                        item.MigrationMode = -1
                    Else
                        item.MigrationMode = .Fields("lngMigrationMode").Value
                    End If
                    ' Text columns fall back to an empty string, so a String property never
                    ' receives DBNull.
                    If (IsDBNull(.Fields("strVersion").Value) = True) Then
                        item.Version = ""
                    Else
                        item.Version = .Fields("strVersion").Value
                    End If
                    If (IsDBNull(.Fields("lngReportTimeDelay").Value) = True) Then
                        item.ReportTimeDelay = -1
                    Else
                        item.ReportTimeDelay = .Fields("lngReportTimeDelay").Value
                    End If
                    If (IsDBNull(.Fields("dtmDemoEndDate").Value) = True) Then
                        item.DemoEndDate = #1/1/1800#
                    Else
                        item.DemoEndDate = .Fields("dtmDemoEndDate").Value
                    End If
                    ' Flag columns fall back to False, so a NULL blnDeveloper reads the same as a
                    ' stored false.
                    If (IsDBNull(.Fields("blnDeveloper").Value) = True) Then
                        item.Developer = False
                    Else
                        item.Developer = .Fields("blnDeveloper").Value
                    End If
                    If (IsDBNull(.Fields("blnSuppressOrderMessage").Value) = True) Then
                        item.SuppressOrderMessage = False
                    Else
                        item.SuppressOrderMessage = .Fields("blnSuppressOrderMessage").Value
                    End If
                    If (IsDBNull(.Fields("blnSuppressEOYMessage").Value) = True) Then
                        item.SuppressEOYMessage = False
                    Else
                        item.SuppressEOYMessage = .Fields("blnSuppressEOYMessage").Value
                    End If
                    If (IsDBNull(.Fields("blnRenretroCouncil").Value) = True) Then
                        item.RenretroCouncil = False
                    Else
                        item.RenretroCouncil = .Fields("blnRenretroCouncil").Value
                    End If
                    If (IsDBNull(.Fields("blnClientCodeSet").Value) = True) Then
                        item.ClientCodeSet = False
                    Else
                        item.ClientCodeSet = .Fields("blnClientCodeSet").Value
                    End If
                    If (IsDBNull(.Fields("lngSelectNumberofCompanies").Value) = True) Then
                        item.SelectNumberofCompanies = -1
                    Else
                        item.SelectNumberofCompanies = .Fields("lngSelectNumberofCompanies").Value
                    End If
                    If (IsDBNull(.Fields("lngCompanyIndex").Value) = True) Then
                        item.CompanyIndex = -1
                    Else
                        item.CompanyIndex = .Fields("lngCompanyIndex").Value
                    End If
                    If (IsDBNull(.Fields("blnUseSystemDate").Value) = True) Then
                        item.UseSystemDate = False
                    Else
                        item.UseSystemDate = .Fields("blnUseSystemDate").Value
                    End If
                    If (IsDBNull(.Fields("blnReportInitialise").Value) = True) Then
                        item.ReportInitialise = False
                    Else
                        item.ReportInitialise = .Fields("blnReportInitialise").Value
                    End If
                    If (IsDBNull(.Fields("blnSearchAllCompaniesForEmployee").Value) = True) Then
                        item.SearchAllCompaniesForEmployee = False
                    Else
                        item.SearchAllCompaniesForEmployee = .Fields("blnSearchAllCompaniesForEmployee").Value
                    End If
                    If (IsDBNull(.Fields("blnEmploymentAgencyBilling").Value) = True) Then
                        item.EmploymentAgencyBilling = False
                    Else
                        item.EmploymentAgencyBilling = .Fields("blnEmploymentAgencyBilling").Value
                    End If
                    If (IsDBNull(.Fields("blnUmbrellaCompany").Value) = True) Then
                        item.UmbrellaCompany = False
                    Else
                        item.UmbrellaCompany = .Fields("blnUmbrellaCompany").Value
                    End If
                    ' Double columns fall back to 0# rather than -1. For example, a NULL
                    ' dblP6HighWaterMark and a stored 0 both give P6HighWaterMark = 0.
                    If (IsDBNull(.Fields("dblP6HighWaterMark").Value) = True) Then
                        item.P6HighWaterMark = 0#
                    Else
                        item.P6HighWaterMark = .Fields("dblP6HighWaterMark").Value
                    End If
                    If (IsDBNull(.Fields("dblP9HighWaterMark").Value) = True) Then
                        item.P9HighWaterMark = 0#
                    Else
                        item.P9HighWaterMark = .Fields("dblP9HighWaterMark").Value
                    End If
                    If (IsDBNull(.Fields("dblSl1HighWaterMark").Value) = True) Then
                        item.Sl1HighWaterMark = 0#
                    Else
                        item.Sl1HighWaterMark = .Fields("dblSl1HighWaterMark").Value
                    End If
                    If (IsDBNull(.Fields("dblSl2HighWaterMark").Value) = True) Then
                        item.Sl2HighWaterMark = 0#
                    Else
                        item.Sl2HighWaterMark = .Fields("dblSl2HighWaterMark").Value
                    End If
                    If (IsDBNull(.Fields("dblRemHighWaterMark").Value) = True) Then
                        item.RemHighWaterMark = 0#
                    Else
                        item.RemHighWaterMark = .Fields("dblRemHighWaterMark").Value
                    End If
                    If (IsDBNull(.Fields("dblNotHighWaterMark").Value) = True) Then
                        item.NotHighWaterMark = 0#
                    Else
                        item.NotHighWaterMark = .Fields("dblNotHighWaterMark").Value
                    End If
                    ' VersionReminder shares the 1 January 1800 marker with the other dtm columns,
                    ' so an unset reminder reads as that date.
                    If (IsDBNull(.Fields("dtmVersionReminder").Value) = True) Then
                        item.VersionReminder = #1/1/1800#
                    Else
                        item.VersionReminder = .Fields("dtmVersionReminder").Value
                    End If
                    If (IsDBNull(.Fields("strLatestDownloadedVersion").Value) = True) Then
                        item.LatestDownloadedVersion = ""
                    Else
                        item.LatestDownloadedVersion = .Fields("strLatestDownloadedVersion").Value
                    End If
                    If (IsDBNull(.Fields("strPdfPayslipFilePath").Value) = True) Then
                        item.PdfPayslipFilePath = ""
                    Else
                        item.PdfPayslipFilePath = .Fields("strPdfPayslipFilePath").Value
                    End If
                    If (IsDBNull(.Fields("blnWinDefPrinter").Value) = True) Then
                        item.WinDefPrinter = False
                    Else
                        item.WinDefPrinter = .Fields("blnWinDefPrinter").Value
                    End If
                    If (IsDBNull(.Fields("strMAMUTServerName").Value) = True) Then
                        item.MAMUTServerName = ""
                    Else
                        item.MAMUTServerName = .Fields("strMAMUTServerName").Value
                    End If
                    If (IsDBNull(.Fields("strMAMUTInstanceName").Value) = True) Then
                        item.MAMUTInstanceName = ""
                    Else
                        item.MAMUTInstanceName = .Fields("strMAMUTInstanceName").Value
                    End If
                    If (IsDBNull(.Fields("lngMAMUTSystemDatabaseID").Value) = True) Then
                        item.MAMUTSystemDatabaseID = -1
                    Else
                        item.MAMUTSystemDatabaseID = .Fields("lngMAMUTSystemDatabaseID").Value
                    End If
                    If (IsDBNull(.Fields("strMAMUTIniLocation").Value) = True) Then
                        item.MAMUTIniLocation = ""
                    Else
                        item.MAMUTIniLocation = .Fields("strMAMUTIniLocation").Value
                    End If
                    If (IsDBNull(.Fields("strUserName").Value) = True) Then
                        item.UserName = ""
                    Else
                        item.UserName = .Fields("strUserName").Value
                    End If
                    If (IsDBNull(.Fields("strPassword").Value) = True) Then
                        item.Password = ""
                    Else
                        item.Password = .Fields("strPassword").Value
                    End If
                    If (IsDBNull(.Fields("strDomain").Value) = True) Then
                        item.Domain = ""
                    Else
                        item.Domain = .Fields("strDomain").Value
                    End If
                    If (IsDBNull(.Fields("strIPAddress").Value) = True) Then
                        item.IPAddress = ""
                    Else
                        item.IPAddress = .Fields("strIPAddress").Value
                    End If
                    If (IsDBNull(.Fields("blnThreePartP45Stat").Value) = True) Then
                        item.ThreePartP45Stat = False
                    Else
                        item.ThreePartP45Stat = .Fields("blnThreePartP45Stat").Value
                    End If
                    If (IsDBNull(.Fields("blnSQLBackupUsed").Value) = True) Then
                        item.SQLBackupUsed = False
                    Else
                        item.SQLBackupUsed = .Fields("blnSQLBackupUsed").Value
                    End If
                    If (IsDBNull(.Fields("blnShowCompanyRef").Value) = True) Then
                        item.ShowCompanyRef = False
                    Else
                        item.ShowCompanyRef = .Fields("blnShowCompanyRef").Value
                    End If
                    If (IsDBNull(.Fields("blnNoParallelRun").Value) = True) Then
                        item.NoParallelRun = False
                    Else
                        item.NoParallelRun = .Fields("blnNoParallelRun").Value
                    End If
                    If (IsDBNull(.Fields("blnCompRefInCompCbo").Value) = True) Then
                        item.CompRefInCompCbo = False
                    Else
                        item.CompRefInCompCbo = .Fields("blnCompRefInCompCbo").Value
                    End If
                    If (IsDBNull(.Fields("blnLeaveClosed").Value) = True) Then
                        item.LeaveClosed = False
                    Else
                        item.LeaveClosed = .Fields("blnLeaveClosed").Value
                    End If
                    If (IsDBNull(.Fields("strCMECExportPath").Value) = True) Then
                        item.CMECExportPath = ""
                    Else
                        item.CMECExportPath = .Fields("strCMECExportPath").Value
                    End If
                    If (IsDBNull(.Fields("blnDisableLoginCount").Value) = True) Then
                        item.DisableLoginCount = False
                    Else
                        item.DisableLoginCount = .Fields("blnDisableLoginCount").Value
                    End If
                    If (IsDBNull(.Fields("blnFBINoDelay").Value) = True) Then
                        item.FBINoDelay = False
                    Else
                        item.FBINoDelay = .Fields("blnFBINoDelay").Value
                    End If
                    If (IsDBNull(.Fields("strPayslipEmailSubject").Value) = True) Then
                        item.PayslipEmailSubject = ""
                    Else
                        item.PayslipEmailSubject = .Fields("strPayslipEmailSubject").Value
                    End If
                    If (IsDBNull(.Fields("blnPasswordEmployeePayslips").Value) = True) Then
                        item.PasswordEmployeePayslips = False
                    Else
                        item.PasswordEmployeePayslips = .Fields("blnPasswordEmployeePayslips").Value
                    End If
                    If (IsDBNull(.Fields("blnRTIEnabled").Value) = True) Then
                        item.RTIEnabled = False
                    Else
                        item.RTIEnabled = .Fields("blnRTIEnabled").Value
                    End If
                    If (IsDBNull(.Fields("blnRTICompression").Value) = True) Then
                        item.RTICompression = False
                    Else
                        item.RTICompression = .Fields("blnRTICompression").Value
                    End If
                    If (IsDBNull(.Fields("strEP60FolderPath").Value) = True) Then
                        item.EP60FolderPath = ""
                    Else
                        item.EP60FolderPath = .Fields("strEP60FolderPath").Value
                    End If
                    If (IsDBNull(.Fields("blnAutoAllocateFunding").Value) = True) Then
                        item.AutoAllocateFunding = False
                    Else
                        item.AutoAllocateFunding = .Fields("blnAutoAllocateFunding").Value
                    End If
                    If (IsDBNull(.Fields("blnAutoAdjustForStatutoryFunding").Value) = True) Then
                        item.AutoAdjustForStatutoryFunding = False
                    Else
                        item.AutoAdjustForStatutoryFunding = .Fields("blnAutoAdjustForStatutoryFunding").Value
                    End If
                    If (IsDBNull(.Fields("dtmRTIQuerySubmissionsDate").Value) = True) Then
                        item.RTIQuerySubmissionsDate = #1/1/1800#
                    Else
                        item.RTIQuerySubmissionsDate = .Fields("dtmRTIQuerySubmissionsDate").Value
                    End If
                    If (IsDBNull(.Fields("blnDoNotAdjustEffectiveDates").Value) = True) Then
                        item.DoNotAdjustEffectiveDates = False
                    Else
                        item.DoNotAdjustEffectiveDates = .Fields("blnDoNotAdjustEffectiveDates").Value
                    End If
                    If (IsDBNull(.Fields("strSageJournalPath").Value) = True) Then
                        item.SageJournalPath = ""
                    Else
                        item.SageJournalPath = .Fields("strSageJournalPath").Value
                    End If
                    If (IsDBNull(.Fields("blnPayrollLiteDemo").Value) = True) Then
                        item.PayrollLiteDemo = False
                    Else
                        item.PayrollLiteDemo = .Fields("blnPayrollLiteDemo").Value
                    End If
                    If (IsDBNull(.Fields("blnHourlyNetCalculations").Value) = True) Then
                        item.HourlyNetCalculations = False
                    Else
                        item.HourlyNetCalculations = .Fields("blnHourlyNetCalculations").Value
                    End If
                    If (IsDBNull(.Fields("strServer").Value) = True) Then
                        item.Server = ""
                    Else
                        item.Server = .Fields("strServer").Value
                    End If
                    ' The port follows the long pattern, so a NULL port becomes -1.
                    If (IsDBNull(.Fields("lngPortNumber").Value) = True) Then
                        item.PortNumber = -1
                    Else
                        item.PortNumber = .Fields("lngPortNumber").Value
                    End If
                    ' The flag is only a snapshot of the stored value at read time; this function
                    ' neither sets nor clears it.
                    If (IsDBNull(.Fields("blnSubmissionInProgress").Value) = True) Then
                        item.SubmissionInProgress = False
                    Else
                        item.SubmissionInProgress = .Fields("blnSubmissionInProgress").Value
                    End If
                    ' A row with no submitter recorded gives -1, the same marker as the other
                    ' keys.
                    If (IsDBNull(.Fields("lngFKUserOfSubmitter").Value) = True) Then
                        item.FKUserOfSubmitter = -1
                    Else
                        item.FKUserOfSubmitter = .Fields("lngFKUserOfSubmitter").Value
                    End If
                    If (IsDBNull(.Fields("strEPayslipFolderPath").Value) = True) Then
                        item.EPayslipFolderPath = ""
                    Else
                        item.EPayslipFolderPath = .Fields("strEPayslipFolderPath").Value
                    End If
                    If (IsDBNull(.Fields("strEP45FolderPath").Value) = True) Then
                        item.EP45FolderPath = ""
                    Else
                        item.EP45FolderPath = .Fields("strEP45FolderPath").Value
                    End If
                    If (IsDBNull(.Fields("strP32FolderPath").Value) = True) Then
                        item.P32FolderPath = ""
                    Else
                        item.P32FolderPath = .Fields("strP32FolderPath").Value
                    End If
                    If (IsDBNull(.Fields("strEP60EmailSubject").Value) = True) Then
                        item.EP60EmailSubject = ""
                    Else
                        item.EP60EmailSubject = .Fields("strEP60EmailSubject").Value
                    End If
                    If (IsDBNull(.Fields("strEP45EmailSubject").Value) = True) Then
                        item.EP45EmailSubject = ""
                    Else
                        item.EP45EmailSubject = .Fields("strEP45EmailSubject").Value
                    End If
                    If (IsDBNull(.Fields("strP32EmailSubject").Value) = True) Then
                        item.P32EmailSubject = ""
                    Else
                        item.P32EmailSubject = .Fields("strP32EmailSubject").Value
                    End If

                    ' Enum-like columns such as lngCustomerTypeEnum are copied as their numeric
                    ' value, with -1 marking NULL. Code that turns CustomerTypeEnum back into an
                    ' enum member therefore has to allow for -1.
                    If (IsDBNull(.Fields("lngCustomerTypeEnum").Value) = True) Then
                        item.CustomerTypeEnum = -1
                    Else
                        item.CustomerTypeEnum = .Fields("lngCustomerTypeEnum").Value
                    End If

                    If (IsDBNull(.Fields("blnPasswordP32Reports").Value) = True) Then
                        item.PasswordP32Reports = False
                    Else
                        item.PasswordP32Reports = .Fields("blnPasswordP32Reports").Value
                    End If
                    If (IsDBNull(.Fields("strMigrationPath").Value) = True) Then
                        item.MigrationPath = ""
                    Else
                        item.MigrationPath = .Fields("strMigrationPath").Value
                    End If

                    If (IsDBNull(.Fields("blnTaxBillInProgress").Value) = True) Then
                        item.TaxBillInProgress = False
                    Else
                        item.TaxBillInProgress = .Fields("blnTaxBillInProgress").Value
                    End If


                    If (IsDBNull(.Fields("lngEnumFeatureSet").Value) = True) Then
                        item.EnumFeatureSet = -1
                    Else
                        item.EnumFeatureSet = .Fields("lngEnumFeatureSet").Value
                    End If

                    If (IsDBNull(.Fields("blnIncludeEOYDeclarations").Value) = True) Then
                        item.IncludeEOYDeclarations = False
                    Else
                        item.IncludeEOYDeclarations = .Fields("blnIncludeEOYDeclarations").Value
                    End If

                    If (IsDBNull(.Fields("blnUseBureauEmailMessage").Value) = True) Then
                        item.UseBureauEmailMessage = False
                    Else
                        item.UseBureauEmailMessage = .Fields("blnUseBureauEmailMessage").Value
                    End If


                    ' The start and end values are read independently, and nothing here checks
                    ' them against each other, so either one can be -1 on its own.
                    If (IsDBNull(.Fields("lngSSRSStartWM").Value) = True) Then
                        item.SSRSStartWM = -1
                    Else
                        item.SSRSStartWM = .Fields("lngSSRSStartWM").Value
                    End If

                    If (IsDBNull(.Fields("lngSSRSEndWM").Value) = True) Then
                        item.SSRSEndWM = -1
                    Else
                        item.SSRSEndWM = .Fields("lngSSRSEndWM").Value
                    End If

                    If (IsDBNull(.Fields("lngenmUIStyle").Value) = True) Then
                        item.enmUIStyle = -1
                    Else
                        item.enmUIStyle = .Fields("lngenmUIStyle").Value
                    End If
                    ' Each filename format column is copied as plain text, so a caller sees an
                    ' empty format whenever the column is NULL.
                    If (IsDBNull(.Fields("strEPayslipPDFFilenameFormat").Value) = True) Then
                        item.EPayslipPDFFilenameFormat = ""
                    Else
                        item.EPayslipPDFFilenameFormat = .Fields("strEPayslipPDFFilenameFormat").Value
                    End If


                    If (IsDBNull(.Fields("strEP45PDFFilenameFormat").Value) = True) Then
                        item.EP45PDFFilenameFormat = ""
                    Else
                        item.EP45PDFFilenameFormat = .Fields("strEP45PDFFilenameFormat").Value
                    End If


                    If (IsDBNull(.Fields("strEP32PDFFilenameFormat").Value) = True) Then
                        item.EP32PDFFilenameFormat = ""
                    Else
                        item.EP32PDFFilenameFormat = .Fields("strEP32PDFFilenameFormat").Value
                    End If


                    If (IsDBNull(.Fields("strEP60PDFFilenameFormat").Value) = True) Then
                        item.EP60PDFFilenameFormat = ""
                    Else
                        item.EP60PDFFilenameFormat = .Fields("strEP60PDFFilenameFormat").Value
                    End If


                    If (IsDBNull(.Fields("strOtherReportsPDFFilenameFormat").Value) = True) Then
                        item.OtherReportsPDFFilenameFormat = ""
                    Else
                        item.OtherReportsPDFFilenameFormat = .Fields("strOtherReportsPDFFilenameFormat").Value
                    End If

                    If (IsDBNull(.Fields("lngenmInvoiceMigrationStatus").Value) = True) Then
                        item.enmInvoiceMigrationStatus = -1
                    Else
                        item.enmInvoiceMigrationStatus = .Fields("lngenmInvoiceMigrationStatus").Value
                    End If

                    If (IsDBNull(.Fields("dtmInvoiceMigrationDate").Value) = True) Then
                        item.InvoiceMigrationDate = #1/1/1800#
                    Else
                        item.InvoiceMigrationDate = .Fields("dtmInvoiceMigrationDate").Value
                    End If


                    If (IsDBNull(.Fields("lngenmPortalActivationStatus").Value) = True) Then
                        item.enmPortalActivationStatus = -1
                    Else
                        item.enmPortalActivationStatus = .Fields("lngenmPortalActivationStatus").Value
                    End If


                    ' This key to the previous year's configuration shares the -1 marker with
                    ' lngPKConfiguration, so a row with no previous year gives -1.
                    If (IsDBNull(.Fields("lngFKConfigurationPreviousYear").Value) = True) Then
                        item.FKConfigurationPreviousYear = -1
                    Else
                        item.FKConfigurationPreviousYear = .Fields("lngFKConfigurationPreviousYear").Value
                    End If

                    If (IsDBNull(.Fields("lngenmPasswordPolicy").Value) = True) Then
                        item.enmPasswordPolicy = -1
                    Else
                        item.enmPasswordPolicy = .Fields("lngenmPasswordPolicy").Value
                    End If

                    ' The minimum length is copied as a number, and a NULL column gives -1 rather
                    ' than 0.
                    If (IsDBNull(.Fields("lngMinimumPasswordLength").Value) = True) Then
                        item.MinimumPasswordLength = -1
                    Else
                        item.MinimumPasswordLength = .Fields("lngMinimumPasswordLength").Value
                    End If


                    If (IsDBNull(.Fields("lngenmPasswordChangeFrequency").Value) = True) Then
                        item.enmPasswordChangeFrequency = -1
                    Else
                        item.enmPasswordChangeFrequency = .Fields("lngenmPasswordChangeFrequency").Value
                    End If


                    If (IsDBNull(.Fields("lngenmAutomatedReportsExportFolderStructure").Value) = True) Then
                        item.enmAutomatedReportsExportFolderStructure = -1
                    Else
                        item.enmAutomatedReportsExportFolderStructure = .Fields("lngenmAutomatedReportsExportFolderStructure").Value
                    End If


                    If (IsDBNull(.Fields("strAutomatedReportsPDFFilePath").Value) = True) Then
                        item.AutomatedReportsPDFFilePath = ""
                    Else
                        item.AutomatedReportsPDFFilePath = .Fields("strAutomatedReportsPDFFilePath").Value
                    End If

                    ' This is the last column read for each row. A new column reaches the object
                    ' only if it gets its own block above MoveNext that follows the same NULL
                    ' pattern.
                    If (IsDBNull(.Fields("lngenmLockControls").Value) = True) Then
                        item.enmLockControls = -1
                    Else
                        item.enmLockControls = .Fields("lngenmLockControls").Value
                    End If


                    ' Advances the cursor; without this call the loop would rewrite the same row
                    ' forever. After the last row EOF becomes True and the loop ends.
                    .MoveNext()
                Loop

                ' Drops the loop's reference to the last row's object.
                item = Nothing
                ' Reached only after every row has been walked; a missing column resumed by the
                ' handler still arrives here.
                rtn = True
            Else
                ' BOF was True on entry, so no rows were read and col stays empty.
                rtn = False
            End If
        End With


        ' Runs after both branches, so on a normal return the caller always gets the new
        ' collection, whether empty or filled.
        rcol = col
        item = Nothing
        ' Setting the local col to Nothing does not clear rcol, which still refers to the same
        ' collection.
        col = Nothing

        ' True means the rows were walked; False means rcol is the empty new collection.
        CopyRstToCollForConfiguration = rtn

        ' Keeps a normal completion from falling into the error handler.
        Exit Function

ProcError:
        ' Finalerror refers to the same Err object, so changing its Source below changes the error
        ' that is raised.
        Dim Finalerror As VB.ErrObject = Err

        ' 3265 is ADO's error for a name not found in a collection; here it arises when the
        ' recordset lacks one of the columns read above.
        If VB.Err.Number = 3265 Then
            ' Resumes at the statement after the failing one, so a missing column does not stop
            ' the copy. The rest of the row and the remaining rows are still read, and the
            ' function can still return True.
            Resume Next
        End If

        ' Case-insensitive match: only errors whose Source is the application's own title are
        ' renamed, so errors from ADO or other components keep their own source.
        If UCase(Finalerror.Source) = UCase(My.Application.Info.Title) Then
            ' Tells the caller the class and function where the error arose.
            Finalerror.Source = "clsQTACBL.CopyRstToCollForConfiguration"
        End If
        ' Raises the error again with its original number and description. Control leaves the
        ' function here, so this call sets neither rcol nor the return value.
        Finalerror.Raise(Err.Number, Finalerror.Source, Err.Description)
        Finalerror = Nothing


        Exit Function

    End Function

End Class
