' Provides the target-database side of a migration: it opens and closes the connection held in
' gobjQTACBLTarget, writes one entity per call into the target, and reads back lookup data such as
' period months, payment sources, bureaus and the migration path. Connection settings come from
' the shared gobjGlobalData, and the inserts and selects use the connection that
' OpenTargetConnection opens, so that call comes first and CloseTargetConnection last. Most insert
' methods pass an entity name and object to TorteTecInsertEntity, log the outcome through
' WriteToFile, and copy the new key back into the caller's object on success so it can be used as
' a foreign key later. Credentials and accounts instead go through VALRAVAN business classes and
' typed DataTables, and the two- and four-week methods generate whole period calendars from one
' source record. Every method ends in the same handler, which labels and re-raises errors instead
' of returning False.
Option Strict Off
Option Explicit On

Imports VALRAVAN
Imports IXVENOR
Imports BRASAVEL
Imports Microsoft.VisualBasic.Compatibility

Module modTarget
	
	' Module Constants
	Private Const mstr_MODULE_NAME As String = "modTarget"
	
	''' <summary>
	''' Opens the target connection from gobjGlobalData settings and returns whether it opened. A
	''' failure is logged and shown to the user but not raised, so callers must test the result
	''' before any insert or select.
	''' </summary>
	Public Function OpenTargetConnection() As Boolean
		
		On Error GoTo ErrLabel
		
		Dim lblnConnectionOpen As Boolean
		Dim lstrMessage As String
		
		With gobjGlobalData
			' The presence of this folder alone switches on a diagnostic message box that lists
			' the connection settings about to be used; without the folder nothing is shown and
			' the open goes ahead directly.
			If System.IO.Directory.Exists("c:\MIGRATE_MSG") Then
				MsgBox(".TargetDBFile = " & .TargetDBFile & vbCrLf & ", .TargetFolder = " & .TargetFolder & vbCrLf & ", .TargetDBPassword = " & .TargetDBPassword & vbCrLf & ", .TargetDBProvider = " & .TargetDBProvider & vbCrLf & ", .TargetDataTarget = " & .TargetDataSource & vbCrLf & ", .TargetConnectionString = " & .TargetConnectionString & vbCrLf & ", .TargetUserID = " & .TargetUserID)
			End If
			
			' All connection values come from gobjGlobalData in this fixed argument order, and the
			' last two arguments are the same literals on every call. The returned flag is the
			' only success signal used below.
			lblnConnectionOpen = gobjQTACBLTarget.TorteTecOpenConnection(.TargetDBFile, .TargetFolder, .TargetDBPassword, .TargetDBProvider, .TargetDataSource, .TargetConnectionString, .TargetUserID, "15", False)
			
			' The outcome is logged whether the open worked or not, with the database file name in
			' brackets as detail text.
			WriteToFile("Open Target Database Connection", lblnConnectionOpen, "[" & .TargetDBFile & "]")
			' On failure the user gets an exclamation box titled with the application title that
			' names both file and folder; the function then returns False rather than raising.
			If Not lblnConnectionOpen Then
				lstrMessage = "Can't connect to the " & .TargetDBFile & " target database in " & .TargetFolder & "."
				MsgBox(lstrMessage, MsgBoxStyle.Exclamation, gobjGlobalData.ApplicationTitle)
			End If
		End With
		
		OpenTargetConnection = lblnConnectionOpen
		
		Exit Function
		
' Shared handler used by every method here: when Err.Source equals the application title, compared
' case-insensitively through UCase, it is replaced with module and method name; errors from other
' components keep their own Source. The error is then raised again with its original number and
' description, so the caller sees an error, never a False result.
ErrLabel: 
		With Err
			If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
				.Source = mstr_MODULE_NAME & ".OpenTargetConnection"
			End If
			.Raise(Err.Number, .Source, Err.Description)
		End With
		
	End Function
	
	''' <summary>
	''' Closes the connection on gobjQTACBLTarget and returns its result. The file name in the log
	''' is read from gobjGlobalData at this point, so it matches the database that was opened only
	''' while those settings are unchanged.
	''' </summary>
	Public Function CloseTargetConnection() As Boolean
		
		On Error GoTo ErrLabel
		
		Dim lblnConnectionClosed As Boolean
		
		lblnConnectionClosed = gobjQTACBLTarget.TorteTecCloseConnection
		' A blank log entry is written first so that the close entry stands apart from the insert
		' entries logged before it.
		WriteToFile("", True, "")
		WriteToFile("Close Target Database Connection", lblnConnectionClosed, "[" & gobjGlobalData.TargetDBFile & "]")
		
		CloseTargetConnection = lblnConnectionClosed
		
		Exit Function
		
ErrLabel: 
		With Err
			If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
				.Source = mstr_MODULE_NAME & ".CloseTargetConnection"
			End If
			.Raise(Err.Number, .Source, Err.Description)
		End With
		
	End Function
	
	''' <summary>
	''' Template for most insert methods below. TorteTecInsertEntity takes the entity name, the
	''' object and a ByRef key variable; the result is logged, and on success the new key is stored
	''' in the object, which the caller passed ByRef and so sees updated. Example: an insert that
	''' yields key 37 leaves PKAudit = 37, while a failed insert leaves PKAudit as it was.
	''' </summary>
	Public Function InsertTargetAuditRecord(ByRef robjAudit As CYRITO.clsAudit) As Boolean
		
		Dim llngPrimaryKey As Long
		Dim lblnResult As Boolean
		
		On Error GoTo ErrLabel
		
		lblnResult = gobjQTACBLTarget.TorteTecInsertEntity("Audit", robjAudit, llngPrimaryKey)
		WriteToFile("Insert Audit", lblnResult, "")
		' Copying only on success keeps a failed insert from overwriting the object's key with the
		' local variable, which starts at zero from its declaration.
		If lblnResult Then
			robjAudit.PKAudit = llngPrimaryKey
		End If
		
		InsertTargetAuditRecord = lblnResult
		
		Exit Function
		
ErrLabel: 
		With Err
			If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
				.Source = mstr_MODULE_NAME & ".InsertTargetAuditRecord"
			End If
			.Raise(Err.Number, .Source, Err.Description)
		End With
		
	End Function
	
	''' <summary>
	''' Registration insert in the standard pattern; the log entry has no detail text, so only the
	''' outcome is recorded.
	''' </summary>
	Public Function InsertRegistrationRecord(ByRef robjRegistration As CYRITO.clsRegistration) As Boolean
		
		On Error GoTo ErrLabel
		
		Dim llngPrimaryKey As Long
		Dim lblnResult As Boolean
		
		lblnResult = gobjQTACBLTarget.TorteTecInsertEntity("Registration", robjRegistration, llngPrimaryKey)
		WriteToFile("Insert Registration", lblnResult, "")
		If lblnResult Then
			robjRegistration.PKRegistration = llngPrimaryKey
		End If
		
		InsertRegistrationRecord = lblnResult
		
		Exit Function
		
ErrLabel: 
		With Err
			If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
				.Source = mstr_MODULE_NAME & ".InsertRegistrationRecord"
			End If
			.Raise(Err.Number, .Source, Err.Description)
		End With
		
	End Function
	
	''' <summary>
	''' Inserts a DepartmentCosting row, then looks up its department by FKDepartment purely to put
	''' the department name into the log entry.
	''' </summary>
	Public Function InsertDepartmentCostingRecord(ByRef robjDepartmentCosting As CYRITO.clsDepartmentCosting) As Boolean
		
		On Error GoTo ErrLabel
		
		Dim llngPrimaryKey As Long
		Dim lblnResult As Boolean
		Dim lcolDepartments As CYRITO.clsDepartments
		
		' The insert runs before the department lookup, so the lookup has no effect on whether the
		' row is written or on the value returned.
		lblnResult = gobjQTACBLTarget.TorteTecInsertEntity("DepartmentCosting", robjDepartmentCosting, llngPrimaryKey)
		lcolDepartments = New CYRITO.clsDepartments
		' TorteTecSelectEntity fills the new collection with the Department whose key equals
		' FKDepartment, and Item(1) is its first entry. When the lookup returns False, no log
		' entry is written for this insert at all, even if the insert succeeded.
		If gobjQTACBLTarget.TorteTecSelectEntity("Department", robjDepartmentCosting.FKDepartment, lcolDepartments) Then
			WriteToFile("Insert Department costing", lblnResult, "[" & lcolDepartments.Item(1).DepartmentName & "]")
		End If
		' Key write-back and the returned value depend on the insert result only.
		If lblnResult Then
			robjDepartmentCosting.PKDepartmentCosting = llngPrimaryKey
		End If
		
		InsertDepartmentCostingRecord = lblnResult
		
		Exit Function
		
