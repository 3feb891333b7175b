' Builds and checks data for a company import. InsertPayRecord writes one brought-forward Pay row
' for an employee from the employee and brought-forward records, then reads back the newest Pay
' key. It then writes one PayNI row against that key for each entry in the brought-forward NI
' collection. IdentifyLUAEORecord maps an AEO type text to a lookup key by a case-insensitive
' substring search. ValidInputFileFormat checks that a named CSV exists in the input directory
' before handing its field check to ValidInputFields. Pay values depend on the pay frequency and
' tax year held in gobjGlobalData, and all inserts go through gobjCYRITO.
Option Strict Off
Option Explicit On
Imports QPAYE1819
Imports CYRITO
Partial Module modProcessing

	''' <summary>
	''' Returns True only if the Pay insert and every PayNI insert succeed, and rlngPKPay receives
	''' the new Pay key. vobjEmployeeBFNI supplies the Pay-level NI totals, while vcolEmployeeBFNIs
	''' supplies the rows for each NI code.
	''' </summary>
	Private Function InsertPayRecord(ByVal vlngFKEmployee As Integer, ByRef vobjEmployee As clsEmployee, ByVal vlngTaxWM As Integer, ByRef vobjEmployeeBF As clsEmployeeBF, ByRef vobjEmployeeBFNI As clsEmployeeBFNI, ByRef rlngPKPay As Integer, ByRef vcolEmployeeBFNIs As clsEmployeeBFNIs) As Boolean
		'create the Pay record for each employee

		Dim objPay As clsPay
		Dim objPayNI As clsPayNI
		Dim objEmployeeBFNI As clsEmployeeBFNI
		Dim lngNoWksPerFrequency As Integer
		Dim lngPKPay As Integer

		objPay = New clsPay
		With objPay
			' Flags the row as brought forward. Tax year and frequency come from the shared global
			' data, and the rest of the coding comes from the employee.
			.BroughtForward = True
			.FKEmployee = vlngFKEmployee
			.FKDivision = vobjEmployee.FKDivision
			.FKDepartment = vobjEmployee.FKDepartment
			.FKLocation = vobjEmployee.FKLocation
			.FKPayrollGroup = vobjEmployee.FKPayrollGroup
			.FKLUTaxYear = gobjGlobalData.PKLUTaxYear
			.FKLUPayFrequency = gobjGlobalData.PKPayFrequency
			.FKLUNICode = vobjEmployee.FKLUNICode
			.FKLUPaymentMethod = vobjEmployee.FKLUPaymentMethod
			.QPayMode = True
			.TaxWM = vobjEmployee.CurTaxPeriodWM
			.PayWM = vobjEmployee.CurTaxPeriodWM

			'set no of weeks per pay period - assume monthly
			lngNoWksPerFrequency = 1
			.NoWksPay = lngNoWksPerFrequency
			' PayDate is derived from the period number just set, so PayWM must be assigned first.
			' The month-based pro-rata case below reads PayDate.
			.PayDate = GetPayDate(.PayWM)

			.TaxCode = vobjEmployee.CurTaxCode
			.CumulativeTaxBasis = vobjEmployee.CumulativeTaxBasis
			.Director = vobjEmployee.Director
			.DirectorDate = vobjEmployee.DirectorDate

			.P45GP = 0
			.P45Tax = 0
			.BFSSP = 0
			.BFSMP = 0
			.BFSAP = 0
			.BFOSPP = 0
			.BFSharedPL = 0
			.BFSLoan = 0
			.BFWFTC = 0
			.BFKTax = 0
			.BFRound = 0
			.BFHolsTaken = 0

			'calc total weeks paid
			Select Case gobjGlobalData.PayFrequency
				Case qgPayFrequencyEnum.qgPayFrequencyWeekly
					lngNoWksPerFrequency = 1
				Case qgPayFrequencyEnum.qgPayFrequencyFortnightly
					lngNoWksPerFrequency = 2
				Case qgPayFrequencyEnum.qgPayFrequencyFourWeekly
					lngNoWksPerFrequency = 4
				Case qgPayFrequencyEnum.qgPayFrequencyMonthly
					lngNoWksPerFrequency = 1
				Case qgPayFrequencyEnum.qgPayFrequencyQuarterly
					lngNoWksPerFrequency = 3
				Case qgPayFrequencyEnum.qgPayFrequencyBiAnnually
					lngNoWksPerFrequency = 6
				Case qgPayFrequencyEnum.qgPayFrequencyAnnually
					lngNoWksPerFrequency = 12
			End Select
			.NoWksPay = lngNoWksPerFrequency

			'calc basic hours
			'calc basic rate
			Select Case gobjGlobalData.PayFrequency
				Case qgPayFrequencyEnum.qgPayFrequencyWeekly, qgPayFrequencyEnum.qgPayFrequencyFortnightly, qgPayFrequencyEnum.qgPayFrequencyFourWeekly
					If vobjEmployee.Salaried Then
						.BasicHrs = 0
						.BasicRate = 0
						' Salaried pay for week-based frequencies multiplies the weekly rate, so a
						' PayRate of 500 paid fortnightly gives 1000.
						.BasicPay = vobjEmployee.PayRate * .NoWksPay
					Else
						' Hourly pay for week-based frequencies: StdHours of 37.5 on a four-weekly
						' frequency gives 150 hours.
						.BasicHrs = vobjEmployee.StdHours * .NoWksPay
						.BasicRate = vobjEmployee.PayRate
						.BasicPay = .BasicHrs * .BasicRate
					End If
				Case qgPayFrequencyEnum.qgPayFrequencyMonthly, qgPayFrequencyEnum.qgPayFrequencyQuarterly, qgPayFrequencyEnum.qgPayFrequencyBiAnnually, qgPayFrequencyEnum.qgPayFrequencyAnnually
					If vobjEmployee.Salaried Then
						' Pro-rata applies only to a monthly first payment with LastPayWM below 1.
						' VB's And evaluates all three operands.
						If vobjEmployee.ProRataFirstPayment And vobjEmployee.LastPayWM < 1 And gobjGlobalData.PayFrequency = qgPayFrequencyEnum.qgPayFrequencyMonthly Then
							.BasicHrs = 0
							.BasicRate = 0
							' Each case turns the annual PayRate into a share for the days worked.
							' Case 0 uses 365 days, so 36500 over 10 days gives 1000. Case 1 uses
							' 260 days, so 26000 over 10 days gives 1000. Case 2 takes one month's
							' pay times days worked over that month's working days, so 24000 with
							' 10 of 20 days gives 1000. Values outside 0 to 2 assign no BasicPay
							' here.
							Select Case vobjEmployee.ProRataCalculationType
								Case 0
									.BasicPay = vobjEmployee.PayRate / 365 * vobjEmployee.ProRataDaysWorked
								Case 1
									.BasicPay = vobjEmployee.PayRate / 260 * vobjEmployee.ProRataDaysWorked
								Case 2
									.BasicPay = vobjEmployee.PayRate / 12 * (vobjEmployee.ProRataDaysWorked / WorkingDaysInMonth(.PayDate))
							End Select
						Else
							.BasicHrs = 0
							.BasicRate = 0
							' Splits the annual rate into periods: 36000 monthly is 36000 / (12 /
							' 1) = 3000, and quarterly is 36000 / (12 / 3) = 9000.
							.BasicPay = vobjEmployee.PayRate / (12 / lngNoWksPerFrequency)
						End If
					Else
						' StdHours is divided the same way, so 1950 hours paid monthly gives 162.5
						' hours.
						.BasicHrs = vobjEmployee.StdHours / (12 / lngNoWksPerFrequency)
						.BasicRate = vobjEmployee.PayRate
						.BasicPay = .BasicHrs * .BasicRate
					End If
			End Select
			' Pro-rata inputs are not kept on the brought-forward row.
			.ProRataDaysWorked = 0
			.ProRataDaysInPeriod = 0

			.SSPDays = 0
			.SSPAmount = 0
			.SSPStdDays = -1
			.SSPBasicAdj = 0
			' Statutory payments, student loan, tax, net pay and gross are copied from the
			' brought-forward totals rather than calculated.
			.SSP = vobjEmployeeBF.SSP
			.SMP = vobjEmployeeBF.SMP
			.SAP = vobjEmployeeBF.SAP
			.OSPP = vobjEmployeeBF.OSPP
			.SharedPL = vobjEmployeeBF.ShPP
			.SMPReclaim = 0

			.HolDays = 0
			.CalculateStudentLoan = False
			.SLoanDedn = vobjEmployeeBF.SLoan
			.NICars = 0

			.TaxGrs = vobjEmployeeBF.GP

			Dim lngBFUpToLEL, lngBFLELtoET, lngBFLELtoEeT As Double
			Dim lngBFUAP2UEL, lngBFAboveUELEarn, lngBFNITotal As Double
			Dim lngBFNIEe, lngBFNIEr, lngBFNIEeRebate, lngBFNIErRebate, lngBFNIGross As Double

			lngBFUpToLEL = 0
			lngBFLELtoET = 0
			lngBFLELtoEeT = 0
			lngBFUAP2UEL = 0
			lngBFAboveUELEarn = 0
			lngBFNITotal = 0
			lngBFNIEe = 0
			lngBFNIEr = 0
			lngBFNIEeRebate = 0
			lngBFNIErRebate = 0
			lngBFNIGross = 0

			lngBFUpToLEL = vobjEmployeeBFNI.UpToLELEarnings
			lngBFLELtoET = 0
			lngBFLELtoEeT = 0
			lngBFUAP2UEL = vobjEmployeeBFNI.UAP2UEL
			lngBFAboveUELEarn = vobjEmployeeBFNI.AboveUEL
			lngBFNIEe = vobjEmployeeBFNI.NIEe
			lngBFNIEr = vobjEmployeeBFNI.NIEr
			' The Pay-level NI total is employee plus employer contributions, so 120 and 140 give
			' 260.
			lngBFNITotal = lngBFNIEe + lngBFNIEr
			lngBFNIEeRebate = vobjEmployeeBFNI.NIEeRebate
			lngBFNIErRebate = vobjEmployeeBFNI.NIErRebate

			.NITotal = lngBFNITotal
			.NIEE = lngBFNIEe
			.NIER = lngBFNIEr
			.NIEeRebate = lngBFNIEeRebate
			.NIErRebate = lngBFNIErRebate
			.Tax = vobjEmployeeBF.Tax
			.NIEeRefund = 0
			.NIErRefund = 0
			.NIRefundNICode = ""
			.NetPay = vobjEmployeeBF.NetPay

			.PayForPeriod = 0
			.PayCF = 0
			.CFPeriods = -1
			.KTaxUnpaid = 0

			.TaxGrs = vobjEmployeeBF.TaxGrs
			.GrossPay = vobjEmployeeBF.GP

			.TaxCredits = vobjEmployeeBF.WFTC
			.PensionDeductions = 0
			.OtherDeductions = 0

			.CFRound = 0

			.GrossToNet = True
			.ExactNICMethod = True
			.PayStatus = 3
			.FKPayBackProcessFirst = -1
			.FKPayBackProcessPrevious = -1
			.FKPayBackProcessNext = -1

			.CreationDate = Now()
			.ReportsIgnore = False
		End With

		' The Pay insert result becomes the provisional return value, and PayNI rows are written
		' only when it succeeded.
		InsertPayRecord = gobjCYRITO.TorteTecInsertEntity("Pay", objPay)
		If InsertPayRecord Then
			Dim colPay As clsPays
			colPay = New clsPays
			' Takes the key of the newest Pay row, which is the row just inserted as long as no
			' other Pay row is inserted in between. rlngPKPay is set only when this select
			' succeeds; otherwise lngPKPay stays 0 and the PayNI rows carry 0.
			If gobjCYRITO.TorteTecSelectEntityLatest("Pay", CType(0, clsQTACBL.TorteTecFieldSelectionEnum), colPay) Then
				lngPKPay = colPay.Item(1).PKPay
				rlngPKPay = lngPKPay
			End If

			' Writes one PayNI row per brought-forward NI entry. The BF opening columns are
			' zeroed, and the period columns take the brought-forward figures.
			For Each objEmployeeBFNI In vcolEmployeeBFNIs.CollectionObj
				objPayNI = New clsPayNI
				With objPayNI
					.FKPay = lngPKPay
					.FKLUNICode = objEmployeeBFNI.FKLUNICode
					.BFNIEarnings = 0
					.BFNIGrs = 0
					.BFUP2LELEarn = 0
					.BFLEL2ETEarn = 0
					.BFLEL2EeTEarn = 0
					.BFEeT2ErTEarn = 0
					.BFErT2UELEarn = 0
					.BFET2UELEarn = 0
					.BFET2UAP = 0
					.BFUAP2UEL = 0
					.BFAboveUELEarn = 0
					.BFNIEE = 0
					.BFNIER = 0
					.BFNITotal = 0
					.BFNIEeRebate = 0
					.BFNIErRebate = 0
					.BFCOutEarn = 0
					.BFCOutContributions = 0

					' Earnings and contributions from the source go into the period columns. Bands
					' the source does not supply are set to zero.
					.NIEarnings = objEmployeeBFNI.NIEarnings
					.NIGrs = objEmployeeBFNI.NIGross
					.UP2LELEarn = objEmployeeBFNI.UpToLELEarnings
					.LEL2ETEarn = 0
					.LEL2EeTEarn = 0
					.EeT2ErTEarn = 0
					.ErT2UELEarn = 0
					.ET2UELEarn = 0
					.ET2UAP = 0
					.UAP2UEL = objEmployeeBFNI.UAP2UEL
					.AboveUELEarn = objEmployeeBFNI.AboveUEL
					.NIEE = objEmployeeBFNI.NIEe
					.NIER = objEmployeeBFNI.NIEr
					.NITotal = objEmployeeBFNI.NIEe + objEmployeeBFNI.NIEr
					.NIEeRebate = objEmployeeBFNI.NIEeRebate
					.NIErRebate = objEmployeeBFNI.NIErRebate
					.NIHolAmt = 0
					.COutEarn = 0
					.COutContributions = 0
					.NIEeRefund = 0
					.NIErRefund = 0
					.NIRefundNICode = ""

					' The band layout depends on whether the secondary threshold is above the
					' primary one, and only the matching set of band columns is filled.
					If gobjGlobalData.STGreaterThanPT Then
						.LELToPriTEarn = objEmployeeBFNI.LELToPriTEarnings
						.PriTToSecTEarn = objEmployeeBFNI.PriTToSecTEarnings
						.SecTToUAPEarn = objEmployeeBFNI.SecTToUAPEarnings
						.SecT2UEL = objEmployeeBFNI.SecTToUELEarnings
						' When no NI gross was supplied, it is rebuilt from the bands, for example
						' 500 + 200 + 50 + 300 = 1050. This sum leaves out UAP2UEL, while the
						' other branch includes it.
						If objEmployeeBFNI.NIGross = 0 Then
							.NIGrs = .UP2LELEarn + .LELToPriTEarn + .PriTToSecTEarn + .SecT2UEL
						End If
					Else
						.LELToSecTEarn = objEmployeeBFNI.LELToSecTEarnings
						.SecTToPriTEarn = objEmployeeBFNI.SecTToPriTEarnings
						.PriTToUAPEarn = objEmployeeBFNI.PriTToUAPEarnings
						If objEmployeeBFNI.NIGross = 0 Then
							.NIGrs = .UP2LELEarn + .LELToSecTEarn + .SecTToPriTEarn + .PriTToUAPEarn + .UAP2UEL
						End If
					End If
				End With

				' Any failed PayNI insert makes the result False. With no NI records it keeps the
				' Pay insert result.
				If Not gobjCYRITO.TorteTecInsertEntity("PayNI", objPayNI) Then
					InsertPayRecord = False
				End If
			Next 'objEmployeeBFNI

		End If
		' Releases the object references; the function result is already set by this point.
		objPay = Nothing
		objPayNI = Nothing

	End Function

    ''' <summary>
    ''' Returns True and the matching key on the first case-insensitive substring match, in
    ''' collection order. With no match it returns False and the first item's key as a default.
    ''' </summary>
    Public Function IdentifyLUAEORecord(ByVal vstrAEOType As String, ByVal vcolLUAEOs As clsLUAEOs, ByRef rlngPKLUAEO As Integer) As Boolean
        ' Purpose : Search through the collection of LUAEO values until we find
        '           one whose description contains the AEO type.
        Dim i As Integer
        Dim objAEO As clsLUAEO

On Error GoTo PROC_ERR

        ' A value of -1 marks that nothing has matched yet, and it is checked after the loop.
        rlngPKLUAEO = -1

        For i = 1 To vcolLUAEOs.Count
            objAEO = vcolLUAEOs(i)

            If InStr(1, UCase(objAEO.Description), UCase(vstrAEOType)) > 0 Then
                rlngPKLUAEO = objAEO.PKLUAEO
                IdentifyLUAEORecord = True
                Exit For
            End If

            objAEO = Nothing
        Next i

        ' The fallback reads item 1, so the collection needs at least one entry on this path.
        If rlngPKLUAEO = -1 Then
            rlngPKLUAEO = vcolLUAEOs.Item(1).PKLUAEO
            IdentifyLUAEORecord = False
        End If

        Exit Function

' Re-raises the error to the caller. A source equal to the application title is renamed to this
' procedure's name so the caller can tell where the error arose.
PROC_ERR:
        With Err()
            If UCase(.Source) = UCase(My.Application.Info.Title) Then
                .Source = "modProcessing.IdentifyLUAEORecord"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function
    
    ''' <summary>
    ''' Reports whether the named CSV exists and whether its fields pass ValidInputFields.
    ''' rblnFileExists, rlngFieldCount and rstrInvalidFieldName pass the details back to the caller.
    ''' </summary>
    Public Function ValidInputFileFormat(ByVal vstrInputFileDirectory As String, ByVal vstrInputFile As String, ByRef rblnFileExists As Boolean, ByRef rstrInvalidFieldName As String, ByRef rlngFieldCount As Integer) As Boolean

        On Error GoTo PROC_ERR

        ' Starts as True, so a file name not listed below returns True and leaves rblnFileExists
        ' unchanged.
        ValidInputFileFormat = True

        ' File names are matched case-insensitively, and the cases differ only in the enum value
        ' passed to ValidInputFields.
        Select Case UCase(vstrInputFile)
            Case "COMPANY.CSV"
                ' Dir returns an empty string when no file matches, so a non-empty result means
                ' the file exists.
                If Dir(vstrInputFileDirectory & "\" & vstrInputFile) > "" Then
                    rblnFileExists = True
                    ValidInputFileFormat = ValidInputFields(vstrInputFileDirectory, qgInputFileEnum.qgInputFileCompany, rlngFieldCount, rstrInvalidFieldName)
                Else
                    rblnFileExists = False
                    ValidInputFileFormat = False
                End If
            Case "ADDITIONDEDUCTION.CSV"
                If Dir(vstrInputFileDirectory & "\" & vstrInputFile) > "" Then
                    rblnFileExists = True
                    ValidInputFileFormat = ValidInputFields(vstrInputFileDirectory, qgInputFileEnum.qgInputFileAdditionDeduction, rlngFieldCount, rstrInvalidFieldName)
                Else
                    rblnFileExists = False
                    ValidInputFileFormat = False
                End If
            Case "PENSION.CSV"
                If Dir(vstrInputFileDirectory & "\" & vstrInputFile) > "" Then
                    rblnFileExists = True
                    ValidInputFileFormat = ValidInputFields(vstrInputFileDirectory, qgInputFileEnum.qgInputFilePension, rlngFieldCount, rstrInvalidFieldName)
                Else
                    rblnFileExists = False
                    ValidInputFileFormat = False
                End If
            Case "EMPLOYEE.CSV"
                If Dir(vstrInputFileDirectory & "\" & vstrInputFile) > "" Then
                    rblnFileExists = True
                    ValidInputFileFormat = ValidInputFields(vstrInputFileDirectory, qgInputFileEnum.qgInputFileEmployee, rlngFieldCount, rstrInvalidFieldName)
                Else
                    rblnFileExists = False
                    ValidInputFileFormat = False
                End If
            Case "EMPLOYEEBF.CSV"
                If Dir(vstrInputFileDirectory & "\" & vstrInputFile) > "" Then
                    rblnFileExists = True
                    ValidInputFileFormat = ValidInputFields(vstrInputFileDirectory, qgInputFileEnum.qgInputFileEmployeeBF, rlngFieldCount, rstrInvalidFieldName)
                Else
                    rblnFileExists = False
                    ValidInputFileFormat = False
                End If
            Case "EMPLOYEEBFNI.CSV"
                If Dir(vstrInputFileDirectory & "\" & vstrInputFile) > "" Then
                    rblnFileExists = True
                    ValidInputFileFormat = ValidInputFields(vstrInputFileDirectory, qgInputFileEnum.qgInputFileEmployeeBFNI, rlngFieldCount, rstrInvalidFieldName)
                Else
                    rblnFileExists = False
                    ValidInputFileFormat = False
                End If
            Case "EMPLOYEEADDITIONDEDUCTION.CSV"
                If Dir(vstrInputFileDirectory & "\" & vstrInputFile) > "" Then
                    rblnFileExists = True
                    ValidInputFileFormat = ValidInputFields(vstrInputFileDirectory, qgInputFileEnum.qgInputFileEmployeeAdditionDeduction, rlngFieldCount, rstrInvalidFieldName)
                Else
                    rblnFileExists = False
                    ValidInputFileFormat = False
                End If
            Case "EMPLOYEEPENSION.CSV"
                If Dir(vstrInputFileDirectory & "\" & vstrInputFile) > "" Then
                    rblnFileExists = True
                    ValidInputFileFormat = ValidInputFields(vstrInputFileDirectory, qgInputFileEnum.qgInputFileEmployeePension, rlngFieldCount, rstrInvalidFieldName)
                Else
                    rblnFileExists = False
                    ValidInputFileFormat = False
                End If
            Case "EMPLOYEEAEO.CSV"
                If Dir(vstrInputFileDirectory & "\" & vstrInputFile) > "" Then
                    rblnFileExists = True
                    ValidInputFileFormat = ValidInputFields(vstrInputFileDirectory, qgInputFileEnum.qgInputFileEmployeeAEO, rlngFieldCount, rstrInvalidFieldName)
                Else
                    rblnFileExists = False
                    ValidInputFileFormat = False
                End If
        End Select

        Exit Function

' Uses the same re-raise pattern as IdentifyLUAEORecord, tagging the error with this procedure's
' name.
PROC_ERR:
        With Err()
            If UCase(.Source) = UCase(My.Application.Info.Title) Then
                .Source = "modProcessing.ValidInputFileFormat"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With
    End Function

End Module 'modProcessing
