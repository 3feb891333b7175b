' Finds the pay date for a pay period, creates temporary Pay, addition, deduction and pension rows
' from the values held on the open frmMain form, and checks whether the node selected in the
' company tree has any leavers. The procedures share state through gobjGlobalData (current user,
' company, employee, variant and pay frequency), frmMDI's tax-year combo and the frmMain instance
' found in Application.OpenForms. CreateTempPayRecord hands back the new pay key in vlngPKPay, and
' the addition, deduction and pension creators take a pay key and stamp it on each row as FKPay.
' Every procedure sends errors to a handler that renames a "GALNETEC" source and raises the error
' again to the caller.
Option Strict Off
Option Explicit On

Imports CYRITO
Imports CYRITO.clsQTACBL
Imports GalneRen.Generic.Constants

Partial Module modMain

	''' <summary>
	''' Looks up the pay date for period vlngPayWm. Company calendars are used in QPay mode, or
	''' outside QPay mode when the first tax-year entry is selected and a company is set (PKCompany
	''' not -1). Otherwise the tax-year period tables for the selected combo entry are used. If no
	''' row matches, the default marker date is returned unchanged.
	''' </summary>
	Public Function GetPayDate(ByRef vlngPayWm As Integer) As Date

		Dim Success As boolean
		Dim CompanyFourWeeks As clsCompanyFourWeeks
		Dim CompanyMonths As clsCompanyMonths
		Dim CompanyTwoWeeks As clsCompanyTwoWeeks
		Dim CompanyWeeks As clsCompanyWeeks
		Dim PeriodMonths As clsPeriodMonths
		Dim PeriodWeeks As clsPeriodWeeks
		Dim lngPKTaxYear As Integer
		Dim objDataItem As DataItem
		Dim CompanyFourWeek As clsCompanyFourWeek
		Dim CompanyMonth As clsCompanyMonth
		Dim CompanyTwoWeek As clsCompanyTwoWeek
		Dim CompanyWeek As clsCompanyWeek
		Dim PeriodMonth As clsPeriodMonth
		Dim PeriodWeek As clsPeriodWeek
		' This marker means "not found". Later results are compared against
		' dtm_DEFAULT_VALUE_CHECKING with <= to decide whether a fallback lookup is needed.
		Dim datGetPayDate As Date = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING

		On Error GoTo PROC_ERR

		' VB's Or and And do not short-circuit, so every part of this condition is evaluated even
		' when QPayMode is True.
		If gobjGlobalData.CurrentUser.QPayMode _
				Or (Not gobjGlobalData.CurrentUser.QPayMode _
				And frmMDI.cboTaxYear.SelectedIndex = 0 _
				And gobjGlobalData.CurrentCompany.PKCompany <> -1) Then
			Select Case gobjGlobalData.PayFrequency

				Case CollationType.enmCollTypeWeekly
					CompanyWeeks = New clsCompanyWeeks
					Success = gobjCYRITO.TorteTecSelectCompanyWeeksForCompany(gobjGlobalData.CurrentCompany.PKCompany, CompanyWeeks)

					If Success Then
						For Each CompanyWeek In CompanyWeeks.CollectionObj
							If CompanyWeek.WeekNumber = vlngPayWm Then
								datGetPayDate = CompanyWeek.PayDate
								Exit For
							End If
						Next CompanyWeek
					End If

				Case CollationType.enmCollTypeTwoWeekly

					CompanyTwoWeeks = New clsCompanyTwoWeeks
					Success = gobjCYRITO.TorteTecSelectCompanyTwoWeeksForCompany(gobjGlobalData.CurrentCompany.PKCompany, CompanyTwoWeeks)

					If Success Then
						For Each CompanyTwoWeek In CompanyTwoWeeks.CollectionObj
							If CompanyTwoWeek.WeekNumber = vlngPayWm Then
								datGetPayDate = CompanyTwoWeek.PayDate
								Exit For
							End If
						Next CompanyTwoWeek

						' When no two-weekly row has the requested number, the next number is
						' tried. For example, a request for 5 with no row 5 returns the PayDate of
						' row 6 if one exists.
						If datGetPayDate <= clsDefaultColumnValues.dtm_DEFAULT_VALUE_CHECKING Then
							For Each CompanyTwoWeek In CompanyTwoWeeks.CollectionObj
								If CompanyTwoWeek.WeekNumber = vlngPayWm + 1 Then
									datGetPayDate = CompanyTwoWeek.PayDate
									Exit For
								End If
							Next CompanyTwoWeek
						End If
					End If

				Case CollationType.enmCollTypeFourWeekly

					CompanyFourWeeks = New clsCompanyFourWeeks
					Success = gobjCYRITO.TorteTecSelectCompanyFourWeeksForCompany(gobjGlobalData.CurrentCompany.PKCompany, CompanyFourWeeks)

					If Success Then
						datGetPayDate = ReturnPayDateFor4Weekly(vlngPayWm, CompanyFourWeeks)

						' Four-weekly lookups try up to four consecutive numbers, vlngPayWm
						' through vlngPayWm+3. The first result above the checking threshold is
						' kept, and the search stops there.
						If datGetPayDate <= clsDefaultColumnValues.dtm_DEFAULT_VALUE_CHECKING Then
							datGetPayDate = ReturnPayDateFor4Weekly(vlngPayWm + 1, CompanyFourWeeks)

							If datGetPayDate <= clsDefaultColumnValues.dtm_DEFAULT_VALUE_CHECKING Then
								datGetPayDate = ReturnPayDateFor4Weekly(vlngPayWm + 2, CompanyFourWeeks)

								If datGetPayDate <= clsDefaultColumnValues.dtm_DEFAULT_VALUE_CHECKING Then
									datGetPayDate = ReturnPayDateFor4Weekly(vlngPayWm + 3, CompanyFourWeeks)
								End If
							End If
						End If
					End If

				' Any frequency other than the three weekly kinds is treated as monthly and
				' matched on MonthNumber.
				Case Else

					CompanyMonths = New clsCompanyMonths
					Success = gobjCYRITO.TorteTecSelectCompanyMonthsForCompany(gobjGlobalData.CurrentCompany.PKCompany, CompanyMonths)

					If Success Then
						For Each CompanyMonth In CompanyMonths.CollectionObj
							If CompanyMonth.MonthNumber = vlngPayWm Then
								datGetPayDate = CompanyMonth.PayDate
								Exit For
							End If
						Next CompanyMonth
					End If
			End Select
		Else
			' The selected combo item's ID is the tax-year key. A SelectedIndex of -1 makes Items
			' throw, and the error handler raises that error again.
			objDataItem = frmMDI.cboTaxYear.Items(frmMDI.cboTaxYear.SelectedIndex)
			lngPKTaxYear = CInt(objDataItem.ID)

			Select Case gobjGlobalData.PayFrequency

				' In the tax-year tables all three weekly frequencies match WeekNumber directly,
				' with none of the +1 to +3 fallbacks used for company calendars.
				Case CollationType.enmCollTypeWeekly, CollationType.enmCollTypeTwoWeekly, CollationType.enmCollTypeFourWeekly
						PeriodWeeks = New clsPeriodWeeks
						Success = gobjCYRITO.TorteTecSelectPeriodWeeksForTaxYear(lngPKTaxYear, PeriodWeeks)

						If Success Then
							For Each PeriodWeek In PeriodWeeks.CollectionObj
								If PeriodWeek.WeekNumber = vlngPayWm Then
									datGetPayDate = PeriodWeek.PayDate
									Exit For
								End If
							Next PeriodWeek
						End If
				Case Else
						PeriodMonths = New clsPeriodMonths
						Success = gobjCYRITO.TorteTecSelectPeriodMonthsForTaxYear(lngPKTaxYear, PeriodMonths)

						If Success Then
							For Each PeriodMonth In PeriodMonths.CollectionObj
								If PeriodMonth.MonthNumber = vlngPayWm Then
									datGetPayDate = PeriodMonth.PayDate
									Exit For
								End If
							Next PeriodMonth
						End If
			End Select
		End If

		CompanyMonths = Nothing
		CompanyMonth = Nothing
		CompanyWeeks = Nothing
		CompanyWeek = Nothing
		CompanyTwoWeek = Nothing
		CompanyTwoWeeks = Nothing
		CompanyFourWeek = Nothing
		CompanyFourWeeks = Nothing
		PeriodMonths = Nothing
		PeriodMonth = Nothing
		PeriodWeeks = Nothing
		PeriodWeek = Nothing

		Return datGetPayDate