ErrLabel: 
		With Err
			If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
				.Source = mstr_MODULE_NAME & ".InsertDepartmentCostingRecord"
			End If
			.Raise(Err.Number, .Source, Err.Description)
		End With
		
	End Function
	
	''' <summary>
	''' Bank account insert; the account name in brackets is the log detail.
	''' </summary>
	Public Function InsertBankAccountRecord(ByRef robjBankAccount As CYRITO.clsBankAccount) As Boolean
		
		On Error GoTo ErrLabel
		
		Dim llngPrimaryKey As Long
		Dim lblnResult As Boolean
		
		lblnResult = gobjQTACBLTarget.TorteTecInsertEntity("BankAccount", robjBankAccount, llngPrimaryKey)
		WriteToFile("Insert Bank Account", lblnResult, "[" & robjBankAccount.BankAccountName & "]")
		If lblnResult Then
			robjBankAccount.PKBankAccount = llngPrimaryKey
		End If
		
		InsertBankAccountRecord = lblnResult
		
		Exit Function
		
ErrLabel: 
		With Err
			If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
				.Source = mstr_MODULE_NAME & ".InsertBankAccountRecord"
			End If
			.Raise(Err.Number, .Source, Err.Description)
		End With
		
	End Function
	
	
	''' <summary>
	''' Company insert; on success PKCompany holds the target key, so the caller's object now refers
	''' to the row in the target rather than any earlier key.
	''' </summary>
	Public Function InsertCompanyRecord(ByRef robjCompany As CYRITO.clsCompany) As Boolean
		
		On Error GoTo ErrLabel
		
		Dim llngPrimaryKey As Long
		Dim lblnResult As Boolean
		
		lblnResult = gobjQTACBLTarget.TorteTecInsertEntity("Company", robjCompany, llngPrimaryKey)
		WriteToFile("Insert Company", lblnResult, "[" & robjCompany.CompanyName & "]")
		If lblnResult Then
			robjCompany.PKCompany = llngPrimaryKey
		End If
		
		InsertCompanyRecord = lblnResult
		
		Exit Function
		
ErrLabel: 
		With Err
			If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
				.Source = mstr_MODULE_NAME & ".InsertCompanyRecord"
			End If
			.Raise(Err.Number, .Source, Err.Description)
		End With
		
	End Function
	
	''' <summary>
	''' Same insert pattern with no log call, so a ReportDeptDivLoc insert leaves no entry in the
	''' log whatever its outcome; only the return value tells the caller.
	''' </summary>
	Public Function InsertReportDeptDivLocRecord(ByRef robjReportDeptDivLoc As CYRITO.clsReportDeptDivLoc) As Boolean
		
		On Error GoTo ErrLabel
		
		Dim llngPrimaryKey As Long
		Dim lblnResult As Boolean
		
		lblnResult = gobjQTACBLTarget.TorteTecInsertEntity("ReportDeptDivLoc", robjReportDeptDivLoc, llngPrimaryKey)
		If lblnResult Then
			robjReportDeptDivLoc.PKReportDeptDivLoc = llngPrimaryKey
		End If
		
		InsertReportDeptDivLocRecord = lblnResult
		
		Exit Function
		
ErrLabel: 
		With Err
			If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
				.Source = mstr_MODULE_NAME & ".InsertReportDeptDivLocRecord"
			End If
			.Raise(Err.Number, .Source, Err.Description)
		End With
		
	End Function
	
	''' <summary>
	''' Inserts a credential through the VALRAVAN business class rather than gobjQTACBLTarget. The
	''' first row of the source table is copied column by column into a new row of the target table
	''' type, then handed to InsertRow, which returns the new key through rintPKRowJustInserted and
	''' reports problems by adding to a message list.
	''' </summary>
	Public Function InsertCredentialRecord(ByVal vdtCredentialSource As DORVAVO.Datasets.Standard.dstCredential.tblCredentialDataTable, ByRef rintPKRowJustInserted As Long) As Boolean
		
		' The source type comes from DORVAVO and the target type from IXVENOR; being different
		' generated classes, a row cannot be moved from one to the other directly, so this empty
		' table exists to create a row of the target shape.
		Dim ldtCredentials As IXVENOR.Datasets.Standard.dstCredential.tblCredentialDataTable = New IXVENOR.Datasets.Standard.dstCredential.tblCredentialDataTable
		Dim ldrCredential As IXVENOR.Datasets.Standard.dstCredential.tblCredentialRow
		Dim lblnFunctionResult As Boolean
		Dim lobjCredential As VALRAVAN.clsCredential = New VALRAVAN.clsCredential
		Dim larrMessages As List(Of VALRAVAN.clsBLLMessage) = New List(Of VALRAVAN.clsBLLMessage)
		Dim lobjMeta As VALRAVAN.clsMetaData
		
		' Starts as True so an empty source table, which skips the insert entirely, still reports
		' success; in that case rintPKRowJustInserted keeps whatever value the caller passed in.
		lblnFunctionResult = True
		
		lobjMeta = New VALRAVAN.clsMetaData
		
		' Set only after the objects above are created, so an exception from any of those
		' constructors reaches the caller with its own Source rather than a label from this
		' module.
		On Error GoTo ErrLabel
		
		' NewRow gives a row with the table's schema without adding it to ldtCredentials; the row
		' only carries the copied values into InsertRow.
		ldrCredential = ldtCredentials.NewRow
		If vdtCredentialSource.Count > 0 Then
			' CopyTableObjectValues is told the table name "tblCredential" and copies from source
			' row 0 into the new target row; any further source rows are ignored.
			lobjMeta.CopyTableObjectValues("tblCredential", vdtCredentialSource(0), ldrCredential)
			lobjCredential.InsertRow(ldrCredential, rintPKRowJustInserted, larrMessages)
			' Failure is judged by whether InsertRow added messages, not by a return value. Only
			' the first message's description is logged, after the source username, and the log
			' detail is the literal "[]".
			If larrMessages.Count > 0 Then
				WriteToFile(vdtCredentialSource(0).strUsername & " Credential Insert failed " & larrMessages.Item(0).MessageDescription, False, "[]")
				lblnFunctionResult = False
			End If
		End If
		
		' Runs on the normal path only; a jump to ErrLabel skips the Dispose.
		ldtCredentials.Dispose()
		
		InsertCredentialRecord = lblnFunctionResult
		
		Exit Function
		
ErrLabel: 
		With Err
			If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
				.Source = mstr_MODULE_NAME & ".InsertCredentialRecord"
			End If
			.Raise(Err.Number, .Source, Err.Description)
		End With
		
	End Function
	
	''' <summary>
	''' Account counterpart of InsertCredentialRecord, with one change: the new account row is
	''' linked to a credential key supplied by the caller instead of the credential key copied from
	''' the source row.
	''' </summary>
	Public Function InsertAccountRecord(ByVal vdtAccountSource As DORVAVO.Datasets.Standard.dstAccount.tblAccountDataTable, ByVal vlngPKCredentialTarget As Long, ByRef rintPKRowJustInserted As Long) As Boolean
		
		Dim ldtAccounts As IXVENOR.Datasets.Standard.dstAccount.tblAccountDataTable = New IXVENOR.Datasets.Standard.dstAccount.tblAccountDataTable
		Dim ldrAccount As IXVENOR.Datasets.Standard.dstAccount.tblAccountRow
		Dim lblnFunctionResult As Boolean
		Dim lobjAccount As VALRAVAN.clsAccount = New VALRAVAN.clsAccount
		Dim larrMessages As List(Of VALRAVAN.clsBLLMessage) = New List(Of VALRAVAN.clsBLLMessage)
		Dim lobjMeta As VALRAVAN.clsMetaData
		
		lblnFunctionResult = True
		
		lobjMeta = New VALRAVAN.clsMetaData
		
		On Error GoTo ErrLabel
		
		ldrAccount = ldtAccounts.NewRow
		' There is no row count test here, unlike the credential method, so the source table must
		' hold at least one row for row 0 to be read.
		lobjMeta.CopyTableObjectValues("tblAccount", vdtAccountSource(0), ldrAccount)
		' Overwrites the lngFKCredential value just copied from the source. Example: a source row
		' holding 12 with vlngPKCredentialTarget 40 is stored with 40, such as a key that
		' InsertCredentialRecord returned through its rintPKRowJustInserted.
		ldrAccount.lngFKCredential = vlngPKCredentialTarget
		' As with credentials, any message in the list marks failure; the log text uses the
		' identifier read from the copied target row.
		lobjAccount.InsertRow(ldrAccount, rintPKRowJustInserted, larrMessages)
		If larrMessages.Count > 0 Then
			WriteToFile(ldrAccount.strIdentifier & " Account Insert failed " & larrMessages.Item(0).MessageDescription, False, "[]")
			lblnFunctionResult = False
		End If
		
		ldtAccounts.Dispose()
		
		InsertAccountRecord = lblnFunctionResult
		
		Exit Function
		
ErrLabel: 
		With Err
			If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
				.Source = mstr_MODULE_NAME & ".InsertAccountRecord"
			End If
			.Raise(Err.Number, .Source, Err.Description)
		End With
		
	End Function
	
	
	''' <summary>
	''' Contact insert; the log detail is forename and surname separated by one space.
	''' </summary>
	Public Function InsertContactRecord(ByRef robjContact As CYRITO.clsContact) As Boolean
		
		On Error GoTo ErrLabel
		
		Dim llngPrimaryKey As Long
		Dim lblnResult As Boolean
		
		lblnResult = gobjQTACBLTarget.TorteTecInsertEntity("Contact", robjContact, llngPrimaryKey)
		
		WriteToFile("Insert Contact", lblnResult, "[" & robjContact.Forename & " " & robjContact.Surname & "]")
		If lblnResult Then
			robjContact.PKContact = llngPrimaryKey
		End If
		
		InsertContactRecord = lblnResult
		
		Exit Function
		
ErrLabel: 
		With Err
			If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
				.Source = mstr_MODULE_NAME & ".InsertContactRecord"
			End If
			.Raise(Err.Number, .Source, Err.Description)
		End With
		
	End Function
	
	''' <summary>
	''' Tax district insert; the log detail joins the TaxDistrict property and its Description with
	''' a space.
	''' </summary>
	Public Function InsertTaxDistrictRecord(ByRef robjTaxDistrict As CYRITO.clsTaxDistrict) As Boolean
		
		On Error GoTo ErrLabel
		
		Dim llngPrimaryKey As Long
		Dim lblnResult As Boolean
		
		lblnResult = gobjQTACBLTarget.TorteTecInsertEntity("TaxDistrict", robjTaxDistrict, llngPrimaryKey)
		
		WriteToFile("Insert TaxDistrict", lblnResult, "[" & robjTaxDistrict.TaxDistrict & " " & robjTaxDistrict.Description & "]")
		If lblnResult Then
			robjTaxDistrict.PKTaxDistrict = llngPrimaryKey
		End If
		
		InsertTaxDistrictRecord = lblnResult
		
		Exit Function
		
ErrLabel: 
		With Err
			If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
				.Source = mstr_MODULE_NAME & ".InsertTaxDistrictRecord"
			End If
			.Raise(Err.Number, .Source, Err.Description)
		End With
		
	End Function
	
	''' <summary>
	''' DefaultUserManagement insert in the standard pattern, logged without detail text.
	''' </summary>
	Public Function InsertDefaultUserManagementRecord(ByRef robjDefaultUserManagement As CYRITO.clsDefaultUserManagement) As Boolean
		
		Dim llngPrimaryKey As Long
		Dim lblnResult As Boolean
		
		On Error GoTo ErrLabel
		
		lblnResult = gobjQTACBLTarget.TorteTecInsertEntity("DefaultUserManagement", robjDefaultUserManagement, llngPrimaryKey)
		WriteToFile("Insert DefaultUserManagement", lblnResult, "")
		If lblnResult Then
			robjDefaultUserManagement.PKDefaultUserManagement = llngPrimaryKey
		End If
		
		InsertDefaultUserManagementRecord = lblnResult
		
		Exit Function
		
ErrLabel: 
		With Err
			If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
				.Source = mstr_MODULE_NAME & ".InsertDefaultUserManagementRecord"
			End If
			.Raise(Err.Number, .Source, Err.Description)
		End With
		
	End Function
	
	''' <summary>
	''' The log detail labels the agent ID so the entry can be matched to its registration.
	''' </summary>
	Public Function InsertFBIRegistrationRecord(ByRef robjFBIRegistration As CYRITO.clsFBIRegistration) As Boolean
		
		On Error GoTo ErrLabel
		
		Dim llngPrimaryKey As Long
		Dim lblnResult As Boolean
		
		lblnResult = gobjQTACBLTarget.TorteTecInsertEntity("FBIRegistration", robjFBIRegistration, llngPrimaryKey)
		WriteToFile("Insert FBI Registration", lblnResult, "[Agent ID: " & robjFBIRegistration.AgentID & "]")
		If lblnResult Then
			robjFBIRegistration.PKFBIRegistration = llngPrimaryKey
		End If
		
		InsertFBIRegistrationRecord = lblnResult
		
		Exit Function
		
ErrLabel: 
		With Err
			If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
				.Source = mstr_MODULE_NAME & ".InsertFBIRegistrationRecord"
			End If
			.Raise(Err.Number, .Source, Err.Description)
		End With
		
	End Function
	
	''' <summary>
	''' Division insert; Trim applies only to the logged name, and the object keeps its name as
	''' stored.
	''' </summary>
	Public Function InsertDivisionRecord(ByRef robjDivision As CYRITO.clsDivision) As Boolean
		
		On Error GoTo ErrLabel
		
		Dim llngPrimaryKey As Long
		Dim lblnResult As Boolean
		
		lblnResult = gobjQTACBLTarget.TorteTecInsertEntity("Division", robjDivision, llngPrimaryKey)
		WriteToFile("Insert Division", lblnResult, "[" & Trim(robjDivision.DivisionName) & "]")
		If lblnResult Then
			robjDivision.PKDivision = llngPrimaryKey
		End If
		
		InsertDivisionRecord = lblnResult
		
		Exit Function
		
ErrLabel: 
		With Err
			If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
				.Source = mstr_MODULE_NAME & ".InsertDivisionRecord"
			End If
			.Raise(Err.Number, .Source, Err.Description)
		End With
		
	End Function
	
	''' <summary>
	''' Beneficiary insert; the trimmed Beneficiary text is the log detail and the object is left
	''' untouched apart from the key.
	''' </summary>
	Public Function InsertBeneficiaryRecord(ByRef robjBeneficiary As CYRITO.clsBeneficiary) As Boolean
		
		On Error GoTo ErrLabel
		
		Dim llngPrimaryKey As Long
		Dim lblnResult As Boolean
		
		lblnResult = gobjQTACBLTarget.TorteTecInsertEntity("Beneficiary", robjBeneficiary, llngPrimaryKey)
		WriteToFile("Insert Beneficiary", lblnResult, "[" & Trim(robjBeneficiary.Beneficiary) & "]")
		If lblnResult Then
			robjBeneficiary.PKBeneficiary = llngPrimaryKey
		End If
		
		InsertBeneficiaryRecord = lblnResult
		
		Exit Function
		
ErrLabel: 
		With Err
			If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
				.Source = mstr_MODULE_NAME & ".InsertBeneficiaryRecord"
			End If
			.Raise(Err.Number, .Source, Err.Description)
		End With
		
	End Function
	
	''' <summary>
	''' PensionExportDetail insert; its trimmed ColumnName identifies the entry in the log.
	''' </summary>
	Public Function InsertPensionExportDetailRecord(ByRef robjPensionExportDetail As CYRITO.clsPensionExportDetail) As Boolean
		
		On Error GoTo ErrLabel
		
		Dim llngPrimaryKey As Long
		Dim lblnResult As Boolean
		
		lblnResult = gobjQTACBLTarget.TorteTecInsertEntity("PensionExportDetail", robjPensionExportDetail, llngPrimaryKey)
		WriteToFile("Insert Pension Export Detail", lblnResult, "[" & Trim(robjPensionExportDetail.ColumnName) & "]")
		If lblnResult Then
			robjPensionExportDetail.PKPensionExportDetail = llngPrimaryKey
		End If
		
		InsertPensionExportDetailRecord = lblnResult
		
		Exit Function
		
