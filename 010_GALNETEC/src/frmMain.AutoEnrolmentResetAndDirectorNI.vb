' Resets an employee's auto-enrolment (AE) state, works out AE qualification and pay-period dates,
' and runs the PAYE object's calculations for final payments and for a director paid on two NI
' codes. The AE methods read and change shared form state: gobjGlobalData.CurrentEmployee,
' mcolEmployeePensionFunds, mcolPayPensionFunds and the module flags such as mblnOptinNow. They
' write their changes back through gobjCYRITO.TorteTecUpdateEntity. Each save is preceded by
' moving the employee's portal row status from TOCHECK to CHANGED. Every method traps errors with
' On Error and shows them through DisplayErrorMessage. Functions that fail before setting their
' result return False.
Option Strict Off
Option Explicit On

Imports CYRITO
Imports GalneRen.Generic
Imports GalneRen.Generic.Constants


Partial Friend Class frmMain
    Inherits System.Windows.Forms.Form


#Region " Defines "



#End Region

#Region "Local Module level constants"
#End Region


#Region " Local Module level variables "

#End Region

#Region " Private Methods"

#Region "ClearDownEmployeeDataFields"


    ''' <summary>
    ''' Prepares the current employee for re-enrolment. AE pension funds get the default end date
    ''' and OptedOut False, and the employee's opt-out dates and API opt-out marker are cleared.
    ''' Each update that fails only shows a warning, so the later updates still run.
    ''' </summary>
    Private Sub ClearValuesForReenrolment()

        On Error GoTo ErrLabel

        Dim objEmployeePension As clsEmployeePensionFund

        ' Clear the Pension End Date and Opted Out fields
        For Each objEmployeePension In mcolEmployeePensionFunds.CollectionObj
            With objEmployeePension
                If .AEPension = True Then
                    .PensionEndDate = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
                    .OptedOut = False
                End If

                ' Funds with a key of 0 or less are never updated here. Non-AE funds that have a
                ' key are also updated, with their values unchanged.
                If .PKEmployeePensionFund > 0 Then
                    If gobjCYRITO.TorteTecUpdateEntity("EmployeePensionFund", objEmployeePension) = False Then
                        DisplayWarningMessage("Failed to update Employee Pension Fund for Reenrolment.")
                    End If
                End If
            End With
        Next

        ' Clear Employee Opt Out Dates.
        gobjGlobalData.CurrentEmployee.JobholderOptOut = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
        ' All opt-out dates are set to the default setting value, not to Nothing, matching how the
        ' pension end date is cleared above.
        gobjGlobalData.CurrentEmployee.DateEmpLastOptedOut = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
        gobjGlobalData.CurrentEmployee.DateEmpCeasedContribs = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
        gobjGlobalData.CurrentEmployee.OptOutViaAPI = 0

        ' Update the Portal row status.
        If gobjGlobalData.CurrentEmployee.enmPortalRowStatus = enmPortalRowStatus.TOCHECK Then
            ' Only TOCHECK is promoted to CHANGED. Any other status, including one already
            ' CHANGED, is left as it is.
            gobjGlobalData.CurrentEmployee.enmPortalRowStatus = enmPortalRowStatus.CHANGED
        End If

        ' Update Employee
        If gobjCYRITO.TorteTecUpdateEntity("Employee", gobjGlobalData.CurrentEmployee) = False Then
            DisplayWarningMessage("Failed to update Employee for Reenrolment.")
        End If

        Exit Sub
ErrLabel:
        ' When the raised error's source is GALNETEC in any letter case, it is replaced by this
        ' method's name so the message shows where the error happened. Other sources are passed
        ' through unchanged.
        With Err()
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmMain.ClearValuesForReenrolment"
            End If
            DisplayErrorMessage(Err())
        End With
    End Sub

#End Region

#Region "RemoveAEPayPension"

    ''' <summary>
    ''' Removes every AE entry from mcolPayPensionFunds in place. Non-AE entries keep their relative
    ''' order.
    ''' </summary>
    Private Sub RemoveAEPayPension()
        On Error GoTo ErrLabel
        Dim intPositionInCollection As Integer
        ' Typed as Object, so AEPension is resolved late at run time; this relies on Option Strict
        ' Off.
        Dim objPayPension As Object

        ' The loop walks from the last index down to 1, so removing an item never shifts an index
        ' still to be visited. For example, with items 1 to 3 where 2 and 3 are AE, 3 is removed,
        ' then 2, and item 1 stays. A forward loop would skip the item that follows each removal.
        For intPositionInCollection = mcolPayPensionFunds.Count To 1 Step -1

            objPayPension = mcolPayPensionFunds.Item(intPositionInCollection)
            If objPayPension.AEPension = True Then
                mcolPayPensionFunds.Remove(intPositionInCollection)
            End If

        Next
        Exit Sub

ErrLabel:
        With Err()
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmMain.RemoveAEPayPension"
            End If
            DisplayErrorMessage(Err())
        End With

    End Sub

#End Region




#Region "AddOnePeriodToDate"
    ''' <summary>
    ''' Sets rdtmAdjustedDate to the original date moved on by one pay period of the current
    ''' employee's frequency. A date equal to the pay reference start date is returned unchanged.
    ''' When the frequency matches none of the cases, rdtmAdjustedDate keeps whatever the caller
    ''' passed in, and True is still returned.
    ''' </summary>
    Private Function AddOnePeriodToDate(ByVal vdtmOriginalDate As Date, _
    ByVal dtmPayReferenceStartDate As Date, _
    ByVal dtmPayReferenceEndDate As Date, _
    ByRef rdtmAdjustedDate As Date) As Boolean
        On Error GoTo ErrLabel

        If vdtmOriginalDate <> dtmPayReferenceStartDate Then

            ' The weekly-based frequencies add whole weeks and the others add months. For example,
            ' weekly moves 1 March to 8 March, and monthly moves 31 January to the last day of
            ' February, because DateAdd clamps the day to the month's end.
            Select Case ReturnPayFrequency(gobjGlobalData.CurrentEmployee.PKEmployee, "")
                Case enmPayFrequencies.WEEKLY
                    rdtmAdjustedDate = DateAdd(Microsoft.VisualBasic.DateInterval.WeekOfYear, 1, vdtmOriginalDate)

                Case enmPayFrequencies.FORTNIGHTLY
                    rdtmAdjustedDate = DateAdd(Microsoft.VisualBasic.DateInterval.WeekOfYear, 2, vdtmOriginalDate)

                Case enmPayFrequencies.FOURWEEKLY
                    ' Four-weekly adds 28 days, not a calendar month, so the date drifts against
                    ' month ends over a year.
                    rdtmAdjustedDate = DateAdd(Microsoft.VisualBasic.DateInterval.WeekOfYear, 4, vdtmOriginalDate)

                Case enmPayFrequencies.MONTHLY
                    rdtmAdjustedDate = DateAdd(Microsoft.VisualBasic.DateInterval.Month, 1, vdtmOriginalDate)

                Case enmPayFrequencies.QUARTERLY
                    rdtmAdjustedDate = DateAdd(Microsoft.VisualBasic.DateInterval.Month, 3, vdtmOriginalDate)

                Case enmPayFrequencies.BIANNUALLY
                    rdtmAdjustedDate = DateAdd(Microsoft.VisualBasic.DateInterval.Month, 6, vdtmOriginalDate)

                Case enmPayFrequencies.ANNUALLY
                    ' Annual is added as 12 months, so 29 February becomes 28 February of the next
                    ' year.
                    rdtmAdjustedDate = DateAdd(Microsoft.VisualBasic.DateInterval.Month, 12, vdtmOriginalDate)

            End Select
        Else
            rdtmAdjustedDate = vdtmOriginalDate

        End If

        AddOnePeriodToDate = True

        Exit Function

ErrLabel:
        With Err()
            If UCase(.Source) = "GALNETEC" Then
                ' The error source is given the name ReturnOptInDates rather than this function's
                ' name, so errors raised here are reported under that name.
                .Source = "frmMain.ReturnOptInDates"
            End If
            DisplayErrorMessage(Err())
        End With

    End Function

#End Region

#Region "EmployeeQualifiesForAE"

    ''' <summary>
    ''' Decides whether the current employee is assessed for AE on this pay reference period. The
    ''' checks are tried in order and the first that matches decides: the employee is excluded, the
    ''' company's DutyStart is not set (at or below the default checking value), the employee is a
    ''' subcontractor, or this is a final payment. Otherwise the employee qualifies only once
    ''' DutyStart has been reached.
    ''' </summary>
    Private Function EmployeeQualifiesForAE(ByVal vdtmPayReferenceEndDate As Date) As Boolean

        On Error GoTo ErrLabel

        If gobjGlobalData.CurrentEmployee.ExludedFromAE = True Then
            EmployeeQualifiesForAE = False

        ElseIf gobjGlobalData.CurrentCompany.DutyStart <= clsDefaultColumnValues.dtm_DEFAULT_VALUE_CHECKING Then
            EmployeeQualifiesForAE = False

        ElseIf gobjGlobalData.CurrentEmployee.Subcontractor = True Then
            EmployeeQualifiesForAE = False

        ElseIf FinalPayment Then
            EmployeeQualifiesForAE = False

        ElseIf CDate2Julian(gobjGlobalData.CurrentCompany.DutyStart) <= CDate2Julian(vdtmPayReferenceEndDate) Then
            EmployeeQualifiesForAE = True

        Else
            EmployeeQualifiesForAE = False

        End If

        Exit Function

