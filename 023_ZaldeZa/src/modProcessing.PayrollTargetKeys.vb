' Maps primary keys from a source payroll database, read through BRASAVEL and DORVAVO, to the
' matching rows in a target database, read through VALRAVAN and IXVENOR, by asking the target for
' rows whose previous-year foreign key holds the source key. Every Identify function first sets
' its ByRef output to -1, returns True only when it picks a row, and logs each match with
' WriteToFile. Some take the first row returned; others filter the candidates by company, device
' name or user name. UpdateBackProcessKeys uses a caller-built old-to-new key collection to relink
' the back-process pointers on an employee's target pays. IsTaxDistrictRecordUnique looks for a
' target tax district with the same name.
Option Strict Off
Option Explicit On

Imports DORVAVO.Datasets.Standard.dstLUBACSFileFormat
Imports DORVAVO.Datasets.Standard.dstLUPayFrequency
Imports DORVAVO.Datasets.Standard.dstLUPensionSchemeType
Imports DORVAVO.Datasets.Standard.dstLUWarrantCode
Imports DORVAVO.Datasets.Standard.dstEmployee
Imports DORVAVO.Datasets.Standard.dstUser
Imports DORVAVO.Datasets.Standard.dstAEProcessHistory
Imports DORVAVO.Datasets.Standard.dstAdditionDeduction
Imports DORVAVO.Datasets.Standard.dstAEContact
Imports DORVAVO.Datasets.Standard.dstBank
Imports IXVENOR.Datasets.Standard.dstEmployee
Imports IXVENOR.Datasets.Standard.dstLUAEO
Imports IXVENOR.Datasets.Standard.dstAdditionDeduction
Imports IXVENOR.Datasets.Standard.dstLUPensionSchemeType
Imports IXVENOR.Datasets.Standard.dstUser
Imports BRASAVEL
Imports VALRAVAN
Partial Module modProcessing

	''' <summary>
	''' More than one target printer can point back to the same source printer, so the source row's
	''' device name is read first and used to pick among them. Example: if target rows 40 and 41
	''' both hold previous-year key 12 and only 41 has the source device name, the output is 41 and
	''' the result is True.
	''' </summary>
	Public Function IdentifyTargetPrinterPK(ByVal vlngPKSourcePrinter As Integer, ByRef rlngTargetPKPrinter As Integer) As Boolean

		Dim objTargetPrinter As New VALRAVAN.clsPrinter
		Dim dtTargetPrinters As New IXVENOR.Datasets.Standard.dstPrinter.tblPrinterDataTable
		Dim objSourcePrinter As New BRASAVEL.clsPrinter
		Dim dtSourcePrinters As New DORVAVO.Datasets.Standard.dstPrinter.tblPrinterDataTable
		Dim rowTarget As IXVENOR.Datasets.Standard.dstPrinter.tblPrinterRow
		Dim strSourcePrinter As String = ""
		Dim blnFound As Boolean

		blnFound = False

		' Errors raised by the lookups jump to ErrLabel and are passed on to the caller, so the
		' result is never False because of a failure; the output keeps whatever value it held when
		' the error occurred.
		On Error GoTo ErrLabel

		'Initialise rlngTargetPKPrinter
		rlngTargetPKPrinter = -1

		'Get the Printer name
		If objSourcePrinter.GetPrinterRow(vlngPKSourcePrinter, dtSourcePrinters) Then

			' Only the first returned row's device name is used.
			strSourcePrinter = dtSourcePrinters(0).strDeviceName

		End If

		' The source key is passed as the previous-year foreign key, so each returned row is a
		' candidate carried forward from this source printer; the first row with an equal device
		' name wins.
		If objTargetPrinter.GetRowsByFKPrinterPreviousYear(vlngPKSourcePrinter, dtTargetPrinters) Then

			'Find the corresponding 1819 Printer with the same Printer name
			For Each rowTarget In dtTargetPrinters

				If rowTarget.strDeviceName = strSourcePrinter Then

					rlngTargetPKPrinter = rowTarget.lngPKPrinter
					blnFound = True
					' The log entry records the source key, not the target key that was found.
					WriteToFile("Identify Target Printer Previous Year Key", True, "[" & vlngPKSourcePrinter & "]")
					Exit For

				End If

			Next rowTarget

		End If

		dtTargetPrinters.Dispose()
		dtSourcePrinters.Dispose()

		IdentifyTargetPrinterPK = blnFound

		Exit Function

