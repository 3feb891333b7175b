''' <summary>
''' Select functions fill a collection from the business layer object gobjCYRITO. Identify
''' functions map a value from an imported file to a record key, with -1 meaning no key was found.
''' Several Identify functions fall back to the first record in the collection when nothing matches.
''' Those functions need the collection to hold at least one record.
''' </summary>
Friend Module modLookUps

	''' <summary>
	''' Prefix put in front of the routine name when an error handler rewrites Err.Source, so a
	''' re-raised error names the routine it passed through, for example
	''' "modLookUps.SelectLUBankRecords".
	''' </summary>
	Private Const mstr_MODULE_NAME As String = "modLookUps"

	''' <summary>
	''' Fills rcolLUBanks with the LUBank lookup rows through the business layer and returns that
	''' call's result. The collection is passed ByRef, so a Nothing argument comes back as a new,
	''' filled instance that the caller can keep and later hand to IdentifyLuBankRecord.
	''' </summary>
	Public Function SelectLUBankRecords(ByRef rcolLUBanks As CYRITO.clsLUBanks) As Boolean

		'**Description: Select LUBank Records.
		'**Parameters: Byref Collection
		'**Returns: Boolean
		'**Notes: 11/01/06

		On Error GoTo PROC_ERR

		' Creating the collection here lets callers pass an unset variable. An instance the caller
		' already holds is passed on as it stands.
		If rcolLUBanks Is Nothing Then rcolLUBanks = New CYRITO.clsLUBanks

		' The two trailing False flags are options of the lookup select.
		' SelectLUPensionSchemeTypeRecords is the one routine here that sets either of them to
		' True, so compare with it before changing these values.
		SelectLUBankRecords = gobjCYRITO.TorteTecSelectEntitiesLookup("LUBank", CYRITO.clsQTACBL.TorteTecFieldSelectionEnum.qgFieldsAll, rcolLUBanks, False, False)

PROC_EXIT:
		Exit Function

' Every routine in this file shares this error pattern. When the error's source is "GALNETEC" in
' any letter case, it is replaced by the module and routine name. The error is then raised again
' with its original number and description, so the caller sees a failure rather than a False
' result. Errors from any other source keep their source.
PROC_ERR:
		If UCase$(Err.Source) = "GALNETEC" Then
			Err.Source = mstr_MODULE_NAME & ".SelectLUBankRecords"
		End If
		' Raising again hands control to the caller's own handler, so after an error this function
		' does not return a value.
		Err.Raise(Err.Number, Err.Source, Err.Description)
		GoTo PROC_EXIT

	End Function

	''' <summary>
	''' Loads the LUNICode lookup rows. IdentifyLUNICodeRecord scans this collection and reads its
	''' first item as a fallback, so that later call needs at least one row here.
	''' </summary>
	Public Function SelectLUNICodeRecords(ByRef rcolLUNICodes As CYRITO.clsLUNICodes) As Boolean

		'**Description: Select LUNICode Records.
		'**Parameters: Byref Collection
		'**Returns: Boolean
		'**Notes: 19/06/2006

		On Error GoTo PROC_ERR

		' This is the same Nothing guard as the other loaders; the filled instance goes back
		' through the ByRef parameter.
		If rcolLUNICodes Is Nothing Then rcolLUNICodes = New CYRITO.clsLUNICodes

		SelectLUNICodeRecords = gobjCYRITO.TorteTecSelectEntitiesLookup("LUNICode", CYRITO.clsQTACBL.TorteTecFieldSelectionEnum.qgFieldsAll, rcolLUNICodes, False, False)

PROC_EXIT:
		Exit Function

PROC_ERR:
		If UCase$(Err.Source) = "GALNETEC" Then
			Err.Source = mstr_MODULE_NAME & ".SelectLUNICodeRecords"
		End If
		Err.Raise(Err.Number, Err.Source, Err.Description)
		GoTo PROC_EXIT

	End Function

	''' <summary>
	''' Loads the pay frequency lookup rows for IdentifyLUPayFrequencyRecord. The order of the rows
	''' matters there, because that function takes the first row whose name or first letter matches.
	''' </summary>
	Public Function SelectLUPayFrequencyRecords(ByRef rcolLUPayFrequencys As CYRITO.clsLUPayFrequencys) As Boolean

		'**Description: Select LUPayFrequency Records.
		'**Parameters: Byref Collection
		'**Returns: Boolean
		'**Notes: 19/06/2006

		On Error GoTo PROC_ERR

		If rcolLUPayFrequencys Is Nothing Then rcolLUPayFrequencys = New CYRITO.clsLUPayFrequencys

		SelectLUPayFrequencyRecords = gobjCYRITO.TorteTecSelectEntitiesLookup("LUPayFrequency", CYRITO.clsQTACBL.TorteTecFieldSelectionEnum.qgFieldsAll, rcolLUPayFrequencys, False, False)

PROC_EXIT:
		Exit Function

PROC_ERR:
		If UCase$(Err.Source) = "GALNETEC" Then
			Err.Source = mstr_MODULE_NAME & ".SelectLUPayFrequencyRecords"
		End If
		Err.Raise(Err.Number, Err.Source, Err.Description)
		GoTo PROC_EXIT

	End Function

	''' <summary>
	''' Unlike the lookup loaders above, this uses the general entity select. It passes Nothing
	''' where a filter object could go and asks for ascending sort order.
	''' </summary>
	Public Function SelectBankAccountRecords(ByRef rcolBankAccounts As CYRITO.clsBankAccounts) As Boolean

		'**Description: Select BankAccounts Records.
		'**Parameters: Byref Collection
		'**Returns: Boolean
		'**Notes: 19/06/2006

		On Error GoTo PROC_ERR

		If rcolBankAccounts Is Nothing Then rcolBankAccounts = New CYRITO.clsBankAccounts

		SelectBankAccountRecords = gobjCYRITO.TorteTecSelectEntities("BankAccount", CYRITO.clsQTACBL.TorteTecFieldSelectionEnum.qgFieldsAll, rcolBankAccounts, Nothing, CYRITO.clsQTACBL.TorteTecSortOrderEnum.qgAscending)

PROC_EXIT:
		Exit Function

