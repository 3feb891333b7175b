#Region " Imports "

Imports CYRITO
Imports CYRITO.modTypes
Imports VB = Microsoft.VisualBasic
Imports GalneRen
Imports GALNETEC.modMain
Imports GALNETEC.modDeclarations
Imports GALNETEC.modGlobalFunctions
Imports TelreNia
Imports QPAYE1819
Imports CyteFen
Imports BraneLia
Imports GALNETEC.modGeneric
Imports VALRAVAN.clsPayReport

#End Region

Partial Friend Class frmMain

	Inherits System.Windows.Forms.Form
#Region " Private Const "

#End Region
#Region " Private Methods "

#Region " AEO "

	''' <summary>
	''' Works out one order's deduction for this pay run and adds it to rdblTotalAEODeductions. The
	''' total carries across calls, so each later order sees the earlier ones as already taken.
	''' Returns True or raises, and never returns False.
	''' </summary>
	Private Function CalculateAEO(ByRef robjPayAEO As clsPayAEO, ByRef robjEmployeeAEO As clsEmployeeAEO, ByVal vobjPAYEX As PAYEX, ByRef rdblTotalAEODeductions As Double, ByVal vobjPay As clsPay, ByRef rdblDeductionTaken As Double, ByVal vobjLUAEO As clsLUAEO, ByRef rdblAdminCharge As Double, ByVal vdblAEODirNIEE As Double, ByRef rblnNotFullCMAPayment As Boolean, ByRef rdblCMAFullAmount As Double, ByRef rdblCMAEarnings As Double) As Boolean
		Const ThisProcedure As String = "CalculateAEO"
		' 128924
		Dim objEmployeeAEO As clsEmployeeAEO
		Dim lngNoPayFrequencys As Integer
		Dim dblAttachmentEarnings As Double
		Dim objClone As clsPayAdditionDeduction
		Dim objCloneArrestment As clsPayAdditionDeduction
		Dim objAdditionDeduction As clsAdditionDeductions
		Dim dblTotalAttachableEarnings As Double
		Dim dblTotalTaxPaid As Double
		Dim lngAEOTypeID As qgAEOType
		'Fault 4648
		Dim dblNIEE As Double

		On Error GoTo crash

		' Reset because the value is ByRef and the Select may assign nothing.
		rdblDeductionTaken = 0

		objEmployeeAEO = robjEmployeeAEO
		'Get the number of pay freq.
		Call ReturnPayFrequencyMultiplier(CInt(vobjPay.FKLUPayFrequency), lngNoPayFrequencys)

		'Getting the sum of attachable earnings and taxable amount from the Pay Additions and Deductions collection
		For Each objClone In PayAdditions.CollectionObj
			objAdditionDeduction = New clsAdditionDeductions
			' If the lookup fails, that addition is left out of attachable earnings.
			If gobjCYRITO.TorteTecSelectEntity("AdditionDeduction", CInt(objClone.FKAdditionDeduction), objAdditionDeduction) Then
				If objAdditionDeduction(1).AttachableEarnings = True Then
					dblTotalAttachableEarnings = dblTotalAttachableEarnings + objClone.Amount
				End If
			End If
		Next

		For Each objCloneArrestment In PayDeductions.CollectionObj
			objAdditionDeduction = New clsAdditionDeductions
			' If the lookup fails, that deduction is not counted as tax paid.
			If gobjCYRITO.TorteTecSelectEntity("AdditionDeduction", CInt(objCloneArrestment.FKAdditionDeduction), objAdditionDeduction) Then
				If objAdditionDeduction(1).Tax = True Then
					dblTotalTaxPaid = dblTotalTaxPaid + objCloneArrestment.Amount
				End If
			End If
		Next

		'Fault 6766
		'Use the value added to the ApEO object instead of NIEE, taking out NIEE Rebate
		'Fault 4648 - If the employee is a director then take DirNIEE which is adjusted
		If vobjPay.Director = True Then
			' Directors use the adjusted NIEE passed in. Everyone else uses NIEE minus the rebate.
			dblNIEE = vdblAEODirNIEE
		Else
			dblNIEE = CDbl(vobjPAYEX.NIEE - vobjPAYEX.NIEeRebate)
		End If

		'Fault 1678 - New case statement with calculation type used vs payment type
		' Payment Type = 2 which is PAYE code SC

		' Attachment Earnings send to calculate deduction Amount is set as follows

		' A_Basic pay = Basic pay
		' B_NIEE = Employee NIC "paid in full"
		' C_NIEeRebate  = NIEeRebate
		' D_TaxTP       = Income Tax "paid in full"
		' E_EePens1-4   = Employee Pension Contributions

		' (note this is different to the normal set used)
		'
		' THEREFORE Total Net Earning = A - B - C - D - E

		' Normal Net EarningEt where

		' A_Basic pay = Basic pay
		' B_NIEE = Employee NIC in "paid in full"
		' C_CSP attracted S2P Total = NiEeRebate

		' TotalNetEarning = A - B + C (No +  ")
		'TAKE OUT NIEE REBATE as it's only SSP that attracts S2P

		'Fault 10795              Smititen Weight needs to be taken into account when working out the AttachmentEarnings =  Earnings affected by Smittent Weight for Hourly - AEO frequency more than the Paye Frequency
		'Fault 5329               Basic Pay Doesn't want to be included in "Total Net Earnings" for consolidated DO's
		'Fault 12324              Ensure SMP isa an attachable addition
		'Fault 14498              Include SSP in attachable earnings
		If gobjGlobalData.CurrentCompany.CalculationType = 2 And gobjGlobalData.CurrentUser.QPayMode = True Then
			' Tax and NIC run before TaxTP and NIEE are read on the next lines; keep this order.
			vobjPAYEX.Tax()
			vobjPAYEX.NIC()
            dblAttachmentEarnings = CDbl(VB.Format(vobjPAYEX.BasicPay - vobjPAYEX.NIEE - vobjPAYEX.NIEeRebate - vobjPAYEX.TaxTP - vobjPAYEX.EePens1 - vobjPAYEX.EePens2 - vobjPAYEX.EePens3 - vobjPAYEX.EePens4, mstr_CURRENCY_FORMAT))
		Else
			dblAttachmentEarnings = CDbl(VB.Format(vobjPay.BasicPay + vobjPay.SSP + dblTotalAttachableEarnings - dblTotalTaxPaid - dblNIEE - CDbl(vobjPAYEX.TaxTP) - CDbl(vobjPAYEX.EePens1) - CDbl(vobjPAYEX.EePens2) - CDbl(vobjPAYEX.EePens3) - CDbl(vobjPAYEX.EePens4), mstr_CURRENCY_FORMAT))
		End If
		' Multi-week pay is cut to one week's earnings here. The deduction is scaled back up to
		' the whole period after the Select.
		If vobjPay.NoWksPay > 1 Then
			dblAttachmentEarnings = CDbl(FormatString(CStr(dblAttachmentEarnings / vobjPay.NoWksPay), mstr_CURRENCY_FORMAT))
		End If
		' Matching is on the exact lookup text, spacing included. A description that matches no
		' case leaves the deduction at zero.
		Select Case vobjLUAEO.Description

			Case "PAEO -Priority AEO", "CPAEO - Consolidated Priority AEO", "DEO 2012 - Child Maintenance Payments", "DEO 1993 or 2003 - Deduction from Earnings Order", "NPAEO - Non-Priority AEO", "CNPAEO - Consolidated non-priority AEO", "AE on AOS - Attachment of Earnings on an Admin Order", "DEA - Fixed Value"
				' Earlier orders' deductions are passed without their admin charges.
				Call CalculateAEODeduction(robjPayAEO, robjEmployeeAEO, vobjPay.PayDate, rdblDeductionTaken, vobjLUAEO, dblAttachmentEarnings, rdblTotalAEODeductions - rdblAdminCharge, lngNoPayFrequencys, CDbl(vobjPAYEX.SLoanDedn))

			Case "CCAEO - Community Charge AEO"
				' CDate parses these cut-off literals using the current culture's date order.
				If CDate2Julian(robjEmployeeAEO.AEODateOfIssue) < CDate2Julian(CDate("01/04/1992")) Then
					lngAEOTypeID = qgAEOType.qgAEOTypeCCAEOPreApr1992
					' Before April 1992 the pension contributions are added back, so they are not
					' taken off earnings. Earlier deductions are turned per week and scaled by
					' multiplier / NoWksPay: 60 / 2 * (2 / 2) = 30.
					dblAttachmentEarnings = CDbl(FormatString(CStr(dblAttachmentEarnings + CDbl(vobjPAYEX.EePens1) + CDbl(vobjPAYEX.EePens2) + CDbl(vobjPAYEX.EePens3) + CDbl(vobjPAYEX.EePens4)), mstr_CURRENCY_FORMAT)) - CDbl(FormatString(CStr((rdblTotalAEODeductions - rdblAdminCharge) / vobjPay.NoWksPay * (lngNoPayFrequencys / vobjPay.NoWksPay)), mstr_CURRENCY_FORMAT))

				Else
					lngAEOTypeID = qgAEOType.qgAEOTypeCCAEOPostApr1992
					dblAttachmentEarnings = CDbl(FormatString(CStr(dblAttachmentEarnings), mstr_CURRENCY_FORMAT)) - CDbl(FormatString(CStr((rdblTotalAEODeductions - rdblAdminCharge) / vobjPay.NoWksPay * (lngNoPayFrequencys / vobjPay.NoWksPay)), mstr_CURRENCY_FORMAT))
				End If
				Call CallAEOFromTable(robjPayAEO, robjEmployeeAEO, vobjPay.PayDate, CInt(vobjPay.FKLUPayFrequency), rdblDeductionTaken, vobjLUAEO, dblAttachmentEarnings, lngAEOTypeID)

			Case "CTAEO - Council Tax AEO"
				If CDate2Julian(robjEmployeeAEO.AEODateOfIssue) < CDate2Julian(CDate("01/10/1998")) Then
					lngAEOTypeID = qgAEOType.qgAEOTypeCTAEOPreOct1998
				Else
					' 112789 Amend to call new CTAEO post April 2007 as appropriate
					If CDate2Julian(robjEmployeeAEO.AEODateOfIssue) > CDate2Julian(CDate("01/04/2007")) Then
						lngAEOTypeID = qgAEOType.qgAEOTypeCTAEOPostApr2007
					Else
						lngAEOTypeID = qgAEOType.qgAEOTypeCTAEOPostOct1998
					End If
				End If
				' Earlier deductions are divided by NoWksPay to match the per-week earnings.
				' Unlike the CCAEO branch, no frequency multiplier is applied.
				dblAttachmentEarnings = dblAttachmentEarnings - CDbl(FormatString(CStr((rdblTotalAEODeductions - rdblAdminCharge) / vobjPay.NoWksPay), mstr_CURRENCY_FORMAT))
				Call CallAEOFromTable(robjPayAEO, robjEmployeeAEO, vobjPay.PayDate, CInt(vobjPay.FKLUPayFrequency), rdblDeductionTaken, vobjLUAEO, dblAttachmentEarnings, lngAEOTypeID)

			Case "DEA - Percentage"
				lngAEOTypeID = qgAEOType.qgAEOTypeDEAPercentage
				dblAttachmentEarnings = dblAttachmentEarnings - CDbl(FormatString(CStr((rdblTotalAEODeductions - rdblAdminCharge) / vobjPay.NoWksPay), mstr_CURRENCY_FORMAT))
				Call CallAEOFromTable(robjPayAEO, robjEmployeeAEO, vobjPay.PayDate, CInt(vobjPay.FKLUPayFrequency), rdblDeductionTaken, vobjLUAEO, dblAttachmentEarnings, lngAEOTypeID)

			Case "DEA - Higher Rate Percentage"
				lngAEOTypeID = qgAEOType.qgAEOTypeDEAHigherPercentage
				dblAttachmentEarnings = dblAttachmentEarnings - CDbl(FormatString(CStr((rdblTotalAEODeductions - rdblAdminCharge) / vobjPay.NoWksPay), mstr_CURRENCY_FORMAT))
				Call CallAEOFromTable(robjPayAEO, robjEmployeeAEO, vobjPay.PayDate, CInt(vobjPay.FKLUPayFrequency), rdblDeductionTaken, vobjLUAEO, dblAttachmentEarnings, lngAEOTypeID)

			Case "FAEO - Magistrates Courts Fines"
				' Fines orders share the post-October 1998 council tax table.
				lngAEOTypeID = qgAEOType.qgAEOTypeCTAEOPostOct1998
				dblAttachmentEarnings = dblAttachmentEarnings - CDbl(FormatString(CStr((rdblTotalAEODeductions - rdblAdminCharge) / vobjPay.NoWksPay), mstr_CURRENCY_FORMAT))
				Call CallAEOFromTable(robjPayAEO, robjEmployeeAEO, vobjPay.PayDate, CInt(vobjPay.FKLUPayFrequency), rdblDeductionTaken, vobjLUAEO, dblAttachmentEarnings, lngAEOTypeID)

			Case "SEA - Scottish Earnings Arrestment Order"
				dblAttachmentEarnings = CDbl(FormatString(CStr(dblAttachmentEarnings), mstr_CURRENCY_FORMAT)) - CDbl(FormatString(CStr((rdblTotalAEODeductions - rdblAdminCharge) / vobjPay.NoWksPay), mstr_CURRENCY_FORMAT))
				lngAEOTypeID = qgAEOType.qgAEOTypeScottishArrestment
				Call CallAEOFromTable(robjPayAEO, robjEmployeeAEO, vobjPay.PayDate, CInt(vobjPay.FKLUPayFrequency), rdblDeductionTaken, vobjLUAEO, dblAttachmentEarnings, lngAEOTypeID)

			Case "SCMA - Scottish Current Maintenance Arrestment Order"
				' Earnings go in without earlier deductions taken off; the earlier deductions are
				' passed as a separate argument.
				Call CalculateCMADeduction(robjPayAEO, robjEmployeeAEO, vobjPay.PayDate, rdblDeductionTaken, vobjLUAEO, dblAttachmentEarnings, CInt(vobjPay.FKLUPayFrequency), rdblTotalAEODeductions - rdblAdminCharge, rblnNotFullCMAPayment, rdblCMAFullAmount, rdblCMAEarnings)

			Case "SCAO - Scottish Conjoined Arrestment Order"
				If robjEmployeeAEO.CAOEARequired Then
					lngAEOTypeID = qgAEOType.qgAEOTypeScottishArrestment
					Call CallAEOFromTable(robjPayAEO, robjEmployeeAEO, vobjPay.PayDate, CInt(vobjPay.FKLUPayFrequency), rdblDeductionTaken, vobjLUAEO, dblAttachmentEarnings, lngAEOTypeID)
					' When a maintenance part follows, the arrestment part is added to the running total
					' here, so the maintenance call below counts it among the earlier deductions. That
					' call then writes over rdblDeductionTaken.
					If robjEmployeeAEO.LoanDeduction > 0 Then rdblTotalAEODeductions = CDbl(FormatString(CStr(rdblTotalAEODeductions + rdblDeductionTaken), mstr_CURRENCY_FORMAT))
				End If
				If robjEmployeeAEO.LoanDeduction > 0 Then
					Call CalculateCMADeduction(robjPayAEO, robjEmployeeAEO, vobjPay.PayDate, rdblDeductionTaken, vobjLUAEO, dblAttachmentEarnings, CInt(vobjPay.FKLUPayFrequency), rdblTotalAEODeductions - rdblAdminCharge, rblnNotFullCMAPayment, rdblCMAFullAmount, rdblCMAEarnings)
				End If
		End Select

		If vobjPay.NoWksPay > 1 Then
			If vobjLUAEO.Description = "PAEO -Priority AEO" Or vobjLUAEO.Description = "DEO 2012 - Child Maintenance Payments" Or vobjLUAEO.Description = "DEO 1993 or 2003 - Deduction from Earnings Order" Or vobjLUAEO.Description = "CPAEO - Consolidated Priority AEO" Or vobjLUAEO.Description = "NPAEO - Non-Priority AEO" Or vobjLUAEO.Description = "CNPAEO - Consolidated non-priority AEO" Or vobjLUAEO.Description = "AE on AOS - Attachment of Earnings on an Admin Order" Or vobjLUAEO.Description = "DEA - Fixed Value" Then
				' Fixed-amount and priority orders are scaled by NoWksPay / multiplier, not by
				' NoWksPay alone. For example, 30 * (2 / 4) = 15.
				rdblDeductionTaken = CDbl(FormatString(CStr(rdblDeductionTaken * (vobjPay.NoWksPay / lngNoPayFrequencys)), mstr_CURRENCY_FORMAT))
			Else
				rdblDeductionTaken = CDbl(FormatString(CStr(rdblDeductionTaken * vobjPay.NoWksPay), mstr_CURRENCY_FORMAT))
			End If
			'Fault 7846
			' AEO Type is CTAEO, CCAEO, SCMA, DEA Percentage & DEA Higher Percentage then calculate the Deduction Balance
			' The Loan deduction will be Loan deduction * Number of weeks
			' Check the Loan deduction taken with Total loan Deduction

			'Fault 9645 - Pass objLUAEO.Description Value, and NOT the object. This will be comparing apples with apples!
            '                When we pass the object all that happens it randamdly compares whatever data is in the FK_AEOType property.
            If vobjLUAEO.Description = "SCAO - Scottish Conjoined Arrestment Order" Or vobjLUAEO.Description = "SCMA - Scottish Current Maintenance Arrestment Order" Or vobjLUAEO.Description = "SEA - Scottish Earnings Arrestment Order" Or vobjLUAEO.Description = "CTAEO - Council Tax AEO" Or vobjLUAEO.Description = "CCAEO - Community Charge AEO" Or vobjLUAEO.Description = "FAEO - Magistrates Courts Fines" Or vobjLUAEO.Description = "DEA - Percentage" Or vobjLUAEO.Description = "DEA - Higher Rate Percentage" Then
                ' Table-based orders are capped again here, after the scaling, because the cap
                ' applied in CallAEOFromTable was on the single-week figure.
                CalculateDecBalance(robjEmployeeAEO.LoanAmount, robjPayAEO.BFLoanAmount, robjPayAEO.BFLoanDeduction, rdblDeductionTaken)
            Else
                ' If the deduction taken is > Bf Balance then the deduction taken becomes BF Balance
                'Fault 7443
                'Fault 8435 - Remove Balance Limiation from Current Maintenace Arrestment Order
                If (rdblDeductionTaken > robjPayAEO.BFLoanAmount) And (robjPayAEO.BFLoanAmount > 0) Then
                    rdblDeductionTaken = robjPayAEO.BFLoanAmount
                End If
            End If
        End If

		' The admin charge is taken only when something was deducted.
		If rdblDeductionTaken > 0 And robjEmployeeAEO.AEOApplyAdminCharge = True Then
			Call TakeAdminChargeForAEO(robjPayAEO, vobjLUAEO.Description, rdblDeductionTaken, rdblAdminCharge)
		End If

		robjPayAEO.Amount = CDbl(FormatString(CStr(rdblDeductionTaken), mstr_CURRENCY_FORMAT))

		objEmployeeAEO = Nothing

		rdblTotalAEODeductions = CDbl(FormatString(CStr(rdblTotalAEODeductions + rdblDeductionTaken), mstr_CURRENCY_FORMAT))

		Return True

crash:
		' Only errors raised from this assembly get their source rewritten to this method. Others
		' are re-raised unchanged.
		If UCase(Err.Source) = "GALNETEC" Then
			Err.Source = "frmMain." & ThisProcedure
		End If
		Err.Raise(Err.Number, Err.Source, Err.Description)

	End Function

	''' <summary>
	''' Runs the table calculation, then caps the result against the outstanding balance.
	''' </summary>
	Private Function CallAEOFromTable(ByRef robjPayAEO As clsPayAEO, ByRef robjEmployeeAEO As clsEmployeeAEO, ByVal vdtmPayDate As Date, ByVal vlngLUPayFrequency As Integer, ByRef rdblDeductionTaken As Double, ByVal vobjLUAEO As clsLUAEO, ByVal vdblAttachmentEarnings As Double, ByVal vlngAEOType As qgAEOType) As Boolean
		Const ThisProcedure As String = "CallAEOFromTable"
		Dim blnSuccess As Boolean

		On Error GoTo crash
		' The result is not checked, because the called function returns True or raises.
		blnSuccess = CalculateAEOFromTable(robjPayAEO, robjEmployeeAEO, vdtmPayDate, vlngLUPayFrequency, rdblDeductionTaken, vobjLUAEO, vdblAttachmentEarnings, vlngAEOType)
		' ITL00003778
		CalculateDecBalance(robjEmployeeAEO.LoanAmount, robjPayAEO.BFLoanAmount, robjPayAEO.BFLoanDeduction, rdblDeductionTaken)
		Return True