ErrLabel: 
		With Err
			If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
				.Source = mstr_MODULE_NAME & ".InsertPensionExportDetailRecord"
			End If
			.Raise(Err.Number, .Source, Err.Description)
		End With
		
	End Function
	
	''' <summary>
	''' PensionExport insert; the trimmed file definition name identifies the entry in the log.
	''' </summary>
	Public Function InsertPensionExportRecord(ByRef robjPensionExport As CYRITO.clsPensionExport) As Boolean
		
		On Error GoTo ErrLabel
		
		Dim llngPrimaryKey As Long
		Dim lblnResult As Boolean
		
		lblnResult = gobjQTACBLTarget.TorteTecInsertEntity("PensionExport", robjPensionExport, llngPrimaryKey)
		WriteToFile("Insert PensionExport", lblnResult, "[" & Trim(robjPensionExport.FileDefinitionName) & "]")
		If lblnResult Then
			robjPensionExport.PKPensionExport = llngPrimaryKey
		End If
		
		InsertPensionExportRecord = lblnResult
		
		Exit Function
		
ErrLabel: 
		With Err
			If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
				.Source = mstr_MODULE_NAME & ".InsertPensionExportRecord"
			End If
			.Raise(Err.Number, .Source, Err.Description)
		End With
		
	End Function
	
	''' <summary>
	''' PensionExportField insert; the trimmed field description is the log detail.
	''' </summary>
	Public Function InsertPensionExportFieldRecord(ByRef robjPensionExportField As CYRITO.clsPensionExportField) As Boolean
		
		On Error GoTo ErrLabel
		
		Dim llngPrimaryKey As Long
		Dim lblnResult As Boolean
		
		lblnResult = gobjQTACBLTarget.TorteTecInsertEntity("PensionExportField", robjPensionExportField, llngPrimaryKey)
		WriteToFile("Insert PensionExportField", lblnResult, "[" & Trim(robjPensionExportField.FieldDescription) & "]")
		If lblnResult Then
			robjPensionExportField.PKPensionExportField = llngPrimaryKey
		End If
		
		InsertPensionExportFieldRecord = lblnResult
		
		Exit Function
		
ErrLabel: 
		With Err
			If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
				.Source = mstr_MODULE_NAME & ".InsertPensionExportFieldRecord"
			End If
			.Raise(Err.Number, .Source, Err.Description)
		End With
		
	End Function
	
	''' <summary>
	''' PensionExportGroup insert; RowGroup is trimmed as text for the log entry.
	''' </summary>
	Public Function InsertPensionExportGroupRecord(ByRef robjPensionExportGroup As CYRITO.clsPensionExportGroup) As Boolean
		
		On Error GoTo ErrLabel
		
		Dim llngPrimaryKey As Long
		Dim lblnResult As Boolean
		
		lblnResult = gobjQTACBLTarget.TorteTecInsertEntity("PensionExportGroup", robjPensionExportGroup, llngPrimaryKey)
		WriteToFile("Insert PensionExportGroup", lblnResult, "[" & Trim(robjPensionExportGroup.RowGroup) & "]")
		If lblnResult Then
			robjPensionExportGroup.PKPensionExportGroup = llngPrimaryKey
		End If
		
		InsertPensionExportGroupRecord = lblnResult
		
		Exit Function
		
ErrLabel: 
		With Err
			If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
				.Source = mstr_MODULE_NAME & ".InsertPensionExportGroupRecord"
			End If
			.Raise(Err.Number, .Source, Err.Description)
		End With
		
	End Function
	
	''' <summary>
	''' BeneficiaryType insert; the trimmed type text is the log detail.
	''' </summary>
	Public Function InsertBeneficiaryTypeRecord(ByRef robjBeneficiaryType As CYRITO.clsBeneficiaryType) As Boolean
		
		On Error GoTo ErrLabel
		
		Dim llngPrimaryKey As Long
		Dim lblnResult As Boolean
		
		lblnResult = gobjQTACBLTarget.TorteTecInsertEntity("BeneficiaryType", robjBeneficiaryType, llngPrimaryKey)
		WriteToFile("Insert BeneficiaryType", lblnResult, "[" & Trim(robjBeneficiaryType.BeneficiaryType) & "]")
		If lblnResult Then
			robjBeneficiaryType.PKBeneficiaryType = llngPrimaryKey
		End If
		
		InsertBeneficiaryTypeRecord = lblnResult
		
		Exit Function
		
ErrLabel: 
		With Err
			If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
				.Source = mstr_MODULE_NAME & ".InsertBeneficiaryTypeRecord"
			End If
			.Raise(Err.Number, .Source, Err.Description)
		End With
		
	End Function
	
	''' <summary>
	''' Department insert; the PKDepartment written back is the kind of key that a
	''' DepartmentCosting's FKDepartment must hold for InsertDepartmentCostingRecord to find the
	''' department name for its log entry.
	''' </summary>
	Public Function InsertDepartmentRecord(ByRef robjDepartment As CYRITO.clsDepartment) As Boolean
		
		On Error GoTo ErrLabel
		
		Dim llngPrimaryKey As Long
		Dim lblnResult As Boolean
		
		lblnResult = gobjQTACBLTarget.TorteTecInsertEntity("Department", robjDepartment, llngPrimaryKey)
		WriteToFile("Insert Department", lblnResult, "[" & Trim(robjDepartment.DepartmentName) & "]")
		If lblnResult Then
			robjDepartment.PKDepartment = llngPrimaryKey
		End If
		
		InsertDepartmentRecord = lblnResult
		
		Exit Function
		
ErrLabel: 
		With Err
			If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
				.Source = mstr_MODULE_NAME & ".InsertDepartmentRecord"
			End If
			.Raise(Err.Number, .Source, Err.Description)
		End With
		
	End Function
	
	''' <summary>
	''' CompanyAutomatedReport insert; ReportNumber is trimmed as text for the log detail.
	''' </summary>
	Public Function InsertCompanyAutomatedReportRecord(ByRef robjCompanyAutomatedReport As CYRITO.clsCompanyAutomatedReport) As Boolean
		
		On Error GoTo ErrLabel
		
		Dim llngPrimaryKey As Long
		Dim lblnResult As Boolean
		
		lblnResult = gobjQTACBLTarget.TorteTecInsertEntity("CompanyAutomatedReport", robjCompanyAutomatedReport, llngPrimaryKey)
		WriteToFile("Insert CompanyAutomatedReport", lblnResult, "[" & Trim(robjCompanyAutomatedReport.ReportNumber) & "]")
		If lblnResult Then
			robjCompanyAutomatedReport.PKCompanyAutomatedReport = llngPrimaryKey
		End If
		
		InsertCompanyAutomatedReportRecord = lblnResult
		
		Exit Function
		