ErrLabel:
		With Err
			' The source is replaced with this function's qualified name only while it still
			' equals the application title, so errors raised deeper keep their own source; Raise
			' then passes the error to the caller and the Exit Function after it is not reached.
			If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then .Source = "modProcessing.IdentifyTargetPrinterPK"
			.Raise(Err.Number, .Source, Err.Description)
		End With
		Exit Function

	End Function

	Public Function IdentifyTargetLUBACSFileFormatsPK(vlngSourcePKLUBACSFileFormat As Integer, ByRef rlngTargetPKLUBACSFileFormat As Integer) As Boolean

		Dim objTargetLUBACSFileFormat As New VALRAVAN.clsLUBACSFileFormat
		Dim dtTargetLUBACSFileFormats As New IXVENOR.Datasets.Standard.dstLUBACSFileFormat.tblLUBACSFileFormatDataTable
		Dim blnFound As Boolean

		blnFound = False

		On Error GoTo ErrLabel

		'Initialise rlngTargetPKLUBACSFileFormat
		rlngTargetPKLUBACSFileFormat = -1

		' No filtering is done here; when several target rows share the previous-year key, the
		' first row in the returned table is used.
		If objTargetLUBACSFileFormat.GetRowsByFKLUBACSFileFormatPreviousYear(vlngSourcePKLUBACSFileFormat, dtTargetLUBACSFileFormats) Then

			'Find the corresponding 1819 LUBACSFileFormat
			rlngTargetPKLUBACSFileFormat = dtTargetLUBACSFileFormats(0).lngPKLUBACSFileFormat

			blnFound = True

			WriteToFile("Identify Target LU BACS Fil eFormat Previous Year Key", True, "[" & vlngSourcePKLUBACSFileFormat & "]")

		End If

		dtTargetLUBACSFileFormats.Dispose()

		IdentifyTargetLUBACSFileFormatsPK = blnFound

		Exit Function

ErrLabel:
		With Err
			If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then .Source = "modProcessing.IdentifyTargetLUBACSFileFormatsPK"
			.Raise(Err.Number, .Source, Err.Description)
		End With
		Exit Function

	End Function

	Public Function IdentifyTargetLUPayFrequencyPK(vlngSourcePKLUPayFrequency As Integer, ByRef rlngTargetPKLUPayFrequency As Integer) As Boolean

		Dim objTargetLUPayFrequency As New VALRAVAN.clsLUPayFrequency
		Dim dtTargetLUPayFrequencies As New IXVENOR.Datasets.Standard.dstLUPayFrequency.tblLUPayFrequencyDataTable
		Dim blnFound As Boolean

		blnFound = False

		On Error GoTo ErrLabel

		'Initialise rlngTargetPKLUPayFrequency
		rlngTargetPKLUPayFrequency = -1

		' Same pattern as the BACS file format lookup: the first target row linked to the source
		' key supplies the output.
		If objTargetLUPayFrequency.GetRowsByFKLUPayFrequencyPreviousYear(vlngSourcePKLUPayFrequency, dtTargetLUPayFrequencies) Then

			'Find the corresponding 1819 LUPayFrequency
			rlngTargetPKLUPayFrequency = dtTargetLUPayFrequencies(0).lngPKLUPayFrequency

			blnFound = True
			WriteToFile("Identify Target LUPayFrequency Previous Year Key", True, "[" & vlngSourcePKLUPayFrequency & "]")
		End If

		dtTargetLUPayFrequencies.Dispose()

		IdentifyTargetLUPayFrequencyPK = blnFound

		Exit Function