PROC_ERR:
		If UCase$(Err.Source) = "GALNETEC" Then
			Err.Source = mstr_MODULE_NAME & ".SelectBankAccountRecords"
		End If
		Err.Raise(Err.Number, Err.Source, Err.Description)
		GoTo PROC_EXIT

	End Function

	''' <summary>
	''' Company-scoped variant: the business layer picks the employee bank accounts for
	''' vlngPKCompany. A later IdentifyBankAccountRecord scan over this collection then only sees
	''' what that call returned.
	''' </summary>
	Public Function SelectBankAccountforCompanyRecords(ByRef rcolBankAccounts As CYRITO.clsBankAccounts, ByVal vlngPKCompany As Integer) As Boolean

		'**Description: Select BankAccounts Records.
		'**Parameters: Byref Collection
		'**Returns: Boolean
		'**Notes: 24/09/2008

		On Error GoTo PROC_ERR

		If rcolBankAccounts Is Nothing Then rcolBankAccounts = New CYRITO.clsBankAccounts

		' The result comes straight from the business layer call. No check is made on
		' vlngPKCompany here, so 0 or -1 is passed on as given.
		SelectBankAccountforCompanyRecords = gobjCYRITO.TorteTecSelectEmployeeBankAccountsForCompany(vlngPKCompany, rcolBankAccounts)

PROC_EXIT:
		Exit Function

PROC_ERR:
		If UCase$(Err.Source) = "GALNETEC" Then
			Err.Source = mstr_MODULE_NAME & ".SelecBankAccountforCompanyRecords"
		End If
		Err.Raise(Err.Number, Err.Source, Err.Description)
		GoTo PROC_EXIT

	End Function

	''' <summary>
	''' Loads the payment method rows. IdentifyLUPaymentMethodRecord matches against these exactly
	''' and case-sensitively, then falls back to the first row.
	''' </summary>
	Public Function SelectLUPaymentMethodRecords(ByRef rcolLUPaymentMethods As CYRITO.clsLUPaymentMethods) As Boolean

		'**Description: Select LUPaymentMethod Records.
		'**Parameters: Byref Collection
		'**Returns: Boolean
		'**Notes: 19/06/2006

		On Error GoTo PROC_ERR

		If rcolLUPaymentMethods Is Nothing Then rcolLUPaymentMethods = New CYRITO.clsLUPaymentMethods

		SelectLUPaymentMethodRecords = gobjCYRITO.TorteTecSelectEntitiesLookup("LUPaymentMethod", CYRITO.clsQTACBL.TorteTecFieldSelectionEnum.qgFieldsAll, rcolLUPaymentMethods, False, False)

PROC_EXIT:
		Exit Function

PROC_ERR:
		If UCase$(Err.Source) = "GALNETEC" Then
			Err.Source = mstr_MODULE_NAME & ".SelectLUPaymentMethodRecords"
		End If
		Err.Raise(Err.Number, Err.Source, Err.Description)
		GoTo PROC_EXIT

	End Function

	''' <summary>
	''' Loads the payroll status rows. IdentifyEmployeeRecordByStaffNo calls this itself on every
	''' run to find the key of the "Left" status.
	''' </summary>
	Public Function SelectLUPayrollStatusRecords(ByRef rcolLUPayrollStatuss As CYRITO.clsLUPayrollStatuss) As Boolean

		'**Description: Select LUPayrollStatus Records.
		'**Parameters: Byref Collection
		'**Returns: Boolean
		'**Notes: 19/06/2006

		On Error GoTo PROC_ERR

		If rcolLUPayrollStatuss Is Nothing Then rcolLUPayrollStatuss = New CYRITO.clsLUPayrollStatuss

		SelectLUPayrollStatusRecords = gobjCYRITO.TorteTecSelectEntitiesLookup("LUPayrollStatus", CYRITO.clsQTACBL.TorteTecFieldSelectionEnum.qgFieldsAll, rcolLUPayrollStatuss, False, False)

PROC_EXIT:
		Exit Function

PROC_ERR:
		If UCase$(Err.Source) = "GALNETEC" Then
			Err.Source = mstr_MODULE_NAME & ".SelectLUPayrollStatusRecords"
		End If
		Err.Raise(Err.Number, Err.Source, Err.Description)
		GoTo PROC_EXIT

	End Function

	''' <summary>
	''' Fills two collections from the same LUPensionSchemeType lookup, one for each ByRef argument.
	''' Either one is created here when it is passed as Nothing.
	''' </summary>
	Public Function SelectLUPensionSchemeTypeRecords(ByRef rcolLUPensionSchemeTypesMain As CYRITO.clsLUPensionSchemeTypes, ByRef rcolLUPensionSchemeTypesAdd As CYRITO.clsLUPensionSchemeTypes) As Boolean

		'**Description: Select LUPensionSchemeType Records.
		'**Parameters: Byref Collection
		'**Returns: Boolean
		'**Notes: 01/02/2016

		On Error GoTo PROC_ERR

		If rcolLUPensionSchemeTypesMain Is Nothing Then rcolLUPensionSchemeTypesMain = New CYRITO.clsLUPensionSchemeTypes
		If rcolLUPensionSchemeTypesAdd Is Nothing Then rcolLUPensionSchemeTypesAdd = New CYRITO.clsLUPensionSchemeTypes

		' The two selects differ only in their last two flags: True/False for the main list and
		' False/True for the additional list. What those flags filter on is decided inside the
		' business layer.
		SelectLUPensionSchemeTypeRecords = gobjCYRITO.TorteTecSelectEntitiesLookup("LUPensionSchemeType", CYRITO.clsQTACBL.TorteTecFieldSelectionEnum.qgFieldsAll, rcolLUPensionSchemeTypesMain, True, False)
		' This assignment overwrites the result of the line above, so the function reports only
		' this second select. A False from the first select does not show in the returned value.
		SelectLUPensionSchemeTypeRecords = gobjCYRITO.TorteTecSelectEntitiesLookup("LUPensionSchemeType", CYRITO.clsQTACBL.TorteTecFieldSelectionEnum.qgFieldsAll, rcolLUPensionSchemeTypesAdd, False, True)

PROC_EXIT:
		Exit Function

PROC_ERR:
		If UCase$(Err.Source) = "GALNETEC" Then
			Err.Source = mstr_MODULE_NAME & ".SelectLUPensionSchemeTypeRecords"
		End If
		Err.Raise(Err.Number, Err.Source, Err.Description)
		GoTo PROC_EXIT

	End Function

	''' <summary>
	''' Loads the tax year rows for IdentifyLUTaxYearRecord, which compares the TaxYear text exactly
	''' after trimming the input.
	''' </summary>
	Public Function SelectLUTaxYearRecords(ByRef rcolLUTaxYears As CYRITO.clsLUTaxYears) As Boolean

		'**Description: Select LUTaxYear Records.
		'**Parameters: Byref Collection
		'**Returns: Boolean
		'**Notes: 19/06/2006

		On Error GoTo PROC_ERR

		If rcolLUTaxYears Is Nothing Then rcolLUTaxYears = New CYRITO.clsLUTaxYears

		SelectLUTaxYearRecords = gobjCYRITO.TorteTecSelectEntitiesLookup("LUTaxYear", CYRITO.clsQTACBL.TorteTecFieldSelectionEnum.qgFieldsAll, rcolLUTaxYears, False, False)

PROC_EXIT:
		Exit Function

PROC_ERR:
		If UCase$(Err.Source) = "GALNETEC" Then
			Err.Source = mstr_MODULE_NAME & ".SelectLUTaxYearRecords"
		End If
		Err.Raise(Err.Number, Err.Source, Err.Description)
		GoTo PROC_EXIT

	End Function

	''' <summary>
	''' Loads the title rows. SelectTargetLUTitleRecords further down makes the identical call and
	''' fills the same collection type.
	''' </summary>
	Public Function SelectLUTitleRecords(ByRef rcolLUTitles As CYRITO.clsLUTitles) As Boolean

		'**Description: Select LUTitle Records.
		'**Parameters: Byref Collection
		'**Returns: Boolean
		'**Notes: 19/06/2006

		On Error GoTo PROC_ERR

		If rcolLUTitles Is Nothing Then rcolLUTitles = New CYRITO.clsLUTitles

		SelectLUTitleRecords = gobjCYRITO.TorteTecSelectEntitiesLookup("LUTitle", CYRITO.clsQTACBL.TorteTecFieldSelectionEnum.qgFieldsAll, rcolLUTitles, False, False)

PROC_EXIT:
		Exit Function

PROC_ERR:
		If UCase$(Err.Source) = "GALNETEC" Then
			Err.Source = mstr_MODULE_NAME & ".SelectLUTitleRecords"
		End If
		Err.Raise(Err.Number, Err.Source, Err.Description)
		GoTo PROC_EXIT

	End Function

	''' <summary>
	''' Loads the sender rows for IdentifyLUSenderRecord, which falls back to the first row when a
	''' sender is not found.
	''' </summary>
	Public Function SelectLUSenderRecords(ByRef rcolLUSenders As CYRITO.clsLUSenders) As Boolean

		'**Description: Select LUSender Records.
		'**Parameters: Byref Collection
		'**Returns: Boolean
		'**Notes: 19/06/2006

		On Error GoTo PROC_ERR

		If rcolLUSenders Is Nothing Then rcolLUSenders = New CYRITO.clsLUSenders

		SelectLUSenderRecords = gobjCYRITO.TorteTecSelectEntitiesLookup("LUSender", CYRITO.clsQTACBL.TorteTecFieldSelectionEnum.qgFieldsAll, rcolLUSenders, False, False)

PROC_EXIT:
		Exit Function

PROC_ERR:
		If UCase$(Err.Source) = "GALNETEC" Then
			Err.Source = mstr_MODULE_NAME & ".SelectLUSenderRecords"
		End If
		Err.Raise(Err.Number, Err.Source, Err.Description)
		GoTo PROC_EXIT

	End Function

	''' <summary>
	''' Loads the BACS file format rows. IdentifyLUBACSFileFormat falls back to the first of these
	''' when a format name is not found, so the order of this collection decides the default.
	''' </summary>
	Public Function SelectLUBACSFileFormatRecords(ByRef rcolLUBACSFileFormats As CYRITO.clsLUBACSFileFormats) As Boolean

		'**Description: Select LUBACSFileFormat Records.
		'**Parameters: Byref Collection
		'**Returns: Boolean
		'**Notes: 24/02/2008

		On Error GoTo PROC_ERR

		If rcolLUBACSFileFormats Is Nothing Then rcolLUBACSFileFormats = New CYRITO.clsLUBACSFileFormats

		SelectLUBACSFileFormatRecords = gobjCYRITO.TorteTecSelectEntitiesLookup("LUBACSFileFormat", CYRITO.clsQTACBL.TorteTecFieldSelectionEnum.qgFieldsAll, rcolLUBACSFileFormats, False, False)

PROC_EXIT:
		Exit Function

PROC_ERR:
		If UCase$(Err.Source) = "GALNETEC" Then
			Err.Source = mstr_MODULE_NAME & ".SelectLUBACSFileFormatRecords"
		End If
		Err.Raise(Err.Number, Err.Source, Err.Description)
		GoTo PROC_EXIT

	End Function

	''' <summary>
	''' Loads the rows for IdentifyLUVPDBNameRecord. Unlike most lookup matchers here, that function
	''' has no fallback and leaves -1 when nothing matches.
	''' </summary>
	Public Function SelectLUVPDBNameRecords(ByRef rcolLUVPDBNames As CYRITO.clsLUVPDBNames) As Boolean

		'**Description: Select LUVPDBName Records.
		'**Parameters: Byref Collection
		'**Returns: Boolean
		'**Notes: 19/06/2006

		On Error GoTo PROC_ERR

		If rcolLUVPDBNames Is Nothing Then rcolLUVPDBNames = New CYRITO.clsLUVPDBNames

		SelectLUVPDBNameRecords = gobjCYRITO.TorteTecSelectEntitiesLookup("LUVPDBName", CYRITO.clsQTACBL.TorteTecFieldSelectionEnum.qgFieldsAll, rcolLUVPDBNames, False, False)

PROC_EXIT:
		Exit Function

PROC_ERR:
		If UCase$(Err.Source) = "GALNETEC" Then
			Err.Source = mstr_MODULE_NAME & ".SelectLUVPDBNameRecords"
		End If
		Err.Raise(Err.Number, Err.Source, Err.Description)
		GoTo PROC_EXIT

	End Function

	''' <summary>
	''' Finds the general ledger key for a GL code. A non-blank code is matched exactly and
	''' case-sensitively. A blank code is matched against a row whose GLCode is empty and, failing
	''' that, against the company's none record from the business layer.
	''' </summary>
	Public Function IdentifyGeneralLedgerRecord(ByVal vlngPKCompany As Integer, ByVal vstrGLCode As String, _
	ByVal vcolGeneralLedgers As CYRITO.clsGeneralLedgers, ByRef rlngPKGeneralLedger As Integer) _
	As Boolean

		'**Description: Return a PKGeneralLedger  for the given vstrGLCode.
		'**Parameters: vstrGLCode = string, CompanyId, Collection (Byval)
		'**Returns: integer (Byref)
		'**Notes: 30/10/2006

		Dim objGeneralLedger As CYRITO.clsGeneralLedger
		Dim i As Integer
		Dim strGLCode As String

		On Error GoTo PROC_ERR

		' -1 is the not-found marker that callers check. The Boolean result is set True only on a
		' match, so otherwise it keeps its default of False.
		rlngPKGeneralLedger = -1
		' Trimming means "  4000 " and "4000" look up the same code. An empty input and an
		' all-space input both take the blank branch.
		strGLCode = Trim(vstrGLCode)

		If Not strGLCode = "" Then
			' This loop has no Exit For, so every row is visited. When several rows carry the same
			' code, the last one in collection order supplies the key.
			For i = 1 To vcolGeneralLedgers.Count
				objGeneralLedger = vcolGeneralLedgers.Item(i)
				If objGeneralLedger.GLCode = strGLCode Then
					rlngPKGeneralLedger = objGeneralLedger.PKGeneralLedger
					IdentifyGeneralLedgerRecord = True
				End If
				' Releasing the reference at the end of each pass leaves objGeneralLedger empty
				' between rows.
				objGeneralLedger = Nothing
			Next i
		Else
			'QM-604 Loop once to avoid huge amount of calls to PADEC server when GL Code is blank/N/A
			For i = 1 To vcolGeneralLedgers.Count
				' This loop compares each GLCode with the empty string, so only a row whose GLCode
				' is exactly "" can match. Like the loop above, it keeps the last such row.
				Dim objGeneralLedger1 As CYRITO.clsGeneralLedger
				objGeneralLedger1 = vcolGeneralLedgers.Item(i)
				If objGeneralLedger1.GLCode = strGLCode Then
					rlngPKGeneralLedger = objGeneralLedger1.PKGeneralLedger
					IdentifyGeneralLedgerRecord = True
				End If
				objGeneralLedger1 = Nothing
			Next i

			' Asks the business layer for the company's none key only when no blank row was found.
			' The function result is not taken from this call, so it stays False here even if
			' rlngPKGeneralLedger now holds a key. For this case callers have to look at the key,
			' not the result.
			If rlngPKGeneralLedger = -1 Then gobjCYRITO.TorteTecSelectPrimaryKeyNone("GeneralLedger", vlngPKCompany, rlngPKGeneralLedger)
		End If

PROC_EXIT:
		Exit Function

PROC_ERR:
		If UCase$(Err.Source) = "GALNETEC" Then
			Err.Source = mstr_MODULE_NAME & ".IdentifyGeneralLedgerRecord"
		End If
		Err.Raise(Err.Number, Err.Source, Err.Description)
		GoTo PROC_EXIT

	End Function

	''' <summary>
	''' Matches an NI code by its first character: each row's NICode is cut to one character and
	''' compared case-sensitively with the trimmed input. Input "A" picks the first row whose code
	''' starts with "A". Input "AB" can never equal a single character, so it always ends in the
	''' fallback.
	''' </summary>
	Public Function IdentifyLUNICodeRecord(ByVal vstrNICode As String, _
	ByVal vcolLUNICodes As CYRITO.clsLUNICodes, ByRef rlngPKLUNICode As Integer) _
	As Boolean

		'**Description: Return a PKLUNICode  for the given vstrNICode.
		'**Parameters: vstrNICode = string, CompanyId, Collection (Byval)
		'**Returns: integer (Byref)
		'**Notes: 15/01/2007

		Dim objLUNICode As CYRITO.clsLUNICode
		Dim i As Integer
		Dim strNICode As String

		On Error GoTo PROC_ERR

		rlngPKLUNICode = -1
		strNICode = Trim(vstrNICode)
		' The scan stops at the first hit. Two codes that share a first character therefore
		' resolve to whichever comes first in the collection.
		For i = 1 To vcolLUNICodes.Count
			objLUNICode = vcolLUNICodes.Item(i)
			If Left(objLUNICode.NICode, 1) = strNICode Then
				rlngPKLUNICode = objLUNICode.PKLUNICode
				IdentifyLUNICodeRecord = True
				Exit For
			End If
			objLUNICode = Nothing
		Next i
		' When nothing matched, the first row's key is returned with a False result, so callers
		' get a usable key but can tell it was a default. Item(1) needs a non-empty collection;
		' with an empty one the read fails and the error goes through the handler below.
		If rlngPKLUNICode = -1 Then
			rlngPKLUNICode = vcolLUNICodes.Item(1).PKLUNICode
			IdentifyLUNICodeRecord = False
		End If

PROC_EXIT:
		Exit Function

