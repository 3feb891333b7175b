' Builds a pension calculation request on a QPAYE1819.PAYEX object, runs its Pension method, and
' passes the resulting employee and employer deductions, NI rebates and pensionable pay back to
' the payroll form through ByRef parameters. Pay pension funds in mcolPayPensionFunds are sorted
' into calculator slots: main schemes go to slot 1, additional schemes to slot 2, and
' auto-enrolment schemes to slot 3, with their AVC in slot 4. Each slot's settings come from fund
' and scheme-type records fetched with gobjCYRITO.TorteTecSelectEntity. Form and global state
' supply the rest: mObjPay for weeks paid, gobjGlobalData for frequency and for company and
' employee flags, the NI combo boxes, and the mdblSave values used in QPay mode. Results are
' copied out only when the calculator reports PAYErr of 0, and only then does the function return
' True; runtime errors are re-raised to the caller.
Imports System.ComponentModel
Imports PdfSharp.Pdf
Imports PdfSharp.Drawing
Imports System.Media
Imports System.Security.Permissions
Imports System.ServiceProcess
Imports CYRITO
Imports VALDEVEL
Imports VALRAVAN
Imports IXVENOR
Imports TelreNia
Imports QPAYE1819
Imports GarveRio
Imports TelvaLia
Imports CyteFen
Imports BackupAndRestore
Imports GalneRen.Generic.Constants
Imports GalneRen.Generic.Enums
Imports GalneRen.AutoEnrolment
Imports BriteLix

Partial Friend Class frmMain
    Inherits System.Windows.Forms.Form

    '02/09/2008 MODELLER FIXES - START    #####################################################################################