ErrLabel:
		With Err
			If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then .Source = "modProcessing.IdentifyTargetLUPayFrequencyPK"
			.Raise(Err.Number, .Source, Err.Description)
		End With
		Exit Function

	End Function

	''' <summary>
	''' The output is the second parameter and the company the third, the opposite order to
	''' IdentifyTargetAEContactPK and IdentifyTargetAddDedPK.
	''' </summary>
	Public Function IdentifyTargetPensionFundPK(ByVal vlngSourcePKPensionFund As Integer, ByRef rlngTargetPKPensionFund As Integer, ByVal vlngTargetPKCompany As Integer) As Boolean

		Dim objTargetPensionFund As New VALRAVAN.clsPensionFund
		Dim dtTargetPensionFunds As New IXVENOR.Datasets.Standard.dstPensionFund.tblPensionFundDataTable
		Dim rowTargetPensionFund As IXVENOR.Datasets.Standard.dstPensionFund.tblPensionFundRow
		Dim blnFound As Boolean

		blnFound = False

		On Error GoTo ErrLabel

		'Initialise rlngTargetPKPensionFund
		rlngTargetPKPensionFund = -1

		' A source pension fund can have candidates in several target companies, so only the row
		' whose lngFKCompany equals vlngTargetPKCompany is accepted; if none matches, the output
		' stays -1 and the result is False.
		If objTargetPensionFund.GetRowsByFKPensionFundPreviousYear(vlngSourcePKPensionFund, dtTargetPensionFunds) Then

			'Find the corresponding 1819 PensionFund for the target company
			For Each rowTargetPensionFund In dtTargetPensionFunds

				If rowTargetPensionFund.lngFKCompany = vlngTargetPKCompany Then

					rlngTargetPKPensionFund = rowTargetPensionFund.lngPKPensionFund
					blnFound = True
					WriteToFile("Identify Target PensionFund Previous Year Key", True, "[" & vlngSourcePKPensionFund & "]")
					Exit For

				End If

			Next rowTargetPensionFund

		End If

		dtTargetPensionFunds.Dispose()

		IdentifyTargetPensionFundPK = blnFound

		Exit Function