ErrLabel: 
		With Err
			If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
				.Source = mstr_MODULE_NAME & ".InsertCompanyAutomatedReportRecord"
			End If
			.Raise(Err.Number, .Source, Err.Description)
		End With
		
	End Function
	
	''' <summary>
	''' Location insert; the trimmed location name is the log detail.
	''' </summary>
	Public Function InsertLocationRecord(ByRef robjLocation As CYRITO.clsLocation) As Boolean
		
		On Error GoTo ErrLabel
		
		Dim llngPrimaryKey As Long
		Dim lblnResult As Boolean
		
		lblnResult = gobjQTACBLTarget.TorteTecInsertEntity("Location", robjLocation, llngPrimaryKey)
		WriteToFile("Insert Location", lblnResult, "[" & Trim(robjLocation.LocationName) & "]")
		If lblnResult Then
			robjLocation.PKLocation = llngPrimaryKey
		End If
		
		InsertLocationRecord = lblnResult
		
		Exit Function
		
ErrLabel: 
		With Err
			If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
				.Source = mstr_MODULE_NAME & ".InsertLocationRecord"
			End If
			.Raise(Err.Number, .Source, Err.Description)
		End With
		
	End Function
	
	''' <summary>
	''' User insert; the supervisor tag is worked out before the insert and follows the bracketed
	''' user name, so a supervisor logs as "[name] [Supervisor]" and anyone else as "[name]".
	''' </summary>
	Public Function InsertUserRecord(ByRef robjUser As CYRITO.clsUser) As Boolean
		
		On Error GoTo ErrLabel
		
		Dim llngPrimaryKey As Long
		Dim lblnResult As Boolean
		Dim lstrMessage As String = ""
		
		If robjUser.Supervisor Then
			lstrMessage = " [Supervisor]"
		End If
		lblnResult = gobjQTACBLTarget.TorteTecInsertEntity("User", robjUser, llngPrimaryKey)
		WriteToFile("Insert User", lblnResult, "[" & robjUser.UserName & "]" & lstrMessage)
		If lblnResult Then
			robjUser.PKUser = llngPrimaryKey
		End If
		
		InsertUserRecord = lblnResult
		
		Exit Function
		
ErrLabel: 
		With Err
			If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
				.Source = mstr_MODULE_NAME & ".InsertUserRecord"
			End If
			.Raise(Err.Number, .Source, Err.Description)
		End With
		
	End Function
	
	''' <summary>
	''' UserCompany link insert; the log detail shows both foreign keys, labelled PKUser and
	''' PKCompany, so the entry identifies the pair that was linked.
	''' </summary>
	Public Function InsertUserCompanyRecord(ByRef robjUserCompany As CYRITO.clsUserCompany) As Boolean
		
		On Error GoTo ErrLabel
		
		Dim llngPrimaryKey As Long
		Dim lblnResult As Boolean
		
		lblnResult = gobjQTACBLTarget.TorteTecInsertEntity("UserCompany", robjUserCompany, llngPrimaryKey)
		WriteToFile("Insert UserCompany", lblnResult, "[PKUser " & robjUserCompany.FKUser & "] [PKCompany " & robjUserCompany.FKCompany & "]")
		If lblnResult Then
			robjUserCompany.PKUserCompany = llngPrimaryKey
		End If
		
		InsertUserCompanyRecord = lblnResult
		
		Exit Function
		
ErrLabel: 
		With Err
			If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
				.Source = mstr_MODULE_NAME & ".InsertUserCompanyRecord"
			End If
			.Raise(Err.Number, .Source, Err.Description)
		End With
		
	End Function
	
	''' <summary>
	''' Inserts a CompanyMonth without handing the new key back: llngNewID receives it locally, is
	''' never read, and the object gets no key property set.
	''' </summary>
	Public Function InsertCompanyMonthRecord(ByRef robjCompanyMonth As CYRITO.clsCompanyMonth) As Boolean
		
		On Error GoTo ErrLabel
		
		Dim lblnResult As Boolean
		Dim llngNewID As Long = -1
		
		lblnResult = gobjQTACBLTarget.TorteTecInsertEntity("CompanyMonth", robjCompanyMonth, llngNewID)
		WriteToFile("Insert CompanyMonth ", lblnResult, "[" & robjCompanyMonth.MonthNumber & "]")
		
		' Return ends the function here, so the Exit Function below it is never reached on the
		' normal path; the result is the insert flag alone.
		Return lblnResult
		
		Exit Function
		
ErrLabel: 
		With Err
			If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
				.Source = mstr_MODULE_NAME & ".InsertCompanyMonthRecord"
			End If
			.Raise(Err.Number, .Source, Err.Description)
		End With
		
	End Function
	
	''' <summary>
	''' CompanyWeek counterpart of InsertCompanyMonthRecord; the key is discarded and the week
	''' number is the log detail.
	''' </summary>
	Public Function InsertCompanyWeekRecord(ByRef robjCompanyWeek As CYRITO.clsCompanyWeek) As Boolean
		
		On Error GoTo ErrLabel
		
		Dim lblnResult As Boolean
		Dim llngNewID As Long = -1
		
		lblnResult = gobjQTACBLTarget.TorteTecInsertEntity("CompanyWeek", robjCompanyWeek, llngNewID)
		WriteToFile("Insert CompanyWeek", lblnResult, "[" & robjCompanyWeek.WeekNumber & "]")

		Return lblnResult
		
		Exit Function
		
ErrLabel: 
		With Err
			If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
				.Source = mstr_MODULE_NAME & ".InsertCompanyWeekRecord"
			End If
			.Raise(Err.Number, .Source, Err.Description)
		End With
		
	End Function
	
	''' <summary>
	''' Builds a year of fortnightly periods for the target company from the source company's
	''' week-52 fortnight: week 2, weeks 4 to 52 in steps of two, then week 54, which is 27 inserts
	''' each 14 days after the one before. Only the final insert's result is returned, so earlier
	''' failures appear in the log but not in the return value.
	''' </summary>
	Public Function InsertCompanyTwoWeekRecord(ByVal vlngPKCompany As Integer, ByVal vobjSourceCompanyTwoWeekForWeek52 As QTAC1718BLEOY.clsCompanyTwoWeek) As Boolean
		
		Dim lintCounter As Integer
		Dim lblnResult As Boolean
		Dim lcolCompanyTwoWeeks As CYRITO.clsCompanyTwoWeeks
		Dim ldtmDate As Date
		Dim lintWkDayNum As Integer
		Dim lstrTaxYear As String
		Dim lintPeriodNumber As Integer
		Dim lintDifference As Integer
		Dim lobjCompanyTwoWeek As CYRITO.clsCompanyTwoWeek
		Dim lobjNewCompanyTwoWeek As New CYRITO.clsCompanyTwoWeek
		
		On Error GoTo ErrLabel
		
		' The gap in days between pay date and week end of the source period is kept and reapplied
		' to every new period. For dates without a time, ToOADate gives whole day numbers, and the
		' difference is narrowed to Integer under Option Strict Off.
		With vobjSourceCompanyTwoWeekForWeek52
			lintWkDayNum = Weekday(.PayDate, vbSunday)
			lintDifference = .PayDate.ToOADate - .WeekEndDate.ToOADate
		End With
		' The tax year string for 2018 is built and passed to IdentifyLUTaxYearRecord, which can
		' set lintPeriodNumber; 2018 matches the 6 April 2018 cutoff used below.
		lstrTaxYear = MakeTaxYearString(2018)
		IdentifyLUTaxYearRecord(lstrTaxYear, lintPeriodNumber)
		
		lcolCompanyTwoWeeks = New CYRITO.clsCompanyTwoWeeks
		' The first candidate pay date is one fortnight after the source week-52 pay date.
		ldtmDate = Date.FromOADate(vobjSourceCompanyTwoWeekForWeek52.PayDate.ToOADate + 14)
		
		' A pay date before 6 April still belongs to the old tax year, so one more fortnight is
		' added. A source pay date of 22 March 2018 gives 5 April, which becomes 19 April. Only
		' one extra step is taken, so a source pay date before 9 March 2018 still leaves week 2
		' before 6 April.
		If ldtmDate < DateSerial(2018, 4, 6) Then
			ldtmDate = Date.FromOADate(ldtmDate.ToOADate + 14)
		End If
		
		' Add("") returns a new collection item, which is then filled in, so each period is its
		' own object and the collection keeps all of them.
		lobjNewCompanyTwoWeek = lcolCompanyTwoWeeks.Add("")
		With lobjNewCompanyTwoWeek
			.FKCompany = vlngPKCompany
			.WeekNumber = 2
			.PayDate = ldtmDate
			' The week end keeps the source gap before the pay date, and the start is 13 days
			' earlier, giving an inclusive 14-day period. Example: a source pay date of 30 March
			' 2018 with week end 25 March gives a gap of 5; week 2 then pays 13 April 2018, ends 8
			' April and starts 26 March.
			.WeekEndDate = Date.FromOADate(ldtmDate.ToOADate - lintDifference)
			.WeekStartDate = .WeekEndDate.AddDays(-13)
		End With
		' This overload gets no key variable, so no new key is returned for the period rows.
		lblnResult = gobjQTACBLTarget.TorteTecInsertEntity("CompanyTwoWeek", lobjNewCompanyTwoWeek)
		WriteToFile("Insert CompanyTwoWeek", lblnResult, "[" & lobjNewCompanyTwoWeek.WeekNumber & "]")
		
		' Makes 25 passes (4, 6, ..., 52), each 14 days on from the last. In the example above,
		' week 52 pays 29 March 2019, which is 350 days after week 2.
		For lintCounter = 4 To 52 Step 2
			ldtmDate = Date.FromOADate(ldtmDate.ToOADate + 14)
			lobjNewCompanyTwoWeek = lcolCompanyTwoWeeks.Add("")
			With lobjNewCompanyTwoWeek
				.FKCompany = vlngPKCompany
				.WeekNumber = lintCounter
				.PayDate = ldtmDate
				.WeekEndDate = Date.FromOADate(ldtmDate.ToOADate - lintDifference)
				.WeekStartDate = .WeekEndDate.AddDays(-13)
			End With
			lblnResult = gobjQTACBLTarget.TorteTecInsertEntity("CompanyTwoWeek", lobjNewCompanyTwoWeek)
			WriteToFile("Insert CompanyTwoWeek", lblnResult, "[" & lobjNewCompanyTwoWeek.WeekNumber & "]")
		Next 
		
		' The closing period, week 54, is one more fortnight after week 52.
		lobjCompanyTwoWeek = lcolCompanyTwoWeeks.Add("")
		With lobjCompanyTwoWeek
			.FKCompany = vlngPKCompany
			.WeekNumber = 54
			ldtmDate = Date.FromOADate(ldtmDate.ToOADate + 14)
			.PayDate = ldtmDate
			' The year comes from the computed pay date itself. The string is built year first, so
			' CDate reads it as 5 April in any culture. A pay date later than 5 April of that year
			' is pulled back to 5 April, which keeps week 54 inside the tax year.
			Dim lstrDateString As String = Right(VB6.Format(.PayDate, "dd/MM/yyyy"), 4)
			Dim lstrFiveApril As String = lstrDateString & "-04-05"
			If .PayDate > CDate(lstrFiveApril) Then .PayDate = CDate(lstrFiveApril)
			' End and start come from ldtmDate, not from the possibly clamped PayDate. In the
			' example, week 54 would pay 12 April 2019 and is clamped to 5 April 2019, yet it
			' still ends 7 April 2019 and starts 25 March 2019.
			.WeekEndDate = Date.FromOADate(ldtmDate.ToOADate - lintDifference)
			.WeekStartDate = .WeekEndDate.AddDays(-13)
		End With
		lblnResult = gobjQTACBLTarget.TorteTecInsertEntity("CompanyTwoWeek", lobjCompanyTwoWeek)
		WriteToFile("Insert CompanyTwoWeek", lblnResult, "[54]")
		
		' The value returned is that of the week 54 insert only.
		Return lblnResult
		
		Exit Function
		
ErrLabel: 
		With Err
			If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
				.Source = mstr_MODULE_NAME & ".InsertCompanyTwoWeekRecord"
			End If
			.Raise(Err.Number, .Source, Err.Description)
		End With
		
	End Function
	
	''' <summary>
	''' Four-weekly counterpart of InsertCompanyTwoWeekRecord: week 4, weeks 8 to 52 in steps of
	''' four, then week 56, which is 14 inserts of 28-day periods. As there, only the last insert's
	''' result is returned.
	''' </summary>
	Public Function InsertCompanyFourWeekRecord(ByVal vlngPKCompany As Integer, ByVal vobjSourceCompanyFourWeekForWeek52 As QTAC1718BLEOY.clsCompanyFourWeek) As Boolean
		
		Dim lintCounter As Integer
		Dim lblnResult As Boolean
		Dim lcolCompanyFourWeeks As CYRITO.clsCompanyFourWeeks
		Dim ldtmDate As Date
		Dim lintWkDayNum As Integer
		Dim lstrTaxYear As String
		Dim lintPeriodNumber As Integer
		Dim lintDifference As Integer
		Dim lobjCompanyFourWeek As CYRITO.clsCompanyFourWeek
		Dim lobjNewCompanyFourWeek As New CYRITO.clsCompanyFourWeek
		
		On Error GoTo ErrLabel
		
		' The same pay-date-to-week-end gap is measured on the source period and reused for every
		' period built below.
		With vobjSourceCompanyFourWeekForWeek52
			lintWkDayNum = Weekday(.PayDate, vbSunday)
			lintDifference = .PayDate.ToOADate - .WeekEndDate.ToOADate
		End With
		lstrTaxYear = MakeTaxYearString(2018)
		IdentifyLUTaxYearRecord(lstrTaxYear, lintPeriodNumber)
		
		lcolCompanyFourWeeks = New CYRITO.clsCompanyFourWeeks
		' The first candidate pay date is 28 days after the source week-52 pay date.
		ldtmDate = Date.FromOADate(vobjSourceCompanyFourWeekForWeek52.PayDate.ToOADate + 28)
		
		' A pay date before 6 April gets one more 28-day step, so a source pay date of 2 March
		' gives 30 March, which becomes 27 April. Only one step is taken, so a source pay date
		' before 9 February 2018 still leaves week 4 before 6 April.
		If ldtmDate < DateSerial(2018, 4, 6) Then
			ldtmDate = Date.FromOADate(ldtmDate.ToOADate + 28)
		End If
		
		lobjNewCompanyFourWeek = lcolCompanyFourWeeks.Add("")
		With lobjNewCompanyFourWeek
			.FKCompany = vlngPKCompany
			.WeekNumber = 4
			.PayDate = ldtmDate
			' The start is 27 days before the end, for an inclusive 28-day period. Example: a
			' source pay date of 23 March 2018 with week end 18 March gives a gap of 5 and a first
			' candidate of 20 April 2018, already past the cutoff; week 4 ends 15 April and starts
			' 19 March 2018.
			.WeekEndDate = Date.FromOADate(ldtmDate.ToOADate - lintDifference)
			.WeekStartDate = .WeekEndDate.AddDays(-27)
		End With
		lblnResult = gobjQTACBLTarget.TorteTecInsertEntity("CompanyFourWeek", lobjNewCompanyFourWeek)
		WriteToFile("Insert CompanyFourWeek", lblnResult, "[" & lobjNewCompanyFourWeek.WeekNumber & "]")
		
		' Makes 12 passes (8, 12, ..., 52), each 28 days on; in the example week 52 pays 22 March
		' 2019.
		For lintCounter = 8 To 52 Step 4
			ldtmDate = Date.FromOADate(ldtmDate.ToOADate + 28)
			lobjNewCompanyFourWeek = lcolCompanyFourWeeks.Add("")
			With lobjNewCompanyFourWeek
				.FKCompany = vlngPKCompany
				.WeekNumber = lintCounter
				.PayDate = ldtmDate
				.WeekEndDate = Date.FromOADate(ldtmDate.ToOADate - lintDifference)
				.WeekStartDate = .WeekEndDate.AddDays(-27)
			End With
			lblnResult = gobjQTACBLTarget.TorteTecInsertEntity("CompanyFourWeek", lobjNewCompanyFourWeek)
			WriteToFile("Insert CompanyFourWeek", lblnResult, "[" & lobjNewCompanyFourWeek.WeekNumber & "]")
		Next 
		
		lobjCompanyFourWeek = lcolCompanyFourWeeks.Add("")
		With lobjCompanyFourWeek
			.FKCompany = vlngPKCompany
			.WeekNumber = 56
			ldtmDate = Date.FromOADate(ldtmDate.ToOADate + 28)
			.PayDate = ldtmDate
			' Uses the same year-first clamp as the fortnightly method. In the example, week 56
			' would pay 19 April 2019 and is set to 5 April 2019, while its end and start still
			' come from ldtmDate, giving 14 April and 18 March 2019.
			Dim lstrDateString As String = Right(VB6.Format(.PayDate, "dd/MM/yyyy"), 4)
			Dim lstrFiveApril As String = lstrDateString & "-04-05"
			If .PayDate > CDate(lstrFiveApril) Then .PayDate = CDate(lstrFiveApril)
			.WeekEndDate = Date.FromOADate(ldtmDate.ToOADate - lintDifference)
			.WeekStartDate = .WeekEndDate.AddDays(-27)
		End With
		lblnResult = gobjQTACBLTarget.TorteTecInsertEntity("CompanyFourWeek", lobjCompanyFourWeek)
		WriteToFile("Insert CompanyFourWeek", lblnResult, "[56]")
		
		Return lblnResult
		
		Exit Function
		
ErrLabel: 
		With Err
			If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
				.Source = mstr_MODULE_NAME & ".InsertCompanyFourWeekRecord"
			End If
			.Raise(Err.Number, .Source, Err.Description)
		End With
		
	End Function
	
	''' <summary>
	''' CompanyStandardGL insert; the new key stays in a local variable and the log entry has no
	''' detail text.
	''' </summary>
	Public Function InsertCompanyStandardGLRecord(ByRef robjCompanyStandardGL As CYRITO.clsCompanyStandardGL) As Boolean
		
		On Error GoTo ErrLabel
		
		Dim lblnResult As Boolean
		Dim llngNewID As Long = -1
		
		lblnResult = gobjQTACBLTarget.TorteTecInsertEntity("CompanyStandardGL", robjCompanyStandardGL, llngNewID)
		WriteToFile("Insert CompanyStandardGL", lblnResult, "")
		
		Return lblnResult
		
		Exit Function
		
