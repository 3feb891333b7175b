' Builds the input parameter list of an ADODB command from a clsUser object, appending one
' parameter per user field in a fixed order. String fields that are Nothing are set to empty
' strings on the user object itself before they are read, so the caller's object is changed by the
' call. Any failure goes to the handler at the end, which re-raises it to the caller under this
' method's name.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports ADODB
Imports ADODB.DataTypeEnum
Imports ADODB.ParameterDirectionEnum


Partial Public Class clsQTACBL


    ''' <summary>
    ''' Appends 50 parameters after any the command already holds, so calling it twice on the same
    ''' command doubles the list, and their order must match the order the command's statement
    ''' expects. Returns True only once every parameter has been appended, because an error never
    ''' returns False: it is raised again instead.
    ''' </summary>
    Private Function AppendUserQueryParams(ByRef rcmdTorteTec As Command, vobjUser As clsUser) As Boolean
        On Error GoTo AppendUserQueryParams_Error

        With rcmdTorteTec
            ' A Nothing string becomes "" on vobjUser itself, so the parameter is sent as an empty
            ' string and the caller later sees "" in this property as well.
            If vobjUser.UserName Is Nothing Then vobjUser.UserName = ""
            ' The fourth argument is the declared width of the variable-length string: 15 here,
            ' 100 for the password and display name, 50 for each label, 200 and 250 for the two
            ' paths.
            .Parameters.Append(.CreateParameter("strUserName:", adVarChar, adParamInput, 15, vobjUser.UserName))
            If vobjUser.Password Is Nothing Then vobjUser.Password = ""
            .Parameters.Append(.CreateParameter("strPassword:", adVarChar, adParamInput, 100, vobjUser.Password))
            ' Boolean, integer and date parameters leave the size argument empty, since those
            ' types have a fixed width.
            .Parameters.Append(.CreateParameter("blnLocked:", adBoolean, adParamInput, , vobjUser.Locked))
            .Parameters.Append(.CreateParameter("blnLoggedOn:", adBoolean, adParamInput, , vobjUser.LoggedOn))
            .Parameters.Append(.CreateParameter("blnSupervisor:", adBoolean, adParamInput, , vobjUser.Supervisor))
            .Parameters.Append(.CreateParameter("lngFKCompany:", adInteger, adParamInput, , vobjUser.FKCompany))
            .Parameters.Append(.CreateParameter("lngFKEmployee:", adInteger, adParamInput, , vobjUser.FKEmployee))
            .Parameters.Append(.CreateParameter("blnRestoreWindowState:", adBoolean, adParamInput, , vobjUser.RestoreWindowState))
            .Parameters.Append(.CreateParameter("blnShowSplashScreen:", adBoolean, adParamInput, , vobjUser.ShowSplashScreen))
            .Parameters.Append(.CreateParameter("blnRestoreCurrentCompany:", adBoolean, adParamInput, , vobjUser.RestoreCurrentCompany))
            .Parameters.Append(.CreateParameter("blnRestoreCurrentEmployee:", adBoolean, adParamInput, , vobjUser.RestoreCurrentEmployee))
            .Parameters.Append(.CreateParameter("blnRestoreGroupingPriority:", adBoolean, adParamInput, , vobjUser.RestoreGroupingPriority))
            .Parameters.Append(.CreateParameter("lngMDIWindowState:", adInteger, adParamInput, , vobjUser.MDIWindowState))
            .Parameters.Append(.CreateParameter("blnQPayMode:", adBoolean, adParamInput, , vobjUser.QPayMode))
            .Parameters.Append(.CreateParameter("blnArchive:", adBoolean, adParamInput, , vobjUser.Archive))
            .Parameters.Append(.CreateParameter("blnQPayModeAllowed:", adBoolean, adParamInput, , vobjUser.QPayModeAllowed))
            .Parameters.Append(.CreateParameter("blnShowReportSelection:", adBoolean, adParamInput, , vobjUser.ShowReportSelection))
            .Parameters.Append(.CreateParameter("blnShowReportMaximized:", adBoolean, adParamInput, , vobjUser.ShowReportMaximized))
            .Parameters.Append(.CreateParameter("lngReportZoomLevel:", adInteger, adParamInput, , vobjUser.ReportZoomLevel))
            ' Only the string properties get the Nothing check; the Boolean, integer and date
            ' properties are passed exactly as they are.
            If vobjUser.DefaultArchivePath Is Nothing Then vobjUser.DefaultArchivePath = ""
            .Parameters.Append(.CreateParameter("strDefaultArchivePath:", adVarChar, adParamInput, 200, vobjUser.DefaultArchivePath))
            .Parameters.Append(.CreateParameter("blnCreateCompanies:", adBoolean, adParamInput, , vobjUser.CreateCompanies))
            .Parameters.Append(.CreateParameter("lngFKCurrentSection:", adInteger, adParamInput, , vobjUser.FKCurrentSection))
            .Parameters.Append(.CreateParameter("blnFBIAllowed:", adBoolean, adParamInput, , vobjUser.FBIAllowed))
            ' The five label parameters share the same width of 50 and appear in number order 1 to
            ' 5, so their positions follow directly on blnFBIAllowed.
            If vobjUser.UserDefinedLabel1 Is Nothing Then vobjUser.UserDefinedLabel1 = ""
            .Parameters.Append(.CreateParameter("strUserDefinedLabel1:", adVarChar, adParamInput, 50, vobjUser.UserDefinedLabel1))
            If vobjUser.UserDefinedLabel2 Is Nothing Then vobjUser.UserDefinedLabel2 = ""
            .Parameters.Append(.CreateParameter("strUserDefinedLabel2:", adVarChar, adParamInput, 50, vobjUser.UserDefinedLabel2))
            If vobjUser.UserDefinedLabel3 Is Nothing Then vobjUser.UserDefinedLabel3 = ""
            .Parameters.Append(.CreateParameter("strUserDefinedLabel3:", adVarChar, adParamInput, 50, vobjUser.UserDefinedLabel3))
            If vobjUser.UserDefinedLabel4 Is Nothing Then vobjUser.UserDefinedLabel4 = ""
            .Parameters.Append(.CreateParameter("strUserDefinedLabel4:", adVarChar, adParamInput, 50, vobjUser.UserDefinedLabel4))
            If vobjUser.UserDefinedLabel5 Is Nothing Then vobjUser.UserDefinedLabel5 = ""
            .Parameters.Append(.CreateParameter("strUserDefinedLabel5:", adVarChar, adParamInput, 50, vobjUser.UserDefinedLabel5))
            .Parameters.Append(.CreateParameter("blnDisableQuerySub:", adBoolean, adParamInput, , vobjUser.DisableQuerySub))
            .Parameters.Append(.CreateParameter("lngSelectNumberOfCompanies:", adInteger, adParamInput, , vobjUser.SelectNumberOfCompanies))
            .Parameters.Append(.CreateParameter("blnBackupAllowed:", adBoolean, adParamInput, , vobjUser.BackupAllowed))
            .Parameters.Append(.CreateParameter("lngCompanyIndex:", adInteger, adParamInput, , vobjUser.CompanyIndex))
            .Parameters.Append(.CreateParameter("lngBulletinNumber:", adInteger, adParamInput, , vobjUser.BulletinNumber))
            .Parameters.Append(.CreateParameter("blnHideBulletinMsg:", adBoolean, adParamInput, , vobjUser.HideBulletinMsg))
            .Parameters.Append(.CreateParameter("blnHideXMLMsg:", adBoolean, adParamInput, , vobjUser.HideXMLMsg))
            .Parameters.Append(.CreateParameter("lngLoginCount:", adInteger, adParamInput, , vobjUser.LoginCount))
            ' This date is passed unchanged with no substitution, so whatever value LastLoggedIn
            ' holds is what the command receives.
            .Parameters.Append(.CreateParameter("dtmLastLoggedIn:", adDate, adParamInput, , vobjUser.LastLoggedIn))
            .Parameters.Append(.CreateParameter("blnRTIUIEnabled:", adBoolean, adParamInput, , vobjUser.RTIUIEnabled))
            If vobjUser.HMRCExportFolderPath Is Nothing Then vobjUser.HMRCExportFolderPath = ""
            ' The export folder path has the largest string width in the list, 250 characters.
            .Parameters.Append(.CreateParameter("strHMRCExportFolderPath:", adVarChar, adParamInput, 250, vobjUser.HMRCExportFolderPath))
            .Parameters.Append(.CreateParameter("lngSearchField:", adInteger, adParamInput, , vobjUser.SearchField))
            .Parameters.Append(.CreateParameter("lngComparisonField:", adInteger, adParamInput, , vobjUser.ComparisonField))
            .Parameters.Append(.CreateParameter("blnAutoGenerateEmpLetters:", adBoolean, adParamInput, , vobjUser.AutoGenerateEmpLetters))
            .Parameters.Append(.CreateParameter("blnProduceExportFilesAfterPayrollClosed:", adBoolean, adParamInput, , vobjUser.ProduceExportFilesAfterPayrollClosed))
            If vobjUser.DisplayName Is Nothing Then vobjUser.DisplayName = ""
            .Parameters.Append(.CreateParameter("strDisplayName:", adVarChar, adParamInput, 100, vobjUser.DisplayName))
            .Parameters.Append(.CreateParameter("lngFKRole:", adInteger, adParamInput, , vobjUser.FKRole))
            .Parameters.Append(.CreateParameter("blnDataSecurityAdviceRejected:", adBoolean, adParamInput, , vobjUser.DataSecurityAdviceRejected))
            .Parameters.Append(.CreateParameter("lngFKUserPreviousYear:", adInteger, adParamInput, , vobjUser.FKUserPreviousYear))
            .Parameters.Append(.CreateParameter("blnProcessPortalUpdates:", adBoolean, adParamInput, , vobjUser.ProcessPortalUpdates))
            ' The password-status value is sent as a plain adInteger, so the command receives its
            ' numeric value.
            .Parameters.Append(.CreateParameter("lngenmPasswordStatus:", adInteger, adParamInput, , vobjUser.enmPasswordStatus))
            ' This is the 50th and last parameter, so a new user field added to the command's
            ' statement also needs its parameter appended here, at the matching position.
            .Parameters.Append(.CreateParameter("dtmPasswordLastChanged:", adDate, adParamInput, , vobjUser.PasswordLastChanged))

        End With

        ' Reached only when no append raised an error, so True means the full list is present on
        ' the command.
        AppendUserQueryParams = True

        Exit Function

AppendUserQueryParams_Error:

        With Err
            ' The default Source for an error raised in this code is the assembly name, so only
            ' those errors are relabelled with this method's name, while errors coming from ADO
            ' keep their own source.
            If .Source = My.Application.Info.AssemblyName Then .Source = "clsQTACBL.AppendUserQueryParams"
            ' Raising again with the same number and description hands the error to the caller's
            ' handler. The parameters already appended stay on the command, so after a failure the
            ' caller holds a partial list.
            .Raise(Err().Number, .Source, Err.Description)
        End With

    End Function

End Class
