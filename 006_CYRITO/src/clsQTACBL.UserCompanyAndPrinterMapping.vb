' Turns ADO recordset rows into typed collections of user-company, user-employee and
' user-report-printer items, and fills ADO command parameter lists from user-employee,
' user-report-printer and variant objects. Each copy function rewinds the recordset and adds one
' new item per row. It maps NULL numeric columns to -1 and NULL flags to False, then hands the
' finished collection back through rcol. Each append function adds input parameters to a command
' in a fixed order, after the caller has set the command's connection, text and type. Every
' function re-raises its errors with the source renamed to itself, so callers get exceptions
' rather than a False result when something fails.
Option Strict Off
Option Explicit On

Imports ADODB
Imports System.Data.SqlClient
Imports CYRITO.clsGeneralBL
Imports CYRITO.clsUserCompanyBL
Imports CYRITO.clsUserEmployeeBL
Imports CYRITO.clsUserReportPrinterBL
Imports CYRITO.clsVariantBL

Partial Public Class clsQTACBL

#Region "clsUserCompany: Level 3 Business Logic Functions "


	'================================================================================================================================================

	'Affect:
	'   Modifies the ADO Recordset rst from Tortetec by copying each of its Fields onto the Attributes of a new instance of clsUserCompany in the ADO Collection rcol.
	'   *** See PROC: CopyTortetecAttributesToADORstFld_clsUserCompany for data map ***
	'Returns:
	'   True if successful, false otherwise.
	Private Function CopyRstToCollForUserCompany(ByRef rst As ADODB.Recordset, ByRef rcol As clsUserCompanys) As Boolean
		' Any runtime error jumps to the handler at the end. That handler lets a missing-column
		' error pass and re-raises every other error, so this function yields False only for an
		' empty recordset, never for a failure.
		On Error GoTo CopyRstToCollForUserCompany_Err

		Dim objUserCompanys As clsUserCompanys
		Dim objUserCompany As clsUserCompany

		''''''''''''''''''''''''''''''''''''''''
		objUserCompanys = New clsUserCompanys
		objUserCompany = New clsUserCompany
		''''''''''''''''''''''''''''''''''''''''

		''''''''''''''''''''''''''''''''''''''''''
		With rst
			' BOF is checked rather than EOF so that a recordset already read through to its end
			' is still rewound by MoveFirst and copied again. A recordset with no rows has BOF set
			' and takes the False branch.
			If Not .BOF Then
				.MoveFirst()
				Do While Not .EOF
					' Each row gets a fresh item from the collection's Add, and every field below
					' is written onto that returned item. One row therefore becomes one collection
					' entry, in recordset order.
					objUserCompany = objUserCompanys.Add("")
					' Key columns use -1 as the NULL marker. For example, a row whose lngFKCompany
					' is NULL and whose lngFKUser is 7 gives FKCompany = -1 and FKUser = 7.
					If (IsDBNull((.Fields("lngPKUserCompany").Value))) Then
						objUserCompany.PKUserCompany = -1
					Else
						objUserCompany.PKUserCompany = CLng((.Fields("lngPKUserCompany").Value))
					End If
					If (IsDBNull((.Fields("lngFKUser").Value))) Then
						objUserCompany.FKUser = -1
					Else
						objUserCompany.FKUser = CLng((.Fields("lngFKUser").Value))
					End If
					If (IsDBNull((.Fields("lngFKCompany").Value))) Then
						objUserCompany.FKCompany = -1
					Else
						objUserCompany.FKCompany = CLng((.Fields("lngFKCompany").Value))
					End If
					' NULL permission flags become False, so a missing value never grants access.
					' A non-NULL value goes through CBool, where any nonzero number gives True; a
					' stored 1 or -1 both read as allowed.
					If (IsDBNull((.Fields("blnEmployeeView").Value))) Then
						objUserCompany.EmployeeView = False
					Else
						objUserCompany.EmployeeView = CBool((.Fields("blnEmployeeView").Value))
					End If
					If (IsDBNull((.Fields("blnEmployeeEdit").Value))) Then
						objUserCompany.EmployeeEdit = False
					Else
						objUserCompany.EmployeeEdit = CBool((.Fields("blnEmployeeEdit").Value))
					End If
					If (IsDBNull((.Fields("blnEmployeeBackProcess").Value))) Then
						objUserCompany.EmployeeBackProcess = False
					Else
						objUserCompany.EmployeeBackProcess = CBool((.Fields("blnEmployeeBackProcess").Value))
					End If
					If (IsDBNull((.Fields("blnEmployeeDelete").Value))) Then
						objUserCompany.EmployeeDelete = False
					Else
						objUserCompany.EmployeeDelete = CBool((.Fields("blnEmployeeDelete").Value))
					End If
					If (IsDBNull((.Fields("blnCompanyView").Value))) Then
						objUserCompany.CompanyView = False
					Else
						objUserCompany.CompanyView = CBool((.Fields("blnCompanyView").Value))
					End If
					If (IsDBNull((.Fields("blnCompanyEdit").Value))) Then
						objUserCompany.CompanyEdit = False
					Else
						objUserCompany.CompanyEdit = CBool((.Fields("blnCompanyEdit").Value))
					End If
					' The two RTI action columns are numeric, not flags, so NULL maps to -1 here
					' rather than to False.
					If (IsDBNull((.Fields("lngRTIActionAfterPayslip").Value))) Then
						objUserCompany.RTIActionAfterPayslip = -1
					Else
						objUserCompany.RTIActionAfterPayslip = CLng((.Fields("lngRTIActionAfterPayslip").Value))
					End If
					If (IsDBNull((.Fields("lngRTIActionAfterP32").Value))) Then
						objUserCompany.RTIActionAfterP32 = -1
					Else
						objUserCompany.RTIActionAfterP32 = CLng((.Fields("lngRTIActionAfterP32").Value))
					End If
					If (IsDBNull((.Fields("lngFKUserCompanyPreviousYear").Value))) Then
						objUserCompany.FKUserCompanyPreviousYear = -1
					Else
						objUserCompany.FKUserCompanyPreviousYear = CLng((.Fields("lngFKUserCompanyPreviousYear").Value))
					End If
					' Without MoveNext the loop would never reach EOF and would keep adding items
					' for the same row.
					.MoveNext()
				Loop
				objUserCompany = Nothing
				CopyRstToCollForUserCompany = True
			Else
				' An empty recordset returns False, but rcol is still replaced below by the new,
				' empty collection. Callers must therefore check the return value, not whether
				' rcol is Nothing.
				CopyRstToCollForUserCompany = False
			End If
		End With

		''''''''''''''''''''''''''''''''''''''''
		rcol = objUserCompanys
		''''''''''''''''''''''''''''''''''''''''

		CopyRstToCollForUserCompany_Exit:

		''''''''''''''''''''''''''''''''''''''''
		objUserCompany = Nothing
		' Only the local references are released here. The caller's rcol still points at the same
		' collection.
		objUserCompanys = Nothing
		''''''''''''''''''''''''''''''''''''''''

		''''''''''''''''''''''''''''''''''''''''
		Exit Function
		''''''''''''''''''''''''''''''''''''''''

		CopyRstToCollForUserCompany_Err:
		''''''''''''''''''''''''''''''''''''''''
		If Err.Number = 3265 Then
			' Error 3265 is ADO's item-not-found error, raised when a named field is absent from
			' the recordset. Resume Next continues at the statement after the failing one, so a
			' recordset lacking a column does not abort the copy.
			Resume Next
		End If
		''''''''''''''''''''''''''''''''''''''''
		If UCase(Err.Source) = UCase(My.Application.Info.Title) Then Err.Source = "clsQTACBL.CopyRstToCollForUserCompany"
		' The source is renamed only when the error came from this application itself, compared
		' case-insensitively against its title. Errors from ADO or other components keep their own
		' source. The error is then raised again to the caller.
		Err.Raise(Err.Number, Err.Source, Err.Description)
		''''''''''''''''''''''''''''''''''''''''

	End Function


#End Region


#Region "clsUserEmployee: Level 3 Business Logic Functions "


	'================================================================================================================================================

	'Affect:
	'	Modifies the ADO Command object by adding the Parameters from the clsUserEmployee instance passed in.
	'Assumptions:
	'	cmdTorteTec.ActiveConnection is set.
	'	cmdTorteTec.CommandText is set.
	'	cmdTorteTec.CommandType is set.
	'Returns:
	'	True if successful, false otherwise.
	Private Function AppendUserEmployeeQueryParams(ByRef rcmdTorteTec As ADODB.Command, vobjUserEmployee As clsUserEmployee) As Boolean
		' Any failure while creating or appending a parameter jumps to the handler, which
		' re-raises it. The function therefore never returns False; it either returns True or
		' throws.
		On Error GoTo AppendUserEmployeeQueryParams_Err

		' Parameters are only appended, never cleared. A command passed in twice would carry each
		' parameter twice, so each command should go through this function once. Integer
		' parameters need no size argument because adInteger is fixed-length.
		With rcmdTorteTec
			' Create new parameters according to each of the Workitem 
			' attributes, passing in appropriate initial values, and 
			' finally appending each one to the command
			' object's parameters collection.
			.Parameters.Append(.CreateParameter("lngFKUser:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, , vobjUserEmployee.FKUser))
			' The append order (user, employee, previous-year link) is the order the command
			' receives them in. The primary key is not sent, matching the fields an insert or
			' update supplies.
			.Parameters.Append(.CreateParameter("lngFKEmployee:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, , vobjUserEmployee.FKEmployee))
			' An item copied from a NULL column carries -1 here, and that -1 is sent to the
			' database unchanged.
			.Parameters.Append(.CreateParameter("lngFKUserEmployeePreviousYear:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, , vobjUserEmployee.FKUserEmployeePreviousYear))
		End With

		' True is set only after all three appends have succeeded, because any failing append
		' jumps past this line to the handler.
		AppendUserEmployeeQueryParams = True
		'''''''''''''''''''''''''''''''''''''''''
		AppendUserEmployeeQueryParams_Exit:
		'''''''''''''''''''''''''''''''''''''''''


		Exit Function

		' Unlike the copy functions, this handler compares the source with the assembly name,
		' case-sensitively, before renaming it to this function.
		AppendUserEmployeeQueryParams_Err:
		''''''''''''''''''''''''''''''''''''''''
		If Err.Source = My.Application.Info.AssemblyName Then Err.Source = "clsQTACBL.AppendUserEmployeeQueryParams"
		Err.Raise(Err.Number, Err.Source, Err.Description)
		''''''''''''''''''''''''''''''''''''''''

	End Function

	'================================================================================================================================================

	'Affect:
	'   Modifies the ADO Recordset rst from Tortetec by copying each of its Fields onto the Attributes of a new instance of clsUserEmployee in the ADO Collection rcol.
	'   *** See PROC: CopyTortetecAttributesToADORstFld_clsUserEmployee for data map ***
	'Returns:
	'   True if successful, false otherwise.
	Private Function CopyRstToCollForUserEmployee(ByRef rst As ADODB.Recordset, ByRef rcol As clsUserEmployees) As Boolean
		On Error GoTo CopyRstToCollForUserEmployee_Err

		Dim objUserEmployees As clsUserEmployees
		Dim objUserEmployee As clsUserEmployee

		''''''''''''''''''''''''''''''''''''''''
		objUserEmployees = New clsUserEmployees
		objUserEmployee = New clsUserEmployee
		''''''''''''''''''''''''''''''''''''''''

		''''''''''''''''''''''''''''''''''''''''''
		With rst
			If Not .BOF Then
				.MoveFirst()
				Do While Not .EOF
					objUserEmployee = objUserEmployees.Add("")
					If (IsDBNull((.Fields("lngPKUserEmployee").Value))) Then
						objUserEmployee.PKUserEmployee = -1
					Else
						objUserEmployee.PKUserEmployee = CLng((.Fields("lngPKUserEmployee").Value))
					End If
					If (IsDBNull((.Fields("lngFKUser").Value))) Then
						objUserEmployee.FKUser = -1
					Else
						objUserEmployee.FKUser = CLng((.Fields("lngFKUser").Value))
					End If
					If (IsDBNull((.Fields("lngFKEmployee").Value))) Then
						objUserEmployee.FKEmployee = -1
					Else
						objUserEmployee.FKEmployee = CLng((.Fields("lngFKEmployee").Value))
					End If
					If (IsDBNull((.Fields("lngFKUserEmployeePreviousYear").Value))) Then
						objUserEmployee.FKUserEmployeePreviousYear = -1
					Else
						objUserEmployee.FKUserEmployeePreviousYear = CLng((.Fields("lngFKUserEmployeePreviousYear").Value))
					End If
					.MoveNext()
				Loop
				objUserEmployee = Nothing
				CopyRstToCollForUserEmployee = True
			Else
				CopyRstToCollForUserEmployee = False
			End If
		End With

		''''''''''''''''''''''''''''''''''''''''
		rcol = objUserEmployees
		''''''''''''''''''''''''''''''''''''''''

		CopyRstToCollForUserEmployee_Exit:

		''''''''''''''''''''''''''''''''''''''''
		objUserEmployee = Nothing
		objUserEmployees = Nothing
		''''''''''''''''''''''''''''''''''''''''

		''''''''''''''''''''''''''''''''''''''''
		Exit Function
		''''''''''''''''''''''''''''''''''''''''

		CopyRstToCollForUserEmployee_Err:
		''''''''''''''''''''''''''''''''''''''''
		If Err.Number = 3265 Then
			Resume Next
		End If
		''''''''''''''''''''''''''''''''''''''''
		If UCase(Err.Source) = UCase(My.Application.Info.Title) Then Err.Source = "clsQTACBL.CopyRstToCollForUserEmployee"
		Err.Raise(Err.Number, Err.Source, Err.Description)
		''''''''''''''''''''''''''''''''''''''''

	End Function