ErrLabel:
        With Err()
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmMain.EmployeeQualifiesForAE"
            End If
            DisplayErrorMessage(Err())
        End With
    End Function

#End Region

#Region " Private Methods"

#Region "PerformReason16AESetUp"
#Region "AE - Enabling"


    ''' <summary>
    ''' Undoes the auto-enrolment change held in the module flags. Only the first matching flag is
    ''' acted on, in this order: opt-in now, auto-enrol, pension end date, enrolment cancelled,
    ''' opt-out now. Nothing happens and False is returned unless AllowTalmevikToAssessWorkers is
    ''' set. Each update overwrites the return value, so it reports the last update only.
    ''' </summary>
    Private Function ResetAEFields() As Boolean
        On Error GoTo ErrLabel

        Dim objEmployeePension As clsEmployeePensionFund

        ' When the company does not allow assessment, the whole body is skipped, including the
        ' final save, and the function returns False.
        If gobjGlobalData.CurrentCompany.AllowTalmevikToAssessWorkers = True Then

            If mblnOptinNow = True Then
                mblnOptinNow = False
                ' AE records should be left as they are if HasBeenCalculated = True as the records will need to be changed on the final NFR
                ' make active AE as false handled by the update to records
                gobjGlobalData.CurrentEmployee.ActiveAEPension = False
                ' Employee
                If gobjGlobalData.CurrentEmployee.enmPortalRowStatus = enmPortalRowStatus.TOCHECK Then
                    gobjGlobalData.CurrentEmployee.enmPortalRowStatus = enmPortalRowStatus.CHANGED
                End If
                ' This is the first of two Employee saves in this branch; the common save after
                ' the branches writes the employee again.
                ResetAEFields = gobjCYRITO.TorteTecUpdateEntity("Employee", gobjGlobalData.CurrentEmployee)

                ' ReturnCurrentAEPension hands back the last AE fund in the collection. When none
                ' exists, only the employee is saved.
                If ReturnCurrentAEPension(objEmployeePension) = True Then
                    objEmployeePension.OptIn = 0

                    ResetAEFields = gobjCYRITO.TorteTecUpdateEntity("EmployeePensionFund", objEmployeePension)
                End If

            Else
                ' Not HasBeenCalculated so can change the ActiveAEPension and Employee Pension records
                If mblnAutoEnrolEmployee = True Then
                    ' When pay has not been calculated, this branch saves nothing and only clears
                    ' the flag. The common save at the end still writes the employee.
                    If HasBeenCalculated = True Then
                        gobjGlobalData.CurrentEmployee.ActiveAEPension = False
                        ' Employee
                        If gobjGlobalData.CurrentEmployee.enmPortalRowStatus = enmPortalRowStatus.TOCHECK Then
                            gobjGlobalData.CurrentEmployee.enmPortalRowStatus = enmPortalRowStatus.CHANGED
                        End If
                        ResetAEFields = gobjCYRITO.TorteTecUpdateEntity("Employee", gobjGlobalData.CurrentEmployee)
                    End If
                    mblnAutoEnrolEmployee = False

                Else
                    If mblnPensionEndDate = True Then
                        mblnPensionEndDate = False
                        ' Setting ActiveAEPension back to True goes with clearing the AE funds'
                        ' end dates below. Each AE fund is saved, and then the employee is saved.
                        gobjGlobalData.CurrentEmployee.ActiveAEPension = True
                        ' First delete the end date of the AE pension
                        If Not mcolEmployeePensionFunds Is Nothing Then
                            For Each objEmployeePension In mcolEmployeePensionFunds.CollectionObj
                                If objEmployeePension.AEPension = True Then
                                    objEmployeePension.PensionEndDate = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
                                    ' Employee Pension Fund
                                    ResetAEFields = gobjCYRITO.TorteTecUpdateEntity("EmployeePensionFund", objEmployeePension)

                                End If
                            Next
                        End If

                        ' Employee
                        If gobjGlobalData.CurrentEmployee.enmPortalRowStatus = enmPortalRowStatus.TOCHECK Then
                            gobjGlobalData.CurrentEmployee.enmPortalRowStatus = enmPortalRowStatus.CHANGED
                        End If
                        ResetAEFields = gobjCYRITO.TorteTecUpdateEntity("Employee", gobjGlobalData.CurrentEmployee)

                    Else
                        If mblnEnrollCancelled = True Then
                            gobjGlobalData.CurrentEmployee.ActiveAEPension = True
                            ' AutoEnrol History
                            ResetAEFields = gobjCYRITO.TorteTecInsertEntity("AutoEnrolHistory", mobjAutoEnrolHistoryDeleted, -1)

                            ' Employee
                            If gobjGlobalData.CurrentEmployee.enmPortalRowStatus = enmPortalRowStatus.TOCHECK Then
                                gobjGlobalData.CurrentEmployee.enmPortalRowStatus = enmPortalRowStatus.CHANGED
                            End If
                            ResetAEFields = gobjCYRITO.TorteTecUpdateEntity("Employee", gobjGlobalData.CurrentEmployee)

                        Else
                            ' Both the flag and the collection are needed. When
                            ' mcolEmployeePensionFunds is Nothing, nothing happens and
                            ' mblnOptOutNow stays True.
                            If mblnOptOutNow = True And Not mcolEmployeePensionFunds Is Nothing Then
                                For Each objEmployeePension In mcolEmployeePensionFunds.CollectionObj
                                    If objEmployeePension.AEPension = True Then
                                        objEmployeePension.OptedOut = False
                                    End If
                                Next

                                If Not mcolPayPensionFunds Is Nothing Then
                                    Dim objPayPension As clsPayPensionFund
                                    For Each objPayPension In mcolPayPensionFunds.CollectionObj
                                        If objPayPension.AEPension = True Then
                                            ' The four AE contribution values become 0 by
                                            ' formatting 0 with the currency format and converting
                                            ' it back. These pay pension changes and the OptedOut
                                            ' change above are held in memory only; this branch
                                            ' writes only the Employee.
                                            objPayPension.EmpAVCValue = CDbl(FormatString(0, mstr_CURRENCY_FORMAT))
                                            objPayPension.GovPenContribution = CDbl(FormatString(0, mstr_CURRENCY_FORMAT))
                                            objPayPension.MPEE = CDbl(FormatString(0, mstr_CURRENCY_FORMAT))
                                            objPayPension.MPER = CDbl(FormatString(0, mstr_CURRENCY_FORMAT))

                                        End If
                                    Next
                                End If
                                gobjGlobalData.CurrentEmployee.ActiveAEPension = True
                                ' Employee
                                If gobjGlobalData.CurrentEmployee.enmPortalRowStatus = enmPortalRowStatus.TOCHECK Then
                                    gobjGlobalData.CurrentEmployee.enmPortalRowStatus = enmPortalRowStatus.CHANGED
                                End If
                                ResetAEFields = gobjCYRITO.TorteTecUpdateEntity("Employee", gobjGlobalData.CurrentEmployee)
                                mblnOptOutNow = False
                            End If
                        End If
                    End If

                End If

            End If

            ' After whichever branch ran, a calculated pay gets back the stored qualifying
            ' earnings, rounded to 2 places away from zero, and the stored AE category. For
            ' example, 10.125 is stored as 10.13.
            If HasBeenCalculated = True Then
                gobjGlobalData.CurrentEmployee.QualifyingEarnings = Math.Round(mdblQualifyingEarningsStored, 2, MidpointRounding.AwayFromZero)
                gobjGlobalData.CurrentEmployee.AECategory = mlngAECategoryStored
            End If

            If gobjGlobalData.CurrentEmployee.enmPortalRowStatus = enmPortalRowStatus.TOCHECK Then
                gobjGlobalData.CurrentEmployee.enmPortalRowStatus = enmPortalRowStatus.CHANGED
            End If
            ' This save runs whenever assessment is allowed, so it sets the value returned, unless
            ' an error occurs.
            ResetAEFields = gobjCYRITO.TorteTecUpdateEntity("Employee", gobjGlobalData.CurrentEmployee)
        End If
        Exit Function