crash:
		If UCase(Err.Source) = "GALNETEC" Then
			Err.Source = "frmMain." & ThisProcedure
		End If
		Err.Raise(Err.Number, Err.Source, Err.Description)

	End Function

	''' <summary>
	''' Looks up the pay frequency record and works out the deduction for one pay period from the
	''' table for vlngAEOType.
	''' </summary>
	Private Function CalculateAEOFromTable(ByRef robjPayAEO As clsPayAEO, ByRef robjEmployeeAEO As clsEmployeeAEO, ByVal vdtmPayDate As Date, ByVal vlngLUPayFrequency As Integer, ByRef rdblDeductionTaken As Double, ByVal vobjLUAEO As clsLUAEO, ByVal vdblAttachmentEarnings As Double, ByVal vlngAEOType As qgAEOType) As Boolean
		Const ThisProcedure As String = "CalculateAEOFromTable"
		Dim objLUPayFrequencys As clsLUPayFrequencys
		Dim objLUPayFrequency As clsLUPayFrequency

		On Error GoTo crash

		objLUPayFrequencys = New clsLUPayFrequencys

		' If the frequency lookup fails, rdblDeductionTaken keeps its incoming value.
		If gobjCYRITO.TorteTecSelectEntity("LUPayFrequency", vlngLUPayFrequency, objLUPayFrequencys) Then
			objLUPayFrequency = objLUPayFrequencys(1)
			Call CalculateAEOByPayPeriod(objLUPayFrequency, vlngAEOType, vdblAttachmentEarnings, rdblDeductionTaken)
		End If

		Return True

crash:
		If UCase(Err.Source) = "GALNETEC" Then
			Err.Source = "frmMain." & ThisProcedure
		End If
		Err.Raise(Err.Number, Err.Source, Err.Description)

	End Function


#End Region
#End Region
End Class