ErrLabel:
		With Err

			If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then .Source = "modProcessing.IdentifyTargetPensionFundPK"
			.Raise(Err.Number, .Source, Err.Description)

		End With
		Exit Function

	End Function

	''' <summary>
	''' The company is the second parameter here and the output the third.
	''' </summary>
	Public Function IdentifyTargetAEContactPK(ByVal vlngSourcePKAEContact As Integer, ByVal vlngTargetFKCompany As Integer, ByRef rlngTargetPKAEContact As Integer) As Boolean

		Dim objTargetAEContact As New VALRAVAN.clsAEContact
		Dim dtTargetAEContacts As New IXVENOR.Datasets.Standard.dstAEContact.tblAEContactDataTable
		Dim rowTargetAEContact As IXVENOR.Datasets.Standard.dstAEContact.tblAEContactRow
		Dim blnFound As Boolean

		blnFound = False

		On Error GoTo ErrLabel

		'Initialise rlngTargetPKAEContact
		rlngTargetPKAEContact = -1

		If objTargetAEContact.GetRowsByFKAEContactPreviousYear(vlngSourcePKAEContact, dtTargetAEContacts) Then

			'Find the corresponding 1819 AE Contact for the target company
			For Each rowTargetAEContact In dtTargetAEContacts

				' Candidates from other target companies are skipped; the first row belonging to
				' vlngTargetFKCompany is taken.
				If rowTargetAEContact.lngFKCompany = vlngTargetFKCompany Then

					rlngTargetPKAEContact = rowTargetAEContact.lngPKAEContact
					blnFound = True
					WriteToFile("Identify Target AE Contact Previous Year Key", True, "[" & vlngSourcePKAEContact & "]")
					Exit For

				End If

			Next rowTargetAEContact

		End If

		dtTargetAEContacts.Dispose()

		IdentifyTargetAEContactPK = blnFound

		Exit Function

ErrLabel:
		With Err

			If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then .Source = "modProcessing.IdentifyTargetAEContactPK"
			.Raise(Err.Number, .Source, Err.Description)

		End With
		Exit Function

	End Function

	''' <summary>
	''' First-row lookup like the other LU tables, but its error handler compares the source with
	''' My.Application.Info.Title instead of gobjGlobalData.ApplicationTitle.
	''' </summary>
	Public Function IdentifyLUAEORecord(vlngSourcePKLUAEO As Integer, ByRef rlngTargetPKLUAEO As Integer) As Boolean

		Dim objLUAEO As New VALRAVAN.clsLUAEO
		Dim dtLUAEOs As New IXVENOR.Datasets.Standard.dstLUAEO.tblLUAEODataTable
		Dim blnFound As Boolean

		blnFound = False

		On Error GoTo ErrLabel

		'Initialise rlngTargetPKLUAEO
		rlngTargetPKLUAEO = -1

		If objLUAEO.GetRowsByFKLUAEOPreviousYear(vlngSourcePKLUAEO, dtLUAEOs) Then

			'Find the corresponding 1819 LUAEO
			rlngTargetPKLUAEO = dtLUAEOs(0).lngPKLUAEO

			WriteToFile("Identify Target LUAEO Previous Year Key", True, "[" & vlngSourcePKLUAEO & "]")

			blnFound = True

		End If

		dtLUAEOs.Dispose()

		IdentifyLUAEORecord = blnFound

		Exit Function

ErrLabel:
		With Err

			If UCase(.Source) = UCase(My.Application.Info.Title) Then .Source = "modProcessing.IdentifyLUAEORecord"
			.Raise(Err.Number, .Source, Err.Description)

		End With
		Exit Function

	End Function

	Public Function IdentifyTargetAddDedPK(ByVal vlngSourcePKAddDed As Integer, ByVal vlngTargetFKCompany As Integer, ByRef rlngTargetPKAdditionDeduction As Integer) As Boolean

		Dim objTargetAdditionDeduction As New VALRAVAN.clsAdditionDeduction
		Dim dtTargetAdditionDeductions As New IXVENOR.Datasets.Standard.dstAdditionDeduction.tblAdditionDeductionDataTable
		Dim rowTargetAdditionDeduction As IXVENOR.Datasets.Standard.dstAdditionDeduction.tblAdditionDeductionRow
		Dim blnFound As Boolean
		Dim strType As String = ""

		blnFound = False

		On Error GoTo ErrLabel

		'Initialise rlngTargetPKAdditionDeduction
		rlngTargetPKAdditionDeduction = -1

		' Filtered by target company in the same way as pension funds and AE contacts.
		If objTargetAdditionDeduction.GetRowsByFKAdditionDeductionPreviousYear(vlngSourcePKAddDed, dtTargetAdditionDeductions) Then

			For Each rowTargetAdditionDeduction In dtTargetAdditionDeductions

				If rowTargetAdditionDeduction.lngFKCompany = vlngTargetFKCompany Then

					rlngTargetPKAdditionDeduction = rowTargetAdditionDeduction.lngPKAdditionDeduction

					blnFound = True

					' blnAddition on the matched row only chooses the log label; it has no effect
					' on the key returned.
					If rowTargetAdditionDeduction.blnAddition Then

						strType = "Identify Target Addition"
					Else
						strType = "Identify Target Deduction"
					End If

					WriteToFile(strType & " Previous Year Key", True, "[" & vlngSourcePKAddDed & "]")
					Exit For

				End If

			Next rowTargetAdditionDeduction

		End If

		dtTargetAdditionDeductions.Dispose()

		IdentifyTargetAddDedPK = blnFound

		Exit Function

ErrLabel:
		With Err

			If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then .Source = "modProcessing.IdentifyTargetAddDedPK"
			.Raise(Err.Number, .Source, Err.Description)

		End With
		Exit Function

	End Function

	''' <summary>
	''' Unlike the other lookups, a miss does not leave the output at -1 when a "(None)" scheme type
	''' exists; the output then holds that row's key while the result is still False. Callers must
	''' decide whether to use the output after a False result.
	''' </summary>
	Public Function IdentifyTargetLUPensionSchemeTypePK(vlngSourcePKLUPensionSchemeType As Integer, ByRef rlngTargetPKLUPensionSchemeType As Integer) As Boolean

		Dim objTargetLUPensionSchemeType As New VALRAVAN.clsLUPensionSchemeType
		Dim dtTargetLUPensionSchemeTypes As New IXVENOR.Datasets.Standard.dstLUPensionSchemeType.tblLUPensionSchemeTypeDataTable
		Dim blnFound As Boolean
		Dim lngPKPensionSchemeTypeNone As Integer

		blnFound = False

		On Error GoTo ErrLabel

		'Initialise rlngTargetPKLUPensionSchemeType
		rlngTargetPKLUPensionSchemeType = -1

		If objTargetLUPensionSchemeType.GetRowsByFKLUPensionSchemeTypePreviousYear(vlngSourcePKLUPensionSchemeType, dtTargetLUPensionSchemeTypes) Then

			'Find the corresponding 1819 LUPensionSchemeType
			rlngTargetPKLUPensionSchemeType = dtTargetLUPensionSchemeTypes(0).lngPKLUPensionSchemeType

			blnFound = True
			WriteToFile("Identify Target LUPensionSchemeType Previous Year Key", True, "[" & vlngSourcePKLUPensionSchemeType & "]")
		Else
			'Get None PK
			Dim dtLUPensionSchemeType As New IXVENOR.Datasets.Standard.dstLUPensionSchemeType.tblLUPensionSchemeTypeDataTable
			Dim objLUPensionSchemeType As New VALRAVAN.clsLUPensionSchemeType

			' The "(None)" key is copied only when the name lookup succeeds; otherwise the output
			' stays -1.
			If objLUPensionSchemeType.GetPKFromPensionSchemeTypeName(dtLUPensionSchemeType, "(None)", lngPKPensionSchemeTypeNone) Then
				rlngTargetPKLUPensionSchemeType = lngPKPensionSchemeTypeNone
			End If
			' The failure message is logged whether or not the "(None)" fallback was found.
			WriteToFile("failed to identify Target LUPensionSchemeType Previous Year Key", True, "[" & vlngSourcePKLUPensionSchemeType & "]")
		End If

		dtTargetLUPensionSchemeTypes.Dispose()

		IdentifyTargetLUPensionSchemeTypePK = blnFound

		Exit Function