ErrLabel:
        With Err()
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmMain.ResetAEFields"
            End If
            DisplayErrorMessage(Err())
        End With

    End Function
#End Region

#Region "ReturnCurrentAEPension"

    ''' <summary>
    ''' Scans every pension fund and keeps the last one marked AEPension. When there are no AE funds
    ''' or the collection is Nothing, it returns False and leaves robjEmployeePension as the caller
    ''' passed it.
    ''' </summary>
    Private Function ReturnCurrentAEPension(ByRef robjEmployeePension As clsEmployeePensionFund) As Boolean

        Dim blnReturnCurrentAEPension As Boolean = False
        Dim objEmployeePension As New clsEmployeePensionFund

        On Error GoTo ErrLabel

        ' Get the current AEPension record.
        If Not mcolEmployeePensionFunds Is Nothing Then
            For Each objEmployeePension In mcolEmployeePensionFunds.CollectionObj
                If objEmployeePension.AEPension = True Then
                    blnReturnCurrentAEPension = True
                    robjEmployeePension = objEmployeePension
                End If
            Next
        End If
        ReturnCurrentAEPension = blnReturnCurrentAEPension

        Exit Function

ErrLabel:
        With Err()
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmMain.ReturnCurrentAEPension"
            End If
            DisplayErrorMessage(Err())
        End With

    End Function

#End Region

#Region "FinalPaymentBonusCalculation"
    ''' <summary>
    ''' Runs the PAYE object for a final or bonus payment and works out net pay. The steps are
    ''' Pension, then Tax, NIC and student loan, each run only while PAYErr is still 0. The function
    ''' returns True unless an error is trapped.
    ''' </summary>
    Private Function FinalPaymentBonusCalculation(ByRef robjPAYE As QPAYE1819.PAYEX) As Boolean

        Dim blnFinalPaymentBonusCalculation As Boolean = True

        On Error GoTo ErrLabel

        ' translate enumPayFrequency into PAYE arg
        Select Case gobjGlobalData.PayFrequency
            Case enmPayFrequencies.WEEKLY
                robjPAYE.PayFreq = "W"

            Case enmPayFrequencies.FORTNIGHTLY
                robjPAYE.PayFreq = "2"

            Case enmPayFrequencies.FOURWEEKLY
                robjPAYE.PayFreq = "4"

            Case enmPayFrequencies.MONTHLY
                robjPAYE.PayFreq = "M"

            Case enmPayFrequencies.ANNUALLY
                robjPAYE.PayFreq = "A"

            Case Else
                ' QUARTERLY, BIANNUALLY and any other value have no PAYE code of their own here
                ' and are sent as monthly ("M").
                robjPAYE.PayFreq = "M"
        End Select

        ' Calculate Tax, NIC and Student Loan
        robjPAYE.Pension()
        If robjPAYE.PAYErr = 0 Then robjPAYE.Tax()

        ' Set the pay frequency to "W"
        If FinalPayment = True And BonusArrears = True Then
            ' For a final payment with bonus arrears, the frequency is switched to weekly after
            ' Tax has run. NIC is therefore worked out weekly, while tax used the real frequency.
            robjPAYE.PayFreq = "W"
        End If

        If robjPAYE.PAYErr = 0 Then robjPAYE.NIC()

        ' The student loan is worked out only for tax years after 1999 and a non-zero SLoanInd.
        ' Otherwise SLoanDedn keeps its earlier value in the sum below.
        If robjPAYE.PAYErr = 0 And robjPAYE.TaxYear > 1999 And Not 0 = robjPAYE.SLoanInd Then robjPAYE.SLoan()
        ' NetPay is computed even when PAYErr is non-zero. The four pay categories plus N2GPayAdj
        ' and BFNIEE, less employee pensions, the four deduction categories, tax, employee NI paid
        ' and the loan, give the net figure.
        robjPAYE.NetPay = robjPAYE.BasicPay + robjPAYE.PayTaxNIC + robjPAYE.PayTaxNoNIC + robjPAYE.PayNoTaxNIC + robjPAYE.PayNoTaxNoNIC - robjPAYE.EePens1 - robjPAYE.EePens2 - robjPAYE.EePens3 - robjPAYE.EePens4 - robjPAYE.DedTaxNIC - robjPAYE.DedTaxNoNIC - robjPAYE.DedNoTaxNIC - robjPAYE.DedNoTaxNoNIC + robjPAYE.N2GPayAdj - robjPAYE.TaxTP - robjPAYE.NIEEPaid + robjPAYE.BFNIEE - robjPAYE.SLoanDedn    ' Then do maths with totals after PAYE lib calls

        FinalPaymentBonusCalculation = blnFinalPaymentBonusCalculation

        Exit Function