#End Region


#Region "clsUserReportPrinter: Level 3 Business Logic Functions "


	'================================================================================================================================================

	'Affect:
	'	Modifies the ADO Command object by adding the Parameters from the clsUserReportPrinter instance passed in.
	'Assumptions:
	'	cmdTorteTec.ActiveConnection is set.
	'	cmdTorteTec.CommandText is set.
	'	cmdTorteTec.CommandType is set.
	'Returns:
	'	True if successful, false otherwise.
	Private Function AppendUserReportPrinterQueryParams(ByRef rcmdTorteTec As ADODB.Command, vobjUserReportPrinter As clsUserReportPrinter) As Boolean
		' A failure in any of the seven appends is re-raised by the handler instead of producing a
		' False return.
		On Error GoTo AppendUserReportPrinterQueryParams_Err

		With rcmdTorteTec
			' Create new parameters according to each of the Workitem 
			' attributes, passing in appropriate initial values, and 
			' finally appending each one to the command
			' object's parameters collection.
			.Parameters.Append(.CreateParameter("lngFKReport:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, , vobjUserReportPrinter.FKReport))
			' The order is report, printer, user, then the three paper settings and the
			' previous-year link. The command must expect its parameters in exactly this sequence.
			.Parameters.Append(.CreateParameter("lngFKPrinter:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, , vobjUserReportPrinter.FKPrinter))
			.Parameters.Append(.CreateParameter("lngFKUser:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, , vobjUserReportPrinter.FKUser))
			' Paper size, bin and duplex are passed as plain integers. An item built from a NULL
			' column in the copy function below sends -1 for each of them.
			.Parameters.Append(.CreateParameter("lngPaperSize:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, , vobjUserReportPrinter.PaperSize))
			.Parameters.Append(.CreateParameter("lngPaperBin:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, , vobjUserReportPrinter.PaperBin))
			.Parameters.Append(.CreateParameter("lngDuplex:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, , vobjUserReportPrinter.Duplex))
			.Parameters.Append(.CreateParameter("lngFKUserReportPrinterPreviousYear:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, , vobjUserReportPrinter.FKUserReportPrinterPreviousYear))
		End With

		' Reaching this line means every parameter was appended. The command is not executed here;
		' that is left to the caller.
		AppendUserReportPrinterQueryParams = True
		'''''''''''''''''''''''''''''''''''''''''
		AppendUserReportPrinterQueryParams_Exit:
		'''''''''''''''''''''''''''''''''''''''''


		Exit Function

		AppendUserReportPrinterQueryParams_Err:
		''''''''''''''''''''''''''''''''''''''''
		If Err.Source = My.Application.Info.AssemblyName Then Err.Source = "clsQTACBL.AppendUserReportPrinterQueryParams"
		Err.Raise(Err.Number, Err.Source, Err.Description)
		''''''''''''''''''''''''''''''''''''''''

	End Function

	'================================================================================================================================================

	'Affect:
	'   Modifies the ADO Recordset rst from Tortetec by copying each of its Fields onto the Attributes of a new instance of clsUserReportPrinter in the ADO Collection rcol.
	'   *** See PROC: CopyTortetecAttributesToADORstFld_clsUserReportPrinter for data map ***
	'Returns:
	'   True if successful, false otherwise.
	Private Function CopyRstToCollForUserReportPrinter(ByRef rst As ADODB.Recordset, ByRef rcol As clsUserReportPrinters) As Boolean
		' Missing-column errors are skipped by the handler and all others are re-raised, so False
		' means only that the recordset had no rows.
		On Error GoTo CopyRstToCollForUserReportPrinter_Err

		Dim objUserReportPrinters As clsUserReportPrinters
		Dim objUserReportPrinter As clsUserReportPrinter

		''''''''''''''''''''''''''''''''''''''''
		objUserReportPrinters = New clsUserReportPrinters
		objUserReportPrinter = New clsUserReportPrinter
		''''''''''''''''''''''''''''''''''''''''

		''''''''''''''''''''''''''''''''''''''''''
		With rst
			' The same rewind-and-walk pattern as the user-company copy is used: a non-empty
			' recordset is copied from its first row whatever its current position.
			If Not .BOF Then
				.MoveFirst()
				Do While Not .EOF
					' One new collection item is created per row, before any of that row's fields
					' are read.
					objUserReportPrinter = objUserReportPrinters.Add("")
					If (IsDBNull((.Fields("lngPKUserReportPrinter").Value))) Then
						objUserReportPrinter.PKUserReportPrinter = -1
					Else
						objUserReportPrinter.PKUserReportPrinter = CLng((.Fields("lngPKUserReportPrinter").Value))
					End If
					If (IsDBNull((.Fields("lngFKReport").Value))) Then
						objUserReportPrinter.FKReport = -1
					Else
						objUserReportPrinter.FKReport = CLng((.Fields("lngFKReport").Value))
					End If
					If (IsDBNull((.Fields("lngFKPrinter").Value))) Then
						objUserReportPrinter.FKPrinter = -1
					Else
						objUserReportPrinter.FKPrinter = CLng((.Fields("lngFKPrinter").Value))
					End If
					If (IsDBNull((.Fields("lngFKUser").Value))) Then
						objUserReportPrinter.FKUser = -1
					Else
						objUserReportPrinter.FKUser = CLng((.Fields("lngFKUser").Value))
					End If
					' The paper settings share the -1 NULL marker with the keys. For example, a
					' row with lngPaperBin NULL and lngDuplex 2 gives PaperBin = -1 and Duplex =
					' 2.
					If (IsDBNull((.Fields("lngPaperSize").Value))) Then
						objUserReportPrinter.PaperSize = -1
					Else
						objUserReportPrinter.PaperSize = CLng((.Fields("lngPaperSize").Value))
					End If
					If (IsDBNull((.Fields("lngPaperBin").Value))) Then
						objUserReportPrinter.PaperBin = -1
					Else
						objUserReportPrinter.PaperBin = CLng((.Fields("lngPaperBin").Value))
					End If
					If (IsDBNull((.Fields("lngDuplex").Value))) Then
						objUserReportPrinter.Duplex = -1
					Else
						objUserReportPrinter.Duplex = CLng((.Fields("lngDuplex").Value))
					End If
					If (IsDBNull((.Fields("lngFKUserReportPrinterPreviousYear").Value))) Then
						objUserReportPrinter.FKUserReportPrinterPreviousYear = -1
					Else
						objUserReportPrinter.FKUserReportPrinterPreviousYear = CLng((.Fields("lngFKUserReportPrinterPreviousYear").Value))
					End If
					' Advancing here is what lets the loop end at EOF.
					.MoveNext()
				Loop
				objUserReportPrinter = Nothing
				CopyRstToCollForUserReportPrinter = True
			Else
				' An empty recordset yields False, while rcol still receives an empty collection
				' below.
				CopyRstToCollForUserReportPrinter = False
			End If
		End With

		''''''''''''''''''''''''''''''''''''''''
		rcol = objUserReportPrinters
		''''''''''''''''''''''''''''''''''''''''

		CopyRstToCollForUserReportPrinter_Exit:

		''''''''''''''''''''''''''''''''''''''''
		objUserReportPrinter = Nothing
		' Releasing the locals does not affect the collection already handed to rcol.
		objUserReportPrinters = Nothing
		''''''''''''''''''''''''''''''''''''''''

		''''''''''''''''''''''''''''''''''''''''
		Exit Function
		''''''''''''''''''''''''''''''''''''''''

		CopyRstToCollForUserReportPrinter_Err:
		''''''''''''''''''''''''''''''''''''''''
		If Err.Number = 3265 Then
			' A field missing from the recordset raises 3265. Resuming at the next statement lets
			' the remaining columns and rows still be copied.
			Resume Next
		End If
		''''''''''''''''''''''''''''''''''''''''
		If UCase(Err.Source) = UCase(My.Application.Info.Title) Then Err.Source = "clsQTACBL.CopyRstToCollForUserReportPrinter"
		' Errors raised by this application are renamed to this function (case-insensitive title
		' match). All errors are then passed on to the caller.
		Err.Raise(Err.Number, Err.Source, Err.Description)
		''''''''''''''''''''''''''''''''''''''''

	End Function


#End Region


#Region "clsVariant: Level 3 Business Logic Functions "


	'================================================================================================================================================

	'Affect:
	'	Modifies the ADO Command object by adding the Parameters from the clsVariant instance passed in.
	'Assumptions:
	'	cmdTorteTec.ActiveConnection is set.
	'	cmdTorteTec.CommandText is set.
	'	cmdTorteTec.CommandType is set.
	'Returns:
	'	True if successful, false otherwise.
	Private Function AppendVariantQueryParams(ByRef rcmdTorteTec As ADODB.Command, vobjVariant As clsVariant) As Boolean
		' Any error, including one from a string longer than its declared parameter size, goes to
		' the handler and is re-raised.
		On Error GoTo AppendVariantQueryParams_Err

		With rcmdTorteTec
			' Create new parameters according to each of the Workitem 
			' attributes, passing in appropriate initial values, and 
			' finally appending each one to the command
			' object's parameters collection.
			.Parameters.Append(.CreateParameter("lngVariantType:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, , vobjVariant.VariantType))
			' A Nothing string is replaced with an empty string before its parameter is built.
			' Because the object is shared with the caller, that replacement stays on the caller's
			' object after this call. The same applies to every string property below.
			If vobjVariant.ApplicationTitle Is Nothing Then vobjVariant.ApplicationTitle = ""
			' Text parameters are adVarChar with an explicit maximum length of 255, except the
			' locked-user and telephone fields, which use 50.
			.Parameters.Append(.CreateParameter("strApplicationTitle:", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 255, vobjVariant.ApplicationTitle))
			' The three lock and link flags go in as adBoolean, so they reach the command as
			' true/false values rather than integers.
			.Parameters.Append(.CreateParameter("blnEnableVPLink:", ADODB.DataTypeEnum.adBoolean, ADODB.ParameterDirectionEnum.adParamInput, , vobjVariant.EnableVPLink))
			If vobjVariant.VPFileLocation Is Nothing Then vobjVariant.VPFileLocation = ""
			.Parameters.Append(.CreateParameter("strVPFileLocation:", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 255, vobjVariant.VPFileLocation))
			.Parameters.Append(.CreateParameter("blnVPImportLocked:", ADODB.DataTypeEnum.adBoolean, ADODB.ParameterDirectionEnum.adParamInput, , vobjVariant.VPImportLocked))
			.Parameters.Append(.CreateParameter("blnBatchImportLocked:", ADODB.DataTypeEnum.adBoolean, ADODB.ParameterDirectionEnum.adParamInput, , vobjVariant.BatchImportLocked))
			If vobjVariant.BatchLockedUser Is Nothing Then vobjVariant.BatchLockedUser = ""
			' This is one of only two string parameters sized at 50 instead of 255.
			.Parameters.Append(.CreateParameter("strBatchLockedUser:", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 50, vobjVariant.BatchLockedUser))
			If vobjVariant.BatchPath Is Nothing Then vobjVariant.BatchPath = ""
			.Parameters.Append(.CreateParameter("strBatchPath:", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 255, vobjVariant.BatchPath))
			If vobjVariant.ImportFilePath Is Nothing Then vobjVariant.ImportFilePath = ""
			.Parameters.Append(.CreateParameter("strImportFilePath:", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 255, vobjVariant.ImportFilePath))
			If vobjVariant.PaySSFilePath Is Nothing Then vobjVariant.PaySSFilePath = ""
			.Parameters.Append(.CreateParameter("strPaySSFilePath:", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 255, vobjVariant.PaySSFilePath))
			If vobjVariant.CSVEmployeeImportPath Is Nothing Then vobjVariant.CSVEmployeeImportPath = ""
			.Parameters.Append(.CreateParameter("strCSVEmployeeImportPath:", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 255, vobjVariant.CSVEmployeeImportPath))
			If vobjVariant.CSVCompanyExportPath Is Nothing Then vobjVariant.CSVCompanyExportPath = ""
			.Parameters.Append(.CreateParameter("strCSVCompanyExportPath:", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 255, vobjVariant.CSVCompanyExportPath))
			If vobjVariant.CompanyName Is Nothing Then vobjVariant.CompanyName = ""
			.Parameters.Append(.CreateParameter("strCompanyName:", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 255, vobjVariant.CompanyName))
			If vobjVariant.TelephoneNumber Is Nothing Then vobjVariant.TelephoneNumber = ""
			.Parameters.Append(.CreateParameter("strTelephoneNumber:", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 50, vobjVariant.TelephoneNumber))
			If vobjVariant.RenewWebsite Is Nothing Then vobjVariant.RenewWebsite = ""
			.Parameters.Append(.CreateParameter("strRenewWebsite:", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 255, vobjVariant.RenewWebsite))
			If vobjVariant.OrderformWebsite Is Nothing Then vobjVariant.OrderformWebsite = ""
			.Parameters.Append(.CreateParameter("strOrderformWebsite:", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 255, vobjVariant.OrderformWebsite))
			If vobjVariant.BulletinWebsite Is Nothing Then vobjVariant.BulletinWebsite = ""
			.Parameters.Append(.CreateParameter("strBulletinWebsite:", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 255, vobjVariant.BulletinWebsite))
			' The previous-year link is the last of the seventeen parameters. Placing it here
			' keeps the integer-first, strings-and-flags-middle, link-last order that the command
			' must expect.
			.Parameters.Append(.CreateParameter("lngFKVariantPreviousYear:", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, , vobjVariant.FKVariantPreviousYear))
		End With

		' True is reached only when all seventeen parameters have been appended without an error.
		AppendVariantQueryParams = True
		'''''''''''''''''''''''''''''''''''''''''
		AppendVariantQueryParams_Exit:
		'''''''''''''''''''''''''''''''''''''''''


		Exit Function

		' Any failure here means the command may already hold some of the parameters, because
		' those appended before the error are not removed.
		AppendVariantQueryParams_Err:
		''''''''''''''''''''''''''''''''''''''''
		If Err.Source = My.Application.Info.AssemblyName Then Err.Source = "clsQTACBL.AppendVariantQueryParams"
		' The error is re-raised with its source set to this function when it originated in this
		' assembly; the comparison is case-sensitive. Errors from other sources keep their own.
		Err.Raise(Err.Number, Err.Source, Err.Description)
		''''''''''''''''''''''''''''''''''''''''

	End Function



#End Region


End Class