ErrLabel:
		With Err

			If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then .Source = "modProcessing.IdentifyTargetLUPensionSchemeTypePK"
			.Raise(Err.Number, .Source, Err.Description)

		End With
		Exit Function

	End Function

	''' <summary>
	''' Candidates are matched on the user name of the source user, read from the source side with
	''' BRASAVEL.clsUser.GetUserNamebyPKUser; a target row linked by key but with a different name
	''' is not accepted.
	''' </summary>
	Public Function IdentifyTargetUserPK(ByVal vlngSourcePKUser As Integer, ByRef rlngTargetPKUser As Integer) As Boolean

		Dim objTargetUser As New VALRAVAN.clsUser
		Dim dtTargetUsers As New IXVENOR.Datasets.Standard.dstUser.tblUserDataTable
		Dim rowUser As IXVENOR.Datasets.Standard.dstUser.tblUserRow
		Dim blnFound As Boolean

		blnFound = False

		On Error GoTo ErrLabel

		'Initialise rlngTargetPKUser
		rlngTargetPKUser = -1

		If objTargetUser.GetRowsByFKUserPreviousYear(vlngSourcePKUser, dtTargetUsers) Then

			'Find the corresponding 1819 User with the same user name
			For Each rowUser In dtTargetUsers

				' The source user name is fetched again for each candidate row.
				If rowUser.strUserName = BRASAVEL.clsUser.GetUserNamebyPKUser(vlngSourcePKUser) Then

					rlngTargetPKUser = rowUser.lngPKUser
					blnFound = True
					WriteToFile("Identify Target User Previous Year Key", True, "[" & vlngSourcePKUser & "]")
					Exit For

				End If

			Next rowUser

		End If

		dtTargetUsers.Dispose()

		IdentifyTargetUserPK = blnFound

		Exit Function

ErrLabel:
		With Err
			If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then .Source = "modProcessing.IdentifyTargetUserPK"
			.Raise(Err.Number, .Source, Err.Description)
		End With
		Exit Function

	End Function

	''' <summary>
	''' vcolPayPk must be keyed "PK" followed by a source pay key and hold the matching target pay
	''' key. Every pay of the target employee is loaded, its back-process links are translated
	''' through the collection, and the pay is saved. The result reflects only whether the pays
	''' could be selected. There is no error handler, so a key missing from the collection raises
	''' out of Collection.Item to the caller.
	''' </summary>
	Public Function UpdateBackProcessKeys(vcolPayPk As Collection, vlngTargetPKEmployee As Integer) As Boolean

		Dim colPays As New CYRITO.clsPays
		Dim objPay As CYRITO.clsPay
		Dim StrIndex As String

		UpdateBackProcessKeys = gobjQTACBLTarget.TorteTecSelectPayForEmployee(vlngTargetPKEmployee, colPays)

		If UpdateBackProcessKeys Then

			For Each objPay In colPays.CollectionObj

				With objPay

					'first
					StrIndex = "PK" & .FKPayBackProcessFirst
					' The first link is translated with no check, so a "PK" entry must exist for
					' every first link, including -1 or 0 values.
					.FKPayBackProcessFirst = CLng(vcolPayPk.Item(StrIndex))

					StrIndex = "PK" & .FKPayBackProcessNext
					' A next link of -1 or 0 means no link and is left unchanged. Example: 57
					' becomes 903 when item "PK57" holds 903.
					If .FKPayBackProcessNext <> -1 And .FKPayBackProcessNext <> 0 Then .FKPayBackProcessNext = CLng(vcolPayPk.Item("PK" & .FKPayBackProcessNext))

					StrIndex = "PK" & .FKPayBackProcessPrevious
					' The previous link uses the same -1 and 0 rule as the next link.
					If .FKPayBackProcessPrevious <> -1 And .FKPayBackProcessPrevious <> 0 Then .FKPayBackProcessPrevious = CLng(vcolPayPk.Item("PK" & .FKPayBackProcessPrevious))

				End With

				' Each pay is written back straight after its links are changed, so an error part
				' way through leaves earlier pays already updated.
				gobjQTACBLTarget.TorteTecUpdateEntity("Pay", objPay)

			Next objPay

		End If

	End Function

	''' <summary>
	''' Compares the caller's tax district name, ignoring case, with every tax district in the
	''' target database. On a match, the ByRef argument is replaced by the existing target object
	''' and False is returned, so the caller can reuse that record. If no name matches or the
	''' selection returns False, the result is True and the argument is unchanged.
	''' </summary>
	Public Function IsTaxDistrictRecordUnique(ByRef vobjTaxDistrict As CYRITO.clsTaxDistrict) As Boolean

		On Error GoTo ErrLabel

		Dim blnUnique As Boolean = True
		Dim colTaxDistricts As New CYRITO.clsTaxDistricts
		Dim objTaxDistrict As CYRITO.clsTaxDistrict

		' The qgsDisplayPKOnly selection with no criteria and no sort returns every tax district
		' in no set order, so when several share the name, the first one enumerated is handed
		' back.
		If gobjQTACBLTarget.TorteTecSelectEntities("TaxDistrict", CYRITO.clsQTACBL.TorteTecFieldSelectionEnum.qgsDisplayPKOnly, colTaxDistricts, Nothing, CYRITO.clsQTACBL.TorteTecSortOrderEnum.qgsSortNone) Then

			For Each objTaxDistrict In colTaxDistricts.CollectionObj

				With objTaxDistrict

					If UCase(.TaxDistrict) = UCase(vobjTaxDistrict.TaxDistrict) Then
						vobjTaxDistrict = New CYRITO.clsTaxDistrict
						vobjTaxDistrict = objTaxDistrict
						blnUnique = False
						Exit For

					End If

				End With

			Next objTaxDistrict

		End If

		IsTaxDistrictRecordUnique = blnUnique

		Exit Function

ErrLabel:
		With Err
			If UCase(.Source) = UCase(My.Application.Info.Title) Then .Source = "modProcessing.IsTaxDistrictRecordUnique"
			.Raise(Err.Number, .Source, Err.Description)
		End With
		Exit Function

	End Function

End Module