ErrLabel: 
		With Err
			If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
				.Source = mstr_MODULE_NAME & ".InsertCompanyStandardGLRecord"
			End If
			.Raise(Err.Number, .Source, Err.Description)
		End With
		
	End Function
	
	''' <summary>
	''' General ledger insert with key write-back; the GLCode is the log detail.
	''' </summary>
	Public Function InsertGLRecord(ByRef robjGeneralLedger As CYRITO.clsGeneralLedger) As Boolean
		
		On Error GoTo ErrLabel
		
		Dim lblnResult As Boolean
		Dim llngPrimaryKey As Long
		
		lblnResult = gobjQTACBLTarget.TorteTecInsertEntity("GeneralLedger", robjGeneralLedger, llngPrimaryKey)
		WriteToFile("Insert GeneralLedger", lblnResult, "[" & robjGeneralLedger.GLCode & "]")
		If lblnResult Then
			robjGeneralLedger.PKGeneralLedger = llngPrimaryKey
		End If
		
		InsertGLRecord = lblnResult
		
		Exit Function
		
ErrLabel: 
		With Err
			If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
				.Source = mstr_MODULE_NAME & ".InsertGLRecord"
			End If
			.Raise(Err.Number, .Source, Err.Description)
		End With
		
	End Function
	
	''' <summary>
	''' The log detail is the description followed by the type in parentheses with no space, such as
	''' "[Overtime(Addition)]"; whenever Addition is False the entry is labelled Deduction.
	''' </summary>
	Public Function InsertAddDedRecord(ByRef robjAdditionDeduction As CYRITO.clsAdditionDeduction) As Boolean
		
		On Error GoTo ErrLabel
		
		Dim lblnResult As Boolean
		Dim llngPrimaryKey As Long
		Dim lstrMessage As String
		
		lblnResult = gobjQTACBLTarget.TorteTecInsertEntity("AdditionDeduction", robjAdditionDeduction, llngPrimaryKey)
		lstrMessage = "[" & robjAdditionDeduction.Description
		If robjAdditionDeduction.Addition Then
			lstrMessage = lstrMessage & "(Addition)"
		Else
			lstrMessage = lstrMessage & "(Deduction)"
		End If
		lstrMessage = lstrMessage & "]"
		WriteToFile("Insert AdditionDeduction", lblnResult, lstrMessage)
		If lblnResult Then
			robjAdditionDeduction.PKAdditionDeduction = llngPrimaryKey
		End If
		
		InsertAddDedRecord = lblnResult
		
		Exit Function
		
ErrLabel: 
		With Err
			If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
				.Source = mstr_MODULE_NAME & ".InsertAddDedRecord"
			End If
			.Raise(Err.Number, .Source, Err.Description)
		End With
		
	End Function
	
	''' <summary>
	''' Pension fund insert; the fund name in brackets is built before logging and the key is
	''' written back on success.
	''' </summary>
	Public Function InsertPensionFundRecord(ByRef robjPensionFund As CYRITO.clsPensionFund) As Boolean
		
		On Error GoTo ErrLabel
		
		Dim llngPrimaryKey As Long
		Dim lblnResult As Boolean
		Dim lstrMessage As String
		
		lblnResult = gobjQTACBLTarget.TorteTecInsertEntity("PensionFund", robjPensionFund, llngPrimaryKey)
		lstrMessage = "[" & robjPensionFund.PensionFundName & "]"
		WriteToFile("Insert PensionFund", lblnResult, lstrMessage)
		If lblnResult Then
			robjPensionFund.PKPensionFund = llngPrimaryKey
		End If
		
		InsertPensionFundRecord = lblnResult
		
		Exit Function
		
ErrLabel: 
		With Err
			If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
				.Source = mstr_MODULE_NAME & ".InsertPensionFundRecord"
			End If
			.Raise(Err.Number, .Source, Err.Description)
		End With
		
	End Function
	
	''' <summary>
	''' Employee insert; the identifying text in the log is built by
	''' MakeTargetEmployeeIdentification from the employee object.
	''' </summary>
	Public Function InsertEmployeeRecord(ByRef robjEmployee As CYRITO.clsEmployee) As Boolean
		
		On Error GoTo ErrLabel
		
		Dim llngPrimaryKey As Long
		Dim lblnResult As Boolean
		
		lblnResult = gobjQTACBLTarget.TorteTecInsertEntity("Employee", robjEmployee, llngPrimaryKey)
		
		WriteToFile("Insert Employee", lblnResult, "[" & MakeTargetEmployeeIdentification(robjEmployee) & "]")
		If lblnResult Then
			robjEmployee.PKEmployee = llngPrimaryKey
		End If
		
		InsertEmployeeRecord = lblnResult
		
		Exit Function
		
ErrLabel: 
		With Err
			If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
				.Source = mstr_MODULE_NAME & ".InsertEmployeeRecord"
			End If
			.Raise(Err.Number, .Source, Err.Description)
		End With
		
	End Function
	
	''' <summary>
	''' Brought-forward pay frequency insert in the standard pattern, with no log detail; the
	''' methods that follow for employee sub-records share the same shape.
	''' </summary>
	Public Function InsertEmployeePayFrequencyBFRecord(ByRef robjEmployeePayFrequencyBF As CYRITO.clsEmployeePayFrequencyBF) As Boolean
		
		On Error GoTo ErrLabel
		
		Dim llngPrimaryKey As Long
		Dim lblnResult As Boolean
		
		lblnResult = gobjQTACBLTarget.TorteTecInsertEntity("EmployeePayFrequencyBF", robjEmployeePayFrequencyBF, llngPrimaryKey)
		WriteToFile("Insert EmployeePayFrequencyBF", lblnResult, "")
		If lblnResult Then
			robjEmployeePayFrequencyBF.PKEmployeePayFrequencyBF = llngPrimaryKey
		End If
		
		InsertEmployeePayFrequencyBFRecord = lblnResult
		
		Exit Function
		
ErrLabel: 
		With Err
			If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
				.Source = mstr_MODULE_NAME & ".InsertEmployeePayFrequencyBFRecord"
			End If
			.Raise(Err.Number, .Source, Err.Description)
		End With
		
	End Function
	
	''' <summary>
	''' Last pay frequency insert; only the outcome is logged and the key is written back on
	''' success.
	''' </summary>
	Public Function InsertEmployeePayFrequencyLastRecord(ByRef robjEmployeePayFrequencyLast As CYRITO.clsEmployeePayFrequencyLast) As Boolean
		
		On Error GoTo ErrLabel
		
		Dim llngPrimaryKey As Long
		Dim lblnResult As Boolean
		
		lblnResult = gobjQTACBLTarget.TorteTecInsertEntity("EmployeePayFrequencyLast", robjEmployeePayFrequencyLast, llngPrimaryKey)
		WriteToFile("Insert EmployeePayFrequencyLast", lblnResult, "")
		If lblnResult Then
			robjEmployeePayFrequencyLast.PKEmployeePayFrequencyLast = llngPrimaryKey
		End If
		
		InsertEmployeePayFrequencyLastRecord = lblnResult
		
		Exit Function
		
ErrLabel: 
		With Err
			If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
				.Source = mstr_MODULE_NAME & ".InsertEmployeePayFrequencyLastRecord"
			End If
			.Raise(Err.Number, .Source, Err.Description)
		End With
		
	End Function
	
	''' <summary>
	''' Current pay frequency insert; only the outcome is logged and the key is written back on
	''' success.
	''' </summary>
	Public Function InsertEmployeePayFrequencyCurrRecord(ByRef robjEmployeePayFrequencyCurr As CYRITO.clsEmployeePayFrequencyCurr) As Boolean
		
		On Error GoTo ErrLabel
		
		Dim llngPrimaryKey As Long
		Dim lblnResult As Boolean
		
		lblnResult = gobjQTACBLTarget.TorteTecInsertEntity("EmployeePayFrequencyCurr", robjEmployeePayFrequencyCurr, llngPrimaryKey)
		WriteToFile("Insert EmployeePayFrequencyCurr", lblnResult, "")
		If lblnResult Then
			robjEmployeePayFrequencyCurr.PKEmployeePayFrequencyCurr = llngPrimaryKey
		End If
		
		InsertEmployeePayFrequencyCurrRecord = lblnResult
		
		Exit Function
		
ErrLabel: 
		With Err
			If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
				.Source = mstr_MODULE_NAME & ".InsertEmployeePayFrequencyCurrRecord"
			End If
			.Raise(Err.Number, .Source, Err.Description)
		End With
		
	End Function
	
	''' <summary>
	''' Employee pension fund link insert; no detail text is logged.
	''' </summary>
	Public Function InsertEmployeePensionFundRecord(ByRef robjEmployeePensionFund As CYRITO.clsEmployeePensionFund) As Boolean
		
		On Error GoTo ErrLabel
		
		Dim llngPrimaryKey As Long
		Dim lblnResult As Boolean
		
		lblnResult = gobjQTACBLTarget.TorteTecInsertEntity("EmployeePensionFund", robjEmployeePensionFund, llngPrimaryKey)
		WriteToFile("Insert EmployeePensionFund", lblnResult, "")
		If lblnResult Then
			robjEmployeePensionFund.PKEmployeePensionFund = llngPrimaryKey
		End If
		
		InsertEmployeePensionFundRecord = lblnResult
		
		Exit Function
		
ErrLabel: 
		With Err
			If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
				.Source = mstr_MODULE_NAME & ".InsertEmployeePensionFundRecord"
			End If
			.Raise(Err.Number, .Source, Err.Description)
		End With
		
	End Function
	
	Public Function InsertEmployeeAEORecord(ByRef robjEmployeeAEO As CYRITO.clsEmployeeAEO) As Boolean
		
		On Error GoTo ErrLabel
		
		Dim llngPrimaryKey As Long
		Dim lblnResult As Boolean
		
		lblnResult = gobjQTACBLTarget.TorteTecInsertEntity("EmployeeAEO", robjEmployeeAEO, llngPrimaryKey)
		WriteToFile("Insert Employee AEO", lblnResult, "")
		If lblnResult Then
			robjEmployeeAEO.PKEmployeeAEO = llngPrimaryKey
		End If
		
		InsertEmployeeAEORecord = lblnResult
		
		Exit Function
		
ErrLabel: 
		With Err
			If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
				.Source = mstr_MODULE_NAME & ".InsertEmployeeAEORecord"
			End If
			.Raise(Err.Number, .Source, Err.Description)
		End With
		
	End Function
	
	Public Function InsertEmployeeSMPRecord(ByRef robjEmployeeSMP As CYRITO.clsEmployeeSMP) As Boolean
		
		On Error GoTo ErrLabel
		
		Dim llngPrimaryKey As Long
		Dim lblnResult As Boolean
		
		lblnResult = gobjQTACBLTarget.TorteTecInsertEntity("EmployeeSMP", robjEmployeeSMP, llngPrimaryKey)
		WriteToFile("Insert Employee SMP", lblnResult, "")
		If lblnResult Then
			robjEmployeeSMP.PKEmployeeSMP = llngPrimaryKey
		End If
		
		InsertEmployeeSMPRecord = lblnResult
		
		Exit Function
		
ErrLabel: 
		With Err
			If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
				.Source = mstr_MODULE_NAME & ".InsertEmployeeSMPRecord"
			End If
			.Raise(Err.Number, .Source, Err.Description)
		End With
		
	End Function
	
	''' <summary>
	''' The entity name passed is "AutoEnrolHistory"; the key is written back into
	''' PKAutoEnrolHistory on success.
	''' </summary>
	Public Function InsertEmployeeAutoEnrolHistoryRecord(ByRef robjAutoEnrolHistory As CYRITO.clsAutoEnrolHistory) As Boolean
		
		On Error GoTo ErrLabel
		
		Dim llngPrimaryKey As Long
		Dim lblnResult As Boolean
		
		lblnResult = gobjQTACBLTarget.TorteTecInsertEntity("AutoEnrolHistory", robjAutoEnrolHistory, llngPrimaryKey)
		WriteToFile("Insert Auto Enrol History", lblnResult, "")
		If lblnResult Then
			robjAutoEnrolHistory.PKAutoEnrolHistory = llngPrimaryKey
		End If
		
		InsertEmployeeAutoEnrolHistoryRecord = lblnResult
		
		Exit Function
		
ErrLabel: 
		With Err
			If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
				.Source = mstr_MODULE_NAME & ".InsertAutoEnrolHistoryRecord"
			End If
			.Raise(Err.Number, .Source, Err.Description)
		End With
		
	End Function
	
	Public Function InsertEmployeeSharedPLRecord(ByRef robjEmployeeSharedPL As CYRITO.clsEmployeeSharedPL) As Boolean
		
		On Error GoTo ErrLabel
		
		Dim llngPrimaryKey As Long
		Dim lblnResult As Boolean
		
		lblnResult = gobjQTACBLTarget.TorteTecInsertEntity("EmployeeSharedPL", robjEmployeeSharedPL, llngPrimaryKey)
		WriteToFile("Insert Employee SharedPL", lblnResult, "")
		If lblnResult Then
			robjEmployeeSharedPL.PKEmployeeSharedPL = llngPrimaryKey
		End If
		
		InsertEmployeeSharedPLRecord = lblnResult
		
		Exit Function
		
ErrLabel: 
		With Err
			If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
				.Source = mstr_MODULE_NAME & ".InsertEmployeeSharedPLRecord"
			End If
			.Raise(Err.Number, .Source, Err.Description)
		End With
		
	End Function
	
	Public Function InsertPartnerDetailsRecord(ByRef robjPartnerDetails As CYRITO.clsPartnerDetails) As Boolean
		
		On Error GoTo ErrLabel
		
		Dim llngPrimaryKey As Long
		Dim lblnResult As Boolean
		
		lblnResult = gobjQTACBLTarget.TorteTecInsertEntity("PartnerDetails", robjPartnerDetails, llngPrimaryKey)
		WriteToFile("Insert Partner Details Record", lblnResult, "")
		If lblnResult Then
			robjPartnerDetails.PKPartnerDetails = llngPrimaryKey
		End If
		
		InsertPartnerDetailsRecord = lblnResult
		
		Exit Function
		
