' Turns the figures of a PAYE calculation object into a pay record, and works out pensionable pay
' net of basic rate tax. CopyPAYEData takes a PAYEX that has already been calculated and copies
' its values into the caller's clsPAYEData. Along the way it works out the tax and NI grosses and
' the net pay, using the form's pay pension funds, the first NI record, mObjPay and the gross-up
' fields. AdjustPensionablePayByBasicRateOfTax creates and runs its own PAYEX for the current tax
' year and reads a tax rate from it. Both functions send errors to a handler that gives GALNETEC
' errors a method-specific source and then raises them again.
Partial Friend Class frmMain
   Inherits System.Windows.Forms.Form

#Region "Class Level Constants"
#End Region

#Region "Private Class Level Variables"

#End Region

#Region "Private Functions"
   ''' <summary>
   ''' Fills robjPAYEData in place from a PAYEX whose calculation has already run. The pay pension
   ''' funds decide what comes off the tax gross, the first NI record supplies brought-forward NI
   ''' for directors, and the gross-up fields adjust net pay. The net pay step reads tax, NI,
   ''' deductions, pensions and student loan back from robjPAYEData, so those assignments must stay
   ''' above it.
   ''' </summary>
   Private Function CopyPAYEData(ByVal vobjPAYEX As QPAYE1819.PAYEX,
	ByRef robjPAYEData As clsPAYEData,
	ByVal vblnDirectorWithDeferredCode As Boolean,
	ByVal vdblUmbrellaTotalEmployersNIC As Double) As Boolean

      'called from SavePAYEData, SavePAYEDataForThisEEThisPeriod, CalculateBasicPayDirectorForwardAndBackwards,
      'this function assumes that AET has been called to declare vobjPAYEX
      'It will return True if successful, else False

      On Error GoTo L0

      Dim lintCounter As Integer

      ' These descriptions are matched against the pension scheme type lookup to find the keys of
      ' Personal Pension and Stakeholder funds. Contributions to those funds are not taken off the
      ' tax gross in the loop below.
      Const lstrCONTRACTED_OUT_STAKEHOLDER_BASICRATE As String = "I - (SHP) Stake Holder Pension"
      Const lstrCONTRACTED_OUT_PERSONAL_PENSION_BASICRATE As String = "H - (PPP) Personal Pension Plan"

      Dim lblnDoneTotal As Boolean
      Dim lblnIsStakeholderPayment As Boolean
      Dim lblnIsPersonalPensionPayment As Boolean
      Dim lblnDirectorAreadyHasNI As Boolean
      Dim lclsLUPensionSchemeTypes As CYRITO.clsLUPensionSchemeTypes
      Dim lblnSusccessful As Boolean
      Dim lintLUStakeholderBasicRateIndex As Integer
      Dim lintLUPersonalPensionBasicRateIndex As Integer
      Dim lclsPensionFunds As CYRITO.clsPensionFunds
      Dim lblnFundIsNetPayArrangement As Boolean
      Dim ldblCalcColumn4 As Double
      Dim ldblCalcColumn2 As Double
      Dim lclsPayPensionFund As CYRITO.clsPayPensionFund

      Dim ldblAddAmount As Double
      Dim lclsPayNI As CYRITO.clsPayNI
      Dim objPAYEX As QPAYE1819.PAYEX

      With robjPAYEData
         .BasicPay = vobjPAYEX.BasicPay
         .AdditionsTaxableYesNICableYes = vobjPAYEX.PayTaxNIC
         .AdditionsTaxableYesNICableNo = vobjPAYEX.PayTaxNoNIC
         .AdditionsTaxableNoNICableYes = vobjPAYEX.PayNoTaxNIC
         .AdditionsTaxableNoNICableNo = vobjPAYEX.PayNoTaxNoNIC
         ' Basic pay plus all four kinds of addition, whatever their tax or NI treatment; the
         ' gross-up check near the end starts from this total.
         .TotalAdditions = vobjPAYEX.BasicPay + .AdditionsTaxableYesNICableYes + .AdditionsTaxableYesNICableNo + .AdditionsTaxableNoNICableYes + .AdditionsTaxableNoNICableNo

         'GrossForTax
         .GrossForTax = vobjPAYEX.BasicPay + vobjPAYEX.PayTaxNIC + vobjPAYEX.PayTaxNoNIC - vobjPAYEX.DedTaxNIC - vobjPAYEX.DedTaxNoNIC
         ' The tax gross takes only the taxable additions and taxable deductions, then adds this
         ' period's taxable benefit; pension for qualifying funds comes off below. E.g. basic
         ' 2000, taxable additions 300, taxable deductions 100 and benefit 50 give 2250 before
         ' pensions.
         .GrossForTax = .GrossForTax + vobjPAYEX.TaxableBenefitTP

         'If Person is also in Stakeholder/Personal Pension before date he became a director,
         'Make sure he doesn't get full tax relief
         lclsLUPensionSchemeTypes = New CYRITO.clsLUPensionSchemeTypes
         ' Loads every pension scheme type so that the two descriptions above can be matched to
         ' lookup indexes by the next two calls.
         lblnSusccessful = gobjCYRITO.TorteTecSelectEntitiesLookup("LUPensionSchemeType", CYRITO.clsQTACBL.TorteTecFieldSelectionEnum.qgFieldsAll, lclsLUPensionSchemeTypes, True, True)
         IdentifyLUPensionSchemeRecord(lstrCONTRACTED_OUT_PERSONAL_PENSION_BASICRATE, lclsLUPensionSchemeTypes, lintLUPersonalPensionBasicRateIndex)
         IdentifyLUPensionSchemeRecord(lstrCONTRACTED_OUT_STAKEHOLDER_BASICRATE, lclsLUPensionSchemeTypes, lintLUStakeholderBasicRateIndex)
         'If person is not in Stakeholder or Personal pension then deduct the Pension, otherwise not
         .CFPaytoDate = vobjPAYEX.CFPayTD
         If mcolPayPensionFunds.Count > 0 Then
            ' lblnDoneTotal is shared by both branches of this loop. The first qualifying fund, of
            ' either kind, takes EePens1 off the tax gross, and every later one takes EePens2.
            ' With three qualifying funds the tax gross falls by EePens1 + EePens2 + EePens2.
            For Each lclsPayPensionFund In mcolPayPensionFunds.CollectionObj

               If lclsPayPensionFund.AEPension Then
                  lclsPensionFunds = New CYRITO.clsPensionFunds
                  ' The Else of this If runs when the fund record cannot be selected. Such a fund
                  ' is then handled like a non auto-enrolment fund, including the Personal Pension
                  ' and Stakeholder check.
                  If gobjCYRITO.TorteTecSelectEntity("PensionFund", lclsPayPensionFund.FKPensionFund, lclsPensionFunds) Then
                     ' Only the first auto-enrolment fund under a net pay arrangement takes
                     ' EePens3 and EePens4 off. The flag stops a second such fund from deducting
                     ' them again.
                     If lclsPensionFunds.Item(1).NetPayArrangement And Not lblnFundIsNetPayArrangement Then
                        ' Both results pass through Format with the currency format string before
                        ' being stored back in numeric fields, so they are rounded as that format
                        ' rounds.
                        lblnFundIsNetPayArrangement = True
                        'ROUNDING
                        .GrossForTax = Format(.GrossForTax - vobjPAYEX.EePens3 - vobjPAYEX.EePens4, mstr_CURRENCY_FORMAT)
                        'ROUNDING
                        .CFPaytoDate = Format(vobjPAYEX.CFPayTD - vobjPAYEX.EePens3 - vobjPAYEX.EePens4, mstr_CURRENCY_FORMAT)
                     End If
                  Else
                     'Now is pension fund a Stakeholder(FKIUPensionSchemeType = 9)or a Personal Pension(11)
                     If lclsPayPensionFund.FKLUPensionSchemeType <> lintLUPersonalPensionBasicRateIndex And lclsPayPensionFund.FKLUPensionSchemeType <> lintLUStakeholderBasicRateIndex Then  'PPP/SHP - was 9 and 11
                        If lblnDoneTotal = False Then
                           .GrossForTax = .GrossForTax - vobjPAYEX.EePens1
                           lblnDoneTotal = True

                        Else
                           .GrossForTax = .GrossForTax - vobjPAYEX.EePens2
                        End If
                     End If
                  End If
               Else    'defined benefit scheme
                  'Now is pension fund a Stakeholder(FKIUPensionSchemeType = 9)or a Personal Pension(11)
                  If lclsPayPensionFund.FKLUPensionSchemeType <> lintLUPersonalPensionBasicRateIndex And lclsPayPensionFund.FKLUPensionSchemeType <> lintLUStakeholderBasicRateIndex Then  'PPP/SHP - was 9 and 11
                     If lblnDoneTotal = False Then
                        .GrossForTax = .GrossForTax - vobjPAYEX.EePens1
                        lblnDoneTotal = True
                     Else
                        .GrossForTax = .GrossForTax - vobjPAYEX.EePens2
                     End If
                  End If
               End If  'defined benefit
            Next
         End If

         'GrossForNic
         If vblnDirectorWithDeferredCode Then
            ' For a director on a deferred code, the NI gross also includes pay brought forward to
            ' date, less the employee's P45 gross pay. E.g. basic 1000, BFPayTD 5000 and P45GP
            ' 2000, with no additions or deductions, give 4000 instead of 1000. Unlike the tax
            ' gross, this subtracts the NIC-allowable deductions DedTaxNIC and DedNoTaxNIC.
            .GrossForNic = vobjPAYEX.BasicPay + vobjPAYEX.BFPayTD - gobjGlobalData.CurrentEmployee.P45GP + vobjPAYEX.PayNoTaxNIC + vobjPAYEX.PayTaxNIC - vobjPAYEX.DedTaxNIC - vobjPAYEX.DedNoTaxNIC

         Else
            .GrossForNic = vobjPAYEX.BasicPay + vobjPAYEX.PayNoTaxNIC + vobjPAYEX.PayTaxNIC - vobjPAYEX.DedTaxNIC - vobjPAYEX.DedNoTaxNIC
         End If

         'Pensions
         .PensionablePay = vobjPAYEX.EePensPay1
         .PensionablePay2 = vobjPAYEX.EePensPay2
         .ErPensionablePay = vobjPAYEX.ErPensPay1
         .ErPensionablePay2 = vobjPAYEX.ErPensPay2
         .ErPensionablePay3 = vobjPAYEX.ErPensPay3
         .PensionablePay3 = vobjPAYEX.EePensPay3
         .EmployeePension1 = vobjPAYEX.EePens1
         .EmployeePension2 = vobjPAYEX.EePens2
         .EmployerPension1 = vobjPAYEX.ErPens1
         .EmployerPension2 = vobjPAYEX.ErPens2
         .EmployerPension3 = vobjPAYEX.ErPens3
         .EmployeePension3 = vobjPAYEX.EePens3
         .EmployeePension4 = vobjPAYEX.EePens4

         'DeductionsTaxAllowableYesNICAllowableYes
         'DeductionsTaxAllowableYesNICAllowableNo
         .DeductionsTaxAllowableYesNICAllowableYes = vobjPAYEX.DedTaxNIC
         .DeductionsTaxAllowableYesNICAllowableNo = vobjPAYEX.DedTaxNoNIC
         .DeductionsTaxAllowableNoNICAllowableYes = vobjPAYEX.DedNoTaxNIC
         .DeductionsTaxAllowableNoNICAllowableNo = vobjPAYEX.DedNoTaxNoNIC

         'Tax
         .FreePaytoDate = vobjPAYEX.FreePayTD
         .AdditionalPaytoDate = vobjPAYEX.AddPayTD
         .TaxablePaytoDate = vobjPAYEX.TaxPayTD
         .TaxDueToDate = vobjPAYEX.TaxDueTD
         .KCodeTaxDue = vobjPAYEX.KTaxDue
         .KCodeRegLimit = vobjPAYEX.KRegLimit
         .TaxThisPeriod = vobjPAYEX.TaxTP
         .KCodeTaxUnpaid = vobjPAYEX.CFKTax
         .CFTaxPaid = vobjPAYEX.CFTaxPaid
         .TaxRebateHeld = vobjPAYEX.RebateHeld

         'Tax Split
         ldblAddAmount = vobjPAYEX.TaxSplit(0)
         .TaxAmountAtRate1 = ldblAddAmount
         ldblAddAmount = vobjPAYEX.TaxSplit(1)
         .TaxAmountAtRate2 = ldblAddAmount
         ldblAddAmount = vobjPAYEX.TaxSplit(2)
         .TaxAmountAtRate3 = ldblAddAmount
         ldblAddAmount = vobjPAYEX.TaxSplit(3)
         .TaxAmountAtRate4 = ldblAddAmount
         ldblAddAmount = vobjPAYEX.TaxSplit(4)
         .TaxAmountAtRate5 = ldblAddAmount
         ldblAddAmount = vobjPAYEX.TaxSplit(5)
         .TaxAmountAtRate6 = ldblAddAmount

         .TaxPercentage1 = vobjPAYEX.TaxRate(0)
         .TaxPercentage2 = vobjPAYEX.TaxRate(1)
         .TaxPercentage3 = vobjPAYEX.TaxRate(2)
         .TaxPercentage4 = vobjPAYEX.TaxRate(3)
         .TaxPercentage5 = vobjPAYEX.TaxRate(4)
         .TaxPercentage6 = vobjPAYEX.TaxRate(5)

         'NI - General
         .EmployeeNIRebatePension = vobjPAYEX.EeRebate
         .EmployerNIRebatePension = vobjPAYEX.ErRebate

         ' For directors, NI is filled in only when an NI record exists; with no record, the NI
         ' fields of robjPAYEData keep their previous values.
         If mObjPay.Director Then
            'Get NI Record (should only ever be 1)
            If mcolPayNIs.Count > 0 Then
               ' With a deferred code, or a switch to a third NI code, the PAYEX figures are used
               ' as they stand and the brought-forward figures on the first NI record are cleared.
               ' Otherwise the brought-forward figures are subtracted to leave this period's
               ' share.
               If vblnDirectorWithDeferredCode Or mblnDirectorJustChangedToThirdNICode Then
                  lclsPayNI = mcolPayNIs.Item(1)
                  If mblnDirectorJustChangedToThirdNICode Then
                     lclsPayNI.FKLUNICode = gobjGlobalData.CurrentEmployee.FKLUNICode
                  End If

                  'Reset all BFs for NI to 0
                  lclsPayNI.BFAboveUELEarn = 0.0#
                  lclsPayNI.BFCOutContributions = 0.0#
                  lclsPayNI.BFCOutEarn = 0.0#
                  lclsPayNI.BFEeT2ErTEarn = 0.0#
                  lclsPayNI.BFErT2UELEarn = 0.0#
                  lclsPayNI.BFET2UELEarn = 0.0#
                  lclsPayNI.BFET2UAP = 0.0#
                  lclsPayNI.BFUAP2UEL = 0.0#
                  lclsPayNI.BFLEL2EeTEarn = 0.0#
                  lclsPayNI.BFLEL2ETEarn = 0.0#
                  lclsPayNI.BFNIEarnings = 0.0#
                  lclsPayNI.BFNIEE = 0.0#
                  lclsPayNI.BFNIEeRebate = 0.0#
                  lclsPayNI.BFNIEeRefund = 0.0#
                  lclsPayNI.BFNIER = 0.0#
                  lclsPayNI.BFNIErRebate = 0.0#
                  lclsPayNI.BFNIErRefund = 0.0#
                  lclsPayNI.BFNIGrs = 0.0#
                  lclsPayNI.BFNITotal = 0.0#
                  lclsPayNI.BFUP2LELEarn = 0.0#
                  lclsPayNI.BFET2UAP = 0.0#
                  lclsPayNI.BFUAP2UEL = 0.0#
                  lclsPayNI.BFLELToSecTEarn = 0.0#
                  lclsPayNI.BFSecTToPriTEarn = 0.0#
                  lclsPayNI.BFPriTToUAPEarn = 0.0#
                  lclsPayNI.BFLELToPriTEarn = 0.0#
                  lclsPayNI.BFPriTToSecTEarn = 0.0#
                  lclsPayNI.BFSecTToUAPEarn = 0.0#
                  lclsPayNI.BFSecT2UEL = 0.0#
                  lclsPayNI.BFSecT2UEL = 0.0#
                  lclsPayNI = Nothing

                  .EmployeeNIRebate = vobjPAYEX.NIEeRebate
                  .EmployerNIRebate = vobjPAYEX.NIErRebate

                  .EmployeeNI = vobjPAYEX.NIEE
                  .EmployeeNIAfterRebate = vobjPAYEX.NIEEPaid
                  .EmployerNI = vobjPAYEX.NIER
                  .TotalNI = .EmployeeNI + .EmployerNI

                  'NI - Earnings
                  .UpToLELEarnings = vobjPAYEX.UP2LELEarn
                  .TotalNIEarnings = vobjPAYEX.UP2LELEarn
                  .LELToEeTEarnings = vobjPAYEX.LEL2EeTEarn
                  .LELToETEarnings = vobjPAYEX.LEL2EeTEarn
                  .EeTToErTEarnings = vobjPAYEX.EeT2ErTEarn
                  .ContractedOutEarnings = vobjPAYEX.EeT2ErTEarn
                  .ErTToUELEarnings = vobjPAYEX.ErT2UELEarn
                  .ETToUELEarnings = vobjPAYEX.ErT2UELEarn
                  .ContractedOutConts = vobjPAYEX.ErT2UELEarn
                  .AboveUELEarnings = vobjPAYEX.AboveUEL
                  .ETtoUAP = vobjPAYEX.ET2UAPEarn
                  .UAPtoUEL = vobjPAYEX.UAP2UELEarn

                  .LELtoSecTEarnings = vobjPAYEX.LEL2SecTEarn
                  .SecTtoPriTEarnings = vobjPAYEX.SecT2PriTEarn
                  .PriTtoUAPEarnings = vobjPAYEX.PriT2UAPEarn
                  .LELtoPriTEarnings = vobjPAYEX.LEL2PriTEarn
                  .PriTtoSecTEarnings = vobjPAYEX.PriT2SecTEarn
                  .SecTtoUAPEarnings = vobjPAYEX.SecT2UAPEarn
                  .SecTtoUELEarnings = vobjPAYEX.SecT2UELEarn
               Else
                  ' Each figure here is the cumulative PAYEX value less the matching
                  ' brought-forward value on the first NI record. E.g. NIEE 600 with BFNIEE 450
                  ' gives EmployeeNI 150.
                  .EmployeeNIRebate = vobjPAYEX.NIEeRebate - mcolPayNIs.Item(1).BFNIEeRebate
                  .EmployerNIRebate = vobjPAYEX.NIErRebate - mcolPayNIs.Item(1).BFNIErRebate

                  .EmployeeNI = vobjPAYEX.NIEE - mcolPayNIs.Item(1).BFNIEE
                  .EmployeeNIAfterRebate = vobjPAYEX.NIEEPaid - mcolPayNIs.Item(1).BFNIEeRebate
                  .EmployerNI = vobjPAYEX.NIER - mcolPayNIs.Item(1).BFNIER
                  .TotalNI = .EmployeeNI + .EmployerNI

                  'NI - Earnings
                  .UpToLELEarnings = vobjPAYEX.UP2LELEarn - mcolPayNIs.Item(1).BFUP2LELEarn
                  .TotalNIEarnings = vobjPAYEX.UP2LELEarn - mcolPayNIs.Item(1).BFNIEarnings
                  .LELToEeTEarnings = vobjPAYEX.LEL2EeTEarn - mcolPayNIs.Item(1).BFLEL2EeTEarn
                  .LELToETEarnings = vobjPAYEX.LEL2EeTEarn - mcolPayNIs.Item(1).BFLEL2ETEarn
                  .EeTToErTEarnings = vobjPAYEX.EeT2ErTEarn - mcolPayNIs.Item(1).BFEeT2ErTEarn
                  .ContractedOutEarnings = vobjPAYEX.EeT2ErTEarn - mcolPayNIs.Item(1).BFEeT2ErTEarn
                  .ErTToUELEarnings = vobjPAYEX.ErT2UELEarn - mcolPayNIs.Item(1).BFErT2UELEarn
                  .ETToUELEarnings = vobjPAYEX.ErT2UELEarn - mcolPayNIs.Item(1).BFET2UELEarn
                  .ContractedOutConts = vobjPAYEX.ErT2UELEarn - mcolPayNIs.Item(1).BFCOutContributions
                  If mblnCalcDirForLastPeriodNotAppDirNI Then
                     .AboveUELEarnings = vobjPAYEX.AboveUEL - mcolPayNIs.Item(1).BFAboveUELEarn
                  Else
                     .AboveUELEarnings = vobjPAYEX.AboveUEL - mcolPayNIs.Item(1).BFAboveUELEarn
                  End If
                  .ETtoUAP = vobjPAYEX.ET2UAPEarn - mcolPayNIs.Item(1).BFET2UAP
                  .UAPtoUEL = vobjPAYEX.UAP2UELEarn - mcolPayNIs.Item(1).BFUAP2UEL

                  'SCR999
                  .LELtoSecTEarnings = vobjPAYEX.LEL2SecTEarn - mcolPayNIs.Item(1).BFLELToSecTEarn
                  .SecTtoPriTEarnings = vobjPAYEX.SecT2PriTEarn - mcolPayNIs.Item(1).BFSecTToPriTEarn
                  ' In this branch, earnings from the primary threshold to UAP and from the
                  ' secondary threshold to UAP are stored as 0 rather than derived.
                  .PriTtoUAPEarnings = 0
                  .LELtoPriTEarnings = vobjPAYEX.LEL2PriTEarn - mcolPayNIs.Item(1).BFLELToPriTEarn
                  .PriTtoSecTEarnings = vobjPAYEX.PriT2SecTEarn - mcolPayNIs.Item(1).BFPriTToSecTEarn
                  .SecTtoUAPEarnings = 0
                  .SecTtoUELEarnings = vobjPAYEX.SecT2UELEarn - mcolPayNIs.Item(1).BFSecT2UEL

               End If
            End If
         Else
            ' Non-directors take the PAYEX NI figures as they stand, with no brought-forward
            ' subtraction.
            .EmployeeNIRebate = vobjPAYEX.NIEeRebate
            .EmployerNIRebate = vobjPAYEX.NIErRebate

            .EmployeeNI = vobjPAYEX.NIEE
            .EmployeeNIAfterRebate = vobjPAYEX.NIEEPaid
            .EmployerNI = vobjPAYEX.NIER
            .TotalNI = .EmployeeNI + .EmployerNI

            'NI - Earnings
            .UpToLELEarnings = vobjPAYEX.UP2LELEarn
            .TotalNIEarnings = vobjPAYEX.UP2LELEarn
            .LELToEeTEarnings = vobjPAYEX.LEL2EeTEarn
            .LELToETEarnings = vobjPAYEX.LEL2EeTEarn
            .EeTToErTEarnings = vobjPAYEX.EeT2ErTEarn
            .ContractedOutEarnings = vobjPAYEX.EeT2ErTEarn
            .ErTToUELEarnings = vobjPAYEX.ErT2UELEarn
            .ETToUELEarnings = vobjPAYEX.ErT2UELEarn
            .ContractedOutConts = vobjPAYEX.ErT2UELEarn
            .AboveUELEarnings = vobjPAYEX.AboveUEL
            .ETtoUAP = vobjPAYEX.ET2UAPEarn
            .UAPtoUEL = vobjPAYEX.UAP2UELEarn

            'SCR999
            .LELtoSecTEarnings = vobjPAYEX.LEL2SecTEarn
            .SecTtoPriTEarnings = vobjPAYEX.SecT2PriTEarn
            .PriTtoUAPEarnings = vobjPAYEX.PriT2UAPEarn
            .LELtoPriTEarnings = vobjPAYEX.LEL2PriTEarn
            .PriTtoSecTEarnings = vobjPAYEX.PriT2SecTEarn
            .SecTtoUAPEarnings = vobjPAYEX.SecT2UAPEarn
            .SecTtoUELEarnings = vobjPAYEX.SecT2UELEarn
         End If
         .NICEmployerHoliday = vobjPAYEX.NICErHol

         'Net to Gross Pay Adjustment
         .TargetNetPay = vobjPAYEX.TargetNetPay
         .NetToGrossPayAdjustment = vobjPAYEX.N2GPayAdj

         'Deductions
         .StudentLoanDeduction = vobjPAYEX.SLoanDedn
         ' Other deductions add up all four deduction kinds, whatever their tax or NI treatment,
         ' in the same way as TotalAdditions.
         .OtherDeductions = vobjPAYEX.DedTaxNIC + vobjPAYEX.DedTaxNoNIC + vobjPAYEX.DedNoTaxNIC + vobjPAYEX.DedNoTaxNoNIC

         'Statutory Payments
         .SSP = mObjPay.SSP
         .SMP = mObjPay.SMP
         .SPP = mObjPay.SPP
         .SAP = mObjPay.SAP

         'Shared Parental Leave Employers get 90% of this back
         .SharedPL = mObjPay.SharedPL

         'Used to calculate free and taxable pay for Director where he is paid less in the first period of a year
         .CFTotalFreePayTD = vobjPAYEX.FreePayTD
         .CFTotalTaxablePayTD = vobjPAYEX.TaxPayTD

         'Net Pay
         .NetPay = vobjPAYEX.NetPay + mObjPay.BFRound

         ' Net pay is first the PAYEX net pay plus mObjPay.BFRound. The gross-up adjustment below
         ' runs only when additions were recorded before grossing up.
         If mdblAdditionsTotalBeforeGrossUp > 0 Then
            Dim ldblFigureBeforeAdjustment As Double
            Dim ldblGrossUpAmount As Double

            ' Rebuilds net pay from the figures stored above: total additions less tax, employee
            ' NI, other deductions, the four employee pensions and the student loan.
            ldblFigureBeforeAdjustment = robjPAYEData.TotalAdditions - robjPAYEData.TaxThisPeriod - robjPAYEData.EmployeeNI - robjPAYEData.OtherDeductions - robjPAYEData.EmployeePension1 - robjPAYEData.EmployeePension2 - robjPAYEData.EmployeePension3 - robjPAYEData.EmployeePension4 - robjPAYEData.StudentLoanDeduction
            ' Whatever that figure exceeds the DLL net pay plus the pre-gross-up additions by is
            ' added to net pay; a zero or negative result leaves net pay as it is. E.g. a rebuilt
            ' 1200, DLL net pay 900 and pre-gross-up additions 250 add 50.
            ldblGrossUpAmount = ldblFigureBeforeAdjustment - mdblNetPayFromPAYEDLL
            ldblGrossUpAmount = ldblGrossUpAmount - mdblAdditionsTotalBeforeGrossUp
            If ldblGrossUpAmount > 0 Then
               .NetPay = .NetPay + ldblGrossUpAmount
            End If
            ' Rounds to two decimal places with Math.Round's default rule, which rounds halves to
            ' even. Net pay is rounded here only when the gross-up check ran.
            .NetPay = System.Math.Round(.NetPay, 2)
         End If

         'Taxable Benefit
         .TaxableBenefitTP = vobjPAYEX.TaxableBenefitTP
         .BFTaxableBenefit = vobjPAYEX.BFTaxableBenefit
      End With

      objPAYEX = Nothing

      CopyPAYEData = True
      Exit Function

L0:
      Dim lobjErr As ErrObject = Err()
      ' Errors whose source is GALNETEC, in any case, are relabelled with this method's name. The
      ' error is then re-raised, so callers receive it instead of a False result.
      If UCase(lobjErr.Source) = "GALNETEC" Then
         lobjErr.Source = "frmMain.CopyPAYEData"
      End If
      lobjErr.Raise(Err.Number, lobjErr.Source, Err.Description)
      lobjErr = Nothing

   End Function
#End Region

   ''' <summary>
   ''' Returns the given pensionable pay less basic rate tax for the current tax year. The rate
   ''' comes from a new PAYEX created and calculated here, so no PAYEX a caller holds is used.
   ''' </summary>
   Private Function AdjustPensionablePayByBasicRateOfTax(ByVal vdblPensionablePay As Double) As Double

      'called by DetermineNI

      Dim objPAYE As QPAYE1819.PAYEX
      Dim ldblBasicRate As Double

      On Error GoTo L0

      'Create a new instance of PAYE DLL
      objPAYE = New QPAYE1819.PAYEX

      ' PAYErr is set to a non-zero value before Tax runs, and only a zero after the call is
      ' treated as success.
      objPAYE.PAYErr = &H7FFF
      ' The tax year is the first four characters of the global tax year. If they are not numeric,
      ' CInt fails and the error goes to the handler.
      objPAYE.TaxYear = CInt(LeftString(gobjGlobalData.TaxYear, 4))

      'Execute the dlls 'Tax' method to get the PAYEX values
      objPAYE.Tax()

      'Check for errors returned by the PAYE dll
      If objPAYE.PAYErr <> 0 Then
         ' The error carries vbObjectError + 1, with the DLL code and its description in the
         ' message. The handler raises it again unchanged, because its source is not GALNETEC.
         Err.Raise(vbObjectError + 1, "frmMain.AdjustPensionablePayByBasicRateOfTax", "Error " & objPAYE.PAYErr & " - " & GetPAYEDLLErrorDescription(objPAYE.PAYErr) & " occurred in PAYE DLL")
      Else
         ' The third TaxRate entry is taken as the basic rate, as a percentage. E.g. pay of 1000
         ' at a rate of 20 becomes 1000 - 1000 * 0.2 = 800.
         ldblBasicRate = objPAYE.TaxRate(2)
         'reduce pensionable pay by basic rate of tax
         vdblPensionablePay = vdblPensionablePay - (vdblPensionablePay * (ldblBasicRate / 100))
      End If

      objPAYE = Nothing

      ' A DLL error raised above jumps to L0, which raises it again, so this value is returned
      ' only after a successful calculation.
      AdjustPensionablePayByBasicRateOfTax = vdblPensionablePay

      Exit Function

L0:
      Dim lobjErr As ErrObject = Err()
      If UCase(lobjErr.Source) = "GALNETEC" Then
         lobjErr.Source = "frmMain.AdjustPensionablePayByBasicRateOfTax"
      End If
      lobjErr.Raise(Err.Number, lobjErr.Source, Err.Description)
      lobjErr = Nothing
   End Function

End Class