PROC_EXIT:
		Exit Function

' The source is compared case-insensitively through UCase. Raise passes the error to the caller,
' so the procedure does not return a value on error.
PROC_ERR:
		With Err()
			If UCase(.Source) = "GALNETEC" Then
				.Source = "modMain.GetPayDate"
			End If

			.Raise(Err.Number, .Source, Err.Description)
		End With
		GoTo PROC_EXIT

	End Function

	''' <summary>
	''' Inserts a Pay row built from frmMain.Pay and returns its key through vlngPKPay. The result
	''' is True only when both the insert and the read-back succeed. rblnPayRecordExists reports
	''' whether the employee already had a pay row whose TaxWM equals the txtPayAtWM text.
	''' </summary>
	Public Function CreateTempPayRecord(ByRef vlngPKPay As Integer, ByRef rlngPKEmployee As Integer, ByRef rblnPayRecordExists As Boolean) As Boolean

		Dim Success As Boolean
		Dim Pays As clsPays
		Dim Employees As clsEmployees
		Dim lngCounter As Long
		Dim forms As FormCollection = Application.OpenForms
		Dim objfrmMain As frmMain = forms.Item("frmMain")
		Dim strVariantName As String = ""
		Dim surname, NINumber, staffno, payslipMessage As String
		Dim director As Boolean

		On Error GoTo PROC_ERR

		Success = False
		CreateTempPayRecord = False
		rblnPayRecordExists = False

		Pays = New clsPays
		Success = gobjCYRITO.TorteTecSelectPayForEmployee(gobjGlobalData.CurrentEmployee.PKEmployee, Pays)

		' With Option Strict Off, the TaxWM value is compared with the textbox text through
		' implicit conversion. In QPay mode a match ends the function right away, returning False
		' and inserting nothing.
		For lngCounter = 1 To Pays.Count
			If Pays.Item(lngCounter).TaxWM = objfrmMain.txtPayAtWM.Text Then
				rblnPayRecordExists = True
				CreateTempPayRecord = False
				If gobjGlobalData.CurrentUser.QPayMode = True Then
					Exit Function
				End If
				Exit For
			End If
		Next lngCounter

		' Exit For leaves lngCounter on the matching index, and this branch runs only after a
		' match. The delete therefore removes exactly the pay row found for this period.
		If rblnPayRecordExists = True And gobjGlobalData.CurrentUser.QPayMode = False Then
			Success = gobjCYRITO.TorteTecDeleteEntity("Pay", Pays.Item(lngCounter))
		End If

		' Outside QPay mode, a PKEmployee of -1 means the employee is not stored yet, so an
		' Employee row is inserted before the pay row.
		If gobjGlobalData.CurrentUser.QPayMode = False And gobjGlobalData.CurrentEmployee.PKEmployee = -1 Then

			' SetCyneTecDefaultEmployee resets the current employee and the payslip message. The
			' values typed in are saved first and restored afterwards.
			surname = gobjGlobalData.CurrentEmployee.Surname
			NINumber = gobjGlobalData.CurrentEmployee.NINumber
			director = gobjGlobalData.CurrentEmployee.Director
			staffno = gobjGlobalData.CurrentEmployee.StaffNo
			payslipMessage = objfrmMain.Pay.PayslipMessage

			objfrmMain.SetCyneTecDefaultEmployee()
			objfrmMain.fraResults.Visible = True

			gobjGlobalData.CurrentEmployee.StaffNo = staffno
			gobjGlobalData.CurrentEmployee.Surname = surname
			gobjGlobalData.CurrentEmployee.NINumber = NINumber
			gobjGlobalData.CurrentEmployee.Director = director
			objfrmMain.Pay.PayslipMessage = payslipMessage

			' Variant types other than the four listed leave strVariantName empty, so a blank
			' surname becomes " Calculation".
			Select Case gobjGlobalData.CurrentVariant.VariantType
				Case enmVariantType.enmVTAccess
					strVariantName = "TALMEVIK"
				Case enmVariantType.enmVTDD
					strVariantName = "DD"
				Case enmVariantType.enmVTMamut
					strVariantName = "Mamut"
				Case enmVariantType.enmVTPastel
					strVariantName = "Pastel"
			End Select

			If gobjGlobalData.CurrentEmployee.Surname = "" Then
				gobjGlobalData.CurrentEmployee.Surname = strVariantName & " Calculation"
			End If

			' The new key is read back with SelectEntityLatest, and its first item is taken as the
			' row just inserted. That item also replaces CurrentEmployee.
			If gobjCYRITO.TorteTecInsertEntity("Employee", gobjGlobalData.CurrentEmployee, -1) Then
				Employees = New clsEmployees
				If gobjCYRITO.TorteTecSelectEntityLatest("Employee", TorteTecFieldSelectionEnum.qgFieldsAll, Employees) Then
					rlngPKEmployee = Employees.Item(1).PKEmployee
					gobjGlobalData.CurrentEmployee = Employees.Item(1)
				End If
			End If
		Else
			' In QPay mode rlngPKEmployee is left as the caller passed it.
			If gobjGlobalData.CurrentUser.QPayMode = False And gobjGlobalData.CurrentEmployee.PKEmployee <> -1 Then
				rlngPKEmployee = gobjGlobalData.CurrentEmployee.PKEmployee
			End If
		End If

		' CurrentEmployee may have just been replaced by the inserted row, so the pay row links to
		' the newly stored employee when one was created.
		objfrmMain.Pay.FKEmployee = gobjGlobalData.CurrentEmployee.PKEmployee
		objfrmMain.Pay.PrintAssistantRecord = True

		' Success is reset here so the return value reflects only the pay insert and its
		' read-back.
		Success = False
		If gobjCYRITO.TorteTecInsertEntity("Pay", objfrmMain.Pay, -1) Then
			Pays = New clsPays
			Success = gobjCYRITO.TorteTecSelectEntityLatest("pay", TorteTecFieldSelectionEnum.qgFieldsAll, Pays)
			If Success = True Then
				vlngPKPay = Pays.Item(1).PKPay
			End If
		End If

		objfrmMain = Nothing	'Release the object

		Return Success

PROC_EXIT:
		Exit Function

PROC_ERR:
		With Err()
			If UCase(.Source) = "GALNETEC" Then
				.Source = "modMain.CreateTempPayRecord"
			End If

			.Raise(Err.Number, .Source, Err.Description)
		End With
		GoTo PROC_EXIT

	End Function

    ''' <summary>
    ''' For each addition on frmMain, this stamps FKPay, inserts the row and stores the key read
    ''' back at the matching position in rlngPKPayAddition. Three additions give ReDim(2), so slots
    ''' 0, 1 and 2 are filled. With no additions the array is untouched and False is returned. The
    ''' insert's own result is ignored, and the return value reflects only the last read-back.
    ''' </summary>
    Public Function CreateTempAdditionRecord(ByVal vlngPKPay As Integer, ByRef rlngPKPayAddition() As Integer) As Boolean

        Dim Success As Boolean
        Dim Addition As clsPayAdditionDeduction
        Dim PayAdditionDeductions As clsPayAdditionDeductions
        Dim forms As FormCollection = Application.OpenForms
        Dim objfrmMain As frmMain = forms.Item("frmMain")
        Dim intRowIndex As Integer

		On Error GoTo PROC_ERR

        CreateTempAdditionRecord = False
		Success = False

        If objfrmMain.PayAdditions.Count > 0 Then
            ReDim rlngPKPayAddition(objfrmMain.PayAdditions.Count - 1)

			For Each Addition In objfrmMain.PayAdditions.CollectionObj
				Addition.FKPay = vlngPKPay

				gobjCYRITO.TorteTecInsertEntity("PayAdditionDeduction", Addition, -1)

				PayAdditionDeductions = New clsPayAdditionDeductions
				Success = gobjCYRITO.TorteTecSelectEntityLatest("PayAdditionDeduction", TorteTecFieldSelectionEnum.qgFieldsAll, PayAdditionDeductions)
				If Success = True Then
					rlngPKPayAddition(intRowIndex) = PayAdditionDeductions.Item(1).PKPayAdditionDeduction
				End If
				' The index advances even when a read-back fails, which leaves 0 in that slot.
				' Positions therefore stay aligned with the collection order.
				intRowIndex = intRowIndex + 1
			Next

        End If

		objfrmMain = Nothing  'Release the object

        Return Success

PROC_EXIT:
        Exit Function

PROC_ERR:
        With Err()
            If UCase(.Source) = "GALNETEC" Then
                .Source = "modMain.CreateTempAdditionRecord"
            End If

            .Raise(Err.Number, .Source, Err.Description)
        End With
        GoTo PROC_EXIT

    End Function

    ''' <summary>
    ''' Follows the same pattern as CreateTempAdditionRecord, applied to the pension funds on
    ''' frmMain. Keys go into rlngPKPayPension by position, and the result is the last read-back's
    ''' success.
    ''' </summary>
    Public Function CreateTempPensionRecord(ByVal vlngPKPay As Integer, ByRef rlngPKPayPension() As Integer) As Boolean

		Dim blnSuccess As Boolean
		Dim PayPensionFund As clsPayPensionFund
		Dim PayPensionFunds As clsPayPensionFunds
		Dim forms As FormCollection = Application.OpenForms
		Dim objfrmMain As frmMain = forms.Item("frmMain")
		Dim intRowIndex As Integer

		On Error GoTo PROC_ERR

		CreateTempPensionRecord = False
		blnSuccess = False

		If objfrmMain.PayPensionFunds.Count > 0 Then
			ReDim rlngPKPayPension(objfrmMain.PayPensionFunds.Count - 1)
			For Each PayPensionFund In objfrmMain.PayPensionFunds.CollectionObj
				PayPensionFund.FKPay = vlngPKPay
				gobjCYRITO.TorteTecInsertEntity("PayPensionFund", PayPensionFund, -1)

				PayPensionFunds = New clsPayPensionFunds
				blnSuccess = gobjCYRITO.TorteTecSelectEntityLatest("PayPensionFund", TorteTecFieldSelectionEnum.qgFieldsAll, PayPensionFunds)
				If blnSuccess = True Then
					rlngPKPayPension(intRowIndex) = PayPensionFunds.Item(1).PKPayPensionFund
				End If
				' The index advances even when a read-back fails, which keeps array slots aligned
				' with fund order.
				intRowIndex = intRowIndex + 1
			Next
		End If

		CreateTempPensionRecord = blnSuccess

		objfrmMain = Nothing  'Release the object

		Return blnSuccess