PROC_ERR:
		If UCase$(Err.Source) = "GALNETEC" Then
			Err.Source = mstr_MODULE_NAME & ".IdentifyLUNICodeRecord"
		End If
		Err.Raise(Err.Number, Err.Source, Err.Description)
		GoTo PROC_EXIT

	End Function

	''' <summary>
	''' Matches a pay frequency name in a single pass, first exactly ignoring case, then by first
	''' letter. The input is not trimmed, so with " Monthly" the first character is a space and the
	''' input matches neither way.
	''' </summary>
	Public Function IdentifyLUPayFrequencyRecord(ByVal vstrPayFrequency As String, _
	ByVal vcolLUPayFrequencys As CYRITO.clsLUPayFrequencys, ByRef rlngPKLUPayFrequency As Integer) _
	As Boolean

		'**Description: Return a PKLUPayFrequency  for the given vstrPayFrequency.
		'**Parameters: vstrPayFrequency = string, CompanyId, Collection (Byval)
		'**Returns: integer (Byref)
		'**Notes: 14/08/2007

		Dim objLUPayFrequency As CYRITO.clsLUPayFrequency
		Dim i As Integer
		Dim strPayFrequency As String

		On Error GoTo PROC_ERR

		rlngPKLUPayFrequency = -1
		strPayFrequency = vstrPayFrequency
		For i = 1 To vcolLUPayFrequencys.Count
			objLUPayFrequency = vcolLUPayFrequencys.Item(i)
			' For each row the exact test runs before the first-letter test, but both sit in the
			' same iteration. An earlier row that only shares the first letter therefore wins over
			' a later exact match. With rows ordered Monthly then Month-End, input "Month-End"
			' returns the Monthly key.
			If UCase$(objLUPayFrequency.PayFrequency) = UCase$(strPayFrequency) Then
				rlngPKLUPayFrequency = objLUPayFrequency.PKLUPayFrequency
				IdentifyLUPayFrequencyRecord = True
				Exit For
			ElseIf Left$(UCase$(objLUPayFrequency.PayFrequency), 1) = Left$(UCase$(strPayFrequency), 1) Then
				rlngPKLUPayFrequency = objLUPayFrequency.PKLUPayFrequency
				IdentifyLUPayFrequencyRecord = True
				Exit For
			End If
			objLUPayFrequency = Nothing
		Next i
		' The first row is used only when neither test hit any row. This also needs at least one
		' row in the collection.
		If rlngPKLUPayFrequency = -1 Then
			rlngPKLUPayFrequency = vcolLUPayFrequencys.Item(1).PKLUPayFrequency
			IdentifyLUPayFrequencyRecord = False
		End If

PROC_EXIT:
		Exit Function

PROC_ERR:
		If UCase$(Err.Source) = "GALNETEC" Then
			Err.Source = mstr_MODULE_NAME & ".IdentifyLUPayFrequencyRecord"
		End If
		Err.Raise(Err.Number, Err.Source, Err.Description)
		GoTo PROC_EXIT

	End Function

	''' <summary>
	''' Matches payroll status names ignoring case and without trimming. "left" and "LEFT" both find
	''' a "Left" row, but "Left " does not. IdentifyEmployeeRecordByStaffNo uses this to find the
	''' leaver status.
	''' </summary>
	Public Function IdentifyLUPayrollStatusRecord(ByVal vstrPayrollStatus As String, _
	ByVal vcolLUPayrollStatuss As CYRITO.clsLUPayrollStatuss, ByRef rlngPKLUPayrollStatus As Integer) _
	As Boolean

		'**Description: Return a PKLUPayrollStatus  for the given vstrPayrollStatus.
		'**Parameters: vstrPayrollStatus = string, CompanyId, Collection (Byval)
		'**Returns: integer (Byref)
		'**Notes: 13/10/2006

		Dim objLUPayrollStatus As CYRITO.clsLUPayrollStatus
		Dim i As Integer

		On Error GoTo PROC_ERR

		rlngPKLUPayrollStatus = -1
		For i = 1 To vcolLUPayrollStatuss.Count
			objLUPayrollStatus = vcolLUPayrollStatuss.Item(i)
			If UCase$(objLUPayrollStatus.PayrollStatus) = UCase$(vstrPayrollStatus) Then
				rlngPKLUPayrollStatus = objLUPayrollStatus.PKLUPayrollStatus
				IdentifyLUPayrollStatusRecord = True
				Exit For
			End If
			objLUPayrollStatus = Nothing
		Next i
		' An unmatched name yields the first row's key and a False result.
		If rlngPKLUPayrollStatus = -1 Then
			rlngPKLUPayrollStatus = vcolLUPayrollStatuss.Item(1).PKLUPayrollStatus
			IdentifyLUPayrollStatusRecord = False
		End If

PROC_EXIT:
		Exit Function

PROC_ERR:
		If UCase$(Err.Source) = "GALNETEC" Then
			Err.Source = mstr_MODULE_NAME & ".IdentifyLUPayrollStatusRecord"
		End If
		Err.Raise(Err.Number, Err.Source, Err.Description)
		GoTo PROC_EXIT

	End Function

	''' <summary>
	''' Tax year matching is exact and case-sensitive against the trimmed input. Two spellings of
	''' the same year that differ by one character are different keys here.
	''' </summary>
	Public Function IdentifyLUTaxYearRecord(ByVal vstrUdtTaxYear As String, _
	ByVal vcolLUTaxYears As CYRITO.clsLUTaxYears, ByRef rlngPKLUTaxYear As Integer) _
	As Boolean

		'**Description: Return a PKLUTaxYear  for the given vstrUdtTaxYear.
		'**Parameters: vstrUdtTaxYear = string, CompanyId, Collection (Byval)
		'**Returns: integer (Byref)
		'**Notes: 30/10/2006

		Dim objLUTaxYear As CYRITO.clsLUTaxYear
		Dim i As Integer
		Dim strUdtTaxYear As String

		On Error GoTo PROC_ERR

		rlngPKLUTaxYear = -1
		strUdtTaxYear = Trim(vstrUdtTaxYear)
		For i = 1 To vcolLUTaxYears.Count
			objLUTaxYear = vcolLUTaxYears.Item(i)
			If objLUTaxYear.TaxYear = strUdtTaxYear Then
				rlngPKLUTaxYear = objLUTaxYear.PKLUTaxYear
				IdentifyLUTaxYearRecord = True
				Exit For
			End If
			objLUTaxYear = Nothing
		Next i
		' On a miss the first tax year row's key is returned with a False result.
		If rlngPKLUTaxYear = -1 Then
			rlngPKLUTaxYear = vcolLUTaxYears.Item(1).PKLUTaxYear
			IdentifyLUTaxYearRecord = False
		End If

PROC_EXIT:
		Exit Function

PROC_ERR:
		If UCase$(Err.Source) = "GALNETEC" Then
			Err.Source = mstr_MODULE_NAME & ".IdentifyLUTaxYearRecord"
		End If
		Err.Raise(Err.Number, Err.Source, Err.Description)
		GoTo PROC_EXIT

	End Function

	''' <summary>
	''' Exact, case-sensitive match on the trimmed name. Unlike the other lookup matchers there is
	''' no fallback: a miss leaves -1 and False, so an empty collection causes no error here.
	''' </summary>
	Public Function IdentifyLUVPDBNameRecord(ByVal vstrUdtVPDBName As String, _
	ByVal vcolLUVPDBNames As CYRITO.clsLUVPDBNames, ByRef rlngPKLUVPDBName As Integer) _
	As Boolean

		'**Description: Return a PKLUVPDBName  for the given vstrUdtVPDBName.
		'**Parameters: vstrUdtVPDBName = string, CompanyId, Collection (Byval)
		'**Returns: integer (Byref)
		'**Notes: 08/12/2006

		Dim objLUVPDBName As CYRITO.clsLUVPDBName
		Dim i As Integer
		Dim strUdtVPDBName As String

		On Error GoTo PROC_ERR

		rlngPKLUVPDBName = -1
		strUdtVPDBName = Trim(vstrUdtVPDBName)
		For i = 1 To vcolLUVPDBNames.Count
			objLUVPDBName = vcolLUVPDBNames.Item(i)
			If objLUVPDBName.VPDBName = strUdtVPDBName Then
				rlngPKLUVPDBName = objLUVPDBName.PKLUVPDBName
				IdentifyLUVPDBNameRecord = True
				Exit For
			End If
			objLUVPDBName = Nothing
		Next i
		' This block only restates False, which the result already holds when no match set it.
		If rlngPKLUVPDBName = -1 Then
			IdentifyLUVPDBNameRecord = False
		End If

PROC_EXIT:
		Exit Function

PROC_ERR:
		If UCase$(Err.Source) = "GALNETEC" Then
			Err.Source = mstr_MODULE_NAME & ".IdentifyLUVPDBNameRecord"
		End If
		Err.Raise(Err.Number, Err.Source, Err.Description)
		GoTo PROC_EXIT

	End Function


	''' <summary>
	''' Loads the company rows with the general entity select, with no filter and ascending order.
	''' Both IdentifyCompanyRecordBy functions scan a collection of this type.
	''' </summary>
	Public Function SelectCompanyRecords(ByRef rcolCompanys As CYRITO.clsCompanys) As Boolean

		'**Description: Select Company Records.
		'**Parameters: Byref Collection
		'**Returns: Boolean
		'**Notes: 26/09/2014

		On Error GoTo PROC_ERR

		If rcolCompanys Is Nothing Then rcolCompanys = New CYRITO.clsCompanys

		SelectCompanyRecords = gobjCYRITO.TorteTecSelectEntities("Company", CYRITO.clsQTACBL.TorteTecFieldSelectionEnum.qgFieldsAll, rcolCompanys, Nothing, CYRITO.clsQTACBL.TorteTecSortOrderEnum.qgAscending)

PROC_EXIT:
		Exit Function

PROC_ERR:
		If UCase$(Err.Source) = "GALNETEC" Then
			Err.Source = mstr_MODULE_NAME & ".SelectCompanyRecords"
		End If
		Err.Raise(Err.Number, Err.Source, Err.Description)
		GoTo PROC_EXIT

	End Function

	''' <summary>
	''' Finds a company by VPCompanyRef, trimming the input and ignoring case. The stored value is
	''' not trimmed, so a stored reference with spaces at either end never matches. A miss leaves -1
	''' and False, with no fallback.
	''' </summary>
	Public Function IdentifyCompanyRecordByVPCompanyRef(ByVal vstrVPCompanyRef As String, _
	ByVal vcolCompanys As CYRITO.clsCompanys, ByRef rlngPKCompanyId As Integer) _
	As Boolean

		'**Description: Return a CompanyId for the given VPCompanyRef.
		'**Parameters: vstrVPCompanyRef = string, CompanyId, Collection (Byval)
		'**Returns: integer (Byref)
		'**Notes: 12/01/2007

		Dim objCompany As CYRITO.clsCompany
		Dim i As Integer
		Dim strVPCompanyRef As String

		On Error GoTo PROC_ERR

		rlngPKCompanyId = -1
		strVPCompanyRef = Trim(vstrVPCompanyRef)
		' The first company whose reference matches wins, and the loop stops there.
		For i = 1 To vcolCompanys.Count
			objCompany = vcolCompanys.Item(i)
			If UCase$(objCompany.VPCompanyRef) = UCase$(strVPCompanyRef) Then
				rlngPKCompanyId = objCompany.PKCompany
				IdentifyCompanyRecordByVPCompanyRef = True
				Exit For
			End If
			objCompany = Nothing
		Next i
		If rlngPKCompanyId = -1 Then
			IdentifyCompanyRecordByVPCompanyRef = False
		End If

PROC_EXIT:
		Exit Function

PROC_ERR:
		If UCase$(Err.Source) = "GALNETEC" Then
			Err.Source = mstr_MODULE_NAME & ".IdentifyCompanyRecordByVPCompanyRef"
		End If
		Err.Raise(Err.Number, Err.Source, Err.Description)
		GoTo PROC_EXIT

	End Function


	''' <summary>
	''' Loads the department rows with no company filter. IdentifyDepartmentRecord with
	''' vlngFKCompany left at 0 does no company check of its own.
	''' </summary>
	Public Function SelectDepartmentRecords(ByRef rcolDepartments As CYRITO.clsDepartments) As Boolean

		'**Description: Select Department Records.
		'**Parameters: Byref Collection
		'**Returns: Boolean
		'**Notes: 19/06/2006

		On Error GoTo PROC_ERR

		If rcolDepartments Is Nothing Then rcolDepartments = New CYRITO.clsDepartments

		SelectDepartmentRecords = gobjCYRITO.TorteTecSelectEntities("Department", CYRITO.clsQTACBL.TorteTecFieldSelectionEnum.qgFieldsAll, rcolDepartments, Nothing, CYRITO.clsQTACBL.TorteTecSortOrderEnum.qgAscending)

PROC_EXIT:
		Exit Function

PROC_ERR:
		If UCase$(Err.Source) = "GALNETEC" Then
			Err.Source = mstr_MODULE_NAME & ".SelectDepartmentRecords"
		End If
		Err.Raise(Err.Number, Err.Source, Err.Description)
		GoTo PROC_EXIT

	End Function

	''' <summary>
	''' Loads only the departments that the business layer returns for vlngPKCompany.
	''' </summary>
	Public Function SelectDepartmentRecordsByCompany(ByRef rcolDepartments As CYRITO.clsDepartments, ByVal vlngPKCompany As Integer) As Boolean

		'**Description: Select Department Records.
		'**Parameters: Byref Collection
		'**Returns: Boolean
		'**Notes: 01/11/2006

		On Error GoTo PROC_ERR

		If rcolDepartments Is Nothing Then rcolDepartments = New CYRITO.clsDepartments

		SelectDepartmentRecordsByCompany = gobjCYRITO.TorteTecSelectDepartmentsForCompany(vlngPKCompany, rcolDepartments)

PROC_EXIT:
		Exit Function