ErrLabel: 
		With Err
			If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
				.Source = mstr_MODULE_NAME & ".InsertPartnerDetailsRecord"
			End If
			.Raise(Err.Number, .Source, Err.Description)
		End With
		
	End Function
	
	Public Function InsertEmployeeSAPRecord(ByRef robjEmployeeSAP As CYRITO.clsEmployeeSAP) As Boolean
		
		On Error GoTo ErrLabel
		
		Dim llngPrimaryKey As Long
		Dim lblnResult As Boolean
		
		lblnResult = gobjQTACBLTarget.TorteTecInsertEntity("EmployeeSAP", robjEmployeeSAP, llngPrimaryKey)
		WriteToFile("Insert Employee SAP", lblnResult, "")
		If lblnResult Then
			robjEmployeeSAP.PKEmployeeSAP = llngPrimaryKey
		End If
		
		InsertEmployeeSAPRecord = lblnResult
		
		Exit Function
		
ErrLabel: 
		With Err
			If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
				.Source = mstr_MODULE_NAME & ".InsertEmployeeSAPRecord"
			End If
			.Raise(Err.Number, .Source, Err.Description)
		End With
		
	End Function
	
	''' <summary>
	''' Last year pay insert; the key is written back on success and the log has no detail.
	''' </summary>
	Public Function InsertLastYearPayRecord(ByRef robjLastYearPay As CYRITO.clsLastYearPay) As Boolean
		
		On Error GoTo ErrLabel
		
		Dim llngPrimaryKey As Long
		Dim lblnResult As Boolean
		
		lblnResult = gobjQTACBLTarget.TorteTecInsertEntity("LastYearPay", robjLastYearPay, llngPrimaryKey)
		WriteToFile("Insert Last Year Pay Record", lblnResult, "")
		If lblnResult Then
			robjLastYearPay.PKLastYearPay = llngPrimaryKey
		End If
		
		InsertLastYearPayRecord = lblnResult
		
		Exit Function
		
ErrLabel: 
		With Err
			If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
				.Source = mstr_MODULE_NAME & ".InsertLastYearPayRecord"
			End If
			.Raise(Err.Number, .Source, Err.Description)
		End With
		
	End Function
	
	Public Function InsertEmployeeSPPRecord(ByRef robjEmployeeSPP As CYRITO.clsEmployeeSPP) As Boolean
		
		On Error GoTo ErrLabel
		
		Dim llngPrimaryKey As Long
		Dim lblnResult As Boolean
		
		lblnResult = gobjQTACBLTarget.TorteTecInsertEntity("EmployeeSPP", robjEmployeeSPP, llngPrimaryKey)
		WriteToFile("Insert Employee SPP", lblnResult, "")
		If lblnResult Then
			robjEmployeeSPP.PKEmployeeSPP = llngPrimaryKey
		End If
		
		InsertEmployeeSPPRecord = lblnResult
		
		Exit Function
		
ErrLabel: 
		With Err
			If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
				.Source = mstr_MODULE_NAME & ".InsertEmployeeSPPRecord"
			End If
			.Raise(Err.Number, .Source, Err.Description)
		End With
		
	End Function
	
	Public Function InsertEndOfYearPayAEORecord(ByRef robjEndOfYearPayAEO As CYRITO.clsEndOfYearPayAEO) As Boolean
		
		On Error GoTo ErrLabel
		
		Dim llngPrimaryKey As Long
		Dim lblnResult As Boolean
		
		lblnResult = gobjQTACBLTarget.TorteTecInsertEntity("EndOfYearPayAEO", robjEndOfYearPayAEO, llngPrimaryKey)
		WriteToFile("Insert Employee AEO", lblnResult, "")
		If lblnResult Then
			robjEndOfYearPayAEO.PKEndOfYearPayAEO = llngPrimaryKey
		End If
		
		InsertEndOfYearPayAEORecord = lblnResult
		
		Exit Function
		
ErrLabel: 
		With Err
			If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
				.Source = mstr_MODULE_NAME & ".InsertEndOfYearPayAEORecord"
			End If
			.Raise(Err.Number, .Source, Err.Description)
		End With
		
	End Function
	
	''' <summary>
	''' Employee addition or deduction insert in the standard pattern; the entity name is
	''' "EmployeeAdditionDeduction".
	''' </summary>
	Public Function InsertEmployeeAddDedRecord(ByRef robjEmployeeAdditionDeduction As CYRITO.clsEmployeeAdditionDeduction) As Boolean
		
		On Error GoTo ErrLabel
		
		Dim llngPrimaryKey As Long
		Dim lblnResult As Boolean
		
		lblnResult = gobjQTACBLTarget.TorteTecInsertEntity("EmployeeAdditionDeduction", robjEmployeeAdditionDeduction, llngPrimaryKey)
		WriteToFile("Insert EmployeeAdditionDeduction", lblnResult, "")
		If lblnResult Then
			robjEmployeeAdditionDeduction.PKEmployeeAdditionDeduction = llngPrimaryKey
		End If
		
		InsertEmployeeAddDedRecord = lblnResult
		
		Exit Function
		
ErrLabel: 
		With Err
			If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
				.Source = mstr_MODULE_NAME & ".InsertEmployeeAddDedRecord"
			End If
			.Raise(Err.Number, .Source, Err.Description)
		End With
		
	End Function
	
	''' <summary>
	''' The log detail shows start and end dates and the day rate, which is formatted through
	''' VB6.Format with its own literal pattern; the object itself is not changed apart from the
	''' key.
	''' </summary>
	Public Function InsertTaxCreditRecord(ByRef robjTaxCredit As CYRITO.clsTaxCredit) As Boolean
		
		On Error GoTo ErrLabel
		
		Dim llngPrimaryKey As Long
		Dim lblnResult As Boolean
		
		lblnResult = gobjQTACBLTarget.TorteTecInsertEntity("TaxCredit", robjTaxCredit, llngPrimaryKey)
		WriteToFile("Insert TaxCredit", lblnResult, "[" & robjTaxCredit.StartDate & " - " & robjTaxCredit.EndDate & VB6.Format(robjTaxCredit.DayRate, ", £.00 per day") & "]")
		If lblnResult Then
			robjTaxCredit.PKTaxCredit = llngPrimaryKey
		End If
		
		InsertTaxCreditRecord = lblnResult
		
		Exit Function
		
ErrLabel: 
		With Err
			If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
				.Source = mstr_MODULE_NAME & ".InsertTaxCreditRecord"
			End If
			.Raise(Err.Number, .Source, Err.Description)
		End With
		
	End Function
	
	''' <summary>
	''' ErrorLog insert; the key is discarded and the caller gets only the flag.
	''' </summary>
	Public Function InsertErrorLogRecord(ByRef robjErrorLog As CYRITO.clsErrorLog) As Boolean
		
		On Error GoTo ErrLabel
		
		Dim lblnResult As Boolean
		Dim llngNewID As Long = -1
		
		lblnResult = gobjQTACBLTarget.TorteTecInsertEntity("ErrorLog", robjErrorLog, llngNewID)
		WriteToFile("Insert ErrorLog", lblnResult, "")
		
		Return lblnResult
		
		Exit Function
		
ErrLabel: 
		With Err
			If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
				.Source = mstr_MODULE_NAME & ".InsertErrorLogRecord"
			End If
			.Raise(Err.Number, .Source, Err.Description)
		End With
		
	End Function
	
	Public Function InsertPrinterRecord(ByRef robjPrinter As CYRITO.clsPrinter) As Boolean
		
		On Error GoTo ErrLabel
		
		Dim lblnResult As Boolean
		Dim llngNewID As Long = -1
		
		lblnResult = gobjQTACBLTarget.TorteTecInsertEntity("Printer", robjPrinter, llngNewID)
		WriteToFile("Insert Printer", lblnResult, "")
		
		Return lblnResult
		
		Exit Function
		
ErrLabel: 
		With Err
			If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
				.Source = mstr_MODULE_NAME & ".InsertPrinterRecord"
			End If
			.Raise(Err.Number, .Source, Err.Description)
		End With
		
	End Function
	
	''' <summary>
	''' AEGroup insert; the key stays local and the object is not updated.
	''' </summary>
	Public Function InsertAEGroupRecord(ByRef robjAEGroup As CYRITO.clsAEGroup) As Boolean
		
		On Error GoTo ErrLabel
		
		Dim lblnResult As Boolean
		Dim llngNewID As Long = -1
		
		lblnResult = gobjQTACBLTarget.TorteTecInsertEntity("AEGroup", robjAEGroup, llngNewID)
		WriteToFile("Insert Company AE Letters", lblnResult, "")
		
		Return lblnResult
		
		Exit Function
		
ErrLabel: 
		With Err
			If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
				.Source = mstr_MODULE_NAME & ".InsertAEGroupRecord"
			End If
			.Raise(Err.Number, .Source, Err.Description)
		End With
		
	End Function
	
	''' <summary>
	''' CompanyAELetters insert; the key stays local and the object is not updated.
	''' </summary>
	Public Function InsertCompanyAELettersRecord(ByRef robjCompanyAELetters As CYRITO.clsCompanyAELetters) As Boolean
		
		On Error GoTo ErrLabel
		
		Dim lblnResult As Boolean
		Dim llngNewID As Long = -1
		
		lblnResult = gobjQTACBLTarget.TorteTecInsertEntity("CompanyAELetters", robjCompanyAELetters, llngNewID)
		WriteToFile("Insert Company AE Letters", lblnResult, "")
		
		Return lblnResult
		
		Exit Function
		
ErrLabel: 
		With Err
			If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
				.Source = mstr_MODULE_NAME & ".InsertCompanyAELettersRecord"
			End If
			.Raise(Err.Number, .Source, Err.Description)
		End With
		
	End Function
	
	''' <summary>
	''' PaymentSource insert; the key stays local and the object is not updated.
	''' </summary>
	Public Function InsertPaymentSourceRecord(ByRef robjPaymentSource As CYRITO.clsPaymentSource) As Boolean
		
		On Error GoTo ErrLabel
		
		Dim lblnResult As Boolean
		Dim llngNewID As Long = -1
		
		lblnResult = gobjQTACBLTarget.TorteTecInsertEntity("PaymentSource", robjPaymentSource, llngNewID)
		WriteToFile("Insert Company AE Letters", lblnResult, "")
		
		Return lblnResult
		
		Exit Function
		
ErrLabel: 
		With Err
			If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
				.Source = mstr_MODULE_NAME & ".InsertPaymentSourceRecord"
			End If
			.Raise(Err.Number, .Source, Err.Description)
		End With
		
	End Function
	
	''' <summary>
	''' The key variable belongs to the caller, so the new key lands there directly rather than in a
	''' property of the object. No success test stands between the call and that variable, so the
	''' caller should rely on it only after a True return.
	''' </summary>
	Public Function InsertAEContactRecord(ByRef robjAEContact As CYRITO.clsAEContact, ByRef rlngPKAEContact As Integer) As Boolean
		
		On Error GoTo ErrLabel
		
		Dim lblnResult As Boolean
		
		lblnResult = gobjQTACBLTarget.TorteTecInsertEntity("AEContact", robjAEContact, rlngPKAEContact)
		WriteToFile("Insert AE Contact", lblnResult, "")
		
		Return lblnResult
		
		Exit Function
		
ErrLabel: 
		With Err
			If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
				.Source = mstr_MODULE_NAME & ".InsertAEContactRecord"
			End If
			.Raise(Err.Number, .Source, Err.Description)
		End With
		
	End Function
	
	''' <summary>
	''' UserReportPrinter insert; the key stays local and only the outcome is logged.
	''' </summary>
	Public Function InsertUserReportPrinterRecord(ByRef robjUserReportPrinter As CYRITO.clsUserReportPrinter) As Boolean
		
		On Error GoTo ErrLabel
		
		Dim lblnResult As Boolean
		Dim llngNewID As Long = -1
		
		lblnResult = gobjQTACBLTarget.TorteTecInsertEntity("UserReportPrinter", robjUserReportPrinter, llngNewID)
		WriteToFile("Insert UserReportPrinter", lblnResult, "")
		
		Return lblnResult
		
		Exit Function
		
