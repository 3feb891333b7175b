' Binds one configuration record to an ADO command as an ordered list of typed input parameters,
' named after the fields of the CONFIGURATION table. The single function reads each property of
' the supplied configuration object in turn and appends one parameter for it, 92 in all, typed as
' integer, double, date, boolean or sized varchar. Any string property that is Nothing is first
' set to an empty string on the object itself. The order of the Append calls is the order of the
' command's parameters, so whatever the caller executes sees them in this sequence. Errors are
' re-raised to the caller with their source renamed to this method.
Option Strict Off
Option Explicit On

Imports ADODB
Imports ADODB.DataTypeEnum
Imports ADODB.ParameterDirectionEnum
Imports System.Math
Imports GALNETECDA
Imports GalneRen
Imports System.Security.Cryptography
Imports System.Data.SqlClient

Partial Public Class clsQTACBL

    '''*****************************************************************************************************************************************************************
    ''' <signature>
    ''' NAME:               AppendConfigurationQueryParams
    ''' </signature>
    ''' <summary>
    ''' Append Configuration query paramaters into the command
    ''' </summary>
    '''*****************************************************************************************************************************************************************
    Private Function AppendConfigurationQueryParams(ByRef rcmdTorteTec As ADODB.Command,
                                                    vobjConfiguration As clsConfiguration) As Boolean

        ' Any failure while creating or appending a parameter jumps to the handler at the end,
        ' which re-raises it. Parameters appended before the failing one stay on the command, so a
        ' caller that catches the error holds a partly filled collection.
        On Error GoTo ThisErrLabel

        ' Appends go onto the command's existing Parameters collection. Any parameters already
        ' there keep their positions, and these follow them in exactly the order written here.
        With rcmdTorteTec

            'Parameters representing fields in table CONFIGURATION:
            .Parameters.Append(.CreateParameter("lngFKVariant:", adInteger, adParamInput, 0, vobjConfiguration.FKVariant))
            ' For fixed-width ADO types such as adInteger, adDate, adBoolean and adDouble, the
            ' size argument of 0 sets no limit. Only the adVarChar parameters below give a real
            ' size.
            .Parameters.Append(.CreateParameter("dtmDateLastArchived:", adDate, adParamInput, 0, vobjConfiguration.DateLastArchived))
            .Parameters.Append(.CreateParameter("lngMigrationMode:", adInteger, adParamInput, 0, vobjConfiguration.MigrationMode))
            ' The string property is changed from Nothing to an empty string before it is bound,
            ' so the parameter always receives a string. The change is written back to the
            ' caller's configuration object, which keeps the empty string after the call.
            If vobjConfiguration.Version Is Nothing Then vobjConfiguration.Version = ""
            ' The size 10 is the declared maximum length of this varchar parameter. The other
            ' string parameters below use sizes between 16 and 255.
            .Parameters.Append(.CreateParameter("strVersion:", adVarChar, adParamInput, 10, vobjConfiguration.Version))
            .Parameters.Append(.CreateParameter("lngReportTimeDelay:", adInteger, adParamInput, 0, vobjConfiguration.ReportTimeDelay))
            .Parameters.Append(.CreateParameter("dtmDemoEndDate:", adDate, adParamInput, 0, vobjConfiguration.DemoEndDate))
            .Parameters.Append(.CreateParameter("blnDeveloper:", adBoolean, adParamInput, 0, vobjConfiguration.Developer))
            .Parameters.Append(.CreateParameter("blnSuppressOrderMessage:", adBoolean, adParamInput, 0, vobjConfiguration.SuppressOrderMessage))
            .Parameters.Append(.CreateParameter("blnSuppressEOYMessage:", adBoolean, adParamInput, 0, vobjConfiguration.SuppressEOYMessage))
            .Parameters.Append(.CreateParameter("blnRenretroCouncil:", adBoolean, adParamInput, 0, vobjConfiguration.RenretroCouncil))
            .Parameters.Append(.CreateParameter("blnClientCodeSet:", adBoolean, adParamInput, 0, vobjConfiguration.ClientCodeSet))
            .Parameters.Append(.CreateParameter("lngSelectNumberofCompanies:", adInteger, adParamInput, 0, vobjConfiguration.SelectNumberofCompanies))
            .Parameters.Append(.CreateParameter("lngCompanyIndex:", adInteger, adParamInput, 0, vobjConfiguration.CompanyIndex))
            .Parameters.Append(.CreateParameter("blnUseSystemDate:", adBoolean, adParamInput, 0, vobjConfiguration.UseSystemDate))
            .Parameters.Append(.CreateParameter("blnReportInitialise:", adBoolean, adParamInput, 0, vobjConfiguration.ReportInitialise))
            .Parameters.Append(.CreateParameter("blnSearchAllCompaniesForEmployee:", adBoolean, adParamInput, 0, vobjConfiguration.SearchAllCompaniesForEmployee))
            .Parameters.Append(.CreateParameter("blnEmploymentAgencyBilling:", adBoolean, adParamInput, 0, vobjConfiguration.EmploymentAgencyBilling))
            .Parameters.Append(.CreateParameter("blnUmbrellaCompany:", adBoolean, adParamInput, 0, vobjConfiguration.UmbrellaCompany))
            ' The six high-water-mark values are bound as adDouble, so fractional amounts pass
            ' through without being cut to whole numbers.
            .Parameters.Append(.CreateParameter("dblP6HighWaterMark:", adDouble, adParamInput, 0, vobjConfiguration.P6HighWaterMark))
            .Parameters.Append(.CreateParameter("dblP9HighWaterMark:", adDouble, adParamInput, 0, vobjConfiguration.P9HighWaterMark))
            .Parameters.Append(.CreateParameter("dblSl1HighWaterMark:", adDouble, adParamInput, 0, vobjConfiguration.Sl1HighWaterMark))
            .Parameters.Append(.CreateParameter("dblSl2HighWaterMark:", adDouble, adParamInput, 0, vobjConfiguration.Sl2HighWaterMark))
            .Parameters.Append(.CreateParameter("dblRemHighWaterMark:", adDouble, adParamInput, 0, vobjConfiguration.RemHighWaterMark))
            .Parameters.Append(.CreateParameter("dblNotHighWaterMark:", adDouble, adParamInput, 0, vobjConfiguration.NotHighWaterMark))
            .Parameters.Append(.CreateParameter("dtmVersionReminder:", adDate, adParamInput, 0, vobjConfiguration.VersionReminder))
            ' The same Nothing-to-empty rule is applied to each string property, always directly
            ' before that property's own Append, so the substitution and the binding stay together
            ' if lines are moved.
            If vobjConfiguration.LatestDownloadedVersion Is Nothing Then vobjConfiguration.LatestDownloadedVersion = ""
            ' This version string allows 100 characters, against 10 for Version above, so copying
            ' a value from here into Version can exceed the smaller size.
            .Parameters.Append(.CreateParameter("strLatestDownloadedVersion:", adVarChar, adParamInput, 100, vobjConfiguration.LatestDownloadedVersion))
            If vobjConfiguration.PdfPayslipFilePath Is Nothing Then vobjConfiguration.PdfPayslipFilePath = ""
            .Parameters.Append(.CreateParameter("strPdfPayslipFilePath:", adVarChar, adParamInput, 100, vobjConfiguration.PdfPayslipFilePath))
            .Parameters.Append(.CreateParameter("blnWinDefPrinter:", adBoolean, adParamInput, 0, vobjConfiguration.WinDefPrinter))
            If vobjConfiguration.MAMUTServerName Is Nothing Then vobjConfiguration.MAMUTServerName = ""
            .Parameters.Append(.CreateParameter("strMAMUTServerName:", adVarChar, adParamInput, 50, vobjConfiguration.MAMUTServerName))
            If vobjConfiguration.MAMUTInstanceName Is Nothing Then vobjConfiguration.MAMUTInstanceName = ""
            .Parameters.Append(.CreateParameter("strMAMUTInstanceName:", adVarChar, adParamInput, 50, vobjConfiguration.MAMUTInstanceName))
            .Parameters.Append(.CreateParameter("lngMAMUTSystemDatabaseID:", adInteger, adParamInput, 0, vobjConfiguration.MAMUTSystemDatabaseID))
            If vobjConfiguration.MAMUTIniLocation Is Nothing Then vobjConfiguration.MAMUTIniLocation = ""
            .Parameters.Append(.CreateParameter("strMAMUTIniLocation:", adVarChar, adParamInput, 200, vobjConfiguration.MAMUTIniLocation))
            If vobjConfiguration.UserName Is Nothing Then vobjConfiguration.UserName = ""
            .Parameters.Append(.CreateParameter("strUserName:", adVarChar, adParamInput, 50, vobjConfiguration.UserName))
            If vobjConfiguration.Password Is Nothing Then vobjConfiguration.Password = ""
            .Parameters.Append(.CreateParameter("strPassword:", adVarChar, adParamInput, 50, vobjConfiguration.Password))
            If vobjConfiguration.Domain Is Nothing Then vobjConfiguration.Domain = ""
            .Parameters.Append(.CreateParameter("strDomain:", adVarChar, adParamInput, 50, vobjConfiguration.Domain))
            If vobjConfiguration.IPAddress Is Nothing Then vobjConfiguration.IPAddress = ""
            .Parameters.Append(.CreateParameter("strIPAddress:", adVarChar, adParamInput, 16, vobjConfiguration.IPAddress))
            .Parameters.Append(.CreateParameter("blnThreePartP45Stat:", adBoolean, adParamInput, 0, vobjConfiguration.ThreePartP45Stat))
            .Parameters.Append(.CreateParameter("blnSQLBackupUsed:", adBoolean, adParamInput, 0, vobjConfiguration.SQLBackupUsed))
            .Parameters.Append(.CreateParameter("blnShowCompanyRef:", adBoolean, adParamInput, 0, vobjConfiguration.ShowCompanyRef))
            .Parameters.Append(.CreateParameter("blnNoParallelRun:", adBoolean, adParamInput, 0, vobjConfiguration.NoParallelRun))
            .Parameters.Append(.CreateParameter("blnCompRefInCompCbo:", adBoolean, adParamInput, 0, vobjConfiguration.CompRefInCompCbo))
            .Parameters.Append(.CreateParameter("blnLeaveClosed:", adBoolean, adParamInput, 0, vobjConfiguration.LeaveClosed))
            If vobjConfiguration.CMECExportPath Is Nothing Then vobjConfiguration.CMECExportPath = ""
            .Parameters.Append(.CreateParameter("strCMECExportPath:", adVarChar, adParamInput, 100, vobjConfiguration.CMECExportPath))
            .Parameters.Append(.CreateParameter("blnDisableLoginCount:", adBoolean, adParamInput, 0, vobjConfiguration.DisableLoginCount))
            .Parameters.Append(.CreateParameter("blnFBINoDelay:", adBoolean, adParamInput, 0, vobjConfiguration.FBINoDelay))
            If vobjConfiguration.PayslipEmailSubject Is Nothing Then vobjConfiguration.PayslipEmailSubject = ""
            .Parameters.Append(.CreateParameter("strPayslipEmailSubject:", adVarChar, adParamInput, 100, vobjConfiguration.PayslipEmailSubject))
            .Parameters.Append(.CreateParameter("blnPasswordEmployeePayslips:", adBoolean, adParamInput, 0, vobjConfiguration.PasswordEmployeePayslips))
            .Parameters.Append(.CreateParameter("blnRTIEnabled:", adBoolean, adParamInput, 0, vobjConfiguration.RTIEnabled))
            .Parameters.Append(.CreateParameter("blnRTICompression:", adBoolean, adParamInput, 0, vobjConfiguration.RTICompression))
            If vobjConfiguration.EP60FolderPath Is Nothing Then vobjConfiguration.EP60FolderPath = ""
            ' Folder paths from here on declare 250 characters, while the earlier
            ' PdfPayslipFilePath and CMECExportPath declare 100. Check each parameter's own size
            ' before changing a path setting.
            .Parameters.Append(.CreateParameter("strEP60FolderPath:", adVarChar, adParamInput, 250, vobjConfiguration.EP60FolderPath))
            .Parameters.Append(.CreateParameter("blnAutoAllocateFunding:", adBoolean, adParamInput, 0, vobjConfiguration.AutoAllocateFunding))
            .Parameters.Append(.CreateParameter("blnAutoAdjustForStatutoryFunding:", adBoolean, adParamInput, 0, vobjConfiguration.AutoAdjustForStatutoryFunding))
            ' Dates are bound as adDate with whatever value the property holds. Unlike the
            ' strings, no default is put in place of an unset value.
            .Parameters.Append(.CreateParameter("dtmRTIQuerySubmissionsDate:", adDate, adParamInput, 0, vobjConfiguration.RTIQuerySubmissionsDate))
            .Parameters.Append(.CreateParameter("blnDoNotAdjustEffectiveDates:", adBoolean, adParamInput, 0, vobjConfiguration.DoNotAdjustEffectiveDates))
            If vobjConfiguration.SageJournalPath Is Nothing Then vobjConfiguration.SageJournalPath = ""
            .Parameters.Append(.CreateParameter("strSageJournalPath:", adVarChar, adParamInput, 250, vobjConfiguration.SageJournalPath))
            .Parameters.Append(.CreateParameter("blnPayrollLiteDemo:", adBoolean, adParamInput, 0, vobjConfiguration.PayrollLiteDemo))
            .Parameters.Append(.CreateParameter("blnHourlyNetCalculations:", adBoolean, adParamInput, 0, vobjConfiguration.HourlyNetCalculations))
            If vobjConfiguration.Server Is Nothing Then vobjConfiguration.Server = ""
            .Parameters.Append(.CreateParameter("strServer:", adVarChar, adParamInput, 50, vobjConfiguration.Server))
            .Parameters.Append(.CreateParameter("lngPortNumber:", adInteger, adParamInput, 0, vobjConfiguration.PortNumber))
            .Parameters.Append(.CreateParameter("blnSubmissionInProgress:", adBoolean, adParamInput, 0, vobjConfiguration.SubmissionInProgress))
            .Parameters.Append(.CreateParameter("lngFKUserOfSubmitter:", adInteger, adParamInput, 0, vobjConfiguration.FKUserOfSubmitter))
            If vobjConfiguration.EPayslipFolderPath Is Nothing Then vobjConfiguration.EPayslipFolderPath = ""
            .Parameters.Append(.CreateParameter("strEPayslipFolderPath:", adVarChar, adParamInput, 250, vobjConfiguration.EPayslipFolderPath))
            If vobjConfiguration.EP45FolderPath Is Nothing Then vobjConfiguration.EP45FolderPath = ""
            .Parameters.Append(.CreateParameter("strEP45FolderPath:", adVarChar, adParamInput, 250, vobjConfiguration.EP45FolderPath))
            If vobjConfiguration.P32FolderPath Is Nothing Then vobjConfiguration.P32FolderPath = ""
            .Parameters.Append(.CreateParameter("strP32FolderPath:", adVarChar, adParamInput, 250, vobjConfiguration.P32FolderPath))
            If vobjConfiguration.EP60EmailSubject Is Nothing Then vobjConfiguration.EP60EmailSubject = ""
            .Parameters.Append(.CreateParameter("strEP60EmailSubject:", adVarChar, adParamInput, 100, vobjConfiguration.EP60EmailSubject))
            If vobjConfiguration.EP45EmailSubject Is Nothing Then vobjConfiguration.EP45EmailSubject = ""
            .Parameters.Append(.CreateParameter("strEP45EmailSubject:", adVarChar, adParamInput, 100, vobjConfiguration.EP45EmailSubject))
            If vobjConfiguration.P32EmailSubject Is Nothing Then vobjConfiguration.P32EmailSubject = ""
            .Parameters.Append(.CreateParameter("strP32EmailSubject:", adVarChar, adParamInput, 100, vobjConfiguration.P32EmailSubject))
            ' Enumerated settings, here and in the enm parameters further down, are passed as
            ' adInteger, so the command receives their numeric values and not their names.
            .Parameters.Append(.CreateParameter("lngCustomerTypeEnum:", adInteger, adParamInput, 0, vobjConfiguration.CustomerTypeEnum))
            .Parameters.Append(.CreateParameter("blnPasswordP32Reports:", adBoolean, adParamInput, 0, vobjConfiguration.PasswordP32Reports))
            If vobjConfiguration.MigrationPath Is Nothing Then vobjConfiguration.MigrationPath = ""
            .Parameters.Append(.CreateParameter("strMigrationPath:", adVarChar, adParamInput, 200, vobjConfiguration.MigrationPath))
            .Parameters.Append(.CreateParameter("blnTaxBillInProgress:", adBoolean, adParamInput, 0, vobjConfiguration.TaxBillInProgress))
            .Parameters.Append(.CreateParameter("lngEnumFeatureSet:", adInteger, adParamInput, 0, vobjConfiguration.EnumFeatureSet))
            .Parameters.Append(.CreateParameter("blnIncludeEOYDeclarations:", adBoolean, adParamInput, 0, vobjConfiguration.IncludeEOYDeclarations))
            .Parameters.Append(.CreateParameter("blnUseBureauEmailMessage:", adBoolean, adParamInput, 0, vobjConfiguration.UseBureauEmailMessage))
            .Parameters.Append(.CreateParameter("lngSSRSStartWM:", adInteger, adParamInput, 0, vobjConfiguration.SSRSStartWM))
            .Parameters.Append(.CreateParameter("lngSSRSEndWM:", adInteger, adParamInput, 0, vobjConfiguration.SSRSEndWM))
            .Parameters.Append(.CreateParameter("lngenmUIStyle:", adInteger, adParamInput, 0, vobjConfiguration.enmUIStyle))
            If vobjConfiguration.EPayslipPDFFilenameFormat Is Nothing Then vobjConfiguration.EPayslipPDFFilenameFormat = ""
            ' The five PDF filename formats share a declared size of 255, the largest limit used
            ' in this method.
            .Parameters.Append(.CreateParameter("strEPayslipPDFFilenameFormat:", adVarChar, adParamInput, 255, vobjConfiguration.EPayslipPDFFilenameFormat))
            If vobjConfiguration.EP45PDFFilenameFormat Is Nothing Then vobjConfiguration.EP45PDFFilenameFormat = ""
            .Parameters.Append(.CreateParameter("strEP45PDFFilenameFormat:", adVarChar, adParamInput, 255, vobjConfiguration.EP45PDFFilenameFormat))
            If vobjConfiguration.EP32PDFFilenameFormat Is Nothing Then vobjConfiguration.EP32PDFFilenameFormat = ""
            .Parameters.Append(.CreateParameter("strEP32PDFFilenameFormat:", adVarChar, adParamInput, 255, vobjConfiguration.EP32PDFFilenameFormat))
            If vobjConfiguration.EP60PDFFilenameFormat Is Nothing Then vobjConfiguration.EP60PDFFilenameFormat = ""
            .Parameters.Append(.CreateParameter("strEP60PDFFilenameFormat:", adVarChar, adParamInput, 255, vobjConfiguration.EP60PDFFilenameFormat))
            If vobjConfiguration.OtherReportsPDFFilenameFormat Is Nothing Then vobjConfiguration.OtherReportsPDFFilenameFormat = ""
            .Parameters.Append(.CreateParameter("strOtherReportsPDFFilenameFormat:", adVarChar, adParamInput, 255, vobjConfiguration.OtherReportsPDFFilenameFormat))
            .Parameters.Append(.CreateParameter("lngenmInvoiceMigrationStatus:", adInteger, adParamInput, 0, vobjConfiguration.enmInvoiceMigrationStatus))
            .Parameters.Append(.CreateParameter("dtmInvoiceMigrationDate:", adDate, adParamInput, 0, vobjConfiguration.InvoiceMigrationDate))
            .Parameters.Append(.CreateParameter("lngenmPortalActivationStatus:", adInteger, adParamInput, 0, vobjConfiguration.enmPortalActivationStatus))
            .Parameters.Append(.CreateParameter("lngFKConfigurationPreviousYear:", adInteger, adParamInput, 0, vobjConfiguration.FKConfigurationPreviousYear))
            .Parameters.Append(.CreateParameter("lngenmPasswordPolicy:", adInteger, adParamInput, 0, vobjConfiguration.enmPasswordPolicy))
            .Parameters.Append(.CreateParameter("lngMinimumPasswordLength:", adInteger, adParamInput, 0, vobjConfiguration.MinimumPasswordLength))
            .Parameters.Append(.CreateParameter("lngenmPasswordChangeFrequency:", adInteger, adParamInput, 0, vobjConfiguration.enmPasswordChangeFrequency))
            .Parameters.Append(.CreateParameter("lngenmAutomatedReportsExportFolderStructure:", adInteger, adParamInput, 0, vobjConfiguration.enmAutomatedReportsExportFolderStructure))
            If vobjConfiguration.AutomatedReportsPDFFilePath Is Nothing Then vobjConfiguration.AutomatedReportsPDFFilePath = ""
            .Parameters.Append(.CreateParameter("strAutomatedReportsPDFFilePath:", adVarChar, adParamInput, 250, vobjConfiguration.AutomatedReportsPDFFilePath))
            ' This is the last of the 92 parameters. A new CONFIGURATION field must have its
            ' Append placed at the position the executed command expects, because the order of
            ' appends is the parameter order.
            .Parameters.Append(.CreateParameter("lngenmLockControls:", adInteger, adParamInput, 0, vobjConfiguration.enmLockControls))

        End With

        ' The explicit return ends the normal path before the label, so the handler below runs
        ' only after an error.
        Return True

ThisErrLabel:
        With Err
            ' When the Source is just the assembly name, it is replaced with the class-and-method
            ' name so the error shows where it arose. A Source already set by another component is
            ' left unchanged.
            If .Source = My.Application.Info.AssemblyName Then .Source = "clsQTACBL.AppendConfigurationQueryParams"
            ' Raise passes on the original number and description. The function therefore either
            ' returns True or raises, and never returns False.
            .Raise(Err.Number, .Source, .Description)
        End With

    End Function

End Class