PROC_ERR:
		If UCase$(Err.Source) = "GALNETEC" Then
			Err.Source = mstr_MODULE_NAME & ".SelectDepartmentRecordsByCompany"
		End If
		Err.Raise(Err.Number, Err.Source, Err.Description)
		GoTo PROC_EXIT

	End Function

	''' <summary>
	''' Finds a department by name, ignoring case. With vlngFKCompany left at 0, the first name
	''' match in any company wins. With a company key, the row must also belong to that company, and
	''' a blank or none-like name can fall back to the company's none record.
	''' </summary>
	Public Function IdentifyDepartmentRecord(ByVal vstrDepartment As String, _
	ByVal vcolDepartments As CYRITO.clsDepartments, ByRef rlngFKDepartment As Integer, _
	Optional ByVal vlngFKCompany As Integer = 0) _
	As Boolean

		'**Description: Return a DepartmentId for the given Department.
		'**Parameters: vstrDepartment = string, DepartmentId, Collection (Byval)
		'**Returns: integer (Byref)
		'**Notes: 01/11/2006

		Dim objDepartment As CYRITO.clsDepartment
		Dim i As Integer
		Dim strDepartment As String

		On Error GoTo PROC_ERR

		IdentifyDepartmentRecord = False
		rlngFKDepartment = -1
		strDepartment = Trim(vstrDepartment)


		' 0 is the Optional default and means no company filter, so a company key of 0 cannot be
		' used for filtering here.
		If vlngFKCompany = 0 Then
			For i = 1 To vcolDepartments.Count
				objDepartment = vcolDepartments.Item(i)
				If UCase$(objDepartment.DepartmentName) = UCase$(strDepartment) Then
					rlngFKDepartment = objDepartment.PKDepartment
					IdentifyDepartmentRecord = True
					Exit For
				End If
				objDepartment = Nothing
			Next i
		Else
			For i = 1 To vcolDepartments.Count
				objDepartment = vcolDepartments.Item(i)

				' Both conditions must hold, so a department of the same name under another
				' company is skipped. One collection spanning several companies can therefore
				' serve each of them.
				If UCase$(objDepartment.DepartmentName) = UCase$(strDepartment) And objDepartment.FKCompany = vlngFKCompany Then
					rlngFKDepartment = objDepartment.PKDepartment
					IdentifyDepartmentRecord = True
					Exit For
				End If
				objDepartment = Nothing
			Next i
			' The none fallback needs company mode, no match, and a trimmed name that is empty or
			' contains "NONE" in any case. "None" and "NONE SET" qualify, and so does "Nonesuch",
			' because this is a substring test; "N/A" does not.
			If rlngFKDepartment = -1 And (strDepartment = "" Or InStr(1, UCase$(strDepartment), "NONE") > 0) Then
				' Here the function result is taken from the business layer call, unlike in
				' IdentifyGeneralLedgerRecord. True means the none key was found and written into
				' rlngFKDepartment.
				IdentifyDepartmentRecord = gobjCYRITO.TorteTecSelectPrimaryKeyNone("Department", vlngFKCompany, rlngFKDepartment)
			End If
		End If

PROC_EXIT:
		Exit Function

PROC_ERR:
		If UCase$(Err.Source) = "GALNETEC" Then
			Err.Source = mstr_MODULE_NAME & ".IdentifyDepartmentRecord"
		End If
		Err.Raise(Err.Number, Err.Source, Err.Description)
		GoTo PROC_EXIT

	End Function

	''' <summary>
	''' Finds an addition or deduction by description within one company. The company is always
	''' checked, so the same description under two companies resolves to each company's own row. A
	''' miss leaves -1 and False.
	''' </summary>
	Public Function IdentifyAdditionDeduction(ByVal vstrDescription As String, _
	ByVal vcolAdditionDeductions As CYRITO.clsAdditionDeductions, ByRef rlngFKAdditionDeduction As Integer, _
	ByVal vlngFKCompany As Integer) _
	As Boolean

		'**Description: Return a AdditionDeductionId for the given vstrDescription.
		'**Parameters: vstrDescription = string, AdditionDeductionId, Collection (Byval)
		'**Returns: integer (Byref)
		'**Notes: 14/05/2007


		Dim objAdditionDeduction As CYRITO.clsAdditionDeduction
		Dim i As Integer
		Dim strDescription As String

		On Error GoTo PROC_ERR

		IdentifyAdditionDeduction = False
		rlngFKAdditionDeduction = -1
		strDescription = Trim(vstrDescription)
		For i = 1 To vcolAdditionDeductions.Count
			objAdditionDeduction = vcolAdditionDeductions.Item(i)
			' Only the input is trimmed; the stored Description is compared as it is, ignoring
			' case.
			If UCase$(objAdditionDeduction.Description) = UCase$(strDescription) And objAdditionDeduction.FKCompany = vlngFKCompany Then
				rlngFKAdditionDeduction = objAdditionDeduction.PKAdditionDeduction
				IdentifyAdditionDeduction = True
				Exit For
			End If
			objAdditionDeduction = Nothing
		Next i

PROC_EXIT:
		Exit Function

PROC_ERR:
		If UCase$(Err.Source) = "GALNETEC" Then
			Err.Source = mstr_MODULE_NAME & ".IdentifyAdditionDeduction"
		End If
		Err.Raise(Err.Number, Err.Source, Err.Description)
		GoTo PROC_EXIT

	End Function

	''' <summary>
	''' Loads every division row, which suits IdentifyDivisionRecord in its company-free mode.
	''' </summary>
	Public Function SelectDivisionRecords(ByRef rcolDivisions As CYRITO.clsDivisions) As Boolean

		'**Description: Select Division Records.
		'**Parameters: Byref Collection
		'**Returns: Boolean
		'**Notes: 19/06/2006

		On Error GoTo PROC_ERR

		If rcolDivisions Is Nothing Then rcolDivisions = New CYRITO.clsDivisions

		SelectDivisionRecords = gobjCYRITO.TorteTecSelectEntities("Division", CYRITO.clsQTACBL.TorteTecFieldSelectionEnum.qgFieldsAll, rcolDivisions, Nothing, CYRITO.clsQTACBL.TorteTecSortOrderEnum.qgAscending)

PROC_EXIT:
		Exit Function

PROC_ERR:
		If UCase$(Err.Source) = "GALNETEC" Then
			Err.Source = mstr_MODULE_NAME & ".SelectDivisionRecords"
		End If
		Err.Raise(Err.Number, Err.Source, Err.Description)
		GoTo PROC_EXIT

	End Function

	''' <summary>
	''' Loads the divisions that the business layer returns for vlngFKCompany.
	''' </summary>
	Public Function SelectDivisionRecordsforCompany(ByRef rcolDivisions As CYRITO.clsDivisions, ByVal vlngFKCompany As Integer) As Boolean

		'**Description: Select Division Records.
		'**Parameters: Byref Collection
		'**Returns: Boolean
		'**Notes: 23/06/2006

		On Error GoTo PROC_ERR

		If rcolDivisions Is Nothing Then rcolDivisions = New CYRITO.clsDivisions

		SelectDivisionRecordsforCompany = gobjCYRITO.TorteTecSelectDivisionsForCompany(vlngFKCompany, rcolDivisions)

PROC_EXIT:
		Exit Function

PROC_ERR:
		If UCase$(Err.Source) = "GALNETEC" Then
			Err.Source = mstr_MODULE_NAME & ".SelectDivisionRecordsforCompany"
		End If
		Err.Raise(Err.Number, Err.Source, Err.Description)
		GoTo PROC_EXIT

	End Function

	''' <summary>
	''' Loads the AE group rows for IdentifyAEGroupRecord.
	''' </summary>
	Public Function SelectAEGroups(ByRef rcolAEGroups As CYRITO.clsAEGroups) As Boolean

		'**Description: Select AEGroup Records.
		'**Parameters: Byref Collection
		'**Returns: Boolean
		'**Notes: 6/01/2010

		On Error GoTo PROC_ERR

		If rcolAEGroups Is Nothing Then rcolAEGroups = New CYRITO.clsAEGroups

		SelectAEGroups = gobjCYRITO.TorteTecSelectEntities("AEGroup", CYRITO.clsQTACBL.TorteTecFieldSelectionEnum.qgFieldsAll, rcolAEGroups, Nothing, CYRITO.clsQTACBL.TorteTecSortOrderEnum.qgAscending)

PROC_EXIT:
		Exit Function

PROC_ERR:
		If UCase$(Err.Source) = "GALNETEC" Then
			Err.Source = mstr_MODULE_NAME & ".SelectAEGroups"
		End If
		Err.Raise(Err.Number, Err.Source, Err.Description)
		GoTo PROC_EXIT

	End Function

	''' <summary>
	''' Loads the payment source rows for IdentifyPaymentSourceRecord, unfiltered and in ascending
	''' order.
	''' </summary>
	Public Function SelectPaymentSources(ByRef rcolPaymentSources As CYRITO.clsPaymentSources) As Boolean

		'**Notes: 17/07/2007

		On Error GoTo PROC_ERR

		If rcolPaymentSources Is Nothing Then rcolPaymentSources = New CYRITO.clsPaymentSources

		SelectPaymentSources = gobjCYRITO.TorteTecSelectEntities("PaymentSource", CYRITO.clsQTACBL.TorteTecFieldSelectionEnum.qgFieldsAll, rcolPaymentSources, Nothing, CYRITO.clsQTACBL.TorteTecSortOrderEnum.qgAscending)

PROC_EXIT:
		Exit Function

PROC_ERR:
		If UCase$(Err.Source) = "GALNETEC" Then
			Err.Source = mstr_MODULE_NAME & ".SelectPaymentSources"
		End If
		Err.Raise(Err.Number, Err.Source, Err.Description)
		GoTo PROC_EXIT

	End Function

	''' <summary>
	''' Loads every location row. With a company key, IdentifyLocationRecord still filters these
	''' rows by FKCompany itself.
	''' </summary>
	Public Function SelectLocationRecords(ByRef rcolLocations As CYRITO.clsLocations) As Boolean

		'**Description: Select Location Records.
		'**Parameters: Byref Collection
		'**Returns: Boolean
		'**Notes: 19/06/2006

		On Error GoTo PROC_ERR

		If rcolLocations Is Nothing Then rcolLocations = New CYRITO.clsLocations

		SelectLocationRecords = gobjCYRITO.TorteTecSelectEntities("Location", CYRITO.clsQTACBL.TorteTecFieldSelectionEnum.qgFieldsAll, rcolLocations, Nothing, CYRITO.clsQTACBL.TorteTecSortOrderEnum.qgAscending)

PROC_EXIT:
		Exit Function

PROC_ERR:
		If UCase$(Err.Source) = "GALNETEC" Then
			Err.Source = mstr_MODULE_NAME & ".SelectLocationRecords"
		End If
		Err.Raise(Err.Number, Err.Source, Err.Description)
		GoTo PROC_EXIT

	End Function

	''' <summary>
	''' Loads only the locations that the business layer returns for vlngPKCompany.
	''' </summary>
	Public Function SelectLocationRecordsforCompany(ByRef rcolLocations As CYRITO.clsLocations, ByVal vlngPKCompany As Integer) As Boolean

		'**Description: Select Location Records.
		'**Parameters: Byref Collection
		'**Returns: Boolean
		'**Notes: 23/06/2006

		On Error GoTo PROC_ERR

		If rcolLocations Is Nothing Then rcolLocations = New CYRITO.clsLocations

		SelectLocationRecordsforCompany = gobjCYRITO.TorteTecSelectLocationsForCompany(vlngPKCompany, rcolLocations)

PROC_EXIT:
		Exit Function

PROC_ERR:
		If UCase$(Err.Source) = "GALNETEC" Then
			Err.Source = mstr_MODULE_NAME & ".SelectLocationRecordsforCompany"
		End If
		Err.Raise(Err.Number, Err.Source, Err.Description)
		GoTo PROC_EXIT

	End Function

	''' <summary>
	''' Finds a bank by sort code, comparing the trimmed input with the stored sort code while
	''' ignoring case. A miss leaves -1 and False, with no fallback.
	''' </summary>
	Public Function IdentifyLuBankRecord(ByVal vstrBankSortCode As String, _
	ByVal vcolLuBanks As CYRITO.clsLUBanks, ByRef rlngFKLuBank As Integer, ByRef rblnNoneValue As Boolean) _
	As Boolean

		'**Description: Return a LuBankId for the given vstrBankSortCode.
		'**Parameters: vstrBankSortCode = string, LuBankId, Collection (Byval)
		'**Returns: integer (Byref)
		'**Notes: 24/09/2008

		Dim objBank As CYRITO.clsLUBank
		Dim i As Integer
		Dim strBankName As String

		On Error GoTo PROC_ERR

		IdentifyLuBankRecord = False
		rlngFKLuBank = -1
		strBankName = Trim(vstrBankSortCode)
		For i = 1 To vcolLuBanks.Count
			objBank = vcolLuBanks.Item(i)
			If UCase$(objBank.BankSortCode) = UCase$(strBankName) Then
				rlngFKLuBank = objBank.PKLUBank
				' rblnNoneValue is set True only when the matched row's sort code is empty, which
				' happens only for a blank or all-space input. It is never set False here, so
				' otherwise it keeps the value the caller passed in.
				If objBank.BankSortCode = "" Then rblnNoneValue = True
				IdentifyLuBankRecord = True
				Exit For
			End If
			objBank = Nothing
		Next i