ErrLabel: 
		With Err
			If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
				.Source = mstr_MODULE_NAME & ".InsertUserReportPrinterRecord"
			End If
			.Raise(Err.Number, .Source, Err.Description)
		End With
		
	End Function
	
	Public Function InsertPrinterReportRecord(ByRef robjPrinterReport As CYRITO.clsPrinterReport) As Boolean
		
		On Error GoTo ErrLabel
		
		Dim lblnResult As Boolean
		Dim llngNewID As Long = -1
		
		lblnResult = gobjQTACBLTarget.TorteTecInsertEntity("PrinterReport", robjPrinterReport, llngNewID)
		WriteToFile("Insert PrinterReport", lblnResult, "")
		
		Return lblnResult
		
		Exit Function
		
ErrLabel: 
		With Err
			If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
				.Source = mstr_MODULE_NAME & ".InsertPrinterReportRecord"
			End If
			.Raise(Err.Number, .Source, Err.Description)
		End With
		
	End Function
	
	''' <summary>
	''' Lookup name insert; the VPDBName is the log detail and the key is written back on success.
	''' </summary>
	Public Function InsertLUVPDBNameRecord(ByRef robjLUVPDBName As CYRITO.clsLUVPDBName) As Boolean
		
		Dim llngPrimaryKey As Long
		Dim lblnResult As Boolean
		
		On Error GoTo ErrLabel
		
		lblnResult = gobjQTACBLTarget.TorteTecInsertEntity("LUVPDBName", robjLUVPDBName, llngPrimaryKey)
		WriteToFile("Insert LUVPDBName", lblnResult, "[" & robjLUVPDBName.VPDBName & "]")
		If lblnResult Then
			robjLUVPDBName.PKLUVPDBName = llngPrimaryKey
		End If
		
		InsertLUVPDBNameRecord = lblnResult
		
		Exit Function
		
ErrLabel: 
		With Err
			If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
				.Source = mstr_MODULE_NAME & ".InsertLUVPDBNameRecord"
			End If
			.Raise(Err.Number, .Source, Err.Description)
		End With
		
	End Function
	
	Public Function InsertLUTitleRecord(ByRef robjLUTitle As CYRITO.clsLUTitle) As Boolean
		
		Dim llngPrimaryKey As Long
		Dim lblnResult As Boolean
		
		On Error GoTo ErrLabel
		
		lblnResult = gobjQTACBLTarget.TorteTecInsertEntity("LUTitle", robjLUTitle, llngPrimaryKey)
		WriteToFile("Insert LUTitle", lblnResult, "")
		If lblnResult Then
			robjLUTitle.PKLUTitle = llngPrimaryKey
		End If
		
		InsertLUTitleRecord = lblnResult
		
		Exit Function
		
ErrLabel: 
		With Err
			If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
				.Source = mstr_MODULE_NAME & ".InsertLUTitleRecord"
			End If
			.Raise(Err.Number, .Source, Err.Description)
		End With
		
	End Function
	
	''' <summary>
	''' Fills the shared gobjGlobalData.TargetPeriodMonths with the target's period months for one
	''' tax year key. The collection is created on first use and cleared on later calls, so each
	''' call replaces the previous contents, and any code reading the global sees only the latest
	''' tax year.
	''' </summary>
	Public Function SelectTargetCompanyMonths(ByVal vlngPKLUTaxYear As Integer) As Boolean
		
		On Error GoTo ErrLabel
		
		Dim lblnResult As Boolean
		
		If gobjGlobalData.TargetPeriodMonths Is Nothing Then
			gobjGlobalData.TargetPeriodMonths = New CYRITO.clsPeriodMonths
		Else
			gobjGlobalData.TargetPeriodMonths.Clear()
		End If
		lblnResult = gobjQTACBLTarget.TorteTecSelectPeriodMonthsForTaxYear(vlngPKLUTaxYear, gobjGlobalData.TargetPeriodMonths)
		
		SelectTargetCompanyMonths = lblnResult
		
		Exit Function
		
ErrLabel: 
		With Err
			If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
				.Source = mstr_MODULE_NAME & ".SelectTargetCompanyMonths"
			End If
			.Raise(Err.Number, .Source, Err.Description)
		End With
		
	End Function
	
	''' <summary>
	''' Week counterpart of SelectTargetCompanyMonths, filling the shared
	''' gobjGlobalData.TargetPeriodWeeks with the same create-or-clear rule.
	''' </summary>
	Public Function SelectTargetCompanyWeeks(ByVal vlngPKLUTaxYear As Integer) As Boolean
		
		On Error GoTo ErrLabel
		
		Dim lblnResult As Boolean
		
		If gobjGlobalData.TargetPeriodWeeks Is Nothing Then
			gobjGlobalData.TargetPeriodWeeks = New CYRITO.clsPeriodWeeks
		Else
			gobjGlobalData.TargetPeriodWeeks.Clear()
		End If
		lblnResult = gobjQTACBLTarget.TorteTecSelectPeriodWeeksForTaxYear(vlngPKLUTaxYear, gobjGlobalData.TargetPeriodWeeks)
		
		SelectTargetCompanyWeeks = lblnResult
		
		Exit Function
		
ErrLabel: 
		With Err
			If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
				.Source = mstr_MODULE_NAME & ".SelectTargetCompanyWeeks"
			End If
			.Raise(Err.Number, .Source, Err.Description)
		End With
		
	End Function
	
	''' <summary>
	''' Maps a source general ledger key to the target: the ledger is read from the source database
	''' through gobjQTACBLSource, then its key and the target company key go to
	''' IdentifyTargetGLRecordPK, which sets the target key returned here. If that call leaves the
	''' variable untouched, 0 is returned.
	''' </summary>
	Public Function SelectTargetGLPK(ByVal vlngPKSourceGL As Integer, ByVal vlngTargetPKCompany As Integer, ByVal vcolTargetCompanyGLs As CYRITO.clsGeneralLedgers) As Integer
		
		Dim llngTargetPKGeneralLedger As Integer
		Dim lblnResult As Boolean
		
		Dim lcolSourceCompanyGLs As CYRITO.clsGeneralLedgers
		
		On Error GoTo ErrLabel
		
		lcolSourceCompanyGLs = New CYRITO.clsGeneralLedgers
		lblnResult = gobjQTACBLSource.TorteTecSelectEntity("GeneralLedger", vlngPKSourceGL, lcolSourceCompanyGLs)
		' Item(1) is the first record of a lookup by a single key, so it is the ledger for
		' vlngPKSourceGL.
		IdentifyTargetGLRecordPK(lcolSourceCompanyGLs.Item(1).PKGeneralLedger, vlngTargetPKCompany, llngTargetPKGeneralLedger)
		
		lcolSourceCompanyGLs = Nothing
		
		SelectTargetGLPK = llngTargetPKGeneralLedger
		
		Exit Function
		
ErrLabel: 
		With Err
			If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
				.Source = mstr_MODULE_NAME & ".SelectTargetGLPK"
			End If
			.Raise(Err.Number, .Source, Err.Description)
		End With
		
	End Function
	
	Public Function SelectTargetPaymentSource(ByVal vlngPKCompany As Long, ByRef rcolPaymentSources As CYRITO.clsPaymentSources) As Boolean
		
		' Function to populate the supplied collection class with PaymentSource records held on
		' the target database linked to the supplied PKCompany.  If the supplied collection
		' object is Nothing then it will be instantiated - otherwise it will be assumed to
		' be instantiated
		On Error GoTo ErrLabel
		
		Dim lblnResult As Boolean
		
		' Only a Nothing collection is created here; a collection passed in is used as it is.
		If rcolPaymentSources Is Nothing Then rcolPaymentSources = New CYRITO.clsPaymentSources
		
		' Selects PaymentSource rows whose Company foreign key equals vlngPKCompany into the
		' collection, on the target connection.
		lblnResult = gobjQTACBLTarget.TorteTecSelectEntityByFK("PaymentSource", "Company", vlngPKCompany, rcolPaymentSources, "")
		
		SelectTargetPaymentSource = lblnResult
		
		Exit Function
		
ErrLabel: 
		With Err
			If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
				.Source = mstr_MODULE_NAME & ".SelectSourceAEGroupRecords"
			End If
			.Raise(Err.Number, .Source, Err.Description)
		End With
		
	End Function
	
	Public Function SelectTargetBureauRecords(ByRef rdstBureaus As IXVENOR.Datasets.Standard.dstBureau.tblBureauDataTable) As Boolean
		
		' Declared with New, so the business object exists before On Error is set; a failure while
		' creating it is not relabelled by the handler below.
		Dim lobjBureau As New VALRAVAN.clsBureau
		
		On Error GoTo ErrLabel
		
		' 170909    Function modified to set up empty DataTable object if none supplied.  Function then
		'           modified to refer to Bureau as container class
		
		' *** Parameter verification
		If rdstBureaus Is Nothing Then rdstBureaus = New IXVENOR.Datasets.Standard.dstBureau.tblBureauDataTable
		
		' *** Attempt to select the Bureau rows
		SelectTargetBureauRecords = lobjBureau.GetBureauRows(rdstBureaus)
		
		Exit Function
		
ErrLabel: 
		With Err
			If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
				.Source = mstr_MODULE_NAME & ".SelectTargetBureauRecords"
			End If
			.Raise(Err.Number, .Source, Err.Description)
		End With
		
	End Function
	
	Public Function SelectTargetAccountRecords(ByRef rdstAccounts As IXVENOR.Datasets.Standard.dstAccount.tblAccountDataTable) As Boolean
		
		' As with bureaus, the account object is created before On Error is set, and the rows are
		' read through the business class, not gobjQTACBLTarget.
		Dim lobjAccount As New VALRAVAN.clsAccount
		
		On Error GoTo ErrLabel
		
		' 170909    Function modified to set up empty DataTable object if none supplied.  Function then
		'           modified to refer to Account as container class
		
		' *** Parameter verification
		If rdstAccounts Is Nothing Then rdstAccounts = New IXVENOR.Datasets.Standard.dstAccount.tblAccountDataTable
		
		' *** Attempt to select the Account rows
		SelectTargetAccountRecords = lobjAccount.GetAccountRows(rdstAccounts)
		
		Exit Function
		
ErrLabel: 
		With Err
			If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
				.Source = mstr_MODULE_NAME & ".SelectTargetAccountRecords"
			End If
			.Raise(Err.Number, .Source, Err.Description)
		End With
		
	End Function
	
	Public Function SelectTargetCredentialRecords(ByRef rdstCredentials As IXVENOR.Datasets.Standard.dstCredential.tblCredentialDataTable) As Boolean
		
		' As with bureaus, the credential object is created before On Error is set; the filled
		' table comes back through the ByRef argument.
		Dim lobjCredential As New VALRAVAN.clsCredential
		
		On Error GoTo ErrLabel
		
		' 170909    Function modified to set up empty DataTable object if none supplied.  Function then
		'           modified to refer to Credential as container class
		
		' *** Parameter verification
		If rdstCredentials Is Nothing Then rdstCredentials = New IXVENOR.Datasets.Standard.dstCredential.tblCredentialDataTable
		
		' *** Attempt to select the Credential rows
		SelectTargetCredentialRecords = lobjCredential.GetCredentialRows(rdstCredentials)
		
		Exit Function
		
ErrLabel: 
		With Err
			If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
				.Source = mstr_MODULE_NAME & ".SelectTargetCredentialRecords"
			End If
			.Raise(Err.Number, .Source, Err.Description)
		End With
		
	End Function
	
	Public Function ReturnTargetMigrationPath(ByRef rstrMigrationPath As String) As Boolean
		
		' 020410   This function was formerly named SelectTargetConfigurationRecords.  It has been
		'          renamed to ReturnTargetMigrationPath and returns the migration path held on the
		'          target Configuration record
		
		On Error GoTo ErrLabel
		
		Dim lobjConfigurations As New CYRITO.clsConfigurations
		Dim lblnResult As Boolean
		
		' Reads the Configuration entities using the UserDefined1 field selection into the local
		' collection.
		lblnResult = gobjQTACBLTarget.TorteTecSelectEntities("Configuration", CYRITO.clsQTACBL.TorteTecFieldSelectionEnum.FieldSelection_UserDefined1, lobjConfigurations)
		
		' Reads the path from the first Configuration record without checking the select result,
		' so at least one Configuration record is expected in the target; the path is set even
		' when the select returned False.
		rstrMigrationPath = lobjConfigurations.Item(1).MigrationPath
		
		Return lblnResult
		
		Exit Function
		
ErrLabel: 
		With Err
			If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
				.Source = mstr_MODULE_NAME & ".SelectTargetConfigurationRecords"
			End If
			.Raise(Err.Number, .Source, Err.Description)
		End With
	End Function
	
	''' <summary>
	''' Uses the function name itself as the result variable: it holds the insert flag that is
	''' logged, tested and returned.
	''' </summary>
	Public Function InsertPayHistoryRecord(ByRef robjPayHistory As CYRITO.clsPayHistory) As Boolean
		
		Dim llngPrimaryKey As Long
		
		On Error GoTo ErrLabel
		
		InsertPayHistoryRecord = gobjQTACBLTarget.TorteTecInsertEntity("PayHistory", robjPayHistory, llngPrimaryKey)
		WriteToFile("Insert Pay History record", InsertPayHistoryRecord, "")
		If InsertPayHistoryRecord Then
			robjPayHistory.PKPayHistory = llngPrimaryKey
		End If
		
		Exit Function
		
ErrLabel: 
		With Err
			If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
				.Source = mstr_MODULE_NAME & ".InsertPayHistoryRecord"
			End If
			.Raise(Err.Number, .Source, Err.Description)
		End With
		
	End Function
	
	Public Function SelectTargetVariantRecords(ByRef rcolVariants As CYRITO.clsVariants) As Boolean
		
		Dim lblnResult As Boolean
		
		On Error GoTo ErrLabel
		
		' Only a Nothing collection is created; a collection passed in is handed to the select as
		' it is.
		If rcolVariants Is Nothing Then rcolVariants = New CYRITO.clsVariants
		' Selects every Variant entity with the UserDefined1 field selection into the caller's
		' collection.
		lblnResult = gobjQTACBLTarget.TorteTecSelectEntities("Variant", CYRITO.clsQTACBL.TorteTecFieldSelectionEnum.FieldSelection_UserDefined1, rcolVariants)
		
		SelectTargetVariantRecords = lblnResult
		
		Exit Function
		
ErrLabel: 
		With Err
			' The nested With Err refers to the same error object as the outer one, so the handler
			' behaves like the single-level ones elsewhere.
			With Err
				If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
					.Source = mstr_MODULE_NAME & ".SelectTargetVariantRecords"
				End If
				.Raise(Err.Number, .Source, Err.Description)
			End With
		End With
		
	End Function
	
	''' <summary>
	''' Writes the configuration object back to the target with TorteTecUpdateEntity; no key is
	''' involved, and only the outcome is logged.
	''' </summary>
	Public Function UpdateConfigurationRecord(ByVal vobjConfiguration As CYRITO.clsConfiguration) As Boolean
		
		On Error GoTo ErrLabel
		
		Dim lblnResult As Boolean
		
		lblnResult = gobjQTACBLTarget.TorteTecUpdateEntity("Configuration", vobjConfiguration)
		WriteToFile("Update Configuration", lblnResult, "")
		
		UpdateConfigurationRecord = lblnResult
		
		Exit Function
		
ErrLabel: 
		With Err
			If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
				.Source = mstr_MODULE_NAME & ".UpdateConfigurationRecord"
			End If
			.Raise(Err.Number, .Source, Err.Description)
		End With
		
	End Function
	
	''' <summary>
	''' Does no database work: lblnResult is never assigned, so the function returns the Boolean
	''' default, False.
	''' </summary>
	Public Function FlushTargetCache() As Boolean
		
		Dim lblnResult As Boolean
		
		On Error GoTo ErrLabel
		
		Return lblnResult
		
		Exit Function
		
ErrLabel: 
		With Err
			If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
				.Source = mstr_MODULE_NAME & ".FlushTargetCache"
			End If
			.Raise(Err.Number, .Source, Err.Description)
		End With
		
	End Function
	
	Public Function SelectTargetAEGroupRecords(ByVal vlngPKCompany As Long, ByRef rcolAEGroups As CYRITO.clsAEGroups) As Boolean
		
		' Function to populate the supplied collection class with CompanyAELetter records held on
		' the target database linked to the supplied PKCompany.  If the supplied collection
		' object is Nothing then it will be instantiated - otherwise it will be assumed to
		' be instantiated
		On Error GoTo ErrLabel
		
		Dim lblnResult As Boolean
		
		' As with payment sources, an existing collection is passed to the select unchanged; only
		' Nothing is replaced.
		If rcolAEGroups Is Nothing Then rcolAEGroups = New CYRITO.clsAEGroups
		
		' Selects AEGroup rows whose Company foreign key equals vlngPKCompany.
		lblnResult = gobjQTACBLTarget.TorteTecSelectEntityByFK("AEGroup", "Company", vlngPKCompany, rcolAEGroups, "")
		
		SelectTargetAEGroupRecords = lblnResult
		
		Exit Function
		
ErrLabel: 
		With Err
			If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
				.Source = mstr_MODULE_NAME & ".SelectTargetAEGroupRecords"
			End If
			.Raise(Err.Number, .Source, Err.Description)
		End With
		
	End Function
	
	''' <summary>
	''' Inserts twelve EOYTotal rows, months 1 to 12, for the target company and flags each month as
	''' already sent when the last reported inactivity date covers that month. Only the month 12
	''' insert result is returned, and nothing is logged.
	''' </summary>
	Public Function InsertEOYTotalRecord(ByVal vlngPKCompany As Integer, ByVal vdtmLastDateOfReportedInactivity As Date) As Boolean
		
		Dim lintCounter As Integer
		Dim lblnResult As Boolean
		Dim ldtmEndMonth As Date
		Dim lobjPay As VALRAVAN.clsPay
		Dim lobjEOYTotal As CYRITO.clsEOYTotal
		
		' Created before On Error is set, so an error creating the pay object is not relabelled by
		' this method's handler.
		lobjPay = New VALRAVAN.clsPay
		
		On Error GoTo ErrLabel
		
		For lintCounter = 1 To 12
			
			' A new object per month means a flag set for one month never carries into the next.
			lobjEOYTotal = New CYRITO.clsEOYTotal
			With lobjEOYTotal
				
				.FKCompany = vlngPKCompany
				.MonthNumber = lintCounter
				
				' The month end comes from the VALRAVAN pay object for tax month lintCounter, with
				' False as its second argument.
				ldtmEndMonth = lobjPay.GetEndOfTaxMonth(lintCounter, False)
				
				' All three tests compare Julian values from CDate2Julian. The month is flagged
				' only when the inactivity date lies strictly inside the tax year bounds and on or
				' after that month's end, so a date equal to the tax year start, or any date
				' outside the year, flags no month at all.
				If CDate2Julian(vdtmLastDateOfReportedInactivity) < CDate2Julian(GalneRen.Payroll.clsConstTaxYear.clsDates.dtmTaxYearEnd) And CDate2Julian(vdtmLastDateOfReportedInactivity) > CDate2Julian(GalneRen.Payroll.clsConstTaxYear.clsDates.dtmTaxYearStart) And CDate2Julian(vdtmLastDateOfReportedInactivity) >= CDate2Julian(ldtmEndMonth) Then
					.AlreadySentByBacs = True
				End If
				
			End With
			' This overload returns no key, and the result of each pass replaces the previous one.
			lblnResult = gobjQTACBLTarget.TorteTecInsertEntity("EOYTotal", lobjEOYTotal)
			
		Next lintCounter
		
		Return lblnResult
		
		Exit Function
		
