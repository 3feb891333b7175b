' Imports one source employee into the payroll database through the gobjCYRITO data layer and the
' Insert helpers, together with that employee's brought-forward, NI, pension, addition/deduction
' and attachment-order rows. ProcessEmployee first rejects the employee for bad NI band data, a
' blank or future date of birth, or incomplete P45 data. It then resolves lookup keys and inserts
' the bank, bank account and employee records, in that order, because each later record needs the
' key of the one before it. The new employee key then ties every dependent record to the employee.
' Module-level flags limit the missing-file warnings for the brought-forward and attachment-order
' files to one each until those flags are cleared. The employee record is written again at the end
' with status and holiday values gathered along the way.
Imports CompanyImport.modMain
Imports GalneRen.Generic.Constants.clsDefaultColumnValues
Imports GalneRen.Payroll.clsConstTaxYear.clsDates
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Module modProcessing

	''' <summary>
	''' Returns False when a validation check rejects the employee, or when a type-mismatch error
	''' reaches the handler; a rejection at the NI, date-of-birth or P45 checks happens before the
	''' bank and employee records are inserted. Otherwise it returns blnSuccess, which holds the
	''' result of the most recent gobjCYRITO select, insert or update call.
	''' rblnAlphaNumericStaffNumber is passed to the per-employee CSV readers, and
	''' vlngEmployeeNoDigits to the NI and brought-forward readers, so that rows are matched on the
	''' same form of staff number. rlngPKEeeInserted receives the new employee key once the pay
	''' history has been written.
	''' </summary>
	Function ProcessEmployee(ByVal vblnQPayMode As Boolean, ByVal vlngCompanyNumber As Integer, ByVal vlngEmployeeNumber As Integer, ByVal vobjSourceEmployee As clsSourceEmployee, ByVal vlngPKCompany As Integer, ByVal vlngPKUser As Integer, ByVal vcolLUTaxYears As CYRITO.clsLUTaxYears, ByVal vcolLUTitles As CYRITO.clsLUTitles, ByVal vcolLUNICodes As CYRITO.clsLUNICodes, ByVal vcolLUPayrollStatuss As CYRITO.clsLUPayrollStatuss, ByVal vcolLUPaymentMethods As CYRITO.clsLUPaymentMethods, ByVal vcolLUPayFrequencys As CYRITO.clsLUPayFrequencys, ByVal vcolLUPensionSchemeTypesMain As CYRITO.clsLUPensionSchemeTypes, ByVal vcolLUPensionSchemeTypesAdd As CYRITO.clsLUPensionSchemeTypes, ByRef rcolLUVPDBNames As CYRITO.clsLUVPDBNames, ByRef rlngPKEeeInserted As Integer, ByRef robjEmployeePensionFundMain As CYRITO.clsEmployeePensionFund, ByRef robjEmployeePensionFundAdd As CYRITO.clsEmployeePensionFund, ByVal vcolSourcePensions As clsSourcePensions, ByVal vlngEmployeeNoDigits As Integer, ByVal vcolSourceAdditionDeductions As clsSourceAddDeds, ByVal vobjSourceCompany As clsSourceCompany, ByRef rblnAlphaNumericStaffNumber As Boolean, ByVal vblnP45CheckUsePreBudgetTaxRates As Boolean, ByVal vlngFKSection As Integer) As Boolean

		Dim colLUNICodes As CYRITO.clsLUNICodes
		Dim objLUPayrollStatus As CYRITO.clsLUPayrollStatus
		Dim objLUBank As CYRITO.clsLUBank
		Dim objBankAccount As CYRITO.clsBankAccount
		Dim colLUPaymentMethods As CYRITO.clsLUPaymentMethods
		Dim colLUAEOIssuingBodys As CYRITO.clsLUAEOIssuingBodys
		Dim colLUAEOs As CYRITO.clsLUAEOs
		Dim colLUPensionSchemeTypes As CYRITO.clsLUPensionSchemeTypes
		Dim objLUPensionSchemeType As CYRITO.clsLUPensionSchemeType
		Dim objP46Declaration As CYRITO.clsP46Declaration
		Dim objTaxCredit As CYRITO.clsTaxCredit
		Dim objPreviousEmployment As CYRITO.clsPreviousEmployment
		Dim colTaxDistricts As New CYRITO.clsTaxDistricts
		Dim colAEGroups As New CYRITO.clsAEGroups
		Dim colPaymentSources As New CYRITO.clsPaymentSources
		Dim tmpPayrollGroup As IXVENOR.Datasets.Standard.dstPayrollGroup.tblPayrollGroupDataTable
		Dim objPayrollGroup As VALRAVAN.clsPayrollGroup
		Dim intPKPayrollGroup As Integer
		Dim lngPKPayrollGroup As Integer
		Dim objCompany As VALRAVAN.clsCompany
		Dim objEmployee As CYRITO.clsEmployee
		Dim objUserEmployee As CYRITO.clsUserEmployee
		Dim objEmployeeAddDed As CYRITO.clsEmployeeAdditionDeduction
		Dim objLUVPDBName As CYRITO.clsLUVPDBName
		Dim lngPKVPDBName As Integer
		Dim lngPKPensionFundMain As Integer
		Dim intPKPensionSchemeMain As Integer
		Dim intPKPensionSchemeAdd As Integer
		Dim lngPKPensionSchemeMain As Integer
		Dim lngPKPensionSchemeAdd As Integer
		Dim objPay As CYRITO.clsPay
		Dim colPays As CYRITO.clsPays
		Dim objPayHistory As CYRITO.clsPayHistory
		Dim objEmployeeBF As CYRITO.clsEmployeeBF
		Dim objEmployeeBFNI As CYRITO.clsEmployeeBFNI
		Dim colBFNIs As CYRITO.clsEmployeeBFNIs
		Dim objEmployeeAEO As CYRITO.clsEmployeeAEO
		Dim objEmployeePensionFund As CYRITO.clsEmployeePensionFund
		Dim objSourceEmployeePension As New clsSourcePension
		Dim objSourceEmployeePensions As New clsSourcePensions
		Dim objSourceEmpBF As New clsSourceEmpBF
		Dim objSourceEmpBFs As New clsSourceEmpBFs
		Dim objSourceEmpNI As New clsSourceEmpBFNI
		Dim objSourceEmpNIs As New clsSourceEmpBFNIs
		Dim objSourceEmpAEO As New clsSourceEmpAEO
		Dim objSourceEmpAEOs As New clsSourceEmpAEOs
		Dim objSourceEmpAddDed As clsSourceEmpAddDed
		Dim objSourceEmpPension As New clsSourceEmpPensions
		Dim objSourceAddDed As clsSourceAddDed
		Dim objSourceEmpAddDeds As New clsSourceEmpAddDeds
		Dim strSourceFolder As String
		' Filled with the matched district by IdentifyTaxDistrictRecord when a previous employment
		' is built.
		Dim strPreviousEmploymentTaxDistrict As String = ""
		Dim blnP45Available As Boolean
		Dim blnBFNIExists As Boolean = False
		Dim blnSuccess As Boolean
		Dim blnInputFileExists As Boolean
		Dim blnCSVPayslipExists As Boolean
		Dim blnEmployeePensionAddExists As Boolean
		' Passed to InsertAEHistoryfromEmployee and later copied to the main pension's OptedOut,
		' so the main pension gets whatever value that call leaves here.
		Dim blnEEIsOptingOut As Boolean = False
		Dim strMissingColumnName As String = ""
		Dim lngMissingColumnPosition As Integer
		' Brought-forward holiday figures; when a brought-forward row was read, they replace the
		' employee's carried-forward holiday values in the final update.
		Dim dblAEGPBFAccrued, dblAEGPTakenBF As Double
		Dim strErrorMessage As String = ""
		Dim strYearPeriod As String
		Dim lngPKAEGroup As Long
		Dim lngPKPaymentSource As Long
		' Comma-terminated list of employee keys whose brought-forward TaxWM is 0. For those
		' employees the per-code NI rows and the pay record are built but not inserted.
		Dim strUpdatedEmployeeIds As String = ""
		' Starts with a comma so that each seen NI code key is stored as ",key,". For example,
		' after key 3 the text is ",3,", and a later check for key 13 looks for ",13," and does
		' not match.
		Dim strBFNICodesSeen As String = ","
		Dim blnAddDedFound As Boolean
		Dim lngPKAddDed As Integer
		Dim lngBankAccountNo As Integer
		Dim strNoPayUntilApril As String = ""
		Dim strErrorDescription As String
		Dim lngPKLUTitle As Integer
		Dim lngPKLUNICode As Integer
		Dim lngPKLUPayrollStatus As Integer
		Dim lngPKLUPayrollStatusLeft As Integer
		Dim lngPKLUPaymentMethod As Integer
		Dim lngPKLUPayFrequency As Integer
		Dim lngPKDepartment As Integer
		Dim lngPKLocation As Integer
		Dim lngPKDivision As Integer
		Dim lngPKLUAEOIssuingBody As Integer
		Dim lngPKEmployee As Integer
		Dim lngPKEmployeeBF As Integer
		Dim lngPKLUAEO As Integer
		Dim lngNICodeOrder As Integer
		Dim lngPKTaxCredit As Integer
		Dim lngPKTaxDistrict As Long
		Dim dblP11Tax As Double
		Dim dblLELcarriedFwd As Double
		Dim dblHolidyGPPerc As Double
		Dim dblTCStartDateZero As Double
		' Running totals across all NI rows for the summary EmployeeBFNI passed to
		' InsertPayRecord. A field left blank in the source adds nothing to its total.
		Dim dblNIGrossTot, dblNIEeTot, dblNIErTot, dblNITotTot, dblNIEeRebTot, dblNIErRebTot, dblNIEarningsTot As Double
		Dim dblLELToETTot, dblET2UELTot, dblAboveUELTot, dblUpToLELTot As Double
		Dim dblLELToPTTot, dblPTToSecTTot, dblSecTToUAPTot, dblSecTToUELTot As Double
		Dim dblLELToSecTot, dblSecTToPTTot, dblPTToUAPTot As Double

		'ensure no deleted table rows are queried, so load into temporary table first
		tmpPayrollGroup = New IXVENOR.Datasets.Standard.dstPayrollGroup.tblPayrollGroupDataTable
		' Used to look up the payroll group by name; objCompany below is used only for the
		' duplicate date-of-birth check.
		objPayrollGroup = New VALRAVAN.clsPayrollGroup
		objCompany = New VALRAVAN.clsCompany

		' From here any runtime error jumps to ProcessEmployee_Error. Records already inserted by
		' then stay in the database.
		On Error GoTo ProcessEmployee_Error

		' Heading text written to the log for this employee once the NI check has passed.
		If vblnQPayMode Then
			strErrorDescription = "Process QPay Employee"
		Else
			strErrorDescription = "Process CyneTec Employee"
		End If

		' Fills objSourceEmpNIs with this employee's NI rows. The same collection is checked
		' immediately below and is turned into EmployeeBFNI records later, but only when the
		' brought-forward file passes validation.
		PopulateSourceEmployeeBFNIs(gobjGlobalData.SourceFolder, gobjGlobalData.CurrentCompanyName, vobjSourceEmployee.StaffNo, objSourceEmpNIs, rblnAlphaNumericStaffNumber, vlngEmployeeNoDigits)

		' Each NI row is passed to CleanseNIBands before the check, so the band values tested
		' below are the cleansed ones.
		For Each objSourceEmpNI In objSourceEmpNIs.CollectionObj
			CleanseNIBands(objSourceEmpNI)

			' Rejects the whole employee when NI earnings are zero but any band holds earnings.
			' For example, NIEarnings 0 with LEL2PT 100 gives a band sum of 100 > 0, so the row is
			' logged and False is returned before anything for this employee is written.
			If (objSourceEmpNI.NIEarnings = 0) And (CDbl(objSourceEmpNI.UpToLELEarnings) + CDbl(objSourceEmpNI.LEL2PT) + CDbl(objSourceEmpNI.LEL2ST) + CDbl(objSourceEmpNI.ST2UEL) + CDbl(objSourceEmpNI.AboveUEL) > 0 Or objSourceEmpNI.UpToLELEarnings > 0 Or objSourceEmpNI.LEL2PT > 0 Or objSourceEmpNI.ST2UEL > 0 Or objSourceEmpNI.AboveUEL > 0) Then
				WriteToFile(vbNewLine & _
				   "* Employee Staff Number " & _
					vobjSourceEmployee.StaffNo & " Not Imported. " & vbNewLine & _
					"NI Earnings are zero but NI Bands are greater than zero.", False, "[" & gobjGlobalData.CurrentCompanyName & "]")
				Return False
			End If
		Next

		' The blank line and heading are written only after the NI check passes, so a rejected
		' employee gets just the rejection line.
		WriteToFile("", True)
		WriteToFile(strErrorDescription, True, "[" & Trim(vobjSourceEmployee.Surname) & ", " & vobjSourceEmployee.Forenames & "]")


		If vblnQPayMode Then
			' The employee counter and progress display advance only when vblnQPayMode is True.
			gobjGlobalData.EmployeeCount = gobjGlobalData.EmployeeCount + 1
			gfrmMainObject.DisplayProgress()
		End If

		' The title lookup has no failure branch; lngPKLUTitle keeps whatever
		' IdentifyLUTitleRecord sets.
		Call IdentifyLUTitleRecord(vobjSourceEmployee.Title, vcolLUTitles, lngPKLUTitle, Trim(vobjSourceEmployee.Surname) & ", " & vobjSourceEmployee.Forenames)

		' When no NI code matches, the log says the code was set to A; the key actually used is
		' whatever IdentifyLUNICodeRecord leaves in lngPKLUNICode.
		If Not IdentifyLUNICodeRecord(vobjSourceEmployee.NICode, vcolLUNICodes, vlngFKSection, vlngPKCompany, lngPKLUNICode) Then
			WriteToFile(vbNewLine & _
					  "* Employee " & _
					  vobjSourceEmployee.StaffNo & _
					  vobjSourceEmployee.Surname & _
					  " " & _
					  vobjSourceEmployee.Forenames & _
					  " NI Code has been set to A.", False, "[" & gobjGlobalData.CurrentCompanyName & "]")

		End If

		Call IdentifyLUPayrollStatusRecord(vobjSourceEmployee.PayrollStatus, vcolLUPayrollStatuss, lngPKLUPayrollStatus)
		' Finds the key of the status whose text is exactly "Left", for use when a leave date is
		' present. If no such status exists, lngPKLUPayrollStatusLeft stays 0.
		For Each objLUPayrollStatus In vcolLUPayrollStatuss.CollectionObj
			If objLUPayrollStatus.PayrollStatus = "Left" Then
				lngPKLUPayrollStatusLeft = objLUPayrollStatus.PKLUPayrollStatus
				Exit For
			End If
		Next

		' As with the NI code, the log names the fallback (Cash), while the key used is whatever
		' IdentifyLUPaymentMethodRecord returns in lngPKLUPaymentMethod.
		If Not IdentifyLUPaymentMethodRecord(vobjSourceEmployee.PaymentMethod, vcolLUPaymentMethods, vlngFKSection, vlngPKCompany, lngPKLUPaymentMethod) Then
			WriteToFile(vbNewLine & _
					   "* Employee " & _
						 vobjSourceEmployee.StaffNo & _
						 vobjSourceEmployee.Surname & _
						 " " & _
						 vobjSourceEmployee.Forenames & _
						 " Payment Method has been set Cash.", False, "[" & gobjGlobalData.CurrentCompanyName & "]")


		End If

		' The log names Monthly as the fallback; the key used is whatever
		' IdentifyLUPayFrequencyRecord sets in lngPKLUPayFrequency.
		If Not IdentifyLUPayFrequencyRecord(vobjSourceEmployee.PayFrequency, vcolLUPayFrequencys, vlngFKSection, vlngPKCompany, lngPKLUPayFrequency) Then
			WriteToFile(vbNewLine & _
					   "* Employee " & _
						  vobjSourceEmployee.StaffNo & _
						  vobjSourceEmployee.Surname & _
						  " " & _
						  vobjSourceEmployee.Forenames & _
						  " has Pay Frequency set to Monthly.", False, "[" & gobjGlobalData.CurrentCompanyName & "]")


		End If

		' Department, location and division are resolved by name within the company, and no
		' failure is reported.
		Call IdentifyDepartmentRecord(vobjSourceEmployee.DepartmentName, vlngPKCompany, lngPKDepartment)
		Call IdentifyLocationRecord(vobjSourceEmployee.LocationName, vlngPKCompany, lngPKLocation)
		Call IdentifyDivisionRecord(vobjSourceEmployee.DivisionName, vlngPKCompany, lngPKDivision)
		' An existing group of the same name is reused through the first returned row. Otherwise a
		' new group is inserted; if that insert fails, lngPKPayrollGroup stays 0 and
		' strErrorMessage is not logged here.
		If objPayrollGroup.GetPayrollGroupByNameForCompany(vlngPKCompany, vobjSourceEmployee.PayrollGroup, tmpPayrollGroup) Then
			lngPKPayrollGroup = tmpPayrollGroup(0).lngPKPayrollGroup
		Else
			If InsertNewPayrollGroup(vlngPKCompany, vobjSourceEmployee.PayrollGroup, intPKPayrollGroup, strErrorMessage) Then
				lngPKPayrollGroup = intPKPayrollGroup
			End If
		End If

		colLUAEOIssuingBodys = New CYRITO.clsLUAEOIssuingBodys
		' Loads the attachment-order issuing bodies and finds the "(None)" entry. The AE groups
		' and payment sources loaded next are searched later, when the main pension is built.
		Call SelectLUAEOIssuingBodyRecords(colLUAEOIssuingBodys)
		Call IdentifyLUAEOIssuingBodyRecord("(None)", colLUAEOIssuingBodys, lngPKLUAEOIssuingBody)
		Call SelectAEGroupsByCompany(colAEGroups, vlngPKCompany)
		Call SelectPaymentSources(colPaymentSources, vlngPKCompany)
		' Gets the LUVPDBName "none" key for this company, which becomes the employee's
		' FKLUVPDBName.
		gobjCYRITO.TorteTecSelectPrimaryKeyNone("LUVPDBName", vlngPKCompany, lngPKVPDBName)

		objEmployee = New CYRITO.clsEmployee
		' Date defaults are set first and company defaults second, so the explicit assignments
		' below override both. A failure to copy company defaults is only logged; the import
		' carries on.
		Call SetEmployeeDefaultDateValues(objEmployee)
		If Not gobjCYRITO.PopulateEmployeeFromCompany(objEmployee, vlngPKCompany) Then
			WriteToFile(vbNewLine & _
					 "* Employee " & _
						vobjSourceEmployee.StaffNo & _
						vobjSourceEmployee.Surname & _
						" " & _
						vobjSourceEmployee.Forenames & _
						" has not had default values set.", False, "[" & gobjGlobalData.CurrentCompanyName & "]")
		End If

		' Any field not assigned in this block keeps the value from the company defaults.
		With objEmployee
			.FKCompany = vlngPKCompany
			' -1 is a placeholder until the bank account has been inserted and its key is known.
			.FKBankAccount = -1
			.FKDivision = lngPKDivision
			.FKDepartment = lngPKDepartment
			.FKLocation = lngPKLocation
			.FKPayrollGroup = lngPKPayrollGroup
			.FKLUTitle = lngPKLUTitle
			.FKLUNICode = lngPKLUNICode
			.FKLUPayrollStatus = lngPKLUPayrollStatus
			.FKLUPaymentMethod = lngPKLUPaymentMethod
			.FKLUVPDBName = lngPKVPDBName
			.FKLUPayFrequency = lngPKLUPayFrequency
			.RecLock = False
			' QPayMode is set True in both modes. The CyneTec difference is applied only through
			' LastPayStatus near the end.
			.QPayMode = True
			.TUPE = dtm_DEFAULT_VALUE_SETTING
			.LongTermSicknessenddate = dtm_DEFAULT_VALUE_SETTING

			' Numeric staff numbers are left-padded with zeros to vlngEmployeeNoDigits. With 6
			' digits, "123" becomes "000123". A longer value keeps only its rightmost digits, so
			' "1234567" becomes "234567".
			If vobjSourceEmployee.StaffNo = "" Then
				.StaffNo = ""
			Else
				If rblnAlphaNumericStaffNumber Then
					.StaffNo = Trim(vobjSourceEmployee.StaffNo)
				Else
					.StaffNo = Right(New String("0", vlngEmployeeNoDigits) & Trim(vobjSourceEmployee.StaffNo), vlngEmployeeNoDigits)
				End If
			End If

			.CostCode = ""
			If vobjSourceEmployee.Surname = "" Then
				.Surname = ""
			Else
				.Surname = Trim(vobjSourceEmployee.Surname)
			End If

			If vobjSourceEmployee.Forenames = "" Then
				.Forenames = ""
			Else
				.Forenames = Trim(vobjSourceEmployee.Forenames)
			End If

			If vobjSourceEmployee.Salutation = "" Then
				.Salutation = ""
			Else
				.Salutation = Trim(vobjSourceEmployee.Salutation)
			End If

			If vobjSourceEmployee.Gender = "" Then
				.Gender = 0
			Else
				' Only an exact "F" gives 1. Any other value, including a lower-case "f", gives 0.
				Select Case vobjSourceEmployee.Gender
					Case "M"
						.Gender = 0
					Case "F"
						.Gender = 1
					Case Else
						.Gender = 0
				End Select
			End If

			' Unlike most text fields here, the e-mail address is stored untrimmed.
			If vobjSourceEmployee.EmailAddress = "" Then
				.EmailAddress = ""
			Else
				.EmailAddress = vobjSourceEmployee.EmailAddress
			End If

			If vobjSourceEmployee.Address1 = "" Then
				.Address1 = ""
			Else
				.Address1 = Trim(vobjSourceEmployee.Address1)
			End If

			If vobjSourceEmployee.Address2 = "" Then
				.Address2 = ""
			Else
				.Address2 = Trim(vobjSourceEmployee.Address2)
			End If

			If vobjSourceEmployee.Address3 = "" Then
				.Address3 = ""
			Else
				.Address3 = Trim(vobjSourceEmployee.Address3)
			End If

			' When the fourth address line is itself a postcode, it is moved into Postcode and
			' Address4 is left blank; in that case the source PostCode column is ignored.
			If IsPostCode(Trim(vobjSourceEmployee.Address4)) Then
				.Address4 = ""
				.Postcode = Trim(vobjSourceEmployee.Address4)
			Else
				.Address4 = Trim(vobjSourceEmployee.Address4)
				.Postcode = Trim(vobjSourceEmployee.PostCode)
			End If

			If vobjSourceEmployee.PhoneNumber = "" Then
				.PhoneNumber = ""
			Else
				.PhoneNumber = Trim(vobjSourceEmployee.PhoneNumber)
			End If

			If vobjSourceEmployee.MaritalStatus = "" Then
				.MaritalStatus = 0
			Else
				' Values 0 to 3 are kept as given; anything else becomes 0.
				Select Case vobjSourceEmployee.MaritalStatus
					Case 0
						.MaritalStatus = 0
					Case 1
						.MaritalStatus = 1
					Case 2
						.MaritalStatus = 2
					Case 3
						.MaritalStatus = 3
					Case Else
						.MaritalStatus = 0
				End Select
			End If

			' A date of birth is mandatory, so a blank one rejects the employee before any bank or
			' employee record is written.
			If vobjSourceEmployee.DOB = "" Then
				WriteToFile("* Employee Staff Number " & _
					  vobjSourceEmployee.StaffNo & _
					  " Not Imported. DOB is blank.", False, "[" & Trim(vobjSourceEmployee.Surname) & ", " & vobjSourceEmployee.Forenames & "]")
				Return False
			End If

			.DOB = vobjSourceEmployee.DOB
			' A date of birth later than the current clock time also rejects the employee.
			If .DOB > Now Then
				WriteToFile("* Employee Staff Number " & _
					  vobjSourceEmployee.StaffNo & _
					  " Not Imported. DOB of " & _
					  .DOB & _
					  " is in the future.", False, "[" & Trim(vobjSourceEmployee.Surname) & ", " & vobjSourceEmployee.Forenames & "]")
				Return False
			End If

			'Do we already have a record with the same DOB?
			If objCompany.DoesCompanyHaveDuplicateDOB(vlngPKCompany, vobjSourceEmployee.DOB) Then
				WriteToFile("DOB of " & _
							 .DOB & " already exists in this company and may be incorrect - " & .StaffNo & " " & .Surname, False, _
								   "[" & Trim(vobjSourceEmployee.Surname) & ", " & vobjSourceEmployee.Forenames & "]")
			End If

			If vobjSourceEmployee.JoinDate = "" Then
				.JoinDate = dtm_DEFAULT_VALUE_SETTING
			Else
				.JoinDate = vobjSourceEmployee.JoinDate
			End If

			' A leave date moves the status to the "Left" key found earlier, unless the resolved
			' status key is 5, which is kept.
			If vobjSourceEmployee.LeaveDate = "" Then
				.LeaveDate = dtm_DEFAULT_VALUE_SETTING
			Else
				.LeaveDate = vobjSourceEmployee.LeaveDate
				If .FKLUPayrollStatus <> 5 Then
					.FKLUPayrollStatus = lngPKLUPayrollStatusLeft
				End If
			End If

			If vobjSourceEmployee.Director = "" Then
				.Director = False
			Else
				' "YES", "Y" and "TRUE" match in any case, while "T" and "-1" must match exactly;
				' anything else gives False.
				.Director = (UCase(vobjSourceEmployee.Director) = "YES") Or _
								(UCase(vobjSourceEmployee.Director) = "Y") Or _
								(UCase(vobjSourceEmployee.Director) = "TRUE") Or _
								(vobjSourceEmployee.Director = "T") Or _
								(vobjSourceEmployee.Director = "-1")
			End If

			If vobjSourceEmployee.DirectorDate = "" Then
				.DirectorDate = dtm_DEFAULT_VALUE_SETTING
			Else
				' A director date outside the tax year from dtmTaxYearStart to dtmTaxYearEnd,
				' compared as Julian day numbers, becomes DateNotDefined.
				If CDate2Julian(vobjSourceEmployee.DirectorDate) < CDate2Julian(dtmTaxYearStart) Or CDate2Julian(vobjSourceEmployee.DirectorDate) > CDate2Julian(dtmTaxYearEnd) Then
					.DirectorDate = DateNotDefined()
				Else
					.DirectorDate = vobjSourceEmployee.DirectorDate
				End If
			End If

			' This repeats the range test on the final value, so the default date set for a blank
			' source is also replaced by DateNotDefined whenever it falls outside the tax year.
			If CDate2Julian(.DirectorDate) < CDate2Julian(dtmTaxYearStart) Or CDate2Julian(.DirectorDate) > CDate2Julian(dtmTaxYearEnd) Then
				.DirectorDate = DateNotDefined()
			End If
			.ClearDirectorBFNI = False
			.CurTaxCode = Trim(vobjSourceEmployee.CurTaxCode)

			If vobjSourceEmployee.CumulativeTaxBasis = "" Then
				.CumulativeTaxBasis = False
			Else
				' Also accepts "1", and, unlike the Director flag, "T" in any case.
				.CumulativeTaxBasis = (UCase(vobjSourceEmployee.CumulativeTaxBasis) = "YES") Or _
												 (UCase(vobjSourceEmployee.CumulativeTaxBasis) = "Y") Or _
												 (UCase(vobjSourceEmployee.CumulativeTaxBasis) = "TRUE") Or _
												 (UCase(vobjSourceEmployee.CumulativeTaxBasis) = "T") Or _
												 (vobjSourceEmployee.CumulativeTaxBasis = "-1") Or _
												 (vobjSourceEmployee.CumulativeTaxBasis = "1")
			End If

			If vobjSourceEmployee.CalculationType = "" Then
				.CalculationType = 0
			Else
				' Only "1" gives calculation type 1; blank or any other text gives 0.
				Select Case vobjSourceEmployee.CalculationType
					Case "0"
						.CalculationType = 0
					Case "1"
						.CalculationType = 1
					Case Else
						.CalculationType = 0
				End Select
			End If

			If vobjSourceEmployee.NINumber = "" Then
				.NINumber = ""
			Else
				.NINumber = Trim(vobjSourceEmployee.NINumber)
			End If

			.NIHoliday = False
			.NICodeChanged = False
			.ProRataFirstPayment = False
			.ProRataCalculationType = 0
			.ProRataDaysWorked = 0

			' A blank pay rate keeps the company default.
			If vobjSourceEmployee.PayRate <> "" Then .PayRate = vobjSourceEmployee.PayRate

			' This block can only switch Salaried on. When the source is not a true value, the
			' company default stays in place.
			If UCase(vobjSourceEmployee.Salaried) = "YES" Or _
				 vobjSourceEmployee.Salaried = "Y" Or _
				 UCase(vobjSourceEmployee.Salaried) = "TRUE" Or _
				 vobjSourceEmployee.Salaried = "T" Or _
				 vobjSourceEmployee.Salaried = "-1" Then
				.Salaried = True
			End If

			' The default date is used when the source is blank, or when the employee's current
			' PayDate converts to the text "00:00:00".
			If vobjSourceEmployee.PayDate = "" Or CStr(.PayDate) = "00:00:00" Then
				.PayDate = dtm_DEFAULT_VALUE_SETTING
			Else
				.PayDate = vobjSourceEmployee.PayDate
			End If

			If vobjSourceEmployee.StdHours <> "" Then .StdHours = vobjSourceEmployee.StdHours
			.PayOvertime = False

			.StudentLoan = False
			' A blank period becomes -1. The same value is copied to the three period fields
			' below, and a brought-forward TaxWM later overwrites them.
			If vobjSourceEmployee.CurTaxPeriodWM = "" Then
				.CurTaxPeriodWM = -1
			Else
				.CurTaxPeriodWM = CInt(vobjSourceEmployee.CurTaxPeriodWM)
			End If

			.CurTaxAtWM = .CurTaxPeriodWM
			.LastPayWM = .CurTaxPeriodWM
			.LastTaxWM = .CurTaxPeriodWM
			' Brought-forward data may change this: a TaxWM of 0 gives 0, and CyneTec mode gives -1
			' at the end.
			.LastPayStatus = 3
			.SSPAllowed = True
			.SSPStartDate = dtm_DEFAULT_VALUE_SETTING
			.SSPQualifyingDays = 62

			' Like Salaried, this can only set HolidayHours to True. Here every text form except
			' "-1" is compared in upper case.
			If UCase(vobjSourceEmployee.HolidayHours) = "YES" Or _
				 UCase(vobjSourceEmployee.HolidayHours) = "Y" Or _
				 UCase(vobjSourceEmployee.HolidayHours) = "TRUE" Or _
				 UCase(vobjSourceEmployee.HolidayHours) = "T" Or _
				 vobjSourceEmployee.HolidayHours = "-1" Then
				.HolidayHours = True
			End If

			' Non-numeric allowance text is ignored, leaving the company default.
			If IsNumeric(vobjSourceEmployee.HolsAllowance) Then .HolsAllowance = vobjSourceEmployee.HolsAllowance

			If vobjSourceEmployee.HolsTaken = "" Then
				.HolsTaken = 0
			Else
				.HolsTaken = vobjSourceEmployee.HolsTaken
			End If

			' These holiday values are replaced in the final update when a brought-forward row was
			' read.
			.HolidayGPPer = vobjSourceEmployee.HolidayGPPer
			.CFHolidayCreditsAccrued = vobjSourceEmployee.CFHolidayCreditsAccrued
			.PensWks = False

			' Blank or whitespace-only P45 amounts become 0. These values drive the P45 validation
			' further down.
			If Trim(vobjSourceEmployee.P45GP) = "" Then
				.P45GP = 0
			Else
				.P45GP = vobjSourceEmployee.P45GP
			End If

			If Trim(vobjSourceEmployee.P45Tax) = "" Then
				.P45Tax = 0
			Else
				.P45Tax = vobjSourceEmployee.P45Tax
			End If

			.IRPRNumber = vobjSourceEmployee.IRPRNumber
			.Paid = True
			.IR35 = False
			.Notes = ""
			.Locked = False
			.LockedDate = dtm_DEFAULT_VALUE_SETTING
			.LockedBy = ""
			.CreationDate = Now
			.ModificationDate = dtm_DEFAULT_VALUE_SETTING
			.StartPayWM = -1

			' Salary is stored only for salaried employees with a non-blank salary; everyone else
			' gets 0. Salaried may come from the company default here as well as from the source.
			If Trim(vobjSourceEmployee.Salary) = "" Or .Salaried = False Then
				.Salary = 0
			Else
				.Salary = vobjSourceEmployee.Salary
			End If

			' An employee without a source IRPRNumber is given an 8-character string from
			' GenerateRandomString. Otherwise the source value is stored trimmed.
			If .IRPRNumber = "" Then
				.IRPRNumber = GenerateRandomString(8, True)
			Else
				.IRPRNumber = Trim(vobjSourceEmployee.IRPRNumber)
			End If

			.NoWeeksSSP = -1
			.LastPIWDate = dtm_DEFAULT_VALUE_SETTING
			.HolCreditsChanged = False
			' HolDaysChanged follows whether any holiday has already been taken.
			If objEmployee.HolsTaken > 0 Then
				.HolDaysChanged = True
			Else
				.HolDaysChanged = False
			End If

			.PaymentType = vobjSourceEmployee.PaymentType

			' Each of the five user-defined flags is set only when the source company defines the
			' matching label; otherwise the flag keeps its company default. "YES" and "TRUE" match
			' in any case, while "Y", "T" and "-1" must match exactly.
			If vobjSourceCompany.UserDefinedLabel1 <> "" Then
				If vobjSourceEmployee.UserDefinedFlag1 = "" Then
					.UserDefinedFlag1 = False
				Else
					.UserDefinedFlag1 = (UCase(vobjSourceEmployee.UserDefinedFlag1) = "YES") Or _
                          (vobjSourceEmployee.UserDefinedFlag1 = "Y") Or _
                          (UCase(vobjSourceEmployee.UserDefinedFlag1) = "TRUE") Or _
                          (vobjSourceEmployee.UserDefinedFlag1 = "T") Or _
                          (vobjSourceEmployee.UserDefinedFlag1 = "-1")
				End If
			End If

			If vobjSourceCompany.UserDefinedLabel2 <> "" Then
				If vobjSourceEmployee.UserDefinedFlag2 = "" Then
					.UserDefinedFlag2 = False
				Else
					.UserDefinedFlag2 = (UCase(vobjSourceEmployee.UserDefinedFlag2) = "YES") Or _
								  (vobjSourceEmployee.UserDefinedFlag2 = "Y") Or _
								  (UCase(vobjSourceEmployee.UserDefinedFlag2) = "TRUE") Or _
								  (vobjSourceEmployee.UserDefinedFlag2 = "T") Or _
								  (vobjSourceEmployee.UserDefinedFlag2 = "-1")
				End If
			End If

			If vobjSourceCompany.UserDefinedLabel3 <> "" Then
				If vobjSourceEmployee.UserDefinedFlag3 = "" Then
					.UserDefinedFlag3 = False
				Else
					.UserDefinedFlag3 = (UCase(vobjSourceEmployee.UserDefinedFlag3) = "YES") Or _
								  (vobjSourceEmployee.UserDefinedFlag3 = "Y") Or _
								  (UCase(vobjSourceEmployee.UserDefinedFlag3) = "TRUE") Or _
								  (vobjSourceEmployee.UserDefinedFlag3 = "T") Or _
								  (vobjSourceEmployee.UserDefinedFlag3 = "-1")
				End If
			End If

			If vobjSourceCompany.UserDefinedLabel4 <> "" Then
				If vobjSourceEmployee.UserDefinedFlag4 = "" Then
					.UserDefinedFlag4 = False
				Else
					.UserDefinedFlag4 = (UCase(vobjSourceEmployee.UserDefinedFlag4) = "YES") Or _
								  (vobjSourceEmployee.UserDefinedFlag4 = "Y") Or _
								  (UCase(vobjSourceEmployee.UserDefinedFlag4) = "TRUE") Or _
								  (vobjSourceEmployee.UserDefinedFlag4 = "T") Or _
								  (vobjSourceEmployee.UserDefinedFlag4 = "-1")
				End If
			End If

			If vobjSourceCompany.UserDefinedLabel5 <> "" Then
				If vobjSourceEmployee.UserDefinedFlag5 = "" Then
					.UserDefinedFlag5 = False
				Else
					.UserDefinedFlag5 = (UCase(vobjSourceEmployee.UserDefinedFlag5) = "YES") Or _
								  (vobjSourceEmployee.UserDefinedFlag5 = "Y") Or _
								  (UCase(vobjSourceEmployee.UserDefinedFlag5) = "TRUE") Or _
								  (vobjSourceEmployee.UserDefinedFlag5 = "T") Or _
								  (vobjSourceEmployee.UserDefinedFlag5 = "-1")
				End If
			End If

			.NewTaxCode = Trim(vobjSourceEmployee.NewTaxCode)

			' Follows the same true-value rules as CumulativeTaxBasis, including "1".
			If vobjSourceEmployee.NewTaxCodeTaxBasis = "" Then
				.NewTaxCodeTaxBasis = False
			Else
				.NewTaxCodeTaxBasis = (UCase(vobjSourceEmployee.NewTaxCodeTaxBasis) = "YES") Or _
														(UCase(vobjSourceEmployee.NewTaxCodeTaxBasis) = "Y") Or _
														(UCase(vobjSourceEmployee.NewTaxCodeTaxBasis) = "TRUE") Or _
														(UCase(vobjSourceEmployee.NewTaxCodeTaxBasis) = "T") Or _
														(vobjSourceEmployee.NewTaxCodeTaxBasis = "-1") Or _
														(vobjSourceEmployee.NewTaxCodeTaxBasis = "1")
			End If

			If vobjSourceEmployee.NewTaxCodeEffectiveDate = "" Then
				.NewTaxCodeEffectiveDate = dtm_DEFAULT_VALUE_SETTING
			Else
				.NewTaxCodeEffectiveDate = vobjSourceEmployee.NewTaxCodeEffectiveDate
			End If

			If vobjSourceEmployee.SLoanStopDate = "" Then
				.SLoanStopDate = dtm_DEFAULT_VALUE_SETTING
			Else
				.SLoanStopDate = vobjSourceEmployee.SLoanStopDate
			End If

			If vobjSourceEmployee.EmailPassword = "" Then
				.EmailPassword = ""
			Else
				.EmailPassword = vobjSourceEmployee.EmailPassword
			End If

			' Only the exact upper-case text "YES" enables the student loan. This value is also
			' copied to the P46 declaration.
			If vobjSourceEmployee.SLoan = "YES" Then
				.StudentLoan = True
			Else
				.StudentLoan = False
			End If

			' As with the student loan, only the exact text "YES" marks a subcontractor.
			If vobjSourceEmployee.Subcontractor = "YES" Then
				.Subcontractor = True
			Else
				.Subcontractor = False
			End If
			.BusinessType = vobjSourceEmployee.BusinessType

			' The "0" format writes a numeric UTR as a whole number with no separators; a blank
			' UTR keeps the default.
			If vobjSourceEmployee.SubConUTR <> "" Then .SubContractorUTR = VB6.Format(vobjSourceEmployee.SubConUTR, "0")

			.SubcontractorVerificationNumber = vobjSourceEmployee.VerificationNo
			.CompanyRegistrationNumber = vobjSourceEmployee.CoRegNo

			If vobjSourceEmployee.VerificationNo <> "" Then
				.SubcontractorVerificationNumber = vobjSourceEmployee.VerificationNo
			End If

			.TradingName = vobjSourceEmployee.TradingName

			If vobjSourceEmployee.PartnershipUTR <> "" Then
				.PartnershipUTR = VB6.Format(vobjSourceEmployee.PartnershipUTR, "0")
			End If

			.PartnershipName = vobjSourceEmployee.PartnershipName
			.PassportNo = vobjSourceEmployee.PassportNo
			.ForeignCountry = vobjSourceEmployee.ForeignCountry

			.IrregularPayment = vobjSourceEmployee.IrregularPayment

			' A null or empty NormalHoursWorked keeps the default.
			If (Not vobjSourceEmployee.NormalHoursWorked Is Nothing) AndAlso vobjSourceEmployee.NormalHoursWorked.Length > 0 Then
				.NormalHoursWorked = vobjSourceEmployee.NormalHoursWorked
			End If


			.WorkerPostponeDate = dtm_DEFAULT_VALUE_SETTING
			.JobholderOptOut = dtm_DEFAULT_VALUE_SETTING
			.ContractualEnrolment = dtm_DEFAULT_VALUE_SETTING
			.EmpPostponementEndDate = dtm_DEFAULT_VALUE_SETTING
			.OptInEnrolment = dtm_DEFAULT_VALUE_SETTING


			' These source values replace the defaults assigned just above.
			.OptInEnrolment = vobjSourceEmployee.OptInEnrolment
			.JobholderOptOut = vobjSourceEmployee.JobholderOptOut
			.ContractualEnrolment = vobjSourceEmployee.ContractualEnrolment
			.OptoutRef = vobjSourceEmployee.OptoutRef
			.WorkerPostponeDate = vobjSourceEmployee.WorkerPostponeDate
			.EJPostponementDate = vobjSourceEmployee.EJPostponementDate
			.ExludedFromAE = vobjSourceEmployee.ExludedFromAE
			.AECategory = vobjSourceEmployee.AECategory
			.ActiveAEPension = vobjSourceEmployee.ActiveAEPension
			.AlreadyInQualifyingScheme = vobjSourceEmployee.AlreadyInQualifyingScheme
			.DateEmpLastOptedOut = vobjSourceEmployee.DateEmpLastOptedOut
			.enmStudentLoanPlanType = vobjSourceEmployee.StudentLoanPlanType

			.NoPostponement = vobjSourceEmployee.NoPostponement
			.BFAlreadyPayingIntoAEScheme = vobjSourceEmployee.BFAlreadyPayingintoAEScheme
			.EmpPostponementEndDate = vobjSourceEmployee.EmpPostponementEndDate
			.DateEmpLastOptedOut = vobjSourceEmployee.DateEmpLastOptedOut
			.DateEmpCeasedContribs = vobjSourceEmployee.DateEmpCeasedContribs
			.ApplyDirectorNIRules = vobjSourceEmployee.ApplyDirectorNIRules
			.OldPayrollIDUnknown = vobjSourceEmployee.OldPayrollIDUnknown
			.TaxableBenefitsYTD = vobjSourceEmployee.TaxableBenefitsYTD

			' P45 data is checked only when a P45 tax amount is present. In that case the tax
			' code, Weekly and LastPayPeriod must not be null, and the next check also requires a
			' non-zero period and a non-empty tax code; failing either check rejects the employee
			' before the bank records are written.
			If .P45Tax > 0 Then
				If vobjSourceEmployee.TaxCode Is Nothing Or IsDBNull(vobjSourceEmployee.Weekly) Or IsDBNull(vobjSourceEmployee.LastPayPeriod) Then
					WriteToFile(vbNewLine & _
							"* Employee " & _
							  vobjSourceEmployee.StaffNo & _
							  vobjSourceEmployee.Surname & _
							  " " & _
							  vobjSourceEmployee.Forenames & _
							  " has invalid data for previous employment" & vbNewLine & _
							  "Please ensure that if P45 GP is entered you also enter Last pay period, Tax code and Weekly.", False, "[" & gobjGlobalData.CurrentCompanyName & "]")

					Return False
				End If

				' This check is reached only after TaxCode is known to be non-null, so reading its
				' Length cannot meet a null reference.
				If vobjSourceEmployee.LastPayPeriod = 0 Or vobjSourceEmployee.TaxCode.Length = 0 Then
					WriteToFile(vbNewLine & _
					"* Employee " & _
					  vobjSourceEmployee.StaffNo & _
					  vobjSourceEmployee.Surname & _
					  " " & _
					  vobjSourceEmployee.Forenames & _
					  " has invalid data for previous employment" & vbNewLine & _
					  "Please ensure that if P45 GP is entered you also enter Last pay period, Tax code and Weekly.", False, "[" & gobjGlobalData.CurrentCompanyName & "]")
					Return False
				End If
			End If
		End With

		objLUBank = New CYRITO.clsLUBank

		With objLUBank
			' Hyphens are removed first, so "12-34-56" becomes "123456". A sort code containing
			' "/" is replaced by "000000" on both the source object and the bank record, and a
			' message asks for it to be corrected by hand.
			vobjSourceEmployee.BankSortCode = Replace(vobjSourceEmployee.BankSortCode, "-", "")
			If InStr(1, vobjSourceEmployee.BankSortCode, "/") > 0 Then
				WriteToFile("* The Bank Sort Code for " & objEmployee.Surname & ", " & _
							objEmployee.Forenames & " is invalid. It has temporarily been been set to 00-00-00 and will be need to be manually corrected.", False)
				vobjSourceEmployee.BankSortCode = "000000"
				.BankSortCode = vobjSourceEmployee.BankSortCode
			Else
				' Left-pads with zeros to six characters, so "1234" becomes "001234"; longer input
				' keeps its rightmost six characters.
				.BankSortCode = Right("000000" & vobjSourceEmployee.BankSortCode, 6)
			End If

			.BankName = vobjSourceEmployee.BankName
			' The branch name is cut to its first 30 characters.
			.BankBranch = Left(vobjSourceEmployee.BankBranch, 30)
			.Modifiable = True
		End With

		' The bank must be inserted first, because its key becomes the account's FKLUBank.
		Call InsertLUBankRecord(objLUBank)

		objBankAccount = New CYRITO.clsBankAccount

		With objBankAccount
			.FKLUBank = objLUBank.PKLUBank
			' Pads the account number to eight characters in the same way, so "123456" becomes
			' "00123456".
			.BankAccountNo = Right("00000000" & vobjSourceEmployee.BankAccountNo, 8)
			.BankAccountName = Trim(vobjSourceEmployee.BankAccountName)
			.BSocRollNo = Trim(vobjSourceEmployee.BSocRollNo)
			.BOBSAutopayNo = Trim(vobjSourceEmployee.BOBSAutopayNo)
		End With

		Call InsertBankAccountRecord(objBankAccount)

		' Replaces the -1 placeholder with the new account key before the employee is inserted.
		' The employee insert then supplies PKEmployee, which every later record uses.
		objEmployee.FKBankAccount = objBankAccount.PKBankAccount
		Call InsertEmployeeRecord(objEmployee)
		lngPKEmployee = objEmployee.PKEmployee
		' Writes the auto-enrolment history from the source employee, using the employee key and
		' pay frequency just stored.
		Call InsertAEHistoryfromEmployee(lngPKEmployee, objEmployee.FKLUPayFrequency, vlngPKCompany, vobjSourceEmployee, blnEEIsOptingOut)

		' Cleared before the two auto-enrolment checks so that only their messages are logged.
		' Problems found here are reported but do not stop the import.
		strErrorMessage = ""
		Call CheckandUpdateBFAEDateFields(objEmployee, strErrorMessage)
		Call ValidateAEFields(objEmployee, strErrorMessage)

		If strErrorMessage <> "" Then
			WriteToFile(vbNewLine & "* Staff Number " & vobjSourceEmployee.StaffNo & " - " & strErrorMessage, False, "[" & gobjGlobalData.CurrentCompanyName & "]")
		End If

		' A previous-employment record needs a non-empty P45 gross pay above zero, a non-null tax
		' code, a positive last pay period and a non-empty tax code. If any of these is missing,
		' the record is silently skipped. Note that the earlier rejection check is keyed on P45Tax
		' rather than P45GP.
		If vobjSourceEmployee.P45GP.Length > 0 Then
			If vobjSourceEmployee.P45GP > 0 Then
				If Not vobjSourceEmployee.TaxCode Is Nothing Then
					If vobjSourceEmployee.LastPayPeriod > 0 And vobjSourceEmployee.TaxCode.Length > 0 Then
						'we have all the required values we need
						objPreviousEmployment = New CYRITO.clsPreviousEmployment
						With objPreviousEmployment
							' Loads the tax districts and resolves the source district to a key,
							' which becomes the previous employment's FKTaxDistrict.
							Call SelectTaxDistrictRecords(colTaxDistricts)
							Call IdentifyTaxDistrictRecord(vobjSourceEmployee.TaxDistrict, colTaxDistricts, lngPKTaxDistrict, strPreviousEmploymentTaxDistrict)
							.FKTaxDistrict = lngPKTaxDistrict
							.FKEmployee = lngPKEmployee
							If vobjSourceEmployee.PrevEmpCumulativeTaxBasis = True Then
								.CumulativeTaxBasis = True
							Else
								.CumulativeTaxBasis = False
							End If

							' A DateLeft that is not a valid date falls back to the default date
							' rather than causing a rejection.
							If IsDate(vobjSourceEmployee.DateLeft) Then
								.DateLeft = vobjSourceEmployee.DateLeft
							Else
								.DateLeft = dtm_DEFAULT_VALUE_SETTING
							End If

							If vobjSourceEmployee.NoPayUntilApril = True Then
								.NoPayUntilApril = True
							Else
								.NoPayUntilApril = False
							End If

							' strNoPayUntilApril carries "Weekly" or "Monthly" to P45Check,
							' following the Weekly flag.
							If vobjSourceEmployee.Weekly = True Then
								.Weekly = True
								strNoPayUntilApril = "Weekly"
							Else
								.Weekly = False
								strNoPayUntilApril = "Monthly"
							End If
							.P45GP = vobjSourceEmployee.P45GP
							.P45Tax = vobjSourceEmployee.P45Tax
							If vobjSourceEmployee.PrevEmpSloan = True Then
								.StudentLoan = True
							Else
								.StudentLoan = False
							End If

							.TaxCode = vobjSourceEmployee.TaxCode
							.TaxRef = vobjSourceEmployee.TaxRef
							.LastPayPeriod = vobjSourceEmployee.LastPayPeriod
							' P45Check works out dblP11Tax from the tax code, frequency, P45 gross
							' pay and last pay period. Pre-budget rates are used when
							' vblnP45CheckUsePreBudgetTaxRates is set.
							Call P45Check(dblP11Tax, vblnP45CheckUsePreBudgetTaxRates, _
								 .TaxCode, _
								 strNoPayUntilApril, _
								 .P45GP, _
								 .LastPayPeriod, _
								 gobjGlobalData.CurrentCompanyPK)
							' P11Tax is stored only when the computed tax differs from the P45
							' tax; otherwise the field keeps its default.
							If dblP11Tax <> .P45Tax Then
								.P11Tax = dblP11Tax
							End If
						End With
						blnSuccess = gobjCYRITO.TorteTecInsertEntity("PreviousEmployment", objPreviousEmployment)
					End If
				End If
			End If
		End If

		' Options A, B and C each set exactly one of the three declaration flags. Any other
		' option, including blank, creates no P46 record.
		If vobjSourceEmployee.P46Option = "A" Or vobjSourceEmployee.P46Option = "B" Or _
			  vobjSourceEmployee.P46Option = "C" Then
			objP46Declaration = New CYRITO.clsP46Declaration
			If vobjSourceEmployee.P46Option = "A" Then
				objP46Declaration.Declaration1 = True
				objP46Declaration.Declaration2 = False
				objP46Declaration.Declaration3 = False
			ElseIf vobjSourceEmployee.P46Option = "B" Then
				objP46Declaration.Declaration1 = False
				objP46Declaration.Declaration2 = True
				objP46Declaration.Declaration3 = False
			ElseIf vobjSourceEmployee.P46Option = "C" Then
				objP46Declaration.Declaration1 = False
				objP46Declaration.Declaration2 = False
				objP46Declaration.Declaration3 = True
			End If
			objP46Declaration.FKEmployee = lngPKEmployee
			objP46Declaration.SLoan = objEmployee.StudentLoan
			blnSuccess = gobjCYRITO.TorteTecInsertEntity("P46Declaration", objP46Declaration)
		End If

		' Every imported employee gets one pay history row that copies the calculation type,
		' frequency, rate, salary and hours just stored.
		objPayHistory = New CYRITO.clsPayHistory

		With objPayHistory
			.CalculationType = objEmployee.CalculationType
			.FKEmployee = lngPKEmployee
			.FKPayFrequency = objEmployee.FKLUPayFrequency

			.PayRate = objEmployee.PayRate
			.Salaried = objEmployee.Salaried
			.Salary = objEmployee.Salary
			' StartDate comes from the source pay date, then the join date, and otherwise lies 90
			' days before the pay date of LastPayWM. For example, if GetPayDate returns 30 June,
			' the start date is 1 April.
			If Len(vobjSourceEmployee.PayDate) > 0 Then
				.StartDate = CDate(vobjSourceEmployee.PayDate)
			Else
				If Len(vobjSourceEmployee.JoinDate) > 0 Then
					.StartDate = CDate(vobjSourceEmployee.JoinDate)
				Else
					.StartDate = DateAdd(DateInterval.Day, -90, GetPayDate(objEmployee.LastPayWM))
				End If
			End If
			.StdHours = objEmployee.StdHours
		End With

		blnSuccess = gobjCYRITO.TorteTecInsertEntity("PayHistory", objPayHistory)
		' The caller receives the employee key from this point on, even if a later step fails or
		' returns early.
		rlngPKEeeInserted = lngPKEmployee

		' Each brought-forward, NI, pension, addition/deduction and attachment-order step below
		' reads per-employee CSV files from this company folder.
		strSourceFolder = gobjGlobalData.SourceFolder & mstrCompanyName
		' If the brought-forward file is missing, a warning is logged once, guarded by
		' mblnBFFileWarning. A missing column or a column count other than 21 is logged every
		' time. In all of these cases the brought-forward and NI records are not created.
		If Not ValidInputFileFormat(strSourceFolder, "EMPLOYEEBF.CSV", _
			blnInputFileExists, strMissingColumnName, lngMissingColumnPosition) Then
			If blnInputFileExists = False Then
				If mblnBFFileWarning = False Then
					WriteToFile("* " & strSourceFolder & "\EmployeeBF.csv does not exist", False)
					mblnBFFileWarning = True
				End If
			Else
				If strMissingColumnName <> "" Then
					WriteToFile("* " & strMissingColumnName & " field does not exist within " & strSourceFolder & "\EmployeeBF.csv", False)
				Else
					If lngMissingColumnPosition <> 0 Then
						WriteToFile(vbNewLine & _
						 "* " & strSourceFolder & "\EmployeeBF.csv contains the wrong number of fields." & vbNewLine & "It should contain " & 21 & " but currently contains " & lngMissingColumnPosition, False)
					End If
				End If
			End If

		Else
			' Only the first brought-forward row for the staff number is used.
			Call PopulateSourceEmployeeBFs(gobjGlobalData.SourceFolder, gobjGlobalData.CurrentCompanyName, vobjSourceEmployee.StaffNo, objSourceEmpBFs, rblnAlphaNumericStaffNumber, vlngEmployeeNoDigits)

			If objSourceEmpBFs.Count > 0 Then
				objSourceEmpBF = objSourceEmpBFs.Item(1)

				objEmployeeBF = New CYRITO.clsEmployeeBF
				dblLELcarriedFwd = 0
				With objEmployeeBF
					.FKEmployee = lngPKEmployee
					' A blank TaxWM gives -1 and leaves the employee's periods unchanged. A value
					' is copied to the employee's last-pay, last-tax and current periods, and the
					' employee is updated at once so the stored record matches.
					If objSourceEmpBF.TaxWM = "" Then
						.TaxWM = -1
					Else
						.TaxWM = objSourceEmpBF.TaxWM
						objEmployee.LastPayWM = objEmployeeBF.TaxWM
						objEmployee.LastTaxWM = objEmployeeBF.TaxWM
						objEmployee.CurTaxPeriodWM = objEmployeeBF.TaxWM
						' A TaxWM of 0 sets LastPayStatus to 0, and any other value sets it to 3.
						' When vblnQPayMode is False, the final step overrides this.
						If objEmployeeBF.TaxWM = 0 Then
							objEmployee.LastPayStatus = 0
						Else
							objEmployee.LastPayStatus = 3
						End If
						blnSuccess = gobjCYRITO.TorteTecUpdateEntity("Employee", objEmployee)
					End If

					' Each blank amount becomes 0. Non-blank text is converted on assignment, so
					' text that is not a number ends in the error handler.
					If objSourceEmpBF.GP = "" Then
						.GP = 0
					Else
						.GP = objSourceEmpBF.GP
					End If

					If objSourceEmpBF.TaxGrs = "" Then
						.TaxGrs = 0
					Else
						.TaxGrs = objSourceEmpBF.TaxGrs
					End If

					If objSourceEmpBF.Tax = "" Then
						.Tax = 0
					Else
						.Tax = objSourceEmpBF.Tax
					End If

					If objSourceEmpBF.NetPay = "" Then
						.NetPay = 0
					Else
						.NetPay = objSourceEmpBF.NetPay
					End If

					If objSourceEmpBF.Round = "" Then
						.Round = 0
					Else
						.Round = objSourceEmpBF.Round
					End If

					If objSourceEmpBF.SSP = "" Then
						.SSP = 0
					Else
						.SSP = objSourceEmpBF.SSP
					End If

					If objSourceEmpBF.SMP = "" Then
						.SMP = 0
					Else
						.SMP = objSourceEmpBF.SMP
					End If

					If objSourceEmpBF.SMPReclaim = "" Then
						.SMPReclaim = 0
					Else: .SMPReclaim = objSourceEmpBF.SMPReclaim
					End If

					If objSourceEmpBF.SAP = "" Then
						.SAP = 0
					Else
						.SAP = objSourceEmpBF.SAP
					End If

					If objSourceEmpBF.SAPReclaim = "" Then
						.SAPReclaim = 0
					Else
						.SAPReclaim = objSourceEmpBF.SAPReclaim
					End If

					If objSourceEmpBF.OSPP = "" Then
						.OSPP = 0
					Else: .OSPP = objSourceEmpBF.OSPP
					End If

					If objSourceEmpBF.OSPPReclaim = "" Then
						.OSPPReclaim = 0
					Else
						.OSPPReclaim = objSourceEmpBF.OSPPReclaim
					End If

					If objSourceEmpBF.ASPP = "" Then
						.ASPP = 0
					Else
						.ASPP = objSourceEmpBF.ASPP
					End If

					If objSourceEmpBF.ASPPReclaim = "" Then
						.ASPPReclaim = 0
					Else
						.ASPPReclaim = objSourceEmpBF.ASPPReclaim
					End If

					If objSourceEmpBF.SHPP = "" Then
						.ShPP = 0
					Else
						.ShPP = objSourceEmpBF.SHPP
					End If

					If objSourceEmpBF.SHPPReclaim = "" Then
						.ShPPReclaim = 0
					Else
						.ShPPReclaim = objSourceEmpBF.SHPPReclaim
					End If

					If objSourceEmpBF.SLoan = "" Then
						.SLoan = 0
					Else
						.SLoan = objSourceEmpBF.SLoan
					End If

					If objSourceEmpBF.WFTC = "" Then
						.WFTC = 0
					Else
						.WFTC = objSourceEmpBF.WFTC
					End If

					If objSourceEmpBF.HolidayCreditsAccrued = "" Then
						.HolidayAccrued = 0
					Else
						.HolidayAccrued = objSourceEmpBF.HolidayCreditsAccrued
					End If
					' Kept aside for the final employee update.
					dblAEGPBFAccrued = .HolidayAccrued

					If objSourceEmpBF.HolidayCreditsTaken = "" Then
						.HolidayCredits = 0
					Else
						.HolidayCredits = objSourceEmpBF.HolidayCreditsTaken
					End If
					dblAEGPTakenBF = .HolidayCredits

					' The GP percentage lives only in dblHolidyGPPerc; it is never stored on the
					' brought-forward record.
					If objSourceEmpBF.HolidayCreditsGPPerc = "" Then
						dblHolidyGPPerc = 0
					Else
						dblHolidyGPPerc = objSourceEmpBF.HolidayCreditsGPPerc
					End If

					' With TaxWM 0, no brought-forward record is inserted and the employee key is
					' listed in strUpdatedEmployeeIds. This suppresses the per-code NI inserts and
					' the pay record below. Any other TaxWM, including -1 from a blank source,
					' inserts the record and marks brought-forward data as present.
					If .TaxWM = 0 Then
						strUpdatedEmployeeIds = strUpdatedEmployeeIds & objEmployeeBF.FKEmployee & ","
					Else
						Call InsertEmployeeBFRecord(objEmployeeBF)
						lngPKEmployeeBF = objEmployeeBF.PKEmployeeBF
						blnBFNIExists = True
					End If
				End With

			Else
				' A staff number with no brought-forward row stops the import here. Pensions,
				' additions/deductions and attachment orders are skipped, but the employee and pay
				' history remain. The value returned is the pay history insert result.
				WriteToFile(vbNewLine & "* Staff Number " & vobjSourceEmployee.StaffNo & " is missing in the file employeebf.csv" & vbNewLine & _
						 "Please ensure all staff numbers are padded with the correct amount of leading zeroes where necessary", False, "[" & gobjGlobalData.CurrentCompanyName & "]")
				Return blnSuccess
			End If
			' Collects the inserted NI rows so they can be passed to InsertPayRecord with the
			' totals row.
			colBFNIs = New CYRITO.clsEmployeeBFNIs
			For Each objSourceEmpNI In objSourceEmpNIs.CollectionObj
				objEmployeeBFNI = New CYRITO.clsEmployeeBFNI

				' The NI code lookup table is reloaded for every NI row before the row's code is
				' resolved.
				colLUNICodes = New CYRITO.clsLUNICodes
				blnSuccess = gobjCYRITO.TorteTecSelectEntities("LUNICode", _
						 CYRITO.clsQTACBL.TorteTecFieldSelectionEnum.qgFieldsKey, _
						 colLUNICodes)

				If Not IdentifyLUNICodeRecord(objSourceEmpNI.NICode, colLUNICodes, vlngFKSection, vlngPKCompany, lngPKLUNICode) Then
					WriteToFile(vbNewLine & _
					  "* Employee " & _
					  vobjSourceEmployee.StaffNo & _
					  vobjSourceEmployee.Surname & _
					  " " & _
					  vobjSourceEmployee.Forenames & _
					  " NI Code has been set to A.", False, "[" & gobjGlobalData.CurrentCompanyName & "]")
				End If

				With objEmployeeBFNI
					' A second NI row resolving to the same code key ends the import for this
					' employee. At that point blnSuccess holds the result of the NI code select,
					' and any NI rows already inserted remain.
					If strBFNICodesSeen.Contains("," & lngPKLUNICode & ",") Then
						WriteToFile(vbNewLine & "* Employee " & _
						 vobjSourceEmployee.StaffNo & _
						 " has multiple BFNI records on the same NI Code." & vbNewLine & _
						 "Please ensure all staff numbers are padded with the correct amount of leading zeroes where necessary", False, "[" & gobjGlobalData.CurrentCompanyName & "]")
						Return blnSuccess
					End If
					strBFNICodesSeen = strBFNICodesSeen & lngPKLUNICode & ","
					.FKEmployee = lngPKEmployee
					.FKLUNICode = lngPKLUNICode

					' Each non-blank NI amount is stored and added to its running total; a blank
					' amount is stored as 0 and adds nothing.
					If objSourceEmpNI.NIGross = "" Then
						.NIGross = 0
					Else
						.NIGross = objSourceEmpNI.NIGross
						dblNIGrossTot = dblNIGrossTot + .NIGross
					End If

					If objSourceEmpNI.NIEe = "" Then
						.NIEe = 0
					Else
						.NIEe = objSourceEmpNI.NIEe
						dblNIEeTot = dblNIEeTot + .NIEe
					End If

					If objSourceEmpNI.NIEr = "" Then
						.NIEr = 0
					Else
						.NIEr = objSourceEmpNI.NIEr
						dblNIErTot = dblNIErTot + .NIEr
					End If

					If objSourceEmpNI.NITotal = "" Then
						.NITotal = 0
					Else
						.NITotal = objSourceEmpNI.NITotal
						dblNITotTot = dblNITotTot + .NITotal
					End If

					If objSourceEmpNI.NIEeRebate = "" Then
						.NIEeRebate = 0
					Else
						.NIEeRebate = objSourceEmpNI.NIEeRebate
						dblNIEeRebTot = dblNIEeRebTot + .NIEeRebate
					End If

					If objSourceEmpNI.NIErRebate = "" Then
						.NIErRebate = 0
					Else
						.NIErRebate = objSourceEmpNI.NIErRebate
						dblNIErRebTot = dblNIErRebTot + .NIErRebate
					End If

					If objSourceEmpNI.NIEarnings = "" Then
						.NIEarnings = 0
					Else
						.NIEarnings = objSourceEmpNI.NIEarnings
						dblNIEarningsTot = dblNIEarningsTot + .NIEarnings
					End If
					' These legacy band fields are always 0 on both the per-code rows and the
					' totals row.
					.LELToETEarnings = 0
					dblLELToETTot = dblLELToETTot + .LELToETEarnings
					.ET2UAP = 0

					If objSourceEmpNI.UAPToUELEarnings = "" Then
						.UAP2UEL = 0
					Else
						.UAP2UEL = objSourceEmpNI.UAPToUELEarnings
						dblET2UELTot = dblET2UELTot + .UAP2UEL
					End If

					If objSourceEmpNI.AboveUEL = "" Then
						.AboveUEL = 0
					Else
						.AboveUEL = objSourceEmpNI.AboveUEL
						dblAboveUELTot = dblAboveUELTot + .AboveUEL
					End If

					If objSourceEmpNI.UpToLELEarnings = "" Then
						.UpToLELEarnings = 0
					Else
						.UpToLELEarnings = objSourceEmpNI.UpToLELEarnings
						dblUpToLELTot = dblUpToLELTot + .UpToLELEarnings
					End If
					.LELToEeTEarnings = 0
					.EeTToErTEarnings = 0
					.ErTToUELEarnings = 0
					' gobjGlobalData.STGreaterThanPT selects one of two band layouts: lower limit
					' to primary threshold to secondary threshold, or lower limit to secondary
					' threshold to primary threshold. Only the chosen layout's source columns are
					' read, and ST2UEL is used in both layouts.
					If gobjGlobalData.STGreaterThanPT Then
						If objSourceEmpNI.LEL2PT = "" Then
							.LELToPriTEarnings = 0
						Else
							.LELToPriTEarnings = objSourceEmpNI.LEL2PT
							dblLELToPTTot = dblLELToPTTot + .LELToPriTEarnings
						End If

						If objSourceEmpNI.PT2ST = "" Then
							.PriTToSecTEarnings = 0
						Else
							.PriTToSecTEarnings = objSourceEmpNI.PT2ST
							dblPTToSecTTot = dblPTToSecTTot + .PriTToSecTEarnings
						End If
						If objSourceEmpNI.ST2UAP = "" Then
							.SecTToUAPEarnings = 0
						Else
							.SecTToUAPEarnings = objSourceEmpNI.ST2UAP
							dblSecTToUAPTot = dblSecTToUAPTot + .SecTToUAPEarnings
						End If
						If objSourceEmpNI.ST2UEL = "" Then
							.SecTToUELEarnings = 0
						Else
							.SecTToUELEarnings = objSourceEmpNI.ST2UEL
							dblSecTToUELTot = dblSecTToUELTot + .SecTToUELEarnings
						End If
					Else
						If objSourceEmpNI.LEL2ST = "" Then
							.LELToSecTEarnings = 0
						Else
							.LELToSecTEarnings = objSourceEmpNI.LEL2ST
							dblLELToSecTot = dblLELToSecTot + .LELToSecTEarnings
						End If

						If objSourceEmpNI.ST2PT = "" Then
							.SecTToPriTEarnings = 0
						Else
							.SecTToPriTEarnings = objSourceEmpNI.ST2PT
							dblSecTToPTTot = dblSecTToPTTot + .SecTToPriTEarnings
						End If

						If objSourceEmpNI.PT2UAP = "" Then
							.PriTToUAPEarnings = 0
						Else
							.PriTToUAPEarnings = objSourceEmpNI.PT2UAP
							dblPTToUAPTot = dblPTToUAPTot + .PriTToUAPEarnings
						End If

						If objSourceEmpNI.ST2UEL = "" Then
							.SecTToUELEarnings = 0
						Else
							.SecTToUELEarnings = objSourceEmpNI.ST2UEL
							dblSecTToUELTot = dblSecTToUELTot + .SecTToUELEarnings
						End If
					End If

					' Per-code rows take lngNICodeOrder, which this method leaves at 0; the totals
					' row below uses 1.
					.NICodeOrder = lngNICodeOrder

				End With

				' For an employee whose brought-forward TaxWM was 0, the row is built but neither
				' inserted nor collected.
				If strUpdatedEmployeeIds.Contains(lngPKEmployee & ",") Then
					Continue For
				Else
					Call InsertEmployeeBFNIRecord(objEmployeeBFNI)
					' Adds an empty item and copies the inserted row's values into it, so colBFNIs
					' holds one entry for each inserted NI row.
					colBFNIs.Add("")
					Call gobjCYRITO.CopyTableObjectValues("EmployeeBFNI", objEmployeeBFNI, colBFNIs.Item(colBFNIs.Count))
				End If

			Next

			'now, work out totals for employee BFNI
			objEmployeeBFNI = New CYRITO.clsEmployeeBFNI
			With objEmployeeBFNI
				.FKEmployee = lngPKEmployee
				' Takes the code key from the last NI row processed. With no NI rows, it keeps the
				' key resolved from the employee's own NI code.
				.FKLUNICode = lngPKLUNICode
				.NIGross = dblNIGrossTot
				.NIEe = dblNIEeTot
				.NIEr = dblNIErTot
				.NITotal = dblNITotTot
				.NIEeRebate = dblNIEeRebTot
				.NIErRebate = dblNIErRebTot
				.NIEarnings = dblNIEarningsTot
				.LELToETEarnings = 0
				.ET2UAP = 0
				.UAP2UEL = dblET2UELTot
				.AboveUEL = dblAboveUELTot
				.UpToLELEarnings = dblUpToLELTot
				.LELToEeTEarnings = 0
				.EeTToErTEarnings = 0
				.ErTToUELEarnings = 0
				.NICodeOrder = 1
				.LELToSecTEarnings = dblLELToSecTot
				.SecTToPriTEarnings = dblSecTToPTTot
				.PriTToUAPEarnings = dblPTToUAPTot
				.LELToPriTEarnings = dblLELToPTTot
				.PriTToSecTEarnings = dblPTToSecTTot
				.SecTToUAPEarnings = dblSecTToUAPTot
				.SecTToUELEarnings = dblSecTToUELTot

			End With
			' The pay record is created only when brought-forward data was inserted, meaning TaxWM
			' was not 0.
			If strUpdatedEmployeeIds.Contains(lngPKEmployee & ",") Then
			Else
				' The brackets around CurTaxPeriodWM pass a copy of the value, so InsertPayRecord
				' cannot change that employee field through this argument. lngPKTaxCredit is still
				' 0 at this point.
				Call InsertPayRecord(objEmployee.PKEmployee, objEmployee, (objEmployee.CurTaxPeriodWM), objEmployeeBF, objEmployeeBFNI, lngPKTaxCredit, colBFNIs)
			End If


		End If

		' Pension rows are read only when the company has pensions. The first source row becomes
		' the main pension and the second an additional one; any further rows are ignored.
		If mblnCompanyPensionsExist Then
			PopulateSourceEmployeePensions(gobjGlobalData.SourceFolder, _
												   gobjGlobalData.CurrentCompanyName, _
												   vobjSourceEmployee.StaffNo, _
												   objSourceEmpPension, _
												   rblnAlphaNumericStaffNumber)
			If objSourceEmpPension.Count > 0 Then

				lngPKPensionSchemeMain = -1
				lngPKPensionSchemeAdd = -1
				colLUPensionSchemeTypes = New CYRITO.clsLUPensionSchemeTypes
				' Scans the scheme types for the first descriptions starting with "B" and "H" and
				' stops once both are found. The keys used on the pension records come from
				' IdentifyLUPensionSchemeTypeRecord below.
				If gobjCYRITO.TorteTecSelectEntities("LUPensionSchemeType", _
						 CYRITO.clsQTACBL.TorteTecFieldSelectionEnum.qgFieldsKey, _
						 colLUPensionSchemeTypes) Then
					For Each objLUPensionSchemeType In colLUPensionSchemeTypes.CollectionObj
						With objLUPensionSchemeType
							If UCase(Left(.Description, 1)) = "B" Then
								lngPKPensionSchemeMain = .PKLUPensionSchemeType
							ElseIf UCase(Left(.Description, 1)) = "H" Then
								lngPKPensionSchemeAdd = .PKLUPensionSchemeType
							End If
							If lngPKPensionSchemeMain <> -1 And lngPKPensionSchemeAdd <> -1 Then Exit For
						End With
					Next
				End If

				If objSourceEmpPension.Count >= 1 Then
					' The source row's FKPensionFund is used as the key into gcolPensions to get
					' the database pension fund key.
					strYearPeriod = objSourceEmpPension.Item(1).FKPensionFund
					lngPKPensionFundMain = gcolPensions(strYearPeriod)

					colLUPensionSchemeTypes = New CYRITO.clsLUPensionSchemeTypes
					blnSuccess = gobjCYRITO.TorteTecSelectEntities("LUPensionSchemeType", _
							 CYRITO.clsQTACBL.TorteTecFieldSelectionEnum.qgFieldsKey, _
							 colLUPensionSchemeTypes)

					intPKPensionSchemeMain = -1
					' The main pension's scheme type is matched on the first upper-cased letter of
					' the source text.
					Call IdentifyLUPensionSchemeTypeRecord(Left(UCase(objSourceEmpPension.Item(1).PensionSchemeType), 1), colLUPensionSchemeTypes, intPKPensionSchemeMain)

					' Only the main pension gets an AE group and a payment source, resolved
					' against the collections loaded earlier for this company.
					Call ProcessAEGroup(objSourceEmpPension.Item(1).AEGroup, vlngPKCompany, colAEGroups, lngPKAEGroup)
					Call ProcessPaymentSource(objSourceEmpPension.Item(1).PaymentSource, vlngPKCompany, colPaymentSources, lngPKPaymentSource)
					objEmployeePensionFund = New CYRITO.clsEmployeePensionFund

					With objEmployeePensionFund
						.FKEmployee = lngPKEmployee
						.FKPensionFund = lngPKPensionFundMain
						.FKLUPensionSchemeType = intPKPensionSchemeMain
						.FKAEGroup = lngPKAEGroup
						.FKPaymentSource = lngPKPaymentSource
						.EmployeeSchemeRef = ""
						.MPEE = 0
						.MPER = 0
						' Same true-value rules as the other pension flags: "YES", "Y", "TRUE" and
						' "T" in any case, plus "-1" and "1".
						If objSourceEmpPension.Item(1).MainPension = "" Then
							.MainPension = False
						Else
							.MainPension = (UCase(objSourceEmpPension.Item(1).MainPension) = "YES") Or _
											   (UCase(objSourceEmpPension.Item(1).MainPension) = "Y") Or _
											   (UCase(objSourceEmpPension.Item(1).MainPension) = "TRUE") Or _
											   (UCase(objSourceEmpPension.Item(1).MainPension) = "T") Or _
											   (objSourceEmpPension.Item(1).MainPension = "-1") Or _
											   (objSourceEmpPension.Item(1).MainPension = "1")
						End If

						' A blank percentage is first written back to the source row as 0. A
						' positive percentage switches the employee side to percentage mode and
						' leaves MPEE at 0; otherwise MPEE is taken as a fixed amount. For
						' example, EePercent "" with MPEE "20" gives percentage False and MPEE 20.
						If objSourceEmpPension.Item(1).EePercent = "" Then
							objSourceEmpPension.Item(1).EePercent = 0
						End If

						If objSourceEmpPension.Item(1).EePercent > 0 Then
							.EmployeePercentage = True
							.EePercent = objSourceEmpPension.Item(1).EePercent
						Else
							.EmployeePercentage = False
							.EePercent = 0
							If objSourceEmpPension.Item(1).MPEE = "" Then
								.MPEE = 0
							Else
								.MPEE = objSourceEmpPension.Item(1).MPEE
							End If
						End If

						' The employer side follows the same percentage-or-fixed rule, with MPER
						' as the fixed amount.
						If objSourceEmpPension.Item(1).ErPercent = "" Then
							objSourceEmpPension.Item(1).ErPercent = 0
						End If

						If objSourceEmpPension.Item(1).ErPercent > 0 Then
							.EmployerPercentage = True
							.ErPercent = objSourceEmpPension.Item(1).ErPercent
						Else
							.EmployerPercentage = False
							.ErPercent = 0
							If objSourceEmpPension.Item(1).MPER = "" Then
								.MPER = 0
							Else
								.MPER = objSourceEmpPension.Item(1).MPER
							End If
						End If

						If objSourceEmpPension.Item(1).Limits = "" Then
							.Limits = False
						Else
							.Limits = (UCase(objSourceEmpPension.Item(1).Limits) = "YES") Or _
										  (UCase(objSourceEmpPension.Item(1).Limits) = "Y") Or _
										  (UCase(objSourceEmpPension.Item(1).Limits) = "TRUE") Or _
										  (UCase(objSourceEmpPension.Item(1).Limits) = "T") Or _
										  (objSourceEmpPension.Item(1).Limits = "-1") Or _
										  (objSourceEmpPension.Item(1).Limits = "1")
						End If

						If objSourceEmpPension.Item(1).EmployerPaysEeNIRebate = "" Then
							.EmployerPaysEeNIRebate = False
						Else
							.EmployerPaysEeNIRebate = (UCase(objSourceEmpPension.Item(1).EmployerPaysEeNIRebate) = "YES") Or _
														  (UCase(objSourceEmpPension.Item(1).EmployerPaysEeNIRebate) = "Y") Or _
														  (UCase(objSourceEmpPension.Item(1).EmployerPaysEeNIRebate) = "TRUE") Or _
														  (UCase(objSourceEmpPension.Item(1).EmployerPaysEeNIRebate) = "T") Or _
														  (objSourceEmpPension.Item(1).EmployerPaysEeNIRebate = "-1") Or _
														  (objSourceEmpPension.Item(1).EmployerPaysEeNIRebate = "1")
						End If

						.PenNo = 0

						If objSourceEmpPension.Item(1).EmployeeAEAVCPercentage = "" Then
							.EeAVCPercentage = False
						Else
							.EeAVCPercentage = (UCase(objSourceEmpPension.Item(1).EmployeeAEAVCPercentage) = "YES") Or _
														  (UCase(objSourceEmpPension.Item(1).EmployeeAEAVCPercentage) = "Y") Or _
														  (UCase(objSourceEmpPension.Item(1).EmployeeAEAVCPercentage) = "TRUE") Or _
														  (UCase(objSourceEmpPension.Item(1).EmployeeAEAVCPercentage) = "T") Or _
														  (objSourceEmpPension.Item(1).EmployeeAEAVCPercentage = "-1") Or _
														  (objSourceEmpPension.Item(1).EmployeeAEAVCPercentage = "1")
						End If

						' Blank or non-numeric AVC values become 0. CInt rounds numeric ones to a
						' whole number, so "7.6" becomes 8.
						If Trim(objSourceEmpPension.Item(1).EmployeeAEAVCValue) = "" Then
							.EmpAVCValue = 0
						Else
							If IsNumeric(objSourceEmpPension.Item(1).EmployeeAEAVCValue) = False Then
								.EmpAVCValue = 0
							Else
								.EmpAVCValue = CInt(objSourceEmpPension.Item(1).EmployeeAEAVCValue)
							End If
						End If

						If Trim(objSourceEmpPension.Item(1).EmployeePerAVCValue) = "" Then
							.EEPerAVCValue = 0
						Else
							If IsNumeric(objSourceEmpPension.Item(1).EmployeePerAVCValue) = False Then
								.EEPerAVCValue = 0
							Else
								.EEPerAVCValue = CInt(objSourceEmpPension.Item(1).EmployeePerAVCValue)
							End If
						End If

						' A valid date is stored as given and a blank one gets the default date.
						' Any other text is still assigned, leaving its conversion to the
						' property.
						If IsDate(objSourceEmpPension.Item(1).PensionEnddate) Then
							.PensionEndDate = objSourceEmpPension.Item(1).PensionEnddate
						Else
							If objSourceEmpPension.Item(1).PensionEnddate = "" Then
								.PensionEndDate = dtm_DEFAULT_VALUE_SETTING
							Else
								.PensionEndDate = objSourceEmpPension.Item(1).PensionEnddate
							End If
						End If

						If objSourceEmpPension.Item(1).SalaryExchange = "" Then
							.SalaryExchange = False
						Else
							.SalaryExchange = (UCase(objSourceEmpPension.Item(1).SalaryExchange) = "YES") Or _
														  (UCase(objSourceEmpPension.Item(1).SalaryExchange) = "Y") Or _
														  (UCase(objSourceEmpPension.Item(1).SalaryExchange) = "TRUE") Or _
														  (UCase(objSourceEmpPension.Item(1).SalaryExchange) = "T") Or _
														  (objSourceEmpPension.Item(1).SalaryExchange = "-1") Or _
														  (objSourceEmpPension.Item(1).SalaryExchange = "1")
						End If

						' The employer NIC reinvestment uses the same blank, non-numeric and CInt
						' rules as the AVC values.
						If Trim(objSourceEmpPension.Item(1).ErNICReinvestment) = "" Then
							.ErNICReinvestment = 0
						Else
							If IsNumeric(objSourceEmpPension.Item(1).ErNICReinvestment) = False Then
								.ErNICReinvestment = 0
							Else
								.ErNICReinvestment = CInt(objSourceEmpPension.Item(1).ErNICReinvestment)
							End If
						End If

						If objSourceEmpPension.Item(1).DBTransitionalPeriod = "" Then
							.DBTransitionalPeriod = False
						Else
							.DBTransitionalPeriod = (UCase(objSourceEmpPension.Item(1).DBTransitionalPeriod) = "YES") Or _
														  (UCase(objSourceEmpPension.Item(1).DBTransitionalPeriod) = "Y") Or _
														  (UCase(objSourceEmpPension.Item(1).DBTransitionalPeriod) = "TRUE") Or _
														  (UCase(objSourceEmpPension.Item(1).DBTransitionalPeriod) = "T") Or _
														  (objSourceEmpPension.Item(1).DBTransitionalPeriod = "-1") Or _
														  (objSourceEmpPension.Item(1).DBTransitionalPeriod = "1")
						End If

						If objSourceEmpPension.Item(1).AEPension = "" Then
							.AEPension = False
						Else
							.AEPension = (UCase(objSourceEmpPension.Item(1).AEPension) = "YES") Or _
										  (UCase(objSourceEmpPension.Item(1).AEPension) = "Y") Or _
										  (UCase(objSourceEmpPension.Item(1).AEPension) = "TRUE") Or _
										  (UCase(objSourceEmpPension.Item(1).AEPension) = "T") Or _
										  (objSourceEmpPension.Item(1).AEPension = "-1") Or _
										  (objSourceEmpPension.Item(1).AEPension = "1")
						End If
						' Mirrors the opt-out result left by InsertAEHistoryfromEmployee.
						.OptedOut = blnEEIsOptingOut
					End With

					blnSuccess = gobjCYRITO.TorteTecInsertEntity("EmployeePensionFund", objEmployeePensionFund)
				End If

				' The additional pension reuses lngPKPensionFundMain for its own fund key and
				' matches its scheme type on the first two upper-cased letters.
				If objSourceEmpPension.Count >= 2 Then
					strYearPeriod = objSourceEmpPension.Item(2).FKPensionFund
					lngPKPensionFundMain = gcolPensions(strYearPeriod)

					colLUPensionSchemeTypes = New CYRITO.clsLUPensionSchemeTypes
					blnSuccess = gobjCYRITO.TorteTecSelectEntities("LUPensionSchemeType", _
							 CYRITO.clsQTACBL.TorteTecFieldSelectionEnum.qgFieldsKey, _
							 colLUPensionSchemeTypes)

					intPKPensionSchemeAdd = -1
					Call IdentifyLUPensionSchemeTypeRecord(Left(UCase(objSourceEmpPension.Item(2).PensionSchemeType), 2), colLUPensionSchemeTypes, intPKPensionSchemeAdd)

					objEmployeePensionFund = New CYRITO.clsEmployeePensionFund

					With objEmployeePensionFund
						.FKEmployee = lngPKEmployee
						.FKPensionFund = lngPKPensionFundMain
						.FKLUPensionSchemeType = intPKPensionSchemeAdd
						.EmployeeSchemeRef = ""
						.MPEE = 0
						.MPER = 0
						' The additional pension is never the main pension and has no AE group or
						' payment source.
						.MainPension = False

						If objSourceEmpPension.Item(2).EePercent = "" Then
							objSourceEmpPension.Item(2).EePercent = 0
						End If

						If objSourceEmpPension.Item(2).EePercent > 0 Then
							.EmployeePercentage = True
							.EePercent = objSourceEmpPension.Item(2).EePercent
						Else
							.EmployeePercentage = False
							.EePercent = 0
							If objSourceEmpPension.Item(2).MPEE = "" Then
								.MPEE = 0
							Else
								.MPEE = objSourceEmpPension.Item(2).MPEE
							End If
						End If

						If objSourceEmpPension.Item(2).ErPercent = "" Then
							objSourceEmpPension.Item(2).ErPercent = 0
						End If

						If objSourceEmpPension.Item(2).ErPercent > 0 Then
							.EmployerPercentage = True
							.ErPercent = objSourceEmpPension.Item(2).ErPercent
						Else
							.EmployerPercentage = False
							.ErPercent = 0
							If objSourceEmpPension.Item(2).MPER = "" Then
								.MPER = 0
							Else
								.MPER = objSourceEmpPension.Item(2).MPER
							End If
						End If

						' Here Limits and EmployerPaysEeNIRebate accept only "YES" in any case, a
						' narrower rule than the one used for the main pension.
						.Limits = (UCase(objSourceEmpPension.Item(2).Limits) = "YES")

						.EmployerPaysEeNIRebate = (UCase(objSourceEmpPension.Item(2).EmployerPaysEeNIRebate) = "YES")

						.PenNo = 0
					End With

					blnSuccess = gobjCYRITO.TorteTecInsertEntity("EmployeePensionFund", objEmployeePensionFund)
				End If

			Else
				' This note is written when the company has pensions but this employee has none.
				Call WriteToFile("(No Employee Pensions)", True)
			End If 'If objSourceEmpPension.Count > 0 Then

		End If 'If mblnCompanyPensionsExist Then


		blnEmployeePensionAddExists = False
		blnCSVPayslipExists = False
		' Each addition or deduction row is resolved to a payment method and a company
		' addition/deduction before it is inserted. Rows that match no company addition/deduction
		' are logged and skipped.
		If mblnCompanyAdditionDeductionsExist Then
			Call PopulateSourceEmployeeAdditionDeductions(gobjGlobalData.SourceFolder, _
																	gobjGlobalData.CurrentCompanyName, _
																	vobjSourceEmployee.StaffNo, _
																	objSourceEmpAddDeds, _
																	rblnAlphaNumericStaffNumber)

			If objSourceEmpAddDeds.Count > 0 Then
				blnP45Available = False
				For Each objSourceEmpAddDed In objSourceEmpAddDeds.CollectionObj

					objEmployeeAddDed = New CYRITO.clsEmployeeAdditionDeduction

					' The payment method table is reloaded for each row. lngPKLUPaymentMethod is
					' reset to -1 before the lookup; the employee already holds its own copy of
					' the earlier value.
					colLUPaymentMethods = New CYRITO.clsLUPaymentMethods
					blnSuccess = gobjCYRITO.TorteTecSelectEntities("LUPaymentMethod", _
							 CYRITO.clsQTACBL.TorteTecFieldSelectionEnum.qgFieldsKey, _
							 colLUPaymentMethods)

					lngPKLUPaymentMethod = -1
					If Not IdentifyLUPaymentMethodRecord(objSourceEmpAddDed.PaymentMethod, colLUPaymentMethods, vlngFKSection, vlngPKCompany, lngPKLUPaymentMethod) Then
						WriteToFile(vbNewLine & _
							  "* Employee " & _
							  vobjSourceEmployee.StaffNo & _
							  vobjSourceEmployee.Surname & _
							  " " & _
							  vobjSourceEmployee.Forenames & _
							  " Payment Method has been set cash.", False, "[" & gobjGlobalData.CurrentCompanyName & "]")

					End If

					' If no source addition or deduction matches, the row is logged and not
					' imported.
					lngPKAddDed = 0
					blnAddDedFound = False
					' Maps the source addition/deduction key to the database key held in
					' PKAdditionDeductionQTAC, taking the first match.
					For Each objSourceAddDed In vcolSourceAdditionDeductions.CollectionObj
						If objSourceAddDed.PKAdditionDeduction = objSourceEmpAddDed.FKAdditionDeduction Then
							lngPKAddDed = objSourceAddDed.PKAdditionDeductionQTAC
							blnAddDedFound = True
							Exit For
						End If
					Next

					If Not blnAddDedFound Then
						WriteToFile(vbNewLine & _
							  "* Employee " & _
							  vobjSourceEmployee.StaffNo & _
							  vobjSourceEmployee.Surname & _
							  " " & _
							  vobjSourceEmployee.Forenames & _
							  " has an addition or deduction that matches no company addition or deduction. It has not been imported.", False, "[" & gobjGlobalData.CurrentCompanyName & "]")
						Continue For
					End If

					With objEmployeeAddDed
						.FKAdditionDeduction = lngPKAddDed
						.FKEmployee = lngPKEmployee

						' Hours uses the same true-value rules as the pension flags.
						If objSourceEmpAddDed.Hours = "" Then
							.Hours = False
						Else
							.Hours = (UCase(objSourceEmpAddDed.Hours) = "YES") Or _
											(UCase(objSourceEmpAddDed.Hours) = "Y") Or _
											(UCase(objSourceEmpAddDed.Hours) = "TRUE") Or _
											(UCase(objSourceEmpAddDed.Hours) = "T") Or _
											(objSourceEmpAddDed.Hours = "-1") Or _
											(objSourceEmpAddDed.Hours = "1")
						End If

						' Blank amounts become 0; non-blank text is converted on assignment.
						If objSourceEmpAddDed.Value = "" Then
							.Value = 0
						Else
							.Value = objSourceEmpAddDed.Value
						End If

						If objSourceEmpAddDed.LoanAmount = "" Then
							.LoanAmount = 0
						Else
							.LoanAmount = objSourceEmpAddDed.LoanAmount
						End If

						If objSourceEmpAddDed.BFLoanAmount = "" Then
							.BFLoanAmount = 0
						Else
							.BFLoanAmount = objSourceEmpAddDed.BFLoanAmount
						End If


						If objSourceEmpAddDed.LoanDeduction = "" Then
							.LoanDeduction = 0
						Else
							.LoanDeduction = objSourceEmpAddDed.LoanDeduction
						End If

						If objSourceEmpAddDed.BFLoanDeduction = "" Then
							.BFLoanDeduction = 0
						Else
							.BFLoanDeduction = objSourceEmpAddDed.BFLoanDeduction
						End If

						If objSourceEmpAddDed.RBStartDate = "" Then
							.RBStartDate = dtm_DEFAULT_VALUE_SETTING
						Else
							.RBStartDate = objSourceEmpAddDed.RBStartDate
						End If

						.FKLUPaymentMethod = lngPKLUPaymentMethod
						' Every addition/deduction gets the key returned by
						' ReturnBlankFKBankAccount rather than the employee's own bank account.
						Call ReturnBlankFKBankAccount(lngBankAccountNo)
						.FKBankAccount = lngBankAccountNo

					End With

					Call InsertEmployeeAddDedRecord(objEmployeeAddDed)

				Next

			Else
				Call WriteToFile("(No Employee Addition and Deductions)", True)
			End If

		End If

		If dblTCStartDateZero > 0 Then
			WriteToFile("* " & objEmployee.Surname & ", " & objEmployee.Forenames & " - Tax Credits. The Start date and Daily rate for the tax credit are missing and need to be entered manually. The year to date figures have been saved.", False)
		End If


		' The attachment-order file is checked against an expected 16 fields. A missing file is
		' reported once, guarded by mblnAEOFileWarning. Only a valid file sets
		' blnCSVPayslipExists, which is what allows the rows below to be imported.
		If Not ValidInputFileFormat(strSourceFolder, "EmployeeAEO.CSV", _
			blnInputFileExists, strMissingColumnName, lngMissingColumnPosition) Then
			If blnInputFileExists = False Then
				If mblnAEOFileWarning = False Then
					WriteToFile("* " & strSourceFolder & "\EmployeeAEO.csv does not exist.", False)
					mblnAEOFileWarning = True
				End If
			Else
				If strMissingColumnName <> "" Then
					WriteToFile("*" & strMissingColumnName & " field does not exist within " & strSourceFolder & "\EmployeeAEO.csv", False)
				Else
					If lngMissingColumnPosition <> 0 Then
						WriteToFile(vbNewLine & _
						 "* " & strSourceFolder & "\EmployeeAEO.csv contains the wrong number of fields." & vbNewLine & "It should contain " & 16 & " but currently contains " & lngMissingColumnPosition, False)
					End If
				End If
			End If
		Else
			blnCSVPayslipExists = True

		End If

		If blnCSVPayslipExists Then
			Call PopulateSourceEmployeeAEOs(gobjGlobalData.SourceFolder, _
																		 gobjGlobalData.CurrentCompanyName, _
																		 vobjSourceEmployee.StaffNo, _
																		 objSourceEmpAEOs, _
																		 rblnAlphaNumericStaffNumber)

			' Each attachment-order row reloads the LUAEO table and resolves its AEOType to a key.
			For Each objSourceEmpAEO In objSourceEmpAEOs.CollectionObj
				colLUAEOs = New CYRITO.clsLUAEOs
				blnSuccess = gobjCYRITO.TorteTecSelectEntities("LUAEO", _
										 CYRITO.clsQTACBL.TorteTecFieldSelectionEnum.qgFieldsKey, _
										 colLUAEOs)
				Call IdentifyLUAEORecord(objSourceEmpAEO.AEOType, colLUAEOs, lngPKLUAEO)

				objEmployeeAEO = New CYRITO.clsEmployeeAEO

				With objEmployeeAEO
					.FKEmployee = lngPKEmployee
					.FKLUAEO = lngPKLUAEO
					' Value is always 0. Loan amounts and deductions come from the source, with
					' blank values taken as 0.
					.Value = 0

					If objSourceEmpAEO.LoanAmount = "" Then
						.LoanAmount = 0
					Else
						.LoanAmount = objSourceEmpAEO.LoanAmount
					End If

					If objSourceEmpAEO.BFLoanAmount = "" Then
						.BFLoanAmount = 0
					Else
						.BFLoanAmount = objSourceEmpAEO.BFLoanAmount
					End If

					If objSourceEmpAEO.LoanDeduction = "" Then
						.LoanDeduction = 0
					Else
						.LoanDeduction = objSourceEmpAEO.LoanDeduction
					End If

					If objSourceEmpAEO.BFLoanDeduction = "" Then
						.BFLoanDeduction = 0
					Else
						.BFLoanDeduction = objSourceEmpAEO.BFLoanDeduction
					End If

					.AEODateReceived = objSourceEmpAEO.AEODateReceived
					.RBStartDate = objSourceEmpAEO.RBStartDate
					.AEOReferenceNumber = objSourceEmpAEO.AEOReferenceNumber
					.AEODateOfIssue = objSourceEmpAEO.AEODateOfIssue
					.FinishDate = objSourceEmpAEO.FinishDate
					.AOEIssuingBodyReference = objSourceEmpAEO.AOEIssuingBodyReference

					If objSourceEmpAEO.AEOApplyAdminCharge = "" Then
						.AEOApplyAdminCharge = False
					Else
						' AEOApplyAdminCharge, PaymentsFinished and CAOEARequired accept "YES",
						' "Y" and "TRUE" in any case and "-1"; unlike the pension flags, they do
						' not accept "T" or "1".
						.AEOApplyAdminCharge = (UCase(objSourceEmpAEO.AEOApplyAdminCharge) = "YES") Or _
															(UCase(objSourceEmpAEO.AEOApplyAdminCharge) = "Y") Or _
															(UCase(objSourceEmpAEO.AEOApplyAdminCharge) = "TRUE") Or _
															(objSourceEmpAEO.AEOApplyAdminCharge = "-1")
					End If

					If objSourceEmpAEO.ProtectedEarnings = "" Then
						.ProtectedEarnings = 0
					Else
						.ProtectedEarnings = objSourceEmpAEO.ProtectedEarnings
					End If

					If objSourceEmpAEO.PaymentsFinished = "" Then
						.PaymentsFinished = False
					Else
						.PaymentsFinished = (UCase(objSourceEmpAEO.PaymentsFinished) = "YES") Or _
																	(UCase(objSourceEmpAEO.PaymentsFinished) = "Y") Or _
																	(UCase(objSourceEmpAEO.PaymentsFinished) = "TRUE") Or _
																	(objSourceEmpAEO.PaymentsFinished = "-1")
					End If

					If objSourceEmpAEO.CAOEARequired = "" Then
						.CAOEARequired = False
					Else
						.CAOEARequired = (UCase(objSourceEmpAEO.CAOEARequired) = "YES") Or _
																	(UCase(objSourceEmpAEO.CAOEARequired) = "Y") Or _
																	(UCase(objSourceEmpAEO.CAOEARequired) = "TRUE") Or _
																	(objSourceEmpAEO.CAOEARequired = "-1")
					End If
				End With

				blnSuccess = gobjCYRITO.TorteTecInsertEntity("EmployeeAEO", objEmployeeAEO)

				' The same advisory message is logged once for every attachment-order row
				' imported.
				WriteToFile("* " & objEmployee.Surname & ", " & objEmployee.Forenames & " - AEOs. The AEO Order type is missing. Default values of DEO (A Starting amount does NOT exist) and CTAEO (A Starting Amount exists) have been entered. Check and amend if necessary.", False)
			Next

		End If


		' In QPay mode LastPayStatus keeps the value set from the brought-forward TaxWM. In CyneTec
		' mode it is always forced to -1.
		If vblnQPayMode = True Then
		Else
			objEmployee.LastPayStatus = -1
		End If

		With objEmployee
			' When an EmployeeBF row was read, these overwrite the holiday values read from the
			' employee source earlier. Otherwise the employee source values are kept.
			If objEmployeeBF IsNot Nothing Then
				.CFHolidayCreditsAccrued = dblAEGPBFAccrued
				.CFHolidayCreditsTaken = dblAEGPTakenBF
				.HolidayGPPer = dblHolidyGPPerc
			End If

			' FPSSubmitted is set only when a brought-forward record was inserted, meaning TaxWM
			' was not 0.
			If blnBFNIExists Then
				.FPSSubmitted = True
			End If

		End With

		' Writes the final status, holiday and FPS values. Its result becomes the function's
		' return value.
		blnSuccess = gobjCYRITO.TorteTecUpdateEntity("Employee", objEmployee)


		' Clears the object references before returning.
		objEmployee = Nothing
		objEmployeeBF = Nothing
		objEmployeeBFNI = Nothing
		objBankAccount = Nothing
		objEmployeeAddDed = Nothing
		objTaxCredit = Nothing
		objLUVPDBName = Nothing
		objUserEmployee = Nothing
		objPay = Nothing : colPays = Nothing

		Return blnSuccess

ProcessEmployee_Error:

		' A type mismatch (error 13) is logged and swallowed. The function then ends without a Return, so the
		' caller gets False even though some records may already exist.
		If Err.Number = 13 Then
			WriteToFile(vbNewLine & "* There is a field containing the wrong type of data relating to Staff Number " & _
			  vobjSourceEmployee.StaffNo & vbNewLine & "Please check all fields in all related files linked to this staff number to ensure the field contents are of the correct type.", False, "[" & gobjGlobalData.CurrentCompanyName & "]")
		Else
			' An error raised under the application's own title is relabelled with this method's
			' name, then raised again to the caller with its number and description unchanged.
			If UCase(Err.Source) = UCase(My.Application.Info.Title) Then
				Err.Source = "modProcessing.ProcessEmployee"
			End If

			Err.Raise(Err.Number, Err.Source, Err.Description)
		End If

	End Function

End Module