PROC_EXIT:
		Exit Function

PROC_ERR:
		If UCase$(Err.Source) = "GALNETEC" Then
			Err.Source = mstr_MODULE_NAME & ".IdentifyLuBankRecord"
		End If
		Err.Raise(Err.Number, Err.Source, Err.Description)
		GoTo PROC_EXIT

	End Function

	''' <summary>
	''' Uses the same scheme as IdentifyDepartmentRecord, applied to divisions: a name match
	''' ignoring case, an optional company filter, and the division none record as the fallback.
	''' </summary>
	Public Function IdentifyDivisionRecord(ByVal vstrDivision As String, _
	ByVal vcoldivisions As CYRITO.clsDivisions, ByRef rlngFKdivision As Integer, _
	Optional ByVal vlngFKCompany As Integer = 0) _
	As Boolean

		'**Description: Return a DivisionId for the given Division.
		'**Parameters: vstrDivision = string, DivisionId, Collection (Byval)
		'**Returns: integer (Byref)
		'**Notes: 01/11/2006

		Dim objdivision As CYRITO.clsDivision
		Dim i As Integer
		Dim strDivision As String

		On Error GoTo PROC_ERR

		IdentifyDivisionRecord = False
		rlngFKdivision = -1
		strDivision = Trim(vstrDivision)

		If vlngFKCompany = 0 Then
			For i = 1 To vcoldivisions.Count
				objdivision = vcoldivisions.Item(i)
				If UCase$(objdivision.DivisionName) = UCase$(strDivision) Then
					rlngFKdivision = objdivision.PKDivision
					IdentifyDivisionRecord = True
					Exit For
				End If
				objdivision = Nothing
			Next i
		Else
			For i = 1 To vcoldivisions.Count
				objdivision = vcoldivisions.Item(i)

				If UCase$(objdivision.DivisionName) = UCase$(strDivision) And objdivision.FKCompany = vlngFKCompany Then
					rlngFKdivision = objdivision.PKDivision
					IdentifyDivisionRecord = True
					Exit For
				End If
				objdivision = Nothing
			Next i
			' As for departments, the fallback needs company mode, no match, and a trimmed name
			' that is empty or contains "NONE". "none" qualifies; "n/a" does not.
			If rlngFKdivision = -1 And (strDivision = "" Or InStr(1, UCase$(strDivision), "NONE") > 0) Then
				IdentifyDivisionRecord = gobjCYRITO.TorteTecSelectPrimaryKeyNone("Division", vlngFKCompany, rlngFKdivision)
			End If
		End If


PROC_EXIT:
		Exit Function

PROC_ERR:
		If UCase$(Err.Source) = "GALNETEC" Then
			Err.Source = mstr_MODULE_NAME & ".IdentifyDivisionRecord"
		End If
		Err.Raise(Err.Number, Err.Source, Err.Description)
		GoTo PROC_EXIT

	End Function

	''' <summary>
	''' Uses the same scheme again, for locations. On the fallback path the function result is
	''' whatever the business layer call returns.
	''' </summary>
	Public Function IdentifyLocationRecord(ByVal vstrLocation As String, _
	ByVal vcolLocations As CYRITO.clsLocations, ByRef rlngFKLocation As Integer, _
	Optional ByVal vlngFKCompany As Integer = 0) _
	As Boolean

		'**Description: Return a LocationId for the given Location.
		'**Parameters: vstrLocation = string, LocationId, Collection (Byval)
		'**Returns: integer (Byref)
		'**Notes: 01/11/2006

		Dim objLocation As CYRITO.clsLocation
		Dim i As Integer
		Dim strLocation As String

		On Error GoTo PROC_ERR

		IdentifyLocationRecord = False
		rlngFKLocation = -1
		strLocation = Trim(vstrLocation)

		If vlngFKCompany = 0 Then
			For i = 1 To vcolLocations.Count
				objLocation = vcolLocations.Item(i)
				If UCase$(objLocation.LocationName) = UCase$(strLocation) Then
					rlngFKLocation = objLocation.PKLocation
					IdentifyLocationRecord = True
					Exit For
				End If
				objLocation = Nothing
			Next i
		Else
			For i = 1 To vcolLocations.Count
				objLocation = vcolLocations.Item(i)

				If UCase$(objLocation.LocationName) = UCase$(strLocation) And objLocation.FKCompany = vlngFKCompany Then
					rlngFKLocation = objLocation.PKLocation
					IdentifyLocationRecord = True
					Exit For
				End If
				objLocation = Nothing
			Next i
			' For example, "  NONE  " trims to "NONE", so with no location of that name the
			' business layer is asked for the company's none key for Location.
			If rlngFKLocation = -1 And (strLocation = "" Or InStr(1, UCase$(strLocation), "NONE") > 0) Then
				IdentifyLocationRecord = gobjCYRITO.TorteTecSelectPrimaryKeyNone("Location", vlngFKCompany, rlngFKLocation)
			End If
		End If

PROC_EXIT:
		Exit Function

PROC_ERR:
		If UCase$(Err.Source) = "GALNETEC" Then
			Err.Source = mstr_MODULE_NAME & ".IdentifyLocationRecord"
		End If
		Err.Raise(Err.Number, Err.Source, Err.Description)
		GoTo PROC_EXIT

	End Function

	''' <summary>
	''' AE group match on the trimmed input, ignoring case. There is no fallback: a miss gives -1
	''' and False.
	''' </summary>
	Public Function IdentifyAEGroupRecord(ByVal vstrAEGroup As String, _
	ByVal vcolAEGroups As CYRITO.clsAEGroups, ByRef rlngFKAEGroup As Integer) _
	As Boolean

		'**Description: Return a AEGroupId for the given AEGroup.
		'**Parameters: vstrAEGroup = string, AEGroupId, Collection (Byval)
		'**Returns: integer (Byref)
		'**Notes: 6/01/2010

		Dim objAEGroup As CYRITO.clsAEGroup
		Dim i As Integer
		Dim strAEGroup As String

		On Error GoTo PROC_ERR

		IdentifyAEGroupRecord = False
		rlngFKAEGroup = -1
		strAEGroup = Trim(vstrAEGroup)
		For i = 1 To vcolAEGroups.Count
			objAEGroup = vcolAEGroups.Item(i)
			If UCase$(objAEGroup.AEGroup) = UCase$(strAEGroup) Then
				rlngFKAEGroup = objAEGroup.PKAEGroup
				IdentifyAEGroupRecord = True
				Exit For
			End If
			objAEGroup = Nothing
		Next i

PROC_EXIT:
		Exit Function

PROC_ERR:
		If UCase$(Err.Source) = "GALNETEC" Then
			Err.Source = mstr_MODULE_NAME & ".IdentifyAEGroupRecord"
		End If
		Err.Raise(Err.Number, Err.Source, Err.Description)
		GoTo PROC_EXIT

	End Function

	''' <summary>
	''' Payment source match on the trimmed input, ignoring case. A miss leaves -1 and False, so an
	''' empty collection causes no error.
	''' </summary>
	Public Function IdentifyPaymentSourceRecord(ByVal vstrPaymentSource As String, _
	ByVal vcolPaymentSources As CYRITO.clsPaymentSources, ByRef rlngFKPaymentSource As Integer) _
	As Boolean

		'**Description: Return a PaymentSourceId for the given PaymentSource.
		'**Parameters: vstrPaymentSource = string, PaymentSourceId, Collection (Byval)
		'**Returns: integer (Byref)
		'**Notes: 01/11/2006

		Dim objPaymentSource As CYRITO.clsPaymentSource
		Dim i As Integer
		Dim strPaymentSource As String

		On Error GoTo PROC_ERR

		IdentifyPaymentSourceRecord = False
		rlngFKPaymentSource = -1
		strPaymentSource = Trim(vstrPaymentSource)
		For i = 1 To vcolPaymentSources.Count
			objPaymentSource = vcolPaymentSources.Item(i)
			If UCase$(objPaymentSource.PaymentSource) = UCase$(strPaymentSource) Then
				rlngFKPaymentSource = objPaymentSource.PKPaymentSource
				IdentifyPaymentSourceRecord = True
				Exit For
			End If
			objPaymentSource = Nothing
		Next i

PROC_EXIT:
		Exit Function

PROC_ERR:
		If UCase$(Err.Source) = "GALNETEC" Then
			Err.Source = mstr_MODULE_NAME & ".IdentifyPaymentSourceRecord"
		End If
		Err.Raise(Err.Number, Err.Source, Err.Description)
		GoTo PROC_EXIT

	End Function

	''' <summary>
	''' Keeps a bank account's bank link in step with the uploaded bank. It reads the account with
	''' key vlngPKBankAccount and writes FKLUBank back only when the value differs. The result is
	''' the update's result when a write happens, and False both when the account is not found and
	''' when no change is needed.
	''' </summary>
	Public Function CheckFKLUBank(ByVal vlngFKLUBank As Integer, ByVal vlngPKBankAccount As Integer) As Boolean
		'*Description:  If BA.FKLUBank <> the LUBank set in the Upload File then set BA.FKLUBank = Upload LUBank.
		'*Parameters: Upload FKLUBank as int - PKBankAccount as Int
		'*Returns: BA.UDT.BankAccounts, B.UDT.Bank, vFKLUBank, vPKLUBankAccount (byref)
		'*Note : 22072008
		'*Comparion History : None
		'*Change History :  None

		'Declaration
		Dim colBankAccounts As CYRITO.clsBankAccounts

		On Error GoTo PROC_ERR

		colBankAccounts = New CYRITO.clsBankAccounts
		' The account is read into a new, empty collection, so Item(1) below refers to that
		' account.
		If gobjCYRITO.TorteTecSelectEntity("BankAccount", vlngPKBankAccount, colBankAccounts) Then
			' Comparing first avoids an update call when the link already holds the uploaded bank.
			If colBankAccounts.Item(1).FKLUBank <> vlngFKLUBank Then
				colBankAccounts.Item(1).FKLUBank = vlngFKLUBank
				' The update is sent for the account at Item(1) after its FKLUBank has been set on
				' the line above.
				CheckFKLUBank = gobjCYRITO.TorteTecUpdateEntity("BankAccount", colBankAccounts.Item(1))
			End If
		End If
PROC_EXIT:
		Exit Function

PROC_ERR:
		If UCase$(Err.Source) = "GALNETEC" Then
			Err.Source = mstr_MODULE_NAME & ".CheckFKLUBank"
		End If
		Err.Raise(Err.Number, Err.Source, Err.Description)
		GoTo PROC_EXIT

	End Function


	''' <summary>
	''' Finds a bank account by account number, exactly and case-sensitively against the trimmed
	''' input. A miss leaves -1 and False.
	''' </summary>
	Public Function IdentifyBankAccountRecord(ByVal vstrBankAcNo As String, _
	ByVal vcolBankAccounts As CYRITO.clsBankAccounts, ByRef rlngPKBankAccount As Integer) _
	As Boolean

		'**Description: Return a PKBankAccount  for the given vstrBankAcNo.
		'**Parameters: vstrBankAcNo = string, CompanyId, Collection (Byval)
		'**Returns: integer (Byref)
		'**Notes: 01/11/2006

		Dim objBankAccount As CYRITO.clsBankAccount
		Dim i As Integer
		Dim strBankAcNo As String

		On Error GoTo PROC_ERR

		rlngPKBankAccount = -1
		strBankAcNo = Trim(vstrBankAcNo)

		' A blank input skips the scan entirely, so it never matches a row whose number is empty.
		If Not strBankAcNo = "" Then
			For i = 1 To vcolBankAccounts.Count
				objBankAccount = vcolBankAccounts.Item(i)
				If objBankAccount.BankAccountNo = strBankAcNo Then
					rlngPKBankAccount = objBankAccount.PKBankAccount
					IdentifyBankAccountRecord = True
					Exit For
				End If
				objBankAccount = Nothing
			Next i
		End If

PROC_EXIT:
		Exit Function

PROC_ERR:
		If UCase$(Err.Source) = "GALNETEC" Then
			Err.Source = mstr_MODULE_NAME & ".IdentifyBankAccountRecord"
		End If
		Err.Raise(Err.Number, Err.Source, Err.Description)
		GoTo PROC_EXIT

	End Function

	''' <summary>
	''' Returns the key of the first account whose Blank flag is True, or -1 and False when there is
	''' none. Unlike IdentifyBankAccountRecord, it takes no account number.
	''' </summary>
	Public Function IdentifyBlankBankAccountRecord(ByVal vcolBankAccounts As CYRITO.clsBankAccounts, ByRef rlngPKBankAccount As Integer) As Boolean

		'**Description: Return a PKBankAccount (Blank) record
		'**Parameters: Collection
		'**Returns: True or False
		'**Notes: 25/10/2016

		Dim objBankAccount As CYRITO.clsBankAccount
		Dim i As Integer

		On Error GoTo PROC_ERR

		rlngPKBankAccount = -1

		For i = 1 To vcolBankAccounts.Count
			objBankAccount = vcolBankAccounts.Item(i)

			If objBankAccount.Blank = True Then
				rlngPKBankAccount = objBankAccount.PKBankAccount
				IdentifyBlankBankAccountRecord = True
				Exit For
			End If

			objBankAccount = Nothing
		Next i