ErrLabel: 
		With Err
			If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
				.Source = mstr_MODULE_NAME & ".InsertEOYTotalRecord"
			End If
			.Raise(Err.Number, .Source, Err.Description)
		End With
		
	End Function
	
	''' <summary>
	''' Copies the source company extension into a new target object, points it at the target
	''' company, resets an outdated CIS due date and fixes the auto report pay period before
	''' inserting.
	''' </summary>
	Public Function InsertCompanyExtensionRecord(ByVal vlngPKCompany As Integer, ByVal vobjSourceCompanyExtension As QTAC1718BLEOY.clsCompanyExtension) As Boolean
		
		On Error GoTo ErrLabel
		
		Dim lblnResult As Boolean
		Dim lobjCompanyExtension As CYRITO.clsCompanyExtension = New CYRITO.clsCompanyExtension
		
		' The copy happens first, so the assignments below override anything copied from the
		' source.
		CopySourceToTargetCompanyExtension(vobjSourceCompanyExtension, lobjCompanyExtension)
		
		lobjCompanyExtension.FKCompany = vlngPKCompany
		' NextCISDue is held as an OLE date number. A due date before 6 April 2018 is cleared to
		' 0; a value already 0 reads as 30 December 1899, is before the cutoff, and stays 0.
		If CDate2Julian(Date.FromOADate(lobjCompanyExtension.NextCISDue)) < CDate2Julian(DateSerial(2018, 4, 6)) Then lobjCompanyExtension.NextCISDue = 0
		' Every migrated extension gets an AutoRepPayPeriod of 1, whatever the source held.
		lobjCompanyExtension.AutoRepPayPeriod = 1
		
		lblnResult = gobjQTACBLTarget.TorteTecInsertEntity("CompanyExtension", lobjCompanyExtension)
		
		Return lblnResult
		
		Exit Function
		
ErrLabel: 
		With Err
			If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
				.Source = mstr_MODULE_NAME & ".InsertCompanyExtensionRecord"
			End If
			.Raise(Err.Number, .Source, Err.Description)
		End With
		
	End Function
	
	
	''' <summary>
	''' Customer insert; the log detail places the customer code directly before the name inside one
	''' pair of brackets.
	''' </summary>
	Public Function InsertTargetCustomerRecord(ByRef robjCustomer As CYRITO.clsCustomer) As Boolean
		
		On Error GoTo ErrLabel
		
		Dim llngPrimaryKey As Long
		Dim lblnResult As Boolean
		Dim lstrMessage As String
		
		lblnResult = gobjQTACBLTarget.TorteTecInsertEntity("Customer", robjCustomer, llngPrimaryKey)
		
		lstrMessage = "[" & robjCustomer.CustomerCode
		lstrMessage = lstrMessage & robjCustomer.CustomerName & "]"
		WriteToFile("Insert Customer", lblnResult, lstrMessage)
		If lblnResult Then
			robjCustomer.PKCustomer = llngPrimaryKey
		End If
		
		InsertTargetCustomerRecord = lblnResult
		
		Exit Function
		
ErrLabel: 
		With Err
			If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
				.Source = mstr_MODULE_NAME & ".InsertCustomerRecord"
			End If
			.Raise(Err.Number, .Source, Err.Description)
		End With
		
	End Function
	
	''' <summary>
	''' Billing rate insert; the rate code in brackets is the log detail and the key is written back
	''' on success.
	''' </summary>
	Public Function InsertBillingRateRecord(ByRef robjBillingRate As CYRITO.clsBillingRate) As Boolean
		
		On Error GoTo ErrLabel
		
		Dim llngPrimaryKey As Long
		Dim lblnResult As Boolean
		Dim lstrMessage As String
		
		lblnResult = gobjQTACBLTarget.TorteTecInsertEntity("BillingRate", robjBillingRate, llngPrimaryKey)
		
		lstrMessage = "[" & robjBillingRate.RateCode
		lstrMessage = lstrMessage & "]"
		WriteToFile("Insert BillingRate", lblnResult, lstrMessage)
		If lblnResult Then
			robjBillingRate.PKBillingRate = llngPrimaryKey
		End If
		
		InsertBillingRateRecord = lblnResult
		
		Exit Function
		
ErrLabel: 
		With Err
			If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
				.Source = mstr_MODULE_NAME & ".InsertBillingRateRecord"
			End If
			.Raise(Err.Number, .Source, Err.Description)
		End With
		
	End Function
	
	''' <summary>
	''' Writes the default company object back with TorteTecUpdateEntity; no key is involved and
	''' only the outcome is logged.
	''' </summary>
	Public Function UpdateDefaultCompanyRecord(ByRef robjDefaultCompany As CYRITO.clsDefaultCompany) As Boolean
		
		On Error GoTo ErrLabel
		
		Dim lblnResult As Boolean
		
		lblnResult = gobjQTACBLTarget.TorteTecUpdateEntity("DefaultCompany", robjDefaultCompany)
		WriteToFile("Default Company", lblnResult, "")
		
		UpdateDefaultCompanyRecord = lblnResult
		
		Exit Function
		
ErrLabel: 
		With Err
			If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
				.Source = mstr_MODULE_NAME & ".UpdateRegistrationRecord"
			End If
			.Raise(Err.Number, .Source, Err.Description)
		End With
		
	End Function
	
	''' <summary>
	''' Writes the registration object back with TorteTecUpdateEntity, the update counterpart of
	''' InsertRegistrationRecord; the log records only the outcome.
	''' </summary>
	Public Function UpdateRegistrationRecord(ByRef robjRegistration As CYRITO.clsRegistration) As Boolean
		
		On Error GoTo ErrLabel
		
		Dim lblnResult As Boolean
		
		lblnResult = gobjQTACBLTarget.TorteTecUpdateEntity("Registration", robjRegistration)
		WriteToFile("Update Registration", lblnResult, "")
		
		UpdateRegistrationRecord = lblnResult
		
		Exit Function
		
ErrLabel: 
		With Err
			If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
				.Source = mstr_MODULE_NAME & ".UpdateRegistrationRecord"
			End If
			.Raise(Err.Number, .Source, Err.Description)
		End With
		
	End Function
	
End Module
