' Copies the rows of an ADO recordset of user records into a clsUsers collection, and adds one
' user-company rights record to an ADO command as input parameters, within the clsQTACBL partial
' class. CopyRstToCollForUser rewinds the recordset and builds one clsUser per row. It maps each
' column to a property, turns nulls into fixed defaults, and hands the finished collection back
' through its ByRef argument. AppendUserCompanyQueryParams works on a command the caller owns and
' adds to whatever parameters it already holds. Both routines send runtime errors to a handler
' that labels the error source with the routine name and raises the error again, so the caller
' gets an error rather than a False result. Option Strict Off lets the Variant field values be
' assigned to typed properties without explicit conversion.
Option Strict Off
Option Explicit On

Imports System.Data.SqlClient
Imports ADODB
Imports GalneRen
Imports GALNETECDA


Partial Public Class clsQTACBL

	''' <summary>
	''' Returns True when the recordset has at least one row and False when it has none. Either way
	''' rcol is replaced by a new collection, so an empty recordset leaves the caller with an empty
	''' clsUsers instead of whatever rcol held before. After a copy with rows, rst is left at EOF.
	''' </summary>
	Private Function CopyRstToCollForUser(ByRef rst As ADODB.Recordset, ByRef rcol As clsUsers) As Boolean
	
		' Every runtime error in the body goes to ErrLabel, where error 3265 resumes and all other
		' errors are raised again.
		On Error GoTo ErrLabel
		
		Dim lcolForUser As clsUsers
		Dim lobjForUser As clsUser
		
		lcolForUser = New clsUsers
		lobjForUser = New clsUser
		
		With rst
			' An empty recordset has BOF set, so the loop is skipped and the function returns
			' False. The assignment to rcol below still runs.
			If Not .BOF Then
				' Rewinding means rows the caller already moved past are still copied, whatever
				' the cursor position on entry.
				.MoveFirst()
				Do While Not .EOF
					' Each row appends one new clsUser to the local collection through Add("") and
					' fills in the object Add returns. The collection therefore follows the
					' recordset's row order.
					lobjForUser = lcolForUser.Add("")
					
					'Field - lngPKUser
					If IsDBNull(.Fields("lngPKUser").Value) Then
						' Null integer columns become -1 here and in every other lng column, so
						' afterwards a stored -1 looks the same as a null. For example, a row with
						' lngFKCompany null and lngFKEmployee 42 gives FKCompany -1 and FKEmployee
						' 42.
						lobjForUser.PKUser = -1
					Else
						lobjForUser.PKUser = .Fields("lngPKUser").Value
					End If
					
					'Field - strUserName
					If IsDBNull(.Fields("strUserName").Value) Then
						' Null text columns become the empty string, so a null and a stored empty
						' string end up equal.
						lobjForUser.UserName = ""
					Else
						lobjForUser.UserName = .Fields("strUserName").Value
					End If
					
					'Field - strPassword
					If IsDBNull(.Fields("strPassword").Value) Then
						lobjForUser.Password = ""
					Else
						' The stored password value is copied across unchanged; nothing here
						' transforms or checks it.
						lobjForUser.Password = .Fields("strPassword").Value
					End If
					
					'Field - blnLocked
					If IsDBNull(.Fields("blnLocked").Value) Then
						' Null flag columns become False, so code reading Locked or any other flag
						' cannot tell a null from a stored False.
						lobjForUser.Locked = False
					Else
						lobjForUser.Locked = .Fields("blnLocked").Value
					End If
					
					'Field - blnLoggedOn
					If IsDBNull(.Fields("blnLoggedOn").Value) Then
						lobjForUser.LoggedOn = False
					Else
						lobjForUser.LoggedOn = .Fields("blnLoggedOn").Value
					End If
					
					'Field - blnSupervisor
					If IsDBNull(.Fields("blnSupervisor").Value) Then
						lobjForUser.Supervisor = False
					Else
						lobjForUser.Supervisor = .Fields("blnSupervisor").Value
					End If
					
					'Field - lngFKCompany
					If IsDBNull(.Fields("lngFKCompany").Value) Then
						lobjForUser.FKCompany = -1
					Else
						lobjForUser.FKCompany = .Fields("lngFKCompany").Value
					End If
					
					'Field - lngFKEmployee
					If IsDBNull(.Fields("lngFKEmployee").Value) Then
						lobjForUser.FKEmployee = -1
					Else
						lobjForUser.FKEmployee = .Fields("lngFKEmployee").Value
					End If
					
					'Field - blnRestoreWindowState
					If IsDBNull(.Fields("blnRestoreWindowState").Value) Then
						lobjForUser.RestoreWindowState = False
					Else
						lobjForUser.RestoreWindowState = .Fields("blnRestoreWindowState").Value
					End If
					
					'Field - blnShowSplashScreen
					If IsDBNull(.Fields("blnShowSplashScreen").Value) Then
						lobjForUser.ShowSplashScreen = False
					Else
						lobjForUser.ShowSplashScreen = .Fields("blnShowSplashScreen").Value
					End If
					
					'Field - blnRestoreCurrentCompany
					If IsDBNull(.Fields("blnRestoreCurrentCompany").Value) Then
						lobjForUser.RestoreCurrentCompany = False
					Else
						lobjForUser.RestoreCurrentCompany = .Fields("blnRestoreCurrentCompany").Value
					End If
					
					'Field - blnRestoreCurrentEmployee
					If IsDBNull(.Fields("blnRestoreCurrentEmployee").Value) Then
						lobjForUser.RestoreCurrentEmployee = False
					Else
						lobjForUser.RestoreCurrentEmployee = .Fields("blnRestoreCurrentEmployee").Value
					End If
					
					'Field - blnRestoreGroupingPriority
					If IsDBNull(.Fields("blnRestoreGroupingPriority").Value) Then
						lobjForUser.RestoreGroupingPriority = False
					Else
						lobjForUser.RestoreGroupingPriority = .Fields("blnRestoreGroupingPriority").Value
					End If
					
					'Field - lngMDIWindowState
					If IsDBNull(.Fields("lngMDIWindowState").Value) Then
						' A null window state is mapped to -1 like the other lng columns, so code
						' that applies MDIWindowState has to handle -1 as well as the stored
						' values.
						lobjForUser.MDIWindowState = -1
					Else
						lobjForUser.MDIWindowState = .Fields("lngMDIWindowState").Value
					End If
					
					'Field - blnQPayMode
					If IsDBNull(.Fields("blnQPayMode").Value) Then
						lobjForUser.QPayMode = False
					Else
						lobjForUser.QPayMode = .Fields("blnQPayMode").Value
					End If
					
					'Field - blnArchive
					If IsDBNull(.Fields("blnArchive").Value) Then
						lobjForUser.Archive = False
					Else
						lobjForUser.Archive = .Fields("blnArchive").Value
					End If
					
					'Field - blnQPayModeAllowed
					If IsDBNull(.Fields("blnQPayModeAllowed").Value) Then
						lobjForUser.QPayModeAllowed = False
					Else
						lobjForUser.QPayModeAllowed = .Fields("blnQPayModeAllowed").Value
					End If
					
					'Field - blnShowReportSelection
					If IsDBNull(.Fields("blnShowReportSelection").Value) Then
						lobjForUser.ShowReportSelection = False
					Else
						lobjForUser.ShowReportSelection = .Fields("blnShowReportSelection").Value
					End If
					
					'Field - blnShowReportMaximized
					If IsDBNull(.Fields("blnShowReportMaximized").Value) Then
						lobjForUser.ShowReportMaximized = False
					Else
						lobjForUser.ShowReportMaximized = .Fields("blnShowReportMaximized").Value
					End If
					
					'Field - lngReportZoomLevel
					If IsDBNull(.Fields("lngReportZoomLevel").Value) Then
						lobjForUser.ReportZoomLevel = -1
					Else
						lobjForUser.ReportZoomLevel = .Fields("lngReportZoomLevel").Value
					End If
					
					'Field - strDefaultArchivePath
					If IsDBNull(.Fields("strDefaultArchivePath").Value) Then
						lobjForUser.DefaultArchivePath = ""
					Else
						lobjForUser.DefaultArchivePath = .Fields("strDefaultArchivePath").Value
					End If
					
					'Field - blnCreateCompanies
					If IsDBNull(.Fields("blnCreateCompanies").Value) Then
						lobjForUser.CreateCompanies = False
					Else
						lobjForUser.CreateCompanies = .Fields("blnCreateCompanies").Value
					End If
					
					'Field - lngFKCurrentSection
					If IsDBNull(.Fields("lngFKCurrentSection").Value) Then
						lobjForUser.FKCurrentSection = -1
					Else
						lobjForUser.FKCurrentSection = .Fields("lngFKCurrentSection").Value
					End If
					
					'Field - blnFBIAllowed
					If IsDBNull(.Fields("blnFBIAllowed").Value) Then
						lobjForUser.FBIAllowed = False
					Else
						lobjForUser.FBIAllowed = .Fields("blnFBIAllowed").Value
					End If
					
					'Field - strUserDefinedLabel1
					If IsDBNull(.Fields("strUserDefinedLabel1").Value) Then
						lobjForUser.UserDefinedLabel1 = ""
					Else
						lobjForUser.UserDefinedLabel1 = .Fields("strUserDefinedLabel1").Value
					End If
					
					'Field - strUserDefinedLabel2
					If IsDBNull(.Fields("strUserDefinedLabel2").Value) Then
						lobjForUser.UserDefinedLabel2 = ""
					Else
						lobjForUser.UserDefinedLabel2 = .Fields("strUserDefinedLabel2").Value
					End If
					
					'Field - strUserDefinedLabel3
					If IsDBNull(.Fields("strUserDefinedLabel3").Value) Then
						lobjForUser.UserDefinedLabel3 = ""
					Else
						lobjForUser.UserDefinedLabel3 = .Fields("strUserDefinedLabel3").Value
					End If
					
					'Field - strUserDefinedLabel4
					If IsDBNull(.Fields("strUserDefinedLabel4").Value) Then
						lobjForUser.UserDefinedLabel4 = ""
					Else
						lobjForUser.UserDefinedLabel4 = .Fields("strUserDefinedLabel4").Value
					End If
					
					'Field - strUserDefinedLabel5
					If IsDBNull(.Fields("strUserDefinedLabel5").Value) Then
						lobjForUser.UserDefinedLabel5 = ""
					Else
						lobjForUser.UserDefinedLabel5 = .Fields("strUserDefinedLabel5").Value
					End If
					
					'Field - blnDisableQuerySub
					If IsDBNull(.Fields("blnDisableQuerySub").Value) Then
						lobjForUser.DisableQuerySub = False
					Else
						lobjForUser.DisableQuerySub = .Fields("blnDisableQuerySub").Value
					End If
					
					'Field - lngSelectNumberOfCompanies
					If IsDBNull(.Fields("lngSelectNumberOfCompanies").Value) Then
						lobjForUser.SelectNumberOfCompanies = -1
					Else
						lobjForUser.SelectNumberOfCompanies = .Fields("lngSelectNumberOfCompanies").Value
					End If
					
					'Field - blnBackupAllowed
					If IsDBNull(.Fields("blnBackupAllowed").Value) Then
						lobjForUser.BackupAllowed = False
					Else
						lobjForUser.BackupAllowed = .Fields("blnBackupAllowed").Value
					End If
					
					'Field - lngCompanyIndex
					If IsDBNull(.Fields("lngCompanyIndex").Value) Then
						lobjForUser.CompanyIndex = -1
					Else
						lobjForUser.CompanyIndex = .Fields("lngCompanyIndex").Value
					End If
					
					'Field - lngBulletinNumber
					If IsDBNull(.Fields("lngBulletinNumber").Value) Then
						lobjForUser.BulletinNumber = -1
					Else
						lobjForUser.BulletinNumber = .Fields("lngBulletinNumber").Value
					End If
					
					'Field - blnHideBulletinMsg
					If IsDBNull(.Fields("blnHideBulletinMsg").Value) Then
						lobjForUser.HideBulletinMsg = False
					Else
						lobjForUser.HideBulletinMsg = .Fields("blnHideBulletinMsg").Value
					End If
					
					'Field - blnHideXMLMsg
					If IsDBNull(.Fields("blnHideXMLMsg").Value) Then
						lobjForUser.HideXMLMsg = False
					Else
						lobjForUser.HideXMLMsg = .Fields("blnHideXMLMsg").Value
					End If
					
					'Field - lngLoginCount
					If IsDBNull(.Fields("lngLoginCount").Value) Then
						lobjForUser.LoginCount = -1
					Else
						lobjForUser.LoginCount = .Fields("lngLoginCount").Value
					End If
					
					'Field - dtmLastLoggedIn
					If IsDBNull(.Fields("dtmLastLoggedIn").Value) Then
						' A null date becomes the literal 1 January 1800, and PasswordLastChanged
						' below uses the same value. Code testing for "no date" must compare
						' against this date, because these properties never receive Nothing from
						' this routine.
						lobjForUser.LastLoggedIn = #1/1/1800#
					Else
						lobjForUser.LastLoggedIn = .Fields("dtmLastLoggedIn").Value
					End If
					
					'Field - blnRTIUIEnabled
					If IsDBNull(.Fields("blnRTIUIEnabled").Value) Then
						lobjForUser.RTIUIEnabled = False
					Else
						lobjForUser.RTIUIEnabled = .Fields("blnRTIUIEnabled").Value
					End If
					
					'Field - strHMRCExportFolderPath
					If IsDBNull(.Fields("strHMRCExportFolderPath").Value) Then
						lobjForUser.HMRCExportFolderPath = ""
					Else
						lobjForUser.HMRCExportFolderPath = .Fields("strHMRCExportFolderPath").Value
					End If
					
					'Field - lngSearchField
					If IsDBNull(.Fields("lngSearchField").Value) Then
						lobjForUser.SearchField = -1
					Else
						lobjForUser.SearchField = .Fields("lngSearchField").Value
					End If
					
					'Field - lngComparisonField
					If IsDBNull(.Fields("lngComparisonField").Value) Then
						lobjForUser.ComparisonField = -1
					Else
						lobjForUser.ComparisonField = .Fields("lngComparisonField").Value
					End If
					
					'Field - blnAutoGenerateEmpLetters
					If IsDBNull(.Fields("blnAutoGenerateEmpLetters").Value) Then
						lobjForUser.AutoGenerateEmpLetters = False
					Else
						lobjForUser.AutoGenerateEmpLetters = .Fields("blnAutoGenerateEmpLetters").Value
					End If
					
					'Field - blnProduceExportFilesAfterPayrollClosed
					If IsDBNull(.Fields("blnProduceExportFilesAfterPayrollClosed").Value) Then
						lobjForUser.ProduceExportFilesAfterPayrollClosed = False
					Else
						lobjForUser.ProduceExportFilesAfterPayrollClosed = .Fields("blnProduceExportFilesAfterPayrollClosed").Value
					End If
					
					'Field - strDisplayName
					If IsDBNull(.Fields("strDisplayName").Value) Then
						lobjForUser.DisplayName = ""
					Else
						lobjForUser.DisplayName = .Fields("strDisplayName").Value
					End If
					
					'Field - lngFKRole
					If IsDBNull(.Fields("lngFKRole").Value) Then
						lobjForUser.FKRole = -1
					Else
						lobjForUser.FKRole = .Fields("lngFKRole").Value
					End If
					
					'Field - blnDataSecurityAdviceRejected
					If IsDBNull(.Fields("blnDataSecurityAdviceRejected").Value) Then
						lobjForUser.DataSecurityAdviceRejected = False
					Else
						lobjForUser.DataSecurityAdviceRejected = .Fields("blnDataSecurityAdviceRejected").Value
					End If
					
					'Field - lngFKUserPreviousYear
					If IsDBNull(.Fields("lngFKUserPreviousYear").Value) Then
						lobjForUser.FKUserPreviousYear = -1
					Else
						lobjForUser.FKUserPreviousYear = .Fields("lngFKUserPreviousYear").Value
					End If
					
					'Field - blnProcessPortalUpdates
					If IsDBNull(.Fields("blnProcessPortalUpdates").Value) Then
						lobjForUser.ProcessPortalUpdates = False
					Else
						lobjForUser.ProcessPortalUpdates = .Fields("blnProcessPortalUpdates").Value
					End If
					
					'Field - lngenmPasswordStatus
					If IsDBNull(.Fields("lngenmPasswordStatus").Value) Then
						' The stored integer is copied as it stands, or -1 on null, with no check
						' against the values enmPasswordStatus is meant to hold.
						lobjForUser.enmPasswordStatus = -1
					Else
						lobjForUser.enmPasswordStatus = .Fields("lngenmPasswordStatus").Value
					End If
					
					'Field - dtmPasswordLastChanged
					If IsDBNull(.Fields("dtmPasswordLastChanged").Value) Then
						lobjForUser.PasswordLastChanged = #1/1/1800#
					Else
						lobjForUser.PasswordLastChanged = .Fields("dtmPasswordLastChanged").Value
					End If
					
					' Advancing the cursor is what makes the loop reach EOF; without it the same
					' row would be added again and again.
					.MoveNext()
				Loop 
				lobjForUser = Nothing
				' True is reached only after every row has been copied, or after any 3265 errors
				' along the way were resumed past.
				CopyRstToCollForUser = True
			Else
				CopyRstToCollForUser = False
			End If
		End With
		
		' rcol now points at the collection built here, and the caller takes over that reference.
		rcol = lcolForUser
		lobjForUser = Nothing
		' Clearing the local variable drops only this routine's reference; the caller still
		' reaches the collection through rcol.
		lcolForUser = Nothing
		Exit Function
		
ErrLabel: 
		
		With Err
			' Error 3265 is resumed at the next statement instead of being raised, so the copy
			' carries on past the failing step and can still return True.
			If Err.Number = 3265 Then
				Resume Next
			Else
				' The source is renamed only when it matches the application title, ignoring case,
				' so errors raised by other components keep their own source.
				If UCase(.Source) = UCase(My.Application.Info.Title) Then .Source = "clsQTACBL.CopyRstToCollForUser"
				' Raising again with the same number and description lets the caller's handler see
				' the original error; this path returns no value.
				.Raise(Err.Number, .Source, Err.Description)
			End If
		End With
		
	End Function
	
	''' <summary>
	''' Appends eleven input parameters describing one user's rights in one company to rcmdTorteTec.
	''' They go after any parameters already on the command, so calling this twice on the same
	''' command adds them twice. It returns True on success. On any failure it raises instead of
	''' returning False.
	''' </summary>
	Private Function AppendUserCompanyQueryParams(ByRef rcmdTorteTec As ADODB.Command, ByVal vobjUserCompany As clsUserCompany) As Boolean
		
		On Error GoTo ErrLabel
		
		With rcmdTorteTec
			
			' Every parameter is passed size 0 because all eleven are fixed-size integer or
			' boolean types. ADO binds them in the order they are appended, so this order must
			' match the positional placeholders in the command text the caller sets.
			.Parameters.Append(.CreateParameter("lngFKUser:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjUserCompany.FKUser))
			.Parameters.Append(.CreateParameter("lngFKCompany:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjUserCompany.FKCompany))
			' The six rights flags are sent as adBoolean straight from the clsUserCompany
			' properties, with no defaulting or conversion here.
			.Parameters.Append(.CreateParameter("blnEmployeeView:", ADODB.DataTypeEnum.adBoolean, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjUserCompany.EmployeeView))
			.Parameters.Append(.CreateParameter("blnEmployeeEdit:", ADODB.DataTypeEnum.adBoolean, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjUserCompany.EmployeeEdit))
			.Parameters.Append(.CreateParameter("blnEmployeeBackProcess:", ADODB.DataTypeEnum.adBoolean, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjUserCompany.EmployeeBackProcess))
			.Parameters.Append(.CreateParameter("blnEmployeeDelete:", ADODB.DataTypeEnum.adBoolean, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjUserCompany.EmployeeDelete))
			.Parameters.Append(.CreateParameter("blnCompanyView:", ADODB.DataTypeEnum.adBoolean, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjUserCompany.CompanyView))
			.Parameters.Append(.CreateParameter("blnCompanyEdit:", ADODB.DataTypeEnum.adBoolean, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjUserCompany.CompanyEdit))
			' The two RTI action values and the previous-year key are sent as adInteger exactly as
			' held, with no range check in this routine.
			.Parameters.Append(.CreateParameter("lngRTIActionAfterPayslip:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjUserCompany.RTIActionAfterPayslip))
			.Parameters.Append(.CreateParameter("lngRTIActionAfterP32:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjUserCompany.RTIActionAfterP32))
			.Parameters.Append(.CreateParameter("lngFKUserCompanyPreviousYear:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, 0, vobjUserCompany.FKUserCompanyPreviousYear))
		End With
		
		' Reached only when all eleven appends succeed. A failure partway leaves the parameters
		' that were already appended on the command.
		AppendUserCompanyQueryParams = True
		Exit Function
		
ErrLabel: 
		
		With Err
			' Unlike CopyRstToCollForUser, this compares the source with the assembly name and is
			' case-sensitive, so an error whose source matches only the application title keeps
			' that source.
			If .Source = My.Application.Info.AssemblyName Then .Source = "clsQTACBL.AppendUserCompanyQueryParams"
			' Raising again with the original number and description hands the failure to the
			' caller's handler.
			.Raise(Err.Number, .Source, Err.Description)
		End With
		
	End Function
	
End Class