ErrLabel:
        With Err()
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmMain.FinalPaymentBonusCalculation"
            End If
            DisplayErrorMessage(Err())
        End With
    End Function
#End Region

    ''' <summary>
    ''' Splits a director's NIC between the two NI codes the employee has been paid on this year,
    ''' using two PAYE objects. Gross pay is summed per code, the current pay's basic pay is added
    ''' to its own code, and the codes are ranked. NIC is then worked on the lower-ranked code
    ''' first, and the other code's run is given that pay as PayonOtherNICodeForDirector.
    ''' </summary>
    Private Function CalcDirectorOnAlternateMethodForLastPayPeriod(ByVal vobjEmployee As clsEmployee, ByVal vobjPay As clsPay, ByRef robjPAYE1 As QPAYE1819.PAYEX, ByRef robjPAYE2 As QPAYE1819.PAYEX) As Boolean

#Region " Variables "
        Dim dblGrossPayOnFKLUNI1 As Double
        Dim dblGrossPayOnFKLUNI2 As Double
        Dim dblPayAtLowerAPP As Double
        Dim dblDirectorTaxablePayOnAPP As Double
        Dim dblDirectorTaxablePayOnOtherLUNICode As Double
        Dim intFKLUNI1 As Integer
        Dim intFKLUNI2 As Integer
        Dim intFKLUNICounter As Integer
        Dim intFKLUNITaxed As Integer
        Dim intDirectorFKLUNITaxed As Integer
        Dim intDirectorFKLUNIOther As Integer
        Dim blnIsAPP As Boolean
        Dim strNICode1 As String = ""
        Dim strNICode2 As String = ""
        Dim strDirectorTaxedAtAPP As String = ""
        Dim strDirectorOtherLUNICode As String = ""