PROC_EXIT:
		Exit Function

PROC_ERR:
		If UCase$(Err.Source) = "GALNETEC" Then
			Err.Source = mstr_MODULE_NAME & ".IdentifyBlankBankAccountRecord"
		End If
		Err.Raise(Err.Number, Err.Source, Err.Description)
		GoTo PROC_EXIT


	End Function

	''' <summary>
	''' Payment method match is exact and case-sensitive on the trimmed input, so "bacs" does not
	''' find "BACS". Texts from ReturnPayMethodFromEnum such as "Pay Flow" or "N/A" find a row only
	''' when it is stored with that exact spelling and case. A miss returns the first row's key and
	''' False.
	''' </summary>
	Public Function IdentifyLUPaymentMethodRecord(ByVal vstrPaymentMethod As String, _
	ByVal vcolLUPaymentMethods As CYRITO.clsLUPaymentMethods, ByRef rlngPKLUPaymentMethod As Integer) _
	As Boolean

		'**Description: Return a PKLUPaymentMethod  for the given vstrPaymentMethod.
		'**Parameters: vstrPaymentMethod = string, CompanyId, Collection (Byval)
		'**Returns: integer (Byref)
		'**Notes: 13/10/2006

		Dim objLUPaymentMethod As CYRITO.clsLUPaymentMethod
		Dim i As Integer
		Dim strPaymentMethod As String

		On Error GoTo PROC_ERR

		rlngPKLUPaymentMethod = -1
		strPaymentMethod = Trim(vstrPaymentMethod)
		For i = 1 To vcolLUPaymentMethods.Count
			objLUPaymentMethod = vcolLUPaymentMethods.Item(i)
			If objLUPaymentMethod.PaymentMethod = strPaymentMethod Then
				rlngPKLUPaymentMethod = objLUPaymentMethod.PKLUPaymentMethod
				IdentifyLUPaymentMethodRecord = True
				Exit For
			End If
			objLUPaymentMethod = Nothing
		Next i
		If rlngPKLUPaymentMethod = -1 Then
			rlngPKLUPaymentMethod = vcolLUPaymentMethods.Item(1).PKLUPaymentMethod
			IdentifyLUPaymentMethodRecord = False
		End If

PROC_EXIT:
		Exit Function

PROC_ERR:
		If UCase$(Err.Source) = "GALNETEC" Then
			Err.Source = mstr_MODULE_NAME & ".IdentifyLUPaymentMethodRecord"
		End If
		Err.Raise(Err.Number, Err.Source, Err.Description)
		GoTo PROC_EXIT

	End Function

	''' <summary>
	''' BACS file format names are matched exactly and case-sensitively after trimming the input. A
	''' miss returns the first row's key with a False result.
	''' </summary>
	Public Function IdentifyLUBACSFileFormat(ByVal vstrBACSFileFormat As String, _
	ByVal vcolLUBACSFileFormats As CYRITO.clsLUBACSFileFormats, ByRef rlngPKLUBACSFileFormat As Integer) _
	As Boolean

		'**Description: Return a PKLUBACSFileFormat  for the given vstrBACSFileFormat.
		'**Parameters: vstrBACSFileFormat = string, CompanyId, Collection (Byval)
		'**Returns: integer (Byref)
		'**Notes: 01/11/2006

		Dim objLUBACSFileFormat As CYRITO.clsLUBACSFileFormat
		Dim i As Integer
		Dim strBACSFileFormat As String

		On Error GoTo PROC_ERR

		rlngPKLUBACSFileFormat = -1
		strBACSFileFormat = Trim(vstrBACSFileFormat)
		For i = 1 To vcolLUBACSFileFormats.Count
			objLUBACSFileFormat = vcolLUBACSFileFormats.Item(i)
			If objLUBACSFileFormat.BACSFileFormat = strBACSFileFormat Then
				rlngPKLUBACSFileFormat = objLUBACSFileFormat.PKLUBACSFileFormat
				IdentifyLUBACSFileFormat = True
				Exit For
			End If
			objLUBACSFileFormat = Nothing
		Next i
		If rlngPKLUBACSFileFormat = -1 Then
			rlngPKLUBACSFileFormat = vcolLUBACSFileFormats.Item(1).PKLUBACSFileFormat
			IdentifyLUBACSFileFormat = False
		End If

PROC_EXIT:
		Exit Function

PROC_ERR:
		If UCase$(Err.Source) = "GALNETEC" Then
			Err.Source = mstr_MODULE_NAME & ".IdentifyLUBACSFileFormat"
		End If
		Err.Raise(Err.Number, Err.Source, Err.Description)
		GoTo PROC_EXIT

	End Function

	''' <summary>
	''' Title matching lower-cases both sides after trimming the input, so "mr", "MR" and " Mr " all
	''' find "Mr". A miss gives the first title's key and False.
	''' </summary>
	Public Function IdentifyLUTitleRecord(ByVal vstrTitle As String, _
	ByVal vcolLUTitles As CYRITO.clsLUTitles, ByRef rlngPKLUTitle As Integer) _
	As Boolean

		'**Description: Return a PKLUTitle  for the given vstrTitle.
		'**Parameters: vstrTitle = string, CompanyId, Collection (Byval)
		'**Returns: integer (Byref)
		'**Notes: 01/11/2006

		Dim objLUTitle As CYRITO.clsLUTitle
		Dim i As Integer
		Dim strTitle As String

		On Error GoTo PROC_ERR

		rlngPKLUTitle = -1
		strTitle = Trim(vstrTitle)
		For i = 1 To vcolLUTitles.Count
			objLUTitle = vcolLUTitles.Item(i)
			If LCase(objLUTitle.Title) = LCase(strTitle) Then
				rlngPKLUTitle = objLUTitle.PKLUTitle
				IdentifyLUTitleRecord = True
				Exit For
			End If
			objLUTitle = Nothing
		Next i
		If rlngPKLUTitle = -1 Then
			rlngPKLUTitle = vcolLUTitles.Item(1).PKLUTitle
			IdentifyLUTitleRecord = False
		End If

PROC_EXIT:
		Exit Function

PROC_ERR:
		If UCase$(Err.Source) = "GALNETEC" Then
			Err.Source = mstr_MODULE_NAME & ".IdentifyLUTitleRecord"
		End If
		Err.Raise(Err.Number, Err.Source, Err.Description)
		GoTo PROC_EXIT

	End Function

	''' <summary>
	''' Sender matching uses the same lower-case comparison on the trimmed input, with the same
	''' first-row fallback on a miss.
	''' </summary>
	Public Function IdentifyLUSenderRecord(ByVal vstrSender As String, _
	ByVal vcolLUSenders As CYRITO.clsLUSenders, ByRef rlngPKLUSender As Integer) _
	As Boolean

		' **Description: Return a PKLUSender  for the given vstrSender.
		'**Parameters: vstrSender = string, CompanyId, Collection (Byval)
		'**Returns: integer (Byref)
		'**Notes: 19/06/2006

		Dim objLUSender As CYRITO.clsLUSender
		Dim i As Integer
		Dim strSender As String

		On Error GoTo PROC_ERR

		rlngPKLUSender = -1
		strSender = Trim(vstrSender)
		For i = 1 To vcolLUSenders.Count
			objLUSender = vcolLUSenders.Item(i)
			If LCase(objLUSender.Sender) = LCase(strSender) Then
				rlngPKLUSender = objLUSender.PKLUSender
				IdentifyLUSenderRecord = True
				Exit For
			End If
			objLUSender = Nothing
		Next i
		If rlngPKLUSender = -1 Then
			rlngPKLUSender = vcolLUSenders.Item(1).PKLUSender
			IdentifyLUSenderRecord = False
		End If

PROC_EXIT:
		Exit Function

PROC_ERR:
		If UCase$(Err.Source) = "GALNETEC" Then
			Err.Source = mstr_MODULE_NAME & ".IdentifyLUSenderRecord"
		End If
		Err.Raise(Err.Number, Err.Source, Err.Description)
		GoTo PROC_EXIT

	End Function

	''' <summary>
	''' Makes the same call as SelectLUTitleRecords, with the same lookup and the same flags.
	''' </summary>
	Public Function SelectTargetLUTitleRecords(ByRef rcolLUTitles As CYRITO.clsLUTitles) As Boolean

		'**Description: Select LUTitle Records.
		'**Parameters: Byref Collection
		'**Returns: Boolean
		'**Notes: 03/03/2006
		'**Revisions: 06/07/2007 'All' instead of 'Partial'

		On Error GoTo PROC_ERR

		If rcolLUTitles Is Nothing Then rcolLUTitles = New CYRITO.clsLUTitles

		SelectTargetLUTitleRecords = gobjCYRITO.TorteTecSelectEntitiesLookup("LUTitle", CYRITO.clsQTACBL.TorteTecFieldSelectionEnum.qgFieldsAll, rcolLUTitles, False, False)

PROC_EXIT:
		Exit Function

PROC_ERR:
		If UCase$(Err.Source) = "GALNETEC" Then
			Err.Source = mstr_MODULE_NAME & ".SelectTargetLUTitleRecords"
		End If
		Err.Raise(Err.Number, Err.Source, Err.Description)
		GoTo PROC_EXIT

	End Function

	''' <summary>
	''' Unlike the other loaders, this passes rcolGeneralLedgers on without creating it when it is
	''' Nothing, so callers create the collection before calling. IdentifyGeneralLedgerRecord scans
	''' the filled collection.
	''' </summary>
	Public Function SelectGLRecords(ByRef rcolGeneralLedgers As CYRITO.clsGeneralLedgers) As Boolean

		'**Description: Select GeneralLedger Records.
		'**Parameters: Byref Collection
		'**Returns: Boolean
		'**Notes: 19/06/2006

		On Error GoTo PROC_ERR

		SelectGLRecords = gobjCYRITO.TorteTecSelectEntities("GeneralLedger", CYRITO.clsQTACBL.TorteTecFieldSelectionEnum.qgFieldsAll, rcolGeneralLedgers, Nothing, CYRITO.clsQTACBL.TorteTecSortOrderEnum.qgAscending)

PROC_EXIT:
		Exit Function