#Region "Modeller Code"

    ''' <summary>
    ''' Most ByRef parameters are outputs written only on success. rdblPensionablePay,
    ''' rdblPensionablePay3, robjPAYEX, rblnRefund and rblnSwitchOffLimits are also read as inputs.
    ''' rblnRefund both widens the auto-enrolment branch and is set True when a negative
    ''' auto-enrolment deduction comes back. rdblErPercCont, rdblEePercCont and
    ''' rlngenmPensionCalculationOperation are filled only when an auto-enrolment fund is loaded
    ''' into slot 3.
    ''' </summary>
    Private Function CalculatePensionConts(ByRef rdblPensionablePay As Double, ByRef rdblPensionablePay2 As Double, _
                                           ByRef rdblErPensionablePay As Double, ByRef rdblErPensionablePay2 As Double, _
                                           ByRef robjPAYEX As QPAYE1819.PAYEX, _
                                           ByRef rdblPensionDeductionEeeMain As Double, ByRef rdblPensionDeductionEerMain As Double, _
                                           ByRef rdblPensionDeductionEeeAdd As Double, ByRef rdblPensionDeductionEerAdd As Double, _
                                           ByRef rdblPensionEeeNICRebate As Double, ByRef rdblPensionEerNICRebate As Double, _
                                           ByRef rblnAPP As Boolean, _
                                           ByRef rdblAEPensionDeductionEee As Double, ByRef rdblAEPensionDeductionEer As Double, _
                                           ByRef rdblPensionablePay3 As Double, ByRef rdblErPensionablePay3 As Double, _
                                           ByRef rdblAVCAEPensionDedEee As Double, ByRef rblnRefund As Boolean, _
                                           Optional ByRef rdblErPercCont As Double = 0, _
                                           Optional ByRef rlngenmPensionCalculationOperation As GalneRen.AutoEnrolment.Enums.PensionCalculationOperation = Nothing, _
                                           Optional ByRef rblnSwitchOffLimits As Boolean = False, _
                                           Optional ByRef rdblEePercCont As Double = 0) As Boolean
        '02/09/2008 MODELLER FIXES - END      #####################################################################################

        Dim lblnRet As Boolean
        Dim lblnMainPensionFirst As Boolean
        Dim lblnPensionRestrictedFund As Boolean

        Dim lclsEmployeePensionFund As CYRITO.clsEmployeePensionFund
        Dim lclsPayPensionFund As CYRITO.clsPayPensionFund
        Dim lclsPAYEX As QPAYE1819.PAYEX
        Dim lclsPensionFunds As clsPensionFunds
        Dim lclsLUPensionSchemeType As clsLUPensionSchemeTypes
        Dim lclsLUNICode As clsLUNICodes
        Dim lblnAllFirst2Funds As Boolean
        Dim lblnAdditionalPension As Boolean
        Dim lblnAutoEnrolmentPension As Boolean
        Dim llngenmPensionCalculationOperation As GalneRen.AutoEnrolment.Enums.PensionCalculationOperation
        ' Starts False and is never cleared inside the loop, so once any matched employee fund
        ' sets it, it stays True for every later pay fund and closes the first part of the
        ' auto-enrolment condition unless rblnRefund is True.
        Dim lblnAppExists As Boolean
        ' Only dblGovPenContribution is used after RefundPension returns; the other three receive
        ' its remaining outputs.
        Dim ldblRefundEe As Double
        Dim ldblRefundEr As Double
        Dim ldblRefundWks As Double
        Dim dblGovPenContribution As Double

        lblnMainPensionFirst = False
        lblnAutoEnrolmentPension = False
        lblnAdditionalPension = False

        ' Any runtime error from here on jumps to the handler at the end, which re-raises it, so
        ' the caller gets an exception rather than a False result.
        On Error GoTo CalculatePensionConts_Error

        lblnAllFirst2Funds = False

        lclsPAYEX = robjPAYEX

        ' PensWks starts as the number of weeks paid and is then rescaled by pay frequency below,
        ' because the calculator measures pension periods differently from PayWks.
        lclsPAYEX.PensPay = rdblPensionablePay
        lclsPAYEX.PensWks = mObjPay.NoWksPay

        ' For example, a two-weekly run with NoWksPay 4 gives PensWks 2, and a frequency with
        ' PayFreq "4" and NoWksPay 8 gives 2. Quarterly and half-yearly runs get a fixed 3 or 6
        ' whatever NoWksPay is.
        Select Case gobjGlobalData.PayFrequency
            Case PayFreqType.enmWeekly
                lclsPAYEX.PensWks = lclsPAYEX.PensWks
            Case PayFreqType.enmTwoWeekly
                lclsPAYEX.PensWks = lclsPAYEX.PensWks / 2
            Case PayFreqType.enmSemiMonthly
                lclsPAYEX.PensWks = lclsPAYEX.PensWks / 4
            Case PayFreqType.enmQuarterly
                lclsPAYEX.PensWks = 3
            Case PayFreqType.enmHalfYearly
                lclsPAYEX.PensWks = 6
            Case Else
                '01/12/2005 FIX - Monthly Loop
                '(Pense Weeks Field is only 4 characters long in the pension calculate program, use 1 to represent 1 period for monthly or annually)
                lclsPAYEX.PensWks = 1
        End Select

        ' Cleared before the loop, and no line in this method sets it back to True. The block at
        ' the top of the loop and the clauses that test this flag therefore take their False path
        ' unless other code changes the global meanwhile.
        gobjGlobalData.BulkProcessAEPensionRefund = False
        '11/03/2008 MODELLER FIX
        If mcolPayPensionFunds.Count > 0 Then
            ' Each pay fund is compared with every employee fund, and only pairs that share
            ' FKPensionFund can set lblnAppExists.
            For Each lclsPayPensionFund In mcolPayPensionFunds.CollectionObj
                For Each lclsEmployeePensionFund In mcolEmployeePensionFunds.CollectionObj
                    ' VB evaluates And before Or, so the test below is true when the employee fund
                    ' is opted out, OR when it has an end date past the default checking date and
                    ' is not an AE pension, OR when the employee has no active AE pension while
                    ' the company flag is on and no bulk refund is running.
                    If lclsPayPensionFund.FKPensionFund = lclsEmployeePensionFund.FKPensionFund Then
                        'Updated If statement as part of fix for TFS 30786 (Uses Date to Determine whether to show Re-entry Tickbox) 
                        If (lclsEmployeePensionFund.OptedOut = True) Or _
                            (lclsEmployeePensionFund.PensionEndDate > clsDefaultColumnValues.dtm_DEFAULT_VALUE_CHECKING) And _
                            Not (lclsEmployeePensionFund.AEPension = True) Or _
                            Not (gobjGlobalData.CurrentEmployee.ActiveAEPension) And _
                             (gobjGlobalData.CurrentCompany.AllowTalmevikToAssessWorkers = True) And _
                            Not (gobjGlobalData.BulkProcessAEPensionRefund) Then
                            lblnAppExists = True
                        End If

                    End If
                Next
                ' During a bulk refund, a negative fixed employee amount is enough to treat the
                ' fund as auto-enrolment, so it is routed into slot 3 below.
                If gobjGlobalData.BulkProcessAEPensionRefund = True Then
                    If lclsPayPensionFund.MPEE < 0 Then
                        lclsPayPensionFund.AEPension = True
                    End If
                End If

                ' The record fetched here is keyed on the first item of mcolPayPensionFunds, not
                ' on the fund being looped. The restriction flag and calculation operation
                ' therefore come from that first fund's record, even when a later fund reaches
                ' this point.
                If lclsPayPensionFund.MainPension = True Or _
                (lclsPayPensionFund.MainPension = False And lclsPayPensionFund.AEPension = True) Then

                    lclsPensionFunds = New clsPensionFunds
                    If gobjCYRITO.TorteTecSelectEntity("PensionFund", CInt(mcolPayPensionFunds.Item(1).FKPensionFund), lclsPensionFunds) = True Then
                        lblnPensionRestrictedFund = lclsPensionFunds.Item(1).IRAPP
                        llngenmPensionCalculationOperation = ReturnPensionCalculationOperation(lclsPensionFunds.Item(1))
                    End If

                End If

                ' Reassigned on every pass. Because the local is not reset, the caller receives
                ' the value from the last successful lookup, or False if none succeeded.
                rblnAPP = lblnPensionRestrictedFund

                lclsLUPensionSchemeType = New clsLUPensionSchemeTypes

                ' Main scheme, slot 1. The scheme code passed to the calculator is the first
                ' character of the scheme type's description.
                If lclsPayPensionFund.MainPension = True Then
                    lblnMainPensionFirst = True
                    lclsPensionFunds = New clsPensionFunds
                    If gobjCYRITO.TorteTecSelectEntity("PensionFund", CInt(lclsPayPensionFund.FKPensionFund), lclsPensionFunds) = True Then
                        lclsPAYEX.EeGrossLessBasicRateTax1 = lclsPensionFunds(1).EeGrossLessBasicRateTax
                        lclsPAYEX.ErGrossLessBasicRateTax1 = lclsPensionFunds(1).ErGrossLessBasicRateTax
                        lclsPAYEX.EeCalcBetweenLELandUEL1 = lclsPensionFunds(1).EeCalcBetweenLELandUEL
                        lclsPAYEX.ErCalcBetweenLELandUEL1 = lclsPensionFunds(1).ErCalcBetweenLELandUEL
                        lclsPAYEX.EeCalcAboveLEL1 = lclsPensionFunds(1).EeAboveUEL
                        lclsPAYEX.ErCalcAboveLEL1 = lclsPensionFunds(1).ErAboveUEL
                    End If
                    If gobjCYRITO.TorteTecSelectEntity("LUPensionSchemeType", CInt(lclsPayPensionFund.FKLUPensionSchemeType), lclsLUPensionSchemeType) = True Then
                        lclsPAYEX.Pens1Scheme = LeftString(lclsLUPensionSchemeType(1).Description, 1)
                    End If
                    ' The calculator's convention: Perc 0 means Cont holds a percentage for it to
                    ' apply, and Perc 1 means Cont is a fixed amount. For example, EePercent 5
                    ' gives Pens1EePerc 0 and Pens1EeCont 5, while MPEE 40 gives Pens1EePerc 1 and
                    ' Pens1EeCont 40.
                    If lclsPayPensionFund.EmployeePercentage = True Then
                        lclsPAYEX.Pens1EePerc = 0
                        lclsPAYEX.Pens1EeCont = lclsPayPensionFund.EePercent
                    Else
                        ' Outside QPay mode the pay-fund amount is used directly. In QPay mode it
                        ' is compared with the amount saved on the form, and the saved amount is
                        ' used when the two match.
                        If gobjGlobalData.CurrentUser.QPayMode = False Then
                            lclsPAYEX.Pens1EeCont = lclsPayPensionFund.MPEE
                        Else 'QPay Mode - Updated 24/08/2005
                            '23/01/2007 Only Overwrite if value has changed
                            If lclsPayPensionFund.MPEE <> mdblSavePensionMainEeValue Then
                                lclsPAYEX.Pens1EeCont = lclsPayPensionFund.MPEE
                                If (mObjPay.NoWksPay > 1) Then
                                End If
                            Else
                                lclsPAYEX.Pens1EeCont = mdblSavePensionMainEeValue
                            End If
                        End If
                        lclsPAYEX.Pens1EePerc = 1
                    End If

                    If lclsPayPensionFund.EmployerPercentage = True Then
                        lclsPAYEX.Pens1ErCont = lclsPayPensionFund.ErPercent
                        lclsPAYEX.Pens1ErPerc = 0
                    Else
                        If gobjGlobalData.CurrentUser.QPayMode = False Then
                            lclsPAYEX.Pens1ErCont = lclsPayPensionFund.MPER
                        Else 'QPay Mode - Updated 24/08/2005
                            '23/01/2007 Only Overwrite if value has changed
                            If lclsPayPensionFund.MPER <> mdblSavePensionMainErValue Then
                                lclsPAYEX.Pens1ErCont = lclsPayPensionFund.MPER
                                If (mObjPay.NoWksPay > 1) Then
                                End If
                            Else
                                lclsPAYEX.Pens1ErCont = mdblSavePensionMainErValue
                            End If
                        End If
                        lclsPAYEX.Pens1ErPerc = 1
                    End If

                    ' One Limits flag drives both the employee and employer limit switches; they
                    ' cannot be set apart here.
                    If lclsPayPensionFund.Limits = True Then
                        lclsPAYEX.Pens1EeLimits = 1
                        lclsPAYEX.Pens1ErLimits = 1
                    Else
                        lclsPAYEX.Pens1EeLimits = 0
                        lclsPAYEX.Pens1ErLimits = 0
                    End If

                    ' Tells the calculator whether the employer bears the employee NI rebate for
                    ' the main scheme.
                    If lclsPayPensionFund.EmployerPaysEeNIRebate = True Then
                        lclsPAYEX.Pens1ErPays = 1
                    Else
                        lclsPAYEX.Pens1ErPays = 0
                    End If
                ElseIf lclsPayPensionFund.MainPension = False And lclsPayPensionFund.AEPension = False Then

                    ' Additional scheme, slot 2. It uses the same pensionable pay as slot 1; the
                    ' rdblPensionablePay2 argument is not read here and is only written back on
                    ' success.
                    lclsPAYEX.PensPay2 = rdblPensionablePay
                    lblnAdditionalPension = True
                    lclsLUPensionSchemeType = New clsLUPensionSchemeTypes
                    '11/03/2008 MODELLER FIX on next line
                    If gobjCYRITO.TorteTecSelectEntity("LUPensionSchemeType", CInt(lclsPayPensionFund.FKLUPensionSchemeType), lclsLUPensionSchemeType) = True Then
                        lclsPAYEX.Pens2Scheme = LeftString(lclsLUPensionSchemeType(1).Description, 1)
                    End If

                    ' Same Perc/Cont convention as slot 1, with the QPay comparison made against
                    ' the saved additional-scheme amounts.
                    If lclsPayPensionFund.EmployeePercentage = True Then
                        lclsPAYEX.Pens2EePerc = 0
                        lclsPAYEX.Pens2EeCont = lclsPayPensionFund.EePercent
                    Else
                        lclsPAYEX.Pens2EePerc = 1
                        If gobjGlobalData.CurrentUser.QPayMode = False Then
                            lclsPAYEX.Pens2EeCont = lclsPayPensionFund.MPEE
                        Else 'QPay Mode - Updated 24/08/2005
                            '23/01/2007 Only Overwrite if value has changed
                            If lclsPayPensionFund.MPEE <> mdblSavePensionAddEeValue Then
                                lclsPAYEX.Pens2EeCont = lclsPayPensionFund.MPEE
                                If (mObjPay.NoWksPay > 1) Then
                                End If
                            Else
                                lclsPAYEX.Pens2EeCont = mdblSavePensionAddEeValue
                            End If
                        End If
                    End If

                    If lclsPayPensionFund.EmployerPercentage = True Then
                        lclsPAYEX.Pens2ErPerc = 0
                        lclsPAYEX.Pens2ErCont = lclsPayPensionFund.ErPercent
                    Else
                        lclsPAYEX.Pens2ErPerc = 1
                        If gobjGlobalData.CurrentUser.QPayMode = False Then
                            lclsPAYEX.Pens2ErCont = lclsPayPensionFund.MPER
                        Else 'QPay Mode - Updated 24/08/2005
                            '23/01/2007 Only Overwrite if value has changed
                            If lclsPayPensionFund.MPER <> mdblSavePensionAddErValue Then
                                lclsPAYEX.Pens2ErCont = lclsPayPensionFund.MPER
                                If (mObjPay.NoWksPay > 1) Then
                                End If
                            Else
                                lclsPAYEX.Pens2ErCont = mdblSavePensionAddErValue
                            End If
                        End If
                    End If

                    ' Unlike slot 1, slot 2 also receives the LEL-to-UAP band flags from the fund
                    ' record.
                    lclsPensionFunds = New clsPensionFunds
                    If gobjCYRITO.TorteTecSelectEntity("PensionFund", CInt(lclsPayPensionFund.FKPensionFund), lclsPensionFunds) = True Then
                        lclsPAYEX.EeGrossLessBasicRateTax2 = lclsPensionFunds(1).EeGrossLessBasicRateTax
                        lclsPAYEX.ErGrossLessBasicRateTax2 = lclsPensionFunds(1).ErGrossLessBasicRateTax
                        lclsPAYEX.EeCalcBetweenLELandUAP2 = lclsPensionFunds(1).EeCalcBetweenLELandUAP
                        lclsPAYEX.ErCalcBetweenLELandUAP2 = lclsPensionFunds(1).ErCalcBetweenLELandUAP
                        lclsPAYEX.EeCalcBetweenLELandUEL2 = lclsPensionFunds(1).EeCalcBetweenLELandUEL
                        lclsPAYEX.ErCalcBetweenLELandUEL2 = lclsPensionFunds(1).ErCalcBetweenLELandUEL
                        lclsPAYEX.EeCalcAboveLEL2 = lclsPensionFunds(1).EeAboveUEL
                        lclsPAYEX.ErCalcAboveLEL2 = lclsPensionFunds(1).ErAboveUEL
                    End If
                    'Detect if an AE Assessment is Present
                ElseIf lclsPayPensionFund.MainPension = False And lclsPayPensionFund.AEPension = True And _
                        ((lblnAppExists = False) Or (rblnRefund = True)) And _
                        (gobjGlobalData.CurrentEmployee.ActiveAEPension And gobjGlobalData.CurrentCompany.AllowTalmevikToAssessWorkers Or _
                        ((gobjGlobalData.CurrentEmployee.QualTransferToAE = True) And (gobjGlobalData.CurrentCompany.AllowTalmevikToAssessWorkers = True)) _
                        Or (gobjGlobalData.CurrentCompany.AllowTalmevikToAssessWorkers = False) Or (rblnRefund = True)) _
                        Or (gobjGlobalData.CurrentEmployee.QPayMode = False) _
                        Or (gobjGlobalData.BulkProcessAEPensionRefund) Then
                    '06/12/2007 Allow Pension Calculation Operation to carry through
                    rlngenmPensionCalculationOperation = llngenmPensionCalculationOperation

                    ' Only funds with MainPension False and AEPension True reach the branch above.
                    ' Since And binds tighter than Or, the trailing CurrentEmployee.QPayMode =
                    ' False and bulk-refund terms admit such a fund even when lblnAppExists is
                    ' True or the eligibility group fails.
                    lclsPAYEX.PensPay3 = rdblPensionablePay3
                    lblnAutoEnrolmentPension = True

                    ' The calculation operation found at the top of the loop is passed to the
                    ' calculator for slot 3. If that lookup never succeeded, it is still the
                    ' enum's default.
                    lclsPAYEX.NetPayArrangementPens3 = llngenmPensionCalculationOperation
                    ' rdblEePercCont is handed back only when the employee contribution is a
                    ' percentage; otherwise the caller's value is left unchanged.
                    If lclsPayPensionFund.EmployeePercentage = True Then
                        lclsPAYEX.Pens3EePerc = 0
                        lclsPAYEX.Pens3EeCont = lclsPayPensionFund.EePercent
                        rdblEePercCont = lclsPAYEX.Pens3EeCont
                    Else
                        lclsPAYEX.Pens3EePerc = 1
                        If gobjGlobalData.CurrentUser.QPayMode = False Then
                            lclsPAYEX.Pens3EeCont = lclsPayPensionFund.MPEE
                        Else 'QPay Mode - Updated 24/08/2005
                            '23/01/2007 Only Overwrite if value has changed
                            If lclsPayPensionFund.MPEE <> mdblSavePensionAddEeValue Then
                                lclsPAYEX.Pens3EeCont = lclsPayPensionFund.MPEE
                                If (mObjPay.NoWksPay > 1) Then
                                End If
                            Else
                                lclsPAYEX.Pens3EeCont = mdblSavePensionAddEeValue
                            End If
                        End If
                    End If

                    ' rdblErPercCont returns the employer percentage, or 1 when the employer pays
                    ' a fixed amount. The slot-3 employer fields are then set again in full
                    ' further down.
                    If lclsPayPensionFund.EmployerPercentage = True Then
                        lclsPAYEX.Pens3ErPerc = 0
                        lclsPAYEX.Pens3ErCont = lclsPayPensionFund.ErPercent
                        rdblErPercCont = lclsPAYEX.Pens3ErCont
                    Else
                        rdblErPercCont = 1
                    End If
                    ' Slot 4 carries the employee AVC on the auto-enrolment fund. A percentage
                    ' comes from EEPerAVCValue, and a fixed amount from EmpAVCValue, with the QPay
                    ' comparison made against mdblSaveAEAVCPenEeValue.
                    If lclsPayPensionFund.EeAVCPercentage Then
                        lclsPAYEX.Pens4EePerc = 0
                        lclsPAYEX.Pens4EeCont = lclsPayPensionFund.EEPerAVCValue
                    Else
                        lclsPAYEX.Pens4EePerc = 1
                        If Not gobjGlobalData.CurrentUser.QPayMode Then
                            lclsPAYEX.Pens4EeCont = lclsPayPensionFund.EmpAVCValue
                        Else
                            If lclsPayPensionFund.EmpAVCValue <> mdblSaveAEAVCPenEeValue Then
                                lclsPAYEX.Pens4EeCont = lclsPayPensionFund.EmpAVCValue
                            Else
                                lclsPAYEX.Pens4EeCont = mdblSaveAEAVCPenEeValue
                            End If
                        End If
                    End If
                    ' Sets the slot-3 employer percentage or fixed amount, including the Perc
                    ' flag, using the same convention and QPay comparison as the other slots.
                    If lclsPayPensionFund.EmployerPercentage = True Then
                        lclsPAYEX.Pens3ErPerc = 0
                        lclsPAYEX.Pens3ErCont = lclsPayPensionFund.ErPercent
                    Else
                        lclsPAYEX.Pens3ErPerc = 1
                        If gobjGlobalData.CurrentUser.QPayMode = False Then
                            lclsPAYEX.Pens3ErCont = lclsPayPensionFund.MPER
                        Else 'QPay Mode - Updated 24/08/2005
                            '23/01/2007 Only Overwrite if value has changed
                            If lclsPayPensionFund.MPER <> mdblSaveAEPensionErValue Then
                                lclsPAYEX.Pens3ErCont = lclsPayPensionFund.MPER
                                If (mObjPay.NoWksPay > 1) Then
                                End If
                            Else
                                lclsPAYEX.Pens3ErCont = mdblSaveAEPensionErValue
                            End If
                        End If
                    End If
                    ' Slot 3 also receives the AE lower-to-upper band flags, which the other slots
                    ' do not.
                    lclsPensionFunds = New clsPensionFunds
                    If gobjCYRITO.TorteTecSelectEntity("PensionFund", CInt(lclsPayPensionFund.FKPensionFund), lclsPensionFunds) = True Then
                        lclsPAYEX.EeGrossLessBasicRateTax3 = lclsPensionFunds(1).EeGrossLessBasicRateTax
                        lclsPAYEX.ErGrossLessBasicRateTax3 = lclsPensionFunds(1).ErGrossLessBasicRateTax
                        lclsPAYEX.EeCalcBetweenLELandUAP3 = lclsPensionFunds(1).EeCalcBetweenLELandUAP
                        lclsPAYEX.ErCalcBetweenLELandUAP3 = lclsPensionFunds(1).ErCalcBetweenLELandUAP
                        lclsPAYEX.EeCalcBetweenLELandUEL3 = lclsPensionFunds(1).EeCalcBetweenLELandUEL
                        lclsPAYEX.ErCalcBetweenLELandUEL3 = lclsPensionFunds(1).ErCalcBetweenLELandUEL
                        lclsPAYEX.EeCalcAboveLEL3 = lclsPensionFunds(1).EeAboveUEL
                        lclsPAYEX.ErCalcAboveLEL3 = lclsPensionFunds(1).ErAboveUEL
                        lclsPAYEX.EECalcAELowerAndUpper3 = lclsPensionFunds(1).EmployeeCalcBetweenAELowerAndUpper
                        lclsPAYEX.ERCalcAELowerAndUpper3 = lclsPensionFunds(1).ErCalcBetweenAELowerAndUpper
                    End If
                    ' Applied after the fund record is loaded, so switching limits off overrides
                    ' every band setting read from the fund for slot 3.
                    If rblnSwitchOffLimits = True Then
                        lclsPAYEX.EeGrossLessBasicRateTax3 = False
                        lclsPAYEX.ErGrossLessBasicRateTax3 = False
                        lclsPAYEX.EeCalcBetweenLELandUAP3 = False
                        lclsPAYEX.ErCalcBetweenLELandUAP3 = False
                        lclsPAYEX.EeCalcBetweenLELandUEL3 = False
                        lclsPAYEX.ErCalcBetweenLELandUEL3 = False
                        lclsPAYEX.EeCalcAboveLEL3 = False
                        lclsPAYEX.ErCalcAboveLEL3 = False
                        lclsPAYEX.EECalcAELowerAndUpper3 = False
                        lclsPAYEX.ERCalcAELowerAndUpper3 = False
                    End If
                End If
            Next
        End If


        ' In QPay mode the NI letter is the first character of the employee's NI code record;
        ' otherwise it is whatever the NI code combo box shows.
        If gobjGlobalData.CurrentUser.QPayMode = True Then
            lclsLUNICode = New clsLUNICodes

            If gobjCYRITO.TorteTecSelectEntity("LUNICode", CInt(gobjGlobalData.CurrentEmployee.FKLUNICode), lclsLUNICode) = True Then
                lclsPAYEX.NICode = LeftString(lclsLUNICode(1).NICode, 1)
            End If
        Else
            lclsPAYEX.NICode = cboNICCode.Text
        End If

        ' PayFreq is a one-character code for the calculator. Monthly, annual and any other
        ' frequency, including quarterly and half-yearly, are sent as "M" with PayWks 1.
        Select Case gobjGlobalData.PayFrequency
            Case PayFreqType.enmWeekly
                lclsPAYEX.PayFreq = "W"
                lclsPAYEX.PayWks = mObjPay.NoWksPay
            Case PayFreqType.enmTwoWeekly
                lclsPAYEX.PayFreq = "2"
                lclsPAYEX.PayWks = mObjPay.NoWksPay
            Case PayFreqType.enmSemiMonthly
                lclsPAYEX.PayFreq = "4"
                lclsPAYEX.PayWks = mObjPay.NoWksPay
            Case PayFreqType.enmMonthly
                lclsPAYEX.PayFreq = "M"
                lclsPAYEX.PayWks = 1
            Case PayFreqType.enmAnnual
                lclsPAYEX.PayFreq = "A"
                lclsPAYEX.PayWks = 1
            Case Else
                lclsPAYEX.PayFreq = "M"
                lclsPAYEX.PayWks = 1
        End Select

        ' Only the first character of the MDI form's NI calculation combo is passed.
        lclsPAYEX.NICalc = LeftString(frmMDI.cboNICalc.Text, 1)
        Select Case True
            ' The contracted-out code list is chosen by the first four characters of the tax year,
            ' parsed as an integer. A code in that list gives NIContOut 0, and any other code
            ' gives 1.
            Case ValidContractedOutNICodes(CInt(Microsoft.VisualBasic.Left(gobjGlobalData.TaxYear, 4))).Contains(lclsPAYEX.NICode)
                lclsPAYEX.NIContOut = 0
            Case Else
                lclsPAYEX.NIContOut = 1
        End Select

        ' Converts the restricted-fund flag from the loop into the calculator's 1/0 form.
        If lblnPensionRestrictedFund = True Then
            lclsPAYEX.APP = 1
        Else
            lclsPAYEX.APP = 0
        End If
        ' For each slot holding a fixed amount, the amount is placed directly in the deduction
        ' field before the run. Percentage slots leave their deduction for Pension() to work out.
        If lclsPAYEX.Pens1EePerc <> 0 Then
            lclsPAYEX.EePens1 = lclsPAYEX.Pens1EeCont
        End If
        If lclsPAYEX.Pens1ErPerc <> 0 Then
            lclsPAYEX.ErPens1 = lclsPAYEX.Pens1ErCont
        End If
        If lclsPAYEX.Pens2EePerc <> 0 Then
            lclsPAYEX.EePens2 = lclsPAYEX.Pens2EeCont
        End If
        If lclsPAYEX.Pens2ErPerc <> 0 Then
            lclsPAYEX.ErPens2 = lclsPAYEX.Pens2ErCont
        End If
        If lclsPAYEX.Pens3EePerc <> 0 Then
            lclsPAYEX.EePens3 = lclsPAYEX.Pens3EeCont
        End If
        If lclsPAYEX.Pens3ErPerc <> 0 Then
            lclsPAYEX.ErPens3 = lclsPAYEX.Pens3ErCont
        End If
        If lclsPAYEX.Pens4EePerc <> 0 Then
            lclsPAYEX.EePens4 = lclsPAYEX.Pens4EeCont
        End If

        ' Employee and employer pensionable pay start equal for each slot. Slot 4 takes slot 3's
        ' pay, so the AVC is measured on the same pay as the auto-enrolment scheme.
        lclsPAYEX.EePensPay1 = lclsPAYEX.PensPay
        lclsPAYEX.ErPensPay1 = lclsPAYEX.PensPay
        lclsPAYEX.EePensPay2 = lclsPAYEX.PensPay2
        lclsPAYEX.ErPensPay2 = lclsPAYEX.PensPay2
        lclsPAYEX.EePensPay3 = lclsPAYEX.PensPay3
        lclsPAYEX.ErPensPay3 = lclsPAYEX.PensPay3
        lclsPAYEX.EePensPay4 = lclsPAYEX.PensPay3

        ' Reads every field set above and fills the deduction, rebate, pensionable pay and PAYErr
        ' fields read below.
        lclsPAYEX.Pension()

        ' After the run, slots 1 and 2 are put back to the raw pensionable pay, so the caller gets
        ' the input figure for them. Slots 3 and 4 keep whatever Pension() left.
        lclsPAYEX.EePensPay1 = lclsPAYEX.PensPay
        lclsPAYEX.ErPensPay1 = lclsPAYEX.PensPay
        lclsPAYEX.EePensPay2 = lclsPAYEX.PensPay2
        lclsPAYEX.ErPensPay2 = lclsPAYEX.PensPay2
        lclsPAYEX.EePensPay3 = lclsPAYEX.EePensPay3
        lclsPAYEX.ErPensPay3 = lclsPAYEX.ErPensPay3
        lclsPAYEX.EePensPay4 = lclsPAYEX.EePensPay4

        ' A non-zero PAYErr leaves every ByRef output untouched and makes the function return
        ' False.
        If lclsPAYEX.PAYErr = 0 Then
            rdblPensionDeductionEeeMain = lclsPAYEX.EePens1 'pens deducrtion £
            rdblPensionDeductionEeeAdd = lclsPAYEX.EePens2
            rdblPensionDeductionEerMain = lclsPAYEX.ErPens1 'er pens deduction £
            rdblPensionDeductionEerAdd = lclsPAYEX.ErPens2
            rdblAEPensionDeductionEee = lclsPAYEX.EePens3  'ae ee pens deduction
            rdblAEPensionDeductionEer = lclsPAYEX.ErPens3
            rdblAVCAEPensionDedEee = lclsPAYEX.EePens4
            rdblPensionEeeNICRebate = lclsPAYEX.EeRebate
            rdblPensionEerNICRebate = lclsPAYEX.ErRebate
            ' Format produces a string in the currency format, which is converted back to Double
            ' on assignment, so the returned pay figures are rounded to that format's precision.
            rdblPensionablePay = Format(lclsPAYEX.EePensPay1, mstr_CURRENCY_FORMAT)
            rdblErPensionablePay = Format(lclsPAYEX.ErPensPay1, mstr_CURRENCY_FORMAT)
            rdblPensionablePay2 = Format(lclsPAYEX.EePensPay2, mstr_CURRENCY_FORMAT)
            rdblErPensionablePay2 = Format(lclsPAYEX.ErPensPay2, mstr_CURRENCY_FORMAT)
            rdblPensionablePay3 = Format(lclsPAYEX.EePensPay3, mstr_CURRENCY_FORMAT)
            rdblErPensionablePay3 = Format(lclsPAYEX.ErPensPay3, mstr_CURRENCY_FORMAT)
            If mcolPayPensionFunds.Count > 0 Then
                '07/02/2008 need to do this as we need the calc type of the pension fund not the fund itself
                ' for the bulk assessment. It appears the collection is ordered so the first record encountered will
                'always be the calc type that we want
                For Each lclsPayPensionFund In mcolPayPensionFunds.CollectionObj
                    If lclsPayPensionFund.MainPension = False And lclsPayPensionFund.AEPension = True Then
                        lclsPensionFunds = New clsPensionFunds
                        If gobjCYRITO.TorteTecSelectEntity("PensionFund", CInt(mcolPayPensionFunds.Item(1).FKPensionFund), lclsPensionFunds) Then
                            llngenmPensionCalculationOperation = ReturnPensionCalculationOperation(lclsPensionFunds.Item(1))
                        End If
                    End If

                    ' Only the first pay fund is examined, because of the Exit For below. A
                    ' negative AE employee deduction on an AE fund flags a refund. When the
                    ' company flag is off, RefundPension is also called and its government
                    ' contribution is stored negated, so 12.50 is recorded as -12.50.
                    If rdblAEPensionDeductionEee < 0 And _
                        gobjGlobalData.CurrentCompany.AllowTalmevikToAssessWorkers = False And _
                        lclsPayPensionFund.AEPension = True Then
                        rblnRefund = True
                        If RefundPension(lclsPayPensionFund.FKPensionFund, ldblRefundEe, _
                                         ldblRefundEr, _
                                         ldblRefundWks, _
                                         dblGovPenContribution) = True Then
                            lclsPayPensionFund.GovPenContribution = dblGovPenContribution * -1
                        End If
                    ElseIf rdblAEPensionDeductionEee < 0 And lclsPayPensionFund.AEPension = True Then
                        rblnRefund = True
                    End If
                    Exit For
                Next
            End If
            lblnRet = True
        Else
            lblnRet = False
        End If

        ' Drops the local references before returning. The error path skips these lines.
        lclsPAYEX = Nothing
        lclsLUNICode = Nothing
        lclsPensionFunds = Nothing
        lclsLUPensionSchemeType = Nothing
        lclsPayPensionFund = Nothing

        CalculatePensionConts = lblnRet
        Exit Function

CalculatePensionConts_Error:
        ' Err is captured so its Source can be rewritten before the error is raised again to the
        ' caller.
        Dim objErr As ErrObject
        objErr = Err
        ' The source is renamed only when it is "GALNETEC" in any case. The error is always
        ' re-raised with its original number and description.
        If UCase(objErr.Source) = "GALNETEC" Then
            objErr.Source = "frmMain.CalculatePensionConts"
        End If
        objErr.Raise(Err.Number, objErr.Source, Err.Description)
        objErr = Nothing

    End Function

#End Region

End Class