#End Region

#Region " Procedure Variables "
        Dim objRecordset As ADODB.Recordset
        Dim objLUNICodes As clsLUNICodes
        Dim rstrSQL As String = ""

#End Region

        ' Only the first two rows, in the order the recordset returns them, are used; any further
        ' codes are skipped while the counter keeps counting.
        intFKLUNICounter = 1

        On Error GoTo ErrLabel

        objRecordset = New ADODB.Recordset

        With objRecordset

            ' The current pay is read from the module's mObjPay, not from vobjPay, so its code and
            ' basic pay come from whatever mObjPay holds.
            intFKLUNITaxed = mObjPay.FKLUNICode
            dblPayAtLowerAPP = mObjPay.BasicPay

            ' get the Basic Pay for each PK/FK LUNI for the employee.
            rstrSQL = "select lngfklunicode, sum(dblgrosspay) as dblGrossPay" _
                    & " from tblpay" _
                    & " where lngfkemployee = " & CStr(vobjEmployee.PKEmployee) _
                    & " and lngPayStatus <> 4" _
                    & "  group by lngfklunicode"

            If gobjCYRITO.TorteTecSelectRecordset(rstrSQL, objRecordset, 1) = True Then
                ' An empty result leaves both code keys 0 and both pay totals 0, so the matching
                ' loop below finds no NI codes and both strings stay empty.
                If Not (.BOF And .EOF) Then
                    .MoveFirst()
                    Do While Not .EOF
                        If intFKLUNICounter = 1 Then

                            intFKLUNI1 = CInt(.Fields("lngfklunicode").Value)
                            dblGrossPayOnFKLUNI1 = CDbl(.Fields("dblGrossPay").Value)

                            If .Fields("lngfklunicode").Value = intFKLUNITaxed Then
                                ' Adds the current pay's basic pay to the total for its own code,
                                ' because the stored totals come only from rows already in tblpay.
                                dblGrossPayOnFKLUNI1 = dblGrossPayOnFKLUNI1 + dblPayAtLowerAPP
                            End If

                        ElseIf intFKLUNICounter = 2 Then
                            intFKLUNI2 = CInt(.Fields("lngfklunicode").Value)
                            dblGrossPayOnFKLUNI2 = CDbl(.Fields("dblGrossPay").Value)

                            If .Fields("lngfklunicode").Value = intFKLUNITaxed Then
                                dblGrossPayOnFKLUNI2 = dblGrossPayOnFKLUNI2 + dblPayAtLowerAPP
                            End If
                        End If

                        .MoveNext()
                        intFKLUNICounter = intFKLUNICounter + 1
                    Loop
                End If
            End If

            ' The recordset is closed before the lookup, so it is not left open while the LUNI
            ' code records are read.
            If .State = ADODB.ObjectStateEnum.adStateOpen Then .Close()

            objLUNICodes = New clsLUNICodes()
            SelectLUNICodeRecords(objLUNICodes)
            For Each objLUNICode As Object In objLUNICodes.CollectionObj
                If objLUNICode.PKLUNICode = intFKLUNI1 Then
                    ' Only the first character of each NICode is kept, and that single letter is
                    ' what the PAYE object receives as NICode.
                    strNICode1 = LeftString(objLUNICode.NICode, 1)
                    intFKLUNI1 = objLUNICode.PKLUNICode
                End If
                If objLUNICode.PKLUNICode = intFKLUNI2 Then
                    strNICode2 = LeftString(objLUNICode.NICode, 1)
                    intFKLUNI2 = objLUNICode.PKLUNICode
                End If
            Next

            blnIsAPP = IsAPP()
            ' The first code is always ranked with True and the second with IsAPP(). When the
            ' ranks are equal, the Else branch makes code 2 the first-calculated set. For example,
            ' ranks 1 and 2 make code 1 the "taxed at APP" code with its pay total.
            If NICodeRank(strNICode1, True) < NICodeRank(strNICode2, blnIsAPP) Then
                strDirectorTaxedAtAPP = strNICode1
                strDirectorOtherLUNICode = strNICode2
                intDirectorFKLUNITaxed = intFKLUNI1
                intDirectorFKLUNIOther = intFKLUNI2
                dblDirectorTaxablePayOnAPP = dblGrossPayOnFKLUNI1

                dblDirectorTaxablePayOnOtherLUNICode = dblGrossPayOnFKLUNI2
            Else
                strDirectorTaxedAtAPP = strNICode2
                strDirectorOtherLUNICode = strNICode1
                intDirectorFKLUNITaxed = intFKLUNI2
                intDirectorFKLUNIOther = intFKLUNI1

                dblDirectorTaxablePayOnAPP = dblGrossPayOnFKLUNI2
                dblDirectorTaxablePayOnOtherLUNICode = dblGrossPayOnFKLUNI1

            End If
            ' does the LUNI Code change?
            If robjPAYE1.NICode = strDirectorTaxedAtAPP Then

                ' Yes - calculate NIC on two LUNI codes
                robjPAYE1.BFNIPayTD = 0
                robjPAYE1.NICode = strDirectorTaxedAtAPP
                robjPAYE1.PayonOtherNICodeForDirector = 0
                robjPAYE1.PayonOtherNICodeForDirectorYTD = 0

                robjPAYE1.BasicPay = dblDirectorTaxablePayOnAPP
                robjPAYE1.NIC()

                robjPAYE2.BFNIPayTD = 0
                robjPAYE2.NICode = strDirectorOtherLUNICode
                robjPAYE2.PayonOtherNICodeForDirector = dblDirectorTaxablePayOnAPP
                robjPAYE2.PayonOtherNICodeForDirectorYTD = dblDirectorTaxablePayOnAPP
                robjPAYE2.BasicPay = dblDirectorTaxablePayOnOtherLUNICode
                robjPAYE2.NIC()

            Else
                ' No - calculate NIC as it would be done automatically
                robjPAYE2.BFNIPayTD = 0
                robjPAYE2.NICode = strDirectorTaxedAtAPP
                robjPAYE2.PayonOtherNICodeForDirector = 0
                robjPAYE2.PayonOtherNICodeForDirectorYTD = 0
                robjPAYE2.BasicPay = dblDirectorTaxablePayOnAPP
                robjPAYE2.NIC()

                ' Debug.Print writes the PAYE band earnings to the debug output only in debug
                ' builds; it does not affect the results.
                Debug.Print(robjPAYE2.UP2LELEarn)
                Debug.Print(robjPAYE2.LEL2PriTEarn)
                Debug.Print(robjPAYE2.PriT2SecTEarn)
                Debug.Print(robjPAYE2.SecT2UAPEarn)
                Debug.Print(robjPAYE2.SecT2UELEarn)
                Debug.Print(robjPAYE2.UAP2UELEarn)
                Debug.Print(robjPAYE2.AboveUEL)

                robjPAYE1.BFNIPayTD = 0
                robjPAYE1.NICode = strDirectorOtherLUNICode
                robjPAYE1.PayonOtherNICodeForDirector = dblDirectorTaxablePayOnAPP
                robjPAYE1.PayonOtherNICodeForDirectorYTD = dblDirectorTaxablePayOnAPP

                robjPAYE1.BasicPay = dblDirectorTaxablePayOnOtherLUNICode
                robjPAYE1.NIC()

                Debug.Print(robjPAYE1.UP2LELEarn)
                Debug.Print(robjPAYE1.LEL2PriTEarn)
                Debug.Print(robjPAYE1.PriT2SecTEarn)
                Debug.Print(robjPAYE1.SecT2UAPEarn)
                Debug.Print(robjPAYE1.SecT2UELEarn)
                Debug.Print(robjPAYE1.UAP2UELEarn)
                Debug.Print(robjPAYE1.AboveUEL)

            End If
        End With

        ' Returns True even when no pay rows were found, in which case NIC runs on zero pay with
        ' empty codes.
        CalcDirectorOnAlternateMethodForLastPayPeriod = True

        Exit Function

ErrLabel:
        With Err()
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmMain.CalcDirectorOnAlternateMethodForLastPayPeriod"
            End If
            DisplayErrorMessage(Err())
        End With
        ' An error raised while the recordset was open would otherwise leave it open, because the
        ' normal close is skipped.
        If Not objRecordset Is Nothing AndAlso objRecordset.State = ADODB.ObjectStateEnum.adStateOpen Then objRecordset.Close()
    End Function

    ''' <summary>
    ''' Forgets any saved AE cancel state: the history and pay pension objects, the category, the
    ''' active flag and the restore flag. Return True leaves before the handler, so it returns False
    ''' only when an error is trapped.
    ''' </summary>
    Private Function ClearAEPensionCancelFields() As Boolean

        On Error GoTo ErrLabel

        mobjAutoEnrolHistoryCancel = Nothing
        mobjPayPensionCancel = Nothing
        mintAECategoryCancel = 0
        mblnActiveAEPensionCancel = False
        mblnRestoreDeletedAEPensionAfterCancel = False
        Return True

ErrLabel:
        With Err()
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmMain.ClearAEPensionCancelFields"
            End If

            DisplayErrorMessage(Err())

        End With
    End Function
#End Region
#End Region
#End Region


End Class