PROC_ERR:
		If UCase$(Err.Source) = "GALNETEC" Then
			Err.Source = mstr_MODULE_NAME & ".SelectGLRecords"
		End If
		Err.Raise(Err.Number, Err.Source, Err.Description)
		GoTo PROC_EXIT


	End Function

	''' <summary>
	''' Matches a pension scheme type description exactly and case-sensitively on the trimmed input.
	''' It accepts either list filled by SelectLUPensionSchemeTypeRecords and falls back to the
	''' first row of whichever list it is given.
	''' </summary>
	Public Function IdentifyLUPensionSchemeRecord(ByVal vstrDescription As String, _
	ByVal vcolLUPensionSchemes As CYRITO.clsLUPensionSchemeTypes, ByRef rlngPKLUPensionScheme As Integer) _
	As Boolean

		'**Description: Return a PKLUPensionSchemeType  for the given vstrDescription.
		'**Parameters: vstrDescription = string, CompanyId, Collection (Byval)
		'**Returns: integer (Byref)
		'**Notes: 14/08/2007

		Dim objLUPensionScheme As CYRITO.clsLUPensionSchemeType
		Dim i As Integer
		Dim strDescription As String

		On Error GoTo PROC_ERR

		rlngPKLUPensionScheme = -1
		strDescription = Trim(vstrDescription)
		For i = 1 To vcolLUPensionSchemes.Count
			objLUPensionScheme = vcolLUPensionSchemes.Item(i)
			If objLUPensionScheme.Description = strDescription Then
				rlngPKLUPensionScheme = objLUPensionScheme.PKLUPensionSchemeType
				IdentifyLUPensionSchemeRecord = True
				Exit For
			End If
			objLUPensionScheme = Nothing
		Next i
		If rlngPKLUPensionScheme = -1 Then
			rlngPKLUPensionScheme = vcolLUPensionSchemes.Item(1).PKLUPensionSchemeType
			IdentifyLUPensionSchemeRecord = False
		End If

PROC_EXIT:
		Exit Function

PROC_ERR:
		If UCase$(Err.Source) = "GALNETEC" Then
			Err.Source = mstr_MODULE_NAME & ".IdentifyLUPensionSchemeRecord"
		End If
		Err.Raise(Err.Number, Err.Source, Err.Description)
		GoTo PROC_EXIT

	End Function

	'CORE-15584
	Public Function IdentifyLUAEORecord(ByVal vstrAEO As String, ByVal vcolLUAEOs As CYRITO.clsLUAEOs, ByRef rlngPKLUAEO As Integer) As Boolean

		' Matches an AEO description ignoring case, without trimming the input. A miss gives the
		' first row's key and a False result.
		Dim objLUAEO As CYRITO.clsLUAEO
		Dim i As Integer

		On Error GoTo PROC_ERR

		rlngPKLUAEO = -1
		For i = 1 To vcolLUAEOs.Count
			objLUAEO = vcolLUAEOs.Item(i)
			If UCase(objLUAEO.Description) = UCase(vstrAEO) Then
				rlngPKLUAEO = objLUAEO.PKLUAEO
				IdentifyLUAEORecord = True
				Exit For
			End If
			objLUAEO = Nothing
		Next i
		' This fallback reads Item(1), so the collection must hold at least one row.
		If rlngPKLUAEO = -1 Then
			rlngPKLUAEO = vcolLUAEOs.Item(1).PKLUAEO
			IdentifyLUAEORecord = False
		End If

PROC_EXIT:
		Exit Function

PROC_ERR:
		If UCase$(Err.Source) = "GALNETEC" Then
			Err.Source = mstr_MODULE_NAME & ".IdentifyLUAEORecord"
		End If
		Err.Raise(Err.Number, Err.Source, Err.Description)
		GoTo PROC_EXIT


	End Function

	''' <summary>
	''' Does not create the collection when it is Nothing, so callers pass an instance. It uses the
	''' general entity select for LUAEO, not the lookup select used for the other LU tables.
	''' </summary>
	Public Function SelectLUAEORecords(ByRef rcolLUAEOs As CYRITO.clsLUAEOs) As Boolean

		'**Description: Select LUAEO Records.
		'**Parameters: Byref Collection
		'**Returns: Boolean

		On Error GoTo PROC_ERR

		SelectLUAEORecords = gobjCYRITO.TorteTecSelectEntities("LUAEO", CYRITO.clsQTACBL.TorteTecFieldSelectionEnum.qgFieldsAll, rcolLUAEOs, Nothing, CYRITO.clsQTACBL.TorteTecSortOrderEnum.qgAscending)

PROC_EXIT:
		Exit Function

PROC_ERR:
		If UCase$(Err.Source) = "GALNETEC" Then
			Err.Source = mstr_MODULE_NAME & ".SelectLUAEORecords"
		End If
		Err.Raise(Err.Number, Err.Source, Err.Description)
		GoTo PROC_EXIT

	End Function


	''' <summary>
	''' Finds a printer by DeviceName, ignoring case, with the input trimmed. There is no fallback:
	''' a miss gives -1 and False.
	''' </summary>
	Public Function IdentifyPrinterRecord(ByVal vstrPrinter As String, _
	ByVal vcolPrinters As CYRITO.clsPrinters, ByRef rlngFKPrinter As Integer) _
	As Boolean

		'**Description: Return a PrinterId for the given Printer.
		'**Parameters: vstrPrinter = string, PrinterId, Collection (Byval)
		'**Returns: integer (Byref)
		'**Notes: 12/04/2007

		Dim objPrinter As CYRITO.clsPrinter
		Dim i As Integer
		Dim strPrinter As String

		On Error GoTo PROC_ERR

		IdentifyPrinterRecord = False
		rlngFKPrinter = -1
		strPrinter = Trim(vstrPrinter)
		For i = 1 To vcolPrinters.Count
			objPrinter = vcolPrinters.Item(i)
			If UCase$(objPrinter.DeviceName) = UCase$(strPrinter) Then
				rlngFKPrinter = objPrinter.PKPrinter
				IdentifyPrinterRecord = True
				Exit For
			End If
			objPrinter = Nothing
		Next i

PROC_EXIT:
		Exit Function

PROC_ERR:
		If UCase$(Err.Source) = "GALNETEC" Then
			Err.Source = mstr_MODULE_NAME & ".IdentifyPrinterRecord"
		End If
		Err.Raise(Err.Number, Err.Source, Err.Description)
		GoTo PROC_EXIT


	End Function


	''' <summary>
	''' Loads the printer rows that IdentifyPrinterRecord scans.
	''' </summary>
	Public Function SelectPrinterRecords(ByRef rcolPrinters As CYRITO.clsPrinters) As Boolean

		'**Description: Select Printer Records.
		'**Parameters: Byref Collection
		'**Returns: Boolean
		'**Notes: 19/06/2006

		On Error GoTo PROC_ERR

		If rcolPrinters Is Nothing Then rcolPrinters = New CYRITO.clsPrinters

		SelectPrinterRecords = gobjCYRITO.TorteTecSelectEntities("Printer", CYRITO.clsQTACBL.TorteTecFieldSelectionEnum.qgFieldsAll, rcolPrinters, Nothing, CYRITO.clsQTACBL.TorteTecSortOrderEnum.qgAscending)

PROC_EXIT:
		Exit Function

PROC_ERR:
		If UCase$(Err.Source) = "GALNETEC" Then
			Err.Source = mstr_MODULE_NAME & ".SelectPrinterRecords"
		End If
		Err.Raise(Err.Number, Err.Source, Err.Description)
		GoTo PROC_EXIT

	End Function

	''' <summary>
	''' Finds a report by number. UCase$ turns vlngReportId into its text form, so 12 becomes "12",
	''' and that is compared with ReportNumber as text. A stored "012" therefore does not equal
	''' "12". A miss gives -1 and False.
	''' </summary>
	Public Function IdentifyReportRecord(ByVal vlngReportId As Integer, _
	ByVal vcolReports As CYRITO.clsReports, ByRef rlngFKReport As Integer) _
	As Boolean

		'**Description: Return a ReportId for the given Report number.
		'**Parameters: vlngReportId = integer, ReportId, Collection (Byval)
		'**Returns: integer (Byref)
		'**Notes: 08/03/2006

		Dim objReport As CYRITO.clsReport
		Dim i As Integer

		On Error GoTo PROC_ERR

		IdentifyReportRecord = False
		rlngFKReport = -1
		For i = 1 To vcolReports.Count
			objReport = vcolReports.Item(i)
			If UCase$(objReport.ReportNumber) = UCase$(vlngReportId) Then
				rlngFKReport = objReport.PKReport
				IdentifyReportRecord = True
				Exit For
			End If
			objReport = Nothing
		Next i

PROC_EXIT:
		Exit Function

PROC_ERR:
		If UCase$(Err.Source) = "GALNETEC" Then
			Err.Source = mstr_MODULE_NAME & ".IdentifyReportRecord"
		End If
		Err.Raise(Err.Number, Err.Source, Err.Description)
		GoTo PROC_EXIT


	End Function


	''' <summary>
	''' Loads the report rows that IdentifyReportRecord scans.
	''' </summary>
	Public Function SelectReportRecords(ByRef rcolReports As CYRITO.clsReports) As Boolean

		'**Description: Select Report Records.
		'**Parameters: Byref Collection
		'**Returns: Boolean
		'**Notes: 19/06/2006

		On Error GoTo PROC_ERR

		If rcolReports Is Nothing Then rcolReports = New CYRITO.clsReports

		SelectReportRecords = gobjCYRITO.TorteTecSelectEntities("Report", CYRITO.clsQTACBL.TorteTecFieldSelectionEnum.qgFieldsAll, rcolReports, Nothing, CYRITO.clsQTACBL.TorteTecSortOrderEnum.qgAscending)

PROC_EXIT:
		Exit Function

PROC_ERR:
		If UCase$(Err.Source) = "GALNETEC" Then
			Err.Source = mstr_MODULE_NAME & ".SelectReportRecords"
		End If
		Err.Raise(Err.Number, Err.Source, Err.Description)
		GoTo PROC_EXIT

	End Function

	''' <summary>
	''' Loads every contact row with the general entity select, unfiltered and in ascending order.
	''' </summary>
	Public Function SelectContactRecords(ByRef rcolContacts As CYRITO.clsContacts) As Boolean

		'**Description: Select Contact Records.
		'**Parameters: Byref Collection
		'**Returns: Boolean
		'**Notes: 03/03/2013

		On Error GoTo PROC_ERR

		If rcolContacts Is Nothing Then rcolContacts = New CYRITO.clsContacts

		SelectContactRecords = gobjCYRITO.TorteTecSelectEntities("Contact", CYRITO.clsQTACBL.TorteTecFieldSelectionEnum.qgFieldsAll, rcolContacts, Nothing, CYRITO.clsQTACBL.TorteTecSortOrderEnum.qgAscending)

PROC_EXIT:
		Exit Function

PROC_ERR:
		If UCase$(Err.Source) = "GALNETEC" Then
			Err.Source = mstr_MODULE_NAME & ".SelectContactRecords"
		End If
		Err.Raise(Err.Number, Err.Source, Err.Description)
		GoTo PROC_EXIT

	End Function

	''' <summary>
	''' Finds an employee by staff number, tolerating differences in leading zeros, and reports
	''' whether the employee has left. Leading zeros are stripped from the input, then the number is
	''' tried with 0, 1, 2 and more zeros put back in front, until a row matches or the candidate
	''' reaches 14 characters. A leaver is returned with its key but with a False result.
	''' </summary>
	Public Function IdentifyEmployeeRecordByStaffNo(ByVal vstrStaffNO As String, ByVal vcolEmployeesForCompanys As CYRITO.clsEmployeesForCompanys, ByRef rlngFKEmployee As Integer, _
	 ByRef rblnLeaver As Boolean) As Boolean

		'**Description: Return a Employee for the given StaffNo.
		'**Parameters: vstrStaffNO = string, Employee, Collection (Byval)
		'**Returns: integer (Byref)
		'**Notes: 01/11/2006
		'**Revisions is the employee a payroll leaver

		Dim objEmployeeForCompany As CYRITO.clsEmployeesForCompany
		Dim i As Integer
		Dim strStaffNo As String
		Dim strTrimmedStaffNo As String
		Dim strStaffNoValue As String
		Dim intlen As Integer
		Dim colLUPayrollStatuss As New CYRITO.clsLUPayrollStatuss
		Dim lngLeaverPayRollStatus As Integer

		On Error GoTo PROC_ERR

		IdentifyEmployeeRecordByStaffNo = False
		rlngFKEmployee = -1
		strStaffNoValue = ""
		strStaffNo = Trim(vstrStaffNO)
		' Kept beside the stripped form so that a stored number equal to the whole trimmed input,
		' zeros included, also matches on each pass. That test upper-cases only the stored value,
		' so it matches as given only for inputs without lower-case letters.
		strTrimmedStaffNo = Trim(vstrStaffNO)
		' Strips leading zeros, so "00123" becomes "123". "000" becomes "", which then produces
		' the candidates "", "0", "00" and so on.
		Do While Not Len(strStaffNo) = 0
			If Left$(strStaffNo, 1) = "0" Then
				strStaffNo = Right$(strStaffNo, Len(strStaffNo) - 1)
			Else
				Exit Do
			End If
		Loop

		' Payroll statuses are loaded on every call, and the key of "Left" is taken from them. The
		' Boolean result is ignored, so when no "Left" row exists, lngLeaverPayRollStatus holds
		' the first status's key.
		Call SelectLUPayrollStatusRecords(colLUPayrollStatuss)
		Call IdentifyLUPayrollStatusRecord("Left", colLUPayrollStatuss, lngLeaverPayRollStatus)

		' The number of passes is 15 minus the stripped length. For "123" the passes run from
		' length 3 through 14, putting 0 to 11 zeros in front, so the longest candidate is
		' "00000000000123". A stripped number longer than 14 characters skips the loop, and the
		' result stays -1 and False.
		For intlen = Len(strStaffNo) To 14
			For i = 1 To vcolEmployeesForCompanys.Count
				objEmployeeForCompany = vcolEmployeesForCompanys.Item(i)
				' The candidate is the zeros gathered so far followed by the upper-cased stripped
				' number, compared with the upper-cased stored staff number.
				If UCase$(objEmployeeForCompany.StaffNo) = strStaffNoValue & UCase$(strStaffNo) Or UCase$(objEmployeeForCompany.StaffNo) = strTrimmedStaffNo Then

					' A leaver sets rblnLeaver True and returns the key but a False result.
					' Callers can thus tell three cases apart: a current employee (True with a
					' key), a leaver (False with a key and rblnLeaver True), and not found (False
					' with -1).
					If objEmployeeForCompany.FKLUPayrollStatus = lngLeaverPayRollStatus Then
						rblnLeaver = True
						IdentifyEmployeeRecordByStaffNo = False
						rlngFKEmployee = objEmployeeForCompany.PKEmployee
						Exit For
					Else
						rblnLeaver = False

						rlngFKEmployee = objEmployeeForCompany.PKEmployee
						IdentifyEmployeeRecordByStaffNo = True
						Exit For
					End If
				End If
				objEmployeeForCompany = Nothing
			Next i
			' Either flag ends the outer loop. Otherwise one more zero is added in front for the
			' next pass.
			If rblnLeaver Or IdentifyEmployeeRecordByStaffNo = True Then
				Exit For
			Else
				strStaffNoValue = strStaffNoValue & "0"
			End If
		Next intlen

		If rlngFKEmployee = -1 Then
			IdentifyEmployeeRecordByStaffNo = False
		End If

PROC_EXIT:
		Exit Function

PROC_ERR:
		If UCase$(Err.Source) = "GALNETEC" Then
			Err.Source = mstr_MODULE_NAME & ".IdentifyEmployeeRecordByStaffNo"
		End If
		Err.Raise(Err.Number, Err.Source, Err.Description)
		GoTo PROC_EXIT

	End Function

	''' <summary>
	''' Finds a company by client number, ignoring case, with neither side trimmed. There is no
	''' fallback: a miss gives -1 and False.
	''' </summary>
	Public Function IdentifyCompanyRecordByClientNumber(ByVal vstrClientNumber As String, _
	ByVal vcolCompanys As CYRITO.clsCompanys, ByRef rlngPKCompany As Integer) _
	As Boolean

		'**Description: Return a CompanyId for the given ClientNumber.
		'**Parameters: vstrClientNumber = string, CompanyId, Collection (Byval)
		'**Returns: integer (Byref)
		'**Notes: 01/11/2006

		Dim objCompany As CYRITO.clsCompany
		Dim i As Integer

		On Error GoTo PROC_ERR

		IdentifyCompanyRecordByClientNumber = False
		rlngPKCompany = -1
		For i = 1 To vcolCompanys.Count
			objCompany = vcolCompanys.Item(i)
			If UCase$(objCompany.ClientNumber) = UCase$(vstrClientNumber) Then
				rlngPKCompany = objCompany.PKCompany
				IdentifyCompanyRecordByClientNumber = True
				Exit For
			End If
			objCompany = Nothing
		Next i
		If rlngPKCompany = -1 Then
			IdentifyCompanyRecordByClientNumber = False
		End If

PROC_EXIT:
		Exit Function

PROC_ERR:
		If UCase$(Err.Source) = "GALNETEC" Then
			Err.Source = mstr_MODULE_NAME & ".IdentifyCompanyRecordByClientNumber"
		End If
		Err.Raise(Err.Number, Err.Source, Err.Description)
		GoTo PROC_EXIT


	End Function

	''' <summary>
	''' Turns a payment method enum value into display text. Each listed value returns True; any
	''' other value clears rstrPayMethod to "" and returns False. PayFlow gives "Pay Flow", with a
	''' space, and None gives "N/A".
	''' </summary>
	Public Function ReturnPayMethodFromEnum(ByRef rstrPayMethod As String, ByVal vlngPayMethod As Integer) As Boolean

		'**Description: Return PayMethod associated with an enum value.
		'**Parameters: Byref String PayMethod, int vlngPayMethod
		'**Returns: True/False
		'**Notes: 18/06/2009

		On Error GoTo PROC_ERR

		' True is set up front, so only the Case Else branch has to change it.
		ReturnPayMethodFromEnum = True

		Select Case vlngPayMethod
			Case GalneRen.Payroll.Enums.PaymentMethod.Cash
				rstrPayMethod = "Cash"
			Case GalneRen.Payroll.Enums.PaymentMethod.Cheque
				rstrPayMethod = "Cheque"
			Case GalneRen.Payroll.Enums.PaymentMethod.Giro
				rstrPayMethod = "Giro"
			Case GalneRen.Payroll.Enums.PaymentMethod.BOBS
				rstrPayMethod = "BOBS"
			Case GalneRen.Payroll.Enums.PaymentMethod.Autopay
				rstrPayMethod = "Autopay"
			Case GalneRen.Payroll.Enums.PaymentMethod.BACS
				rstrPayMethod = "BACS"
			Case GalneRen.Payroll.Enums.PaymentMethod.Faxpay
				rstrPayMethod = "Faxpay"
			Case GalneRen.Payroll.Enums.PaymentMethod.Telepay
				rstrPayMethod = "Telepay"
			Case GalneRen.Payroll.Enums.PaymentMethod.PayFlow
				rstrPayMethod = "Pay Flow"
			Case GalneRen.Payroll.Enums.PaymentMethod.None
				rstrPayMethod = "N/A"


			Case Else
				rstrPayMethod = ""
				ReturnPayMethodFromEnum = False

		End Select