PROC_EXIT:
		Exit Function

PROC_ERR:
		With Err()
			If UCase(.Source) = "GALNETEC" Then
				.Source = "modMain.CreateTempPensionRecord"
			End If

			.Raise(Err.Number, .Source, Err.Description)
		End With
		GoTo PROC_EXIT

	End Function


    ''' <summary>
    ''' Follows the same pattern as CreateTempAdditionRecord, applied to deductions. Deductions are
    ''' written to the same PayAdditionDeduction entity as additions, so each read-back takes the
    ''' latest row of that shared entity.
    ''' </summary>
    Public Function CreateTempDeductionRecord(ByVal vlngPKPay As Integer, ByRef rlngPKPayDeduction() As Integer) As Boolean

        Dim blnSuccess As Boolean
        Dim Deduction As clsPayAdditionDeduction
        Dim PayAdditionDeductions As clsPayAdditionDeductions
		Dim forms As FormCollection = Application.OpenForms
		Dim objfrmMain As frmMain = forms.Item("frmMain")
		Dim intRowIndex As Integer

        On Error GoTo PROC_ERR

		CreateTempDeductionRecord = False
        blnSuccess = False

		If objfrmMain.PayDeductions.Count > 0 Then
			ReDim rlngPKPayDeduction(objfrmMain.PayDeductions.Count - 1)
			For Each Deduction In objfrmMain.PayDeductions.CollectionObj
				Deduction.FKPay = vlngPKPay
				gobjCYRITO.TorteTecInsertEntity("PayAdditionDeduction", Deduction, -1)

				PayAdditionDeductions = New clsPayAdditionDeductions
				blnSuccess = gobjCYRITO.TorteTecSelectEntityLatest("PayAdditionDeduction", TorteTecFieldSelectionEnum.qgFieldsAll, PayAdditionDeductions)
				If blnSuccess = True Then
					rlngPKPayDeduction(intRowIndex) = PayAdditionDeductions.Item(1).PKPayAdditionDeduction
				End If
				intRowIndex = intRowIndex + 1
			Next Deduction

		End If

		CreateTempDeductionRecord = blnSuccess

		objfrmMain = Nothing  'Release the object

		Return blnSuccess

PROC_EXIT:
		Exit Function

PROC_ERR:
		With Err()
			If UCase(.Source) = "GALNETEC" Then
				.Source = "modMain.CreateTempDeductionRecord"
			End If

			.Raise(Err.Number, .Source, Err.Description)
		End With
		GoTo PROC_EXIT

	End Function

    ''' <summary>
    ''' Splits a comma-separated tag into up to three field/value pairs, in the order field1,
    ''' value1, field2, value2, field3, value3. A part is assigned only when a comma follows it.
    ''' "2,15,3,7," sets the first four outputs, while "2,15" sets only Level1Field. Outputs with no
    ''' matching part keep whatever the caller passed in.
    ''' </summary>
    Public Function ExtractLevelsFromTag(ByVal vstrTag As String, ByRef rlngWhereLevel1Field As qgDisplayLevelsEnum, ByRef rlngWhereLevel1Value As Integer, ByRef rlngWhereLevel2Field As qgDisplayLevelsEnum, ByRef rlngWhereLevel2Value As Integer, ByRef rlngWhereLevel3Field As qgDisplayLevelsEnum, ByRef rlngWhereLevel3Value As Integer) As Boolean

		Dim intPosition As Integer
		Dim intLoop As Integer
		Dim intMode As Integer

		On Error GoTo PROC_ERR

		For intLoop = 1 To 6 Step 1
			intPosition = InStr(1, vstrTag, ",")
			If intPosition > 0 Then
				intMode = intLoop - 1
				Select Case intMode
					Case 0
						' With Option Strict Off, each substring is converted implicitly to the
						' enum or Integer. Non-numeric text throws, and the handler raises that
						' error again.
						rlngWhereLevel1Field = Left(vstrTag, intPosition - 1)
					Case 1
						rlngWhereLevel1Value = Left(vstrTag, intPosition - 1)
					Case 2
						rlngWhereLevel2Field = Left(vstrTag, intPosition - 1)
					Case 3
						rlngWhereLevel2Value = Left(vstrTag, intPosition - 1)
					Case 4
						rlngWhereLevel3Field = Left(vstrTag, intPosition - 1)
					Case 5
						rlngWhereLevel3Value = Left(vstrTag, intPosition - 1)
				End Select
				' Drops the consumed part and its comma, so the next pass reads from the following
				' part.
				vstrTag = Mid(vstrTag, intPosition + 1)
			End If
		Next intLoop

		' Returns True whenever no error occurred, whatever the number of parts found.
		Return True

PROC_EXIT:
		Exit Function

PROC_ERR:
		With Err()
			If UCase(.Source) = "GALNETEC" Then
				.Source = "modMain.ExtractLevelsFromTag"
			End If

			.Raise(Err.Number, .Source, Err.Description)
		End With
		GoTo PROC_EXIT

	End Function

	''' <summary>
	''' Decides by the prefix of the selected tree node's name. "Com" checks the current company,
	''' "Emp" checks the current employee, and names starting with "Level" use the filters decoded
	''' from the node's Tag. Any other name returns False.
	''' </summary>
	Public Function AnyLeaversInSel() As Boolean

		Dim blnSuccess As Boolean
		Dim lngLevel1Field, lngLevel2Field, lngLevel3Field As qgDisplayLevelsEnum
		Dim lngLevel1Value, lngLevel2Value, lngLevel3Value As Integer
		Dim intPosition As Integer
		Dim strFullPath As String
		Dim TreeNode As TreeNode
		Dim forms As FormCollection = Application.OpenForms
		Dim objfrmMain As frmMain = forms.Item("frmMain")

		On Error GoTo PROC_ERR

		Select Case Left(objfrmMain.tvwCompany.SelectedNode.Name, 3)

			Case "Com"
				blnSuccess = AreEmployeesLeaversForCompany(gobjGlobalData.CurrentCompany.PKCompany)

			Case "Emp"
				blnSuccess = IsEmployeeLeft(gobjGlobalData.CurrentEmployee.PKEmployee)

				Case Else
					If Left(objfrmMain.tvwCompany.SelectedNode.Name, 5) = "Level" Then

						TreeNode = objfrmMain.tvwCompany.SelectedNode
						intPosition = InStr(1, TreeNode.FullPath, "\")
						strFullPath = Mid(TreeNode.FullPath, intPosition + 1)
						' The parse result is overwritten by the next call. The return value
						' therefore comes only from AreEmployeesLeaversForLevel.
						blnSuccess = ExtractLevelsFromTag(TreeNode.Tag, lngLevel1Field, lngLevel1Value, lngLevel2Field,
														  lngLevel2Value, lngLevel3Field,
														  lngLevel3Value)

						blnSuccess = AreEmployeesLeaversForLevel(lngLevel1Field, lngLevel1Value, lngLevel2Field, lngLevel2Value,
																 lngLevel3Field, lngLevel3Value,
																 gobjGlobalData.CurrentCompany.PKCompany)

					End If

		End Select

		objfrmMain = Nothing

		Return blnSuccess

PROC_EXIT:
		Exit Function

PROC_ERR:
		With Err()
			If UCase(.Source) = "GALNETEC" Then
				.Source = "modMain.AnyLeaversInSel"
			End If

			.Raise(Err.Number, .Source, Err.Description)
		End With
		GoTo PROC_EXIT

	End Function

	''' <summary>
	''' Loads the company's employees, respecting the current QPay mode, then asks IsEmployeeLeft
	''' about each one. It returns True at the first leaver, and returns False when the list is
	''' empty or the select fails.
	''' </summary>
	Private Function AreEmployeesLeaversForCompany(ByVal vlngPKCompany As Integer) As Boolean

		Dim blnSuccess As Boolean
		Dim EmployeesForCompany As clsEmployeesForCompany
		Dim EmployeesForCompanys As New clsEmployeesForCompanys

		On Error GoTo PROC_ERR

		blnSuccess = False

		blnSuccess = gobjCYRITO.TorteTecSelectEmployeesForCompany(vlngPKCompany, _
																   gobjGlobalData.CurrentUser.QPayMode, _
																   EmployeesForCompanys, 0, _
																   TorteTecSortEmployeeField.qgSortStaffName, _
																   True, -1, -1, "", 0, -1, 0, -1, 0, -1, 0, 0, 0)

		If blnSuccess = True Then
			' The flag is reset after a successful select so that a company with no employees
			' reports no leavers.
			blnSuccess = False
			For Each EmployeesForCompany In EmployeesForCompanys.CollectionObj
				blnSuccess = IsEmployeeLeft(EmployeesForCompany.PKEmployee)
				If blnSuccess = True Then
					Exit For
				End If
			Next
		End If

		Return blnSuccess

PROC_EXIT:
		Exit Function

PROC_ERR:
		With Err()
			If UCase(.Source) = "GALNETEC" Then
				.Source = "modMain.UpdatePayForCompany"
			End If

			.Raise(Err.Number, .Source, Err.Description)
		End With
		GoTo PROC_EXIT

	End Function

End Module