PROC_EXIT:
		Exit Function

PROC_ERR:
		If UCase$(Err.Source) = "GALNETEC" Then
			Err.Source = mstr_MODULE_NAME & ".ReturnPayMethodFromEnum"
		End If
		Err.Raise(Err.Number, Err.Source, Err.Description)
		GoTo PROC_EXIT


	End Function

	''' <summary>
	''' Turns a pay frequency enum value into upper-case text and, through the optional argument,
	''' title-case text. For example, PayFrequencyMonthly gives "MONTHLY" and "Monthly". An unknown
	''' value returns False and leaves both strings as the caller passed them, unlike
	''' ReturnPayMethodFromEnum, which clears its output.
	''' </summary>
	Public Function ReturnPayFreqFromEnum(ByRef rstrPayFreq As String, ByVal vlngPayFreq As Integer, _
	Optional ByRef rstrPayFreqLower As String = "") As Boolean

		'**Description: Return PayFrequency associated with an enum value.
		'**Parameters: Byref String PayFreq, int vlngPayFreq
		'**Returns: True/False
		'**Notes: 03/05/2007

		On Error GoTo PROC_ERR

		ReturnPayFreqFromEnum = True

		Select Case vlngPayFreq
			Case GalneRen.Payroll.Enums.PayFrequency.PayFrequencyWeekly
				rstrPayFreq = "WEEKLY"
				rstrPayFreqLower = "Weekly"
			Case GalneRen.Payroll.Enums.PayFrequency.PayFrequency2Weekly
				rstrPayFreq = "2-WEEKLY"
				rstrPayFreqLower = "2-Weekly"
			Case GalneRen.Payroll.Enums.PayFrequency.PayFrequency4Weekly
				rstrPayFreq = "4-WEEKLY"
				rstrPayFreqLower = "4-Weekly"
			Case GalneRen.Payroll.Enums.PayFrequency.PayFrequencyMonthly
				rstrPayFreq = "MONTHLY"
				rstrPayFreqLower = "Monthly"
			Case GalneRen.Payroll.Enums.PayFrequency.PayFrequencyQuarterly
				rstrPayFreq = "QUARTERLY"
				rstrPayFreqLower = "Quarterly"
			Case GalneRen.Payroll.Enums.PayFrequency.PayFrequencyHalfYearly
				rstrPayFreq = "HALF-YEARLY"
				rstrPayFreqLower = "Half-Yearly"
			Case GalneRen.Payroll.Enums.PayFrequency.PayFrequencyAnnually
				' This is "ANNUAL", not a spelling taken from the enum name, and it is the same
				' text that ReturnPayFreqFromLetter gives for "A".
				rstrPayFreq = "ANNUAL"
				rstrPayFreqLower = "Annual"
			Case Else
				' ** Unknown code value passed, so no value is returned.
				ReturnPayFreqFromEnum = False

		End Select

PROC_EXIT:
		Exit Function

PROC_ERR:
		If UCase$(Err.Source) = "GALNETEC" Then
			Err.Source = mstr_MODULE_NAME & ".ReturnPayFreqFromEnum"
		End If
		Err.Raise(Err.Number, Err.Source, Err.Description)
		GoTo PROC_EXIT

	End Function

	''' <summary>
	''' Maps a one-character code to the same upper-case texts that ReturnPayFreqFromEnum gives.
	''' Each code is the first character of its text: "2" gives "2-WEEKLY" and "H" gives
	''' "HALF-YEARLY".
	''' </summary>
	Public Function ReturnPayFreqFromLetter(ByRef rstrPayFreq As String, ByVal vstrPayFreqLetter As String) As Boolean

		'**Description: Return PayFrequency associated with a letter.
		'**Parameters: Byref int PayFreq, String vstrPayFreq
		'**Returns: True/False
		'**Notes: 03/05/2007

		On Error GoTo PROC_ERR

		ReturnPayFreqFromLetter = True

		' The match is exact and case-sensitive, so "w" or "W " return False and leave rstrPayFreq
		' unchanged.
		Select Case vstrPayFreqLetter
			Case "W"
				rstrPayFreq = "WEEKLY"
			Case "2"
				rstrPayFreq = "2-WEEKLY"
			Case "4"
				rstrPayFreq = "4-WEEKLY"
			Case "M"
				rstrPayFreq = "MONTHLY"
			Case "Q"
				rstrPayFreq = "QUARTERLY"
			Case "H"
				rstrPayFreq = "HALF-YEARLY"
			Case "A"
				rstrPayFreq = "ANNUAL"
			Case Else
				ReturnPayFreqFromLetter = False

		End Select

PROC_EXIT:
		Exit Function

PROC_ERR:
		If UCase$(Err.Source) = "GALNETEC" Then
			Err.Source = mstr_MODULE_NAME & ".ReturnPayFreqFromLetter"
		End If
		Err.Raise(Err.Number, Err.Source, Err.Description)
		GoTo PROC_EXIT

	End Function

	''' <summary>
	''' Finds a section by code, ignoring case and without trimming. When none matches, it inserts a
	''' new section whose code and description are both the input, so any input yields a key unless
	''' the insert fails.
	''' </summary>
	Public Function IdentifySectionRecord(ByVal vstrSection As String, _
	ByVal vcolSections As CYRITO.clsSections, ByRef rlngFKSection As Integer) _
	As Boolean

		'**Description: Return a SectionId for the given Section code.
		'**Parameters: vstrSection = string, SectionId, Collection (Byval)
		'**Returns: integer (Byref)
		'**Notes: 11/07/2007

		Dim objSection As CYRITO.clsSection
		Dim i As Integer

		On Error GoTo PROC_ERR

		IdentifySectionRecord = False
		rlngFKSection = -1
		For i = 1 To vcolSections.Count
			objSection = vcolSections.Item(i)
			If UCase$(objSection.Section) = UCase$(vstrSection) Then
				rlngFKSection = objSection.PKSection
				IdentifySectionRecord = True
				Exit For
			End If
			objSection = Nothing
		Next i
		' The insert call writes the new key into rlngFKSection, and the function result is the
		' insert's result. vcolSections itself is not changed here.
		If rlngFKSection = -1 Then
			Dim objsections1 As New CYRITO.clsSection
			With objsections1
				.Section = vstrSection
				.Description = vstrSection
			End With
			IdentifySectionRecord = gobjCYRITO.TorteTecInsertEntity("Section", objsections1, rlngFKSection)
		End If

PROC_EXIT:
		Exit Function

PROC_ERR:
		' This handler and the one in SelectSectionRecords compare the error source with the
		' application title, not with the fixed "GALNETEC" used elsewhere in this module.
		If UCase$(Err.Source) = UCase$(My.Application.Info.Title) Then
			Err.Source = mstr_MODULE_NAME & ".IdentifySectionRecord"
		End If
		Err.Raise(Err.Number, Err.Source, Err.Description)
		GoTo PROC_EXIT

	End Function

	''' <summary>
	''' Loads every section row, in ascending order, for IdentifySectionRecord to scan.
	''' </summary>
	Public Function SelectSectionRecords(ByRef rcolSections As CYRITO.clsSections) As Boolean

		'**Description: Select Section Records.
		'**Parameters: Byref Collection
		'**Returns: Boolean
		'**Notes: 11/07/2007

		On Error GoTo PROC_ERR

		If rcolSections Is Nothing Then rcolSections = New CYRITO.clsSections

		SelectSectionRecords = gobjCYRITO.TorteTecSelectEntities("Section", CYRITO.clsQTACBL.TorteTecFieldSelectionEnum.qgFieldsAll, rcolSections, Nothing, CYRITO.clsQTACBL.TorteTecSortOrderEnum.qgAscending)

PROC_EXIT:
		Exit Function

PROC_ERR:
		If UCase$(Err.Source) = UCase$(My.Application.Info.Title) Then
			Err.Source = mstr_MODULE_NAME & ".SelectSectionRecords"
		End If
		Err.Raise(Err.Number, Err.Source, Err.Description)
		GoTo PROC_EXIT

	End Function


End Module
