' Reworks the automatic-enrolment state of one employee when an earlier pay is processed again,
' and sets the colours and editability of a text box for display or edit use. BackProcessAEPension
' reads the pay's date to find a pay reference period. It then walks the employee's
' AutoEnrolHistory records and stops at the first active or withdrawn record it finds inside that
' period, restoring the employee's flags and dates and the auto-enrol pension fund rows from it.
' History lying beyond the period is deleted or unwound. It writes Employee, EmployeePensionFund
' and AutoEnrolHistory rows through gobjCYRITO as it goes, and hands the opt-out and opt-in result
' back through its ByRef arguments. Both functions rename an error source of GALNETEC to their own
' name and raise the error again.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.Drawing
Imports System.Drawing.Printing
Imports System.Windows.Forms.Control
Imports System.Resources
Imports System.Windows.Forms
Imports System.Data.SqlClient
Imports CrystalDecisions.Windows.Forms
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.CrystalReports
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports GovGateway
Imports GovGateway.SchemaResponseMessage
Imports GovGateway.SchemaRTI_FPSResponseMessage
Imports GovGateway.SchemaAcknowledge
Imports CYRITO
Imports MSXML2
Imports PdfSharp
Imports PdfSharp.Pdf
Imports PdfSharp.Drawing
Imports System.ComponentModel
Imports System.Security
Imports GalneRen
Imports GalneRen.Generic
Imports GalneRen.Generic.Constants
Imports GalneRen.AutoEnrolment
Imports GalneRen.Remittance
Imports System.Linq
Imports CYRITO.clsQTACBL
Imports BraneLia.clsEFPSAccounts
Imports BraneLia.clsEFPSMonthly
Imports BraneLia.clsEFPSMonthlyRA
Imports BraneLia.clsEFPSRAData
Imports System
Imports System.IO.StringWriter
Imports GarveRio
Imports VALRAVAN
Imports BraneLia.TALMEVIKReports.clsEFPSData
Imports BraneLia.TALMEVIKReports

Partial Module modMain

    ''' **************************************************
    ''' <summary>
    ''' Processes a back log change to the automatic enrolment dates
    ''' </summary>
    ''' *****************************************************
    Public Function BackProcessAEPension(ByVal vlngPKPay As Long, _
                                         ByVal vlngNewPKPay As Long, _
                                         ByVal vlngPKEmployee As Long, _
                                         ByRef robjEmployee As CYRITO.clsEmployee, _
                                         ByVal vblnClearDates As Boolean, _
                                         ByRef rblnPensionOptedOut As Boolean, ByRef renmOptIn As qgOptInStatus, _
                                         ByVal vlngTaxWM As Long, Optional ByVal vblnLeaveClosedAtPreviousPeriod As Boolean = False) As Boolean

        Dim lngIndex As Long
        Dim lngIndex2 As Long
        ' Set only when the employee already has an auto-enrol EmployeePensionFund. If it stays
        ' False, a new fund row is built from a later stable pay.
        Dim mblnAutoEnrolse As Boolean
        Dim mblnOK As Boolean
        Dim mcolPayThatAutoEnrolses As clsPays
        Dim mcolAutoEnrolHistorys As New CYRITO.clsAutoEnrolHistorys
        Dim mcolEmployeePensionFunds As clsEmployeePensionFunds
        Dim mcolNPPensionFunds As clsPayPensionFunds
        Dim mobjAEHistoryToAdjust As New CYRITO.clsAutoEnrolHistory
        Dim mobjEmployeePensionFund As CYRITO.clsEmployeePensionFund
        Dim mobjPayPensionFund As CYRITO.clsPayPensionFund
        Dim mdtmToday As Date
        Dim mcolPayPensionSchemeTypes As clsLUPensionSchemeTypes
        ' Declared as Object, so the Description and PKLUPensionSchemeType reads on it below are
        ' late-bound, which Option Strict Off allows.
        Dim mobjPayPension As Object
        ' Stays 0 unless a later pay carries an auto-enrol PayPensionFund. When several do, the
        ' last one in that pay's collection wins.
        Dim mlngPayPensionFundPK As Long
        ' These scheme type keys are picked by the first letter of the LUPensionSchemeType
        ' description. The pension fund's construction and net-pay settings then choose between
        ' them.
        Dim mlngPensionSchemeTypePKOpt As Long
        Dim mlngPensionSchemeTypePKOptIn As Long
        Dim mlngPensionSchemeTypePKOptOut As Long
        Dim mobjPensionFund As clsPensionFunds
        Dim mcolPay As New clsPays

        mblnAutoEnrolse = False
        Dim mclsPay As New VALRAVAN.clsPay
        Dim lobjCompany As New VALRAVAN.clsCompany
        Dim lenCO As Integer
        ' Start and end of the pay reference period around the pay date. If the pay can't be
        ' loaded, both stay at the default Date value, and so does mdtmToday.
        Dim PPEnd As Date
        Dim PPStart As Date

        On Error GoTo PROC_ERR

        ' When the company does not allow workers to be assessed, nothing is touched and the
        ' function still returns True.
        If gobjGlobalData.CurrentCompany.AllowTalmevikToAssessWorkers Then
            ' Get the date of the pay we're working with.

            If gobjCYRITO.TorteTecSelectEntity("Pay", CInt(vlngPKPay), mcolPay) Then
                With mcolPay.Item(1)
                    mdtmToday = .PayDate

                    ' lenCO receives the reference-period definition derived from the company's
                    ' alignment setting. It is then passed to GetPayReferencePeriod, which fills
                    ' PPStart and PPEnd.
                    lobjCompany.GetenmPRPDefinitionFromPRPalignedToTaxperiod(lenCO, gobjGlobalData.CurrentCompany.PRPalignedToTaxperiod)
                    mclsPay.GetPayReferencePeriod(mdtmToday,
                                                   PPStart, _
                                                   PPEnd, _
                                                   CInt(.FKLUPayFrequency), _
                                                   CInt(.TaxWM), _
                                                   CInt(.FKEmployee), _
                                                   lenCO, _
                                                   CInt(gobjGlobalData.CurrentCompany.PKCompany))
                End With
            End If
            ' When the employee has no AutoEnrolHistory rows this whole block is skipped, but the
            ' duty-start check and the employee save further down still run.
            If gobjCYRITO.TorteTecSelectEntityByFK("AutoEnrolHistory", "Employee", CInt(vlngPKEmployee), mcolAutoEnrolHistorys) Then
                ' Has there been an indicator change on or after this date ?

                For lngIndex = mcolAutoEnrolHistorys.Count To 1 Step -1
                    ' The walk runs from the collection's last item back to its first. A record
                    ' counts as inside the window when its TypeDate is on or before PPEnd for a
                    ' non-zero vlngTaxWM, but strictly before PPStart when vlngTaxWM is 0. For
                    ' example, with a period of 6 to 12 April, a record dated 10 April is inside
                    ' for tax week 2 but outside for 0. And binds tighter than Or here, so the two
                    ' tests are alternatives.
                    If (CDate2Julian(PPEnd) >= CDate2Julian(mcolAutoEnrolHistorys.Item(lngIndex).TypeDate) And vlngTaxWM > 0 _
                    Or (vlngTaxWM = 0 And CDate2Julian(PPStart) > CDate2Julian(mcolAutoEnrolHistorys.Item(lngIndex).TypeDate))) Then
                        ' Only the active and withdrawn cases, and a retiree under category 5, end
                        ' the walk with Exit For. The opt-in and category cases record something
                        ' and let the walk carry on to earlier records.
                        Select Case mcolAutoEnrolHistorys.Item(lngIndex).AutoEnrolType
                            Case qgAutoEnrolment.qgAutoEnrolmentAutoEnrolCalled To qgAutoEnrolment.qgAutoEnrolmentActivityLeaveNAP, _
                            qgAutoEnrolment.qgAutoEnrolmentActivityReenrolled, _
                            qgAutoEnrolment.qgAutoEnrolmentActivityEligibleJobholderOrEntryIntoAEEligible, _
                            qgAutoEnrolment.qgAutoEnrolmentActivityEAReenrolled, qgAutoEnrolment.qgAutoEnrolmentActivityBecomeEligibleJobholder

                                ' The history record we're interested has an Active AutoEnrolment
                                mblnOK = UpdateTaxWMOfAutoEnrolHistoryRecord(mcolAutoEnrolHistorys.Item(lngIndex).FKpay, vlngTaxWM, vlngNewPKPay, vblnLeaveClosedAtPreviousPeriod, mcolAutoEnrolHistorys.Item(lngIndex))
                                ' The history record is first moved onto the new pay. The active
                                ' flag set here holds unless the duty-start block after the loop
                                ' clears it.
                                robjEmployee.ActiveAEPension = True
                                ' With vblnClearDates set, any opt-out, opt-in or
                                ' assess-after-opt-in date falling after the period end is reset
                                ' to the default value, so the employee looks as they did at that
                                ' pay.
                                If CDate2Julian(PPEnd) < CDate2Julian(robjEmployee.JobholderOptOut) And vblnClearDates Then
                                    robjEmployee.JobholderOptOut = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
                                    robjEmployee.OptoutRef = ""
                                End If
                                If CDate2Julian(PPEnd) < CDate2Julian(robjEmployee.OptInEnrolment) And vblnClearDates Then
                                    robjEmployee.OptInEnrolment = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
                                End If
                                ' Becoming an eligible jobholder puts that record's PertinentDate
                                ' back as the opt-in enrolment date, after any clear just above.
                                If mcolAutoEnrolHistorys.Item(lngIndex).AutoEnrolType = qgAutoEnrolment.qgAutoEnrolmentActivityBecomeEligibleJobholder And vblnClearDates Then
                                    robjEmployee.OptInEnrolment = mcolAutoEnrolHistorys.Item(lngIndex).PertinentDate
                                End If
                                If CDate2Julian(PPEnd) < CDate2Julian(robjEmployee.AssessAfterOptIn) And vblnClearDates Then
                                    robjEmployee.AssessAfterOptIn = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
                                End If

                                ' A row already sent is marked SendAndUpdate so the reworked
                                ' values are picked up; other statuses are left alone.
                                If robjEmployee.enmPortalRowStatus = GalneRen.Portal.Enums.PortalRowStatus.Sent Then

                                    ' This row is awaiting Validation. 
                                    ' Set the RowStatus to Queued so that it is updated with the adjusted Pay values.
                                    robjEmployee.enmPortalRowStatus = GalneRen.Portal.Enums.PortalRowStatus.SendAndUpdate

                                End If
                                ' The employee is saved here before the pension funds are
                                ' reloaded, and again after the loop.
                                mblnOK = gobjCYRITO.TorteTecUpdateEntity("Employee", robjEmployee)
                                mcolEmployeePensionFunds = New clsEmployeePensionFunds
                                ' Every auto-enrol pension fund of the employee is reopened. Its
                                ' end date is cleared if it falls after the period end, it is no
                                ' longer opted out, and its opt-in status follows the history
                                ' type.
                                If gobjCYRITO.TorteTecSelectEntityByFK("EmployeePensionFund", "Employee", CInt(vlngPKEmployee), mcolEmployeePensionFunds) Then
                                    For Each mobjEmployeePensionFund In mcolEmployeePensionFunds.CollectionObj
                                        If mobjEmployeePensionFund.AEPension Then
                                            mblnAutoEnrolse = True
                                            If CDate2Julian(PPEnd) < CDate2Julian(mobjEmployeePensionFund.PensionEndDate) And vblnClearDates Then
                                                mobjEmployeePensionFund.PensionEndDate = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
                                            End If
                                            mobjEmployeePensionFund.OptedOut = False
                                            rblnPensionOptedOut = False
                                            ' The fund row and the ByRef renmOptIn get the same
                                            ' status, so the caller sees what was stored.
                                            If mcolAutoEnrolHistorys.Item(lngIndex).AutoEnrolType = qgAutoEnrolment.qgAutoEnrolmentActivityBecomeEligibleJobholder Then
                                                renmOptIn = qgOptInStatus.qgOptInPrevPeriod
                                                mobjEmployeePensionFund.OptIn = qgOptInStatus.qgOptInPrevPeriod
                                            Else
                                                renmOptIn = qgOptInStatus.qgNotOptedIn
                                                mobjEmployeePensionFund.OptIn = qgOptInStatus.qgNotOptedIn
                                            End If
                                            ' reset the Optin value of the pension in EmployeePensionFund
                                            mblnOK = gobjCYRITO.TorteTecUpdateEntity("EmployeePensionFund", mobjEmployeePensionFund)
                                        End If
                                    Next
                                End If

                                ' No auto-enrol fund row was found, so one is rebuilt from the
                                ' pension fund recorded on a later pay.
                                If Not (mblnAutoEnrolse) Then
                                    mcolPayThatAutoEnrolses = New clsPays
                                    If gobjCYRITO.TorteTecSelectPayForEmployee(CInt(vlngPKEmployee), mcolPayThatAutoEnrolses) Then

                                        ' Pays are walked from last to first. Only a non-pending
                                        ' pay dated on or after this pay's date qualifies, and the
                                        ' Exit For statements below mean only the first qualifying
                                        ' one is used.
                                        For lngIndex2 = mcolPayThatAutoEnrolses.Count To 1 Step -1

                                            If mcolPayThatAutoEnrolses.Item(lngIndex2).PayStatus <> qgPayStatus.qgPayStatusPending _
                                                And CDate2Julian(mdtmToday) <= CDate2Julian(mcolPayThatAutoEnrolses.Item(lngIndex2).PayDate) Then
                                                ' The pay we are adjusting is in an earlier period/at the same point as a stable pay.
                                                ' So, if there's a pension here we shall need to remove it.
                                                mcolNPPensionFunds = New clsPayPensionFunds
                                                ' The auto-enrol PayPensionFund on that pay supplies
                                                ' the pension fund key. If none is flagged, the key
                                                ' keeps its earlier value.
                                                If gobjCYRITO.TorteTecSelectEntityByFK("PayPensionFund", "Pay", CInt(mcolPayThatAutoEnrolses.Item(lngIndex2).PKPay), mcolNPPensionFunds) Then
                                                    For Each mobjPayPensionFund In mcolNPPensionFunds.CollectionObj
                                                        If mobjPayPensionFund.AEPension Then
                                                            mlngPayPensionFundPK = mobjPayPensionFund.FKPensionFund
                                                        End If
                                                    Next
                                                End If
                                                mcolPayPensionSchemeTypes = New clsLUPensionSchemeTypes
                                                ' All scheme types are read to find the keys by
                                                ' description prefix. A type whose description
                                                ' starts with none of the three letters is ignored,
                                                ' and a later match overwrites an earlier one.
                                                If gobjCYRITO.TorteTecSelectEntities("LUPensionSchemeType", CYRITO.clsQTACBL.TorteTecFieldSelectionEnum.qgFieldsAll, mcolPayPensionSchemeTypes) Then
                                                    For Each mobjPayPension In mcolPayPensionSchemeTypes.CollectionObj
                                                        If mobjPayPension.Description.StartsWith("A") Then
                                                            mlngPensionSchemeTypePKOpt = mobjPayPension.PKLUPensionSchemeType
                                                        Else
                                                            If mobjPayPension.Description.StartsWith("B") Then
                                                                mlngPensionSchemeTypePKOptIn = mobjPayPension.PKLUPensionSchemeType
                                                            Else
                                                                If mobjPayPension.Description.StartsWith("H") Then
                                                                    mlngPensionSchemeTypePKOptOut = mobjPayPension.PKLUPensionSchemeType
                                                                End If
                                                            End If
                                                        End If
                                                    Next

                                                End If
                                                mobjPensionFund = New clsPensionFunds

                                                ' If the pension fund can't be loaded or is empty,
                                                ' Exit For leaves only the pay loop. No row is
                                                ' inserted, and processing carries on after that
                                                ' loop.
                                                If Not gobjCYRITO.TorteTecSelectEntity("PensionFund", CInt(mlngPayPensionFundPK), mobjPensionFund) _
                                                OrElse mobjPensionFund.Count = 0 Then
                                                    Exit For
                                                End If
                                                mobjEmployeePensionFund = New CYRITO.clsEmployeePensionFund
                                                With mobjEmployeePensionFund
                                                    .EmployeePercentage = True
                                                    ' Both contributions are marked as percentages and
                                                    ' copied from the pension fund's own rates.
                                                    .EePercent = mobjPensionFund.Item(1).EePercentage
                                                    .EmployerPercentage = True
                                                    .ErPercent = mobjPensionFund.Item(1).ErPercentage
                                                    .FKEmployee = robjEmployee.PKEmployee
                                                    .FKPensionFund = mobjPensionFund.Item(1).PKPensionFund
                                                    ' An automatic construction takes the first key.
                                                    ' Otherwise a net pay arrangement takes the second
                                                    ' key, and anything else takes the third.
                                                    If mobjPensionFund.Item(1).ECONSCONSelection = qgPensionSchemeConstruction.qgAutomatic Then
                                                        .FKLUPensionSchemeType = mlngPensionSchemeTypePKOpt
                                                    Else
                                                        If mobjPensionFund.Item(1).NetPayArrangement Then
                                                            .FKLUPensionSchemeType = mlngPensionSchemeTypePKOptIn
                                                        Else
                                                            .FKLUPensionSchemeType = mlngPensionSchemeTypePKOptOut
                                                        End If
                                                    End If
                                                    .MainPension = False
                                                    .AEPension = True
                                                    ' The value -1 marks the row as new before the
                                                    ' insert.
                                                    .PKEmployeePensionFund = -1
                                                    ' On a freshly built object this acts only if its
                                                    ' initial PensionEndDate lies after the period end
                                                    ' and clearing is on.
                                                    If CDate2Julian(PPEnd) < CDate2Julian(.PensionEndDate) And vblnClearDates Then
                                                        .PensionEndDate = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
                                                    End If
                                                End With
                                                mblnOK = gobjCYRITO.TorteTecInsertEntity("EmployeePensionFund", mobjEmployeePensionFund)
                                                ' Only one replacement row is created, taken from
                                                ' the first qualifying pay.
                                                Exit For
                                            End If
                                        Next
                                    End If
                                End If
                                ' Turning clearing off stops the block after the loop from wiping
                                ' the dates just restored, unless the pay date is on or before the
                                ' company's duty start.
                                vblnClearDates = False
                                ' The walk stops at the first active record found in the window.
                                Exit For

                            ' A withdrawn or deactivated record moves onto the new pay like an
                            ' active one, but leaves the pension inactive.
                            Case qgAutoEnrolment.qgAutoEnrolmentActivityWorkerWithdrawn, _
                            qgAutoEnrolment.qgAutoEnrolmentActivityDeactivate
                                ' The history record we're interested has an Active AutoEnrolment
                                mblnOK = UpdateTaxWMOfAutoEnrolHistoryRecord(mcolAutoEnrolHistorys.Item(lngIndex).FKpay, vlngTaxWM, vlngNewPKPay, vblnLeaveClosedAtPreviousPeriod, mcolAutoEnrolHistorys.Item(lngIndex))
                                robjEmployee.ActiveAEPension = False
                                If CDate2Julian(PPEnd) < CDate2Julian(robjEmployee.JobholderOptOut) And vblnClearDates Then
                                    robjEmployee.JobholderOptOut = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
                                    robjEmployee.OptoutRef = ""
                                End If
                                ' Deactivation writes its PertinentDate back as the jobholder
                                ' opt-out date, after the clear above.
                                If mcolAutoEnrolHistorys.Item(lngIndex).AutoEnrolType = qgAutoEnrolment.qgAutoEnrolmentActivityDeactivate And vblnClearDates Then
                                    robjEmployee.JobholderOptOut = mcolAutoEnrolHistorys.Item(lngIndex).PertinentDate
                                End If
                                If CDate2Julian(PPEnd) < CDate2Julian(robjEmployee.OptInEnrolment) And vblnClearDates Then
                                    robjEmployee.OptInEnrolment = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
                                End If
                                If CDate2Julian(PPEnd) < CDate2Julian(robjEmployee.AssessAfterOptIn) And vblnClearDates Then
                                    robjEmployee.AssessAfterOptIn = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
                                End If
                                ' The employee itself is not saved in this branch; its changes are
                                ' written by the update after the loop.
                                mcolEmployeePensionFunds = New clsEmployeePensionFunds
                                If gobjCYRITO.TorteTecSelectEntityByFK("EmployeePensionFund", "Employee", CInt(vlngPKEmployee), mcolEmployeePensionFunds) Then
                                    For Each mobjEmployeePensionFund In mcolEmployeePensionFunds.CollectionObj
                                        If mobjEmployeePensionFund.AEPension Then
                                            ' The fund stays opted in only when the withdrawal is
                                            ' dated on or after the period start and dates are
                                            ' being cleared; otherwise it is marked opted out. For
                                            ' example, with a period starting 6 April and clearing
                                            ' on, a withdrawal on 8 April leaves OptedOut False,
                                            ' while one on 1 April sets it True.
                                            If CDate2Julian(PPStart) <= CDate2Julian(mcolAutoEnrolHistorys.Item(lngIndex).TypeDate) And vblnClearDates Then
                                                mobjEmployeePensionFund.OptedOut = False
                                                rblnPensionOptedOut = False
                                            Else
                                                mobjEmployeePensionFund.OptedOut = True
                                                rblnPensionOptedOut = True
                                            End If
                                            mobjEmployeePensionFund.OptIn = qgOptInStatus.qgNotOptedIn
                                            renmOptIn = qgOptInStatus.qgNotOptedIn
                                            If CDate2Julian(PPEnd) < CDate2Julian(mobjEmployeePensionFund.PensionEndDate) And vblnClearDates Then
                                                mobjEmployeePensionFund.PensionEndDate = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
                                            End If
                                            mblnOK = gobjCYRITO.TorteTecUpdateEntity("EmployeePensionFund", mobjEmployeePensionFund)
                                        End If
                                    Next
                                End If
                                vblnClearDates = False
                                Exit For

                            ' An opt-in while the employee is already active keeps the later
                            ' dates, and the walk goes on to earlier records.
                            Case qgAutoEnrolment.qgAutoEnrolmentActivityOptIn
                                If robjEmployee.ActiveAEPension Then
                                    vblnClearDates = False
                                End If

                            ' A retiree stops the walk with the pension inactive. Any other worker
                            ' just takes category 5, and the walk continues.
                            Case qgAutoEnrolment.qgAutoEnrolmentActivityCategory5
                                robjEmployee.AECategory = 5
                                If IsEmployeeARetiree(robjEmployee, mdtmToday) Then
                                    robjEmployee.ActiveAEPension = False
                                    Exit For
                                End If

                            Case qgAutoEnrolment.qgAutoEnrolmentActivityCategory1
                                robjEmployee.AECategory = 1

                            Case qgAutoEnrolment.qgAutoEnrolmentActivityCategory2
                                robjEmployee.AECategory = 2

                        End Select
                    Else
                        ' Records outside the window are unwound. A Ceased record dated on or
                        ' after the period start clears the postponement date and is deleted.
                        If CDate2Julian(PPStart) <= CDate2Julian(mcolAutoEnrolHistorys.Item(lngIndex).TypeDate) _
                        And mcolAutoEnrolHistorys.Item(lngIndex).AutoEnrolType = qgAutoEnrolment.qgAutoEnrolmentActivityCeased Then
                            robjEmployee.EJPostponementDate = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
                            mblnOK = gobjCYRITO.TorteTecDeleteEntity("AutoEnrolHistory", mcolAutoEnrolHistorys.Item(lngIndex))

                        Else
                            ' For any other record, its type is parsed into the Activities
                            ' enumeration and turned into a category, with the current category
                            ' passed as the fallback. The pension then goes inactive and fund
                            ' state is cleared through ClearPensionFundState.
                            robjEmployee.AECategory = VALRAVAN.clsEmployee.GetAECategoryFromAEHistoryEnum(CType([Enum].Parse(GetType(qgAutoEnrolment), _
                            mcolAutoEnrolHistorys.Item(lngIndex).AutoEnrolType), GalneRen.AutoEnrolment.Enums.Activities), _
                            robjEmployee.AECategory)
                            robjEmployee.ActiveAEPension = False

                            Call ClearPensionFundState(vlngPKEmployee, PPEnd, vblnClearDates, renmOptIn)

                            ' The record is deleted only when it belongs to a later pay key, or to
                            ' this same pay when vlngTaxWM is 0. For example, with vlngPKPay 120,
                            ' a record on pay 125 is deleted and one on pay 118 stays.
                            If mcolAutoEnrolHistorys.Item(lngIndex).FKpay > vlngPKPay Or (vlngTaxWM = 0 And mcolAutoEnrolHistorys.Item(lngIndex).FKpay = vlngPKPay) Then
                                mblnOK = gobjCYRITO.TorteTecDeleteEntity("AutoEnrolHistory", mcolAutoEnrolHistorys.Item(lngIndex))
                            End If

                        End If
                    End If
                Next
            End If


            ' Runs when the pay is on or before the company's duty start, or when no active or
            ' withdrawn record turned clearing off.
            If CDate2Julian(mdtmToday) <= CDate2Julian(gobjGlobalData.CurrentCompany.DutyStart) Or vblnClearDates Then  ' Before or same as duty start date

                ' Clear the contractual enrolment date.
                If vblnClearDates Then

                    ' All enrolment, opt-out and assess dates and the opt-out reference go back to
                    ' their defaults.
                    robjEmployee.ContractualEnrolment = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING

                    ' Clear the OptInEnrolment Date too
                    robjEmployee.OptInEnrolment = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
                    ' Clear the  job holder opt out date too
                    robjEmployee.JobholderOptOut = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING ' because worker is now joining after being auto enrolled
                    robjEmployee.AssessAfterOptIn = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
                    robjEmployee.OptoutRef = ""
                End If

                ' Clear the status of any pension funds that are auto-enrol.
                mcolEmployeePensionFunds = New clsEmployeePensionFunds
                If gobjCYRITO.TorteTecSelectEntityByFK("EmployeePensionFund", "Employee", CInt(vlngPKEmployee), mcolEmployeePensionFunds) Then
                    For Each mobjEmployeePensionFund In mcolEmployeePensionFunds.CollectionObj
                        ' Auto-enrol funds in a DB transitional period are left alone. Each other
                        ' one resets the employee's active flag and is saved as not opted out.
                        If mobjEmployeePensionFund.AEPension = True _
                        And Not (mobjEmployeePensionFund.DBTransitionalPeriod) Then
                            robjEmployee.ActiveAEPension = False
                            mobjEmployeePensionFund.OptedOut = False
                            mblnOK = gobjCYRITO.TorteTecUpdateEntity("EmployeePensionFund", mobjEmployeePensionFund)
                        End If
                    Next
                End If
            End If
            ' Need to correct the info on the employee record and the pension fund obs.

            If robjEmployee.enmPortalRowStatus = GalneRen.Portal.Enums.PortalRowStatus.Sent Then

                ' This row is awaiting Validation. 
                ' Set the RowStatus to Queued so that it is updated with the adjusted Pay values.
                robjEmployee.enmPortalRowStatus = GalneRen.Portal.Enums.PortalRowStatus.SendAndUpdate

            End If
            ' Saves the employee changes made in every branch above, including those the loop did
            ' not save.
            mblnOK = gobjCYRITO.TorteTecUpdateEntity("Employee", robjEmployee)
            ' Delete any history records for a future date.
            For Each mobjAEHistoryToAdjust In mcolAutoEnrolHistorys.CollectionObj
                ' History rows on a later pay key than the reworked pay are deleted, except the
                ' one on the new pay, and nothing is deleted when vlngNewPKPay is 0. The
                ' collection was loaded before the loop, so it still holds rows already deleted
                ' there.
                If mobjAEHistoryToAdjust.FKpay > vlngPKPay And _
                    mobjAEHistoryToAdjust.FKpay <> vlngNewPKPay And Not (vlngNewPKPay = 0) Then
                    gobjCYRITO.TorteTecDeleteEntity("AutoEnrolHistory", mobjAEHistoryToAdjust)
                End If
            Next
        End If

        ' Success is always reported as True; failures reach the caller only as raised errors.
        Return True

PROC_EXIT:
        Exit Function

PROC_ERR:
        With Err
            ' A source of GALNETEC is renamed to this function so the raised error shows where it
            ' came from; other sources pass through unchanged.
            If VB.UCase(.Source) = "GALNETEC" Then
                .Source = "modMain.BackProcessAEPension"
            End If
            ' Raising inside the handler sends the error on to the caller, so the Resume below is
            ' not reached by that path.
            .Raise(Err.Number, .Source, Err.Description)
        End With
        Resume PROC_EXIT

    End Function
    ''' *******************************************
    ''' <summary>
    ''' This procedure is used to Colour Control Text's
    ''' </summary>
    ''' <param name="rctlCurrent">ByRef As System.Windows.Forms.TextBox</param>
    ''' <param name="vlngControlType">ByVal As qgControlTypeEnum</param>
    ''' <returns>ShowControlColourTextBox = True/False</returns>
    ''' ************************************************
    Public Function ShowControlColourTextBox( _
                                             ByRef rctlCurrent As TextBox, _
                                             ByVal vlngControlType As qgControlTypeEnum _
                                            ) As Boolean
        On Error GoTo PROC_ERR

        ' Control types other than display and edit leave the box unchanged and still return True.
        Select Case vlngControlType

            Case qgControlTypeEnum.qgControlTypeDisplay
                With rctlCurrent
                    ' A Nothing reference fails this test, so no property is set.
                    Select Case TypeOf rctlCurrent Is TextBox
                        Case True
                            ' Display mode makes the box read-only and takes it out of the tab
                            ' order. Its background uses a literal OLE colour value rather than a
                            ' named constant.
                            .ReadOnly = True
                            .TabStop = False
                            .ForeColor = System.Drawing.ColorTranslator.FromOle(glng_COLOUR_DISPLAY_FOREGROUND)
                            .BackColor = System.Drawing.ColorTranslator.FromOle(12648447)
                    End Select
                End With

            Case qgControlTypeEnum.qgControlTypeEdit
                With rctlCurrent
                    Select Case TypeOf rctlCurrent Is TextBox
                        Case True
                            ' Edit mode reverses both settings and uses the edit foreground and
                            ' background constants.
                            .ReadOnly = False
                            .TabStop = True
                            .ForeColor = System.Drawing.ColorTranslator.FromOle(glng_COLOUR_EDIT_FOREGROUND)
                            .BackColor = System.Drawing.ColorTranslator.FromOle(glng_COLOUR_EDIT_BACKGROUND)
                    End Select
                End With

        End Select

        Return True

PROC_EXIT:
        Exit Function

PROC_ERR:
        With Err
            ' Same source renaming and re-raise as in BackProcessAEPension.
            If VB.UCase(.Source) = "GALNETEC" Then
                .Source = "modMain.ShowControlColour"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With
        Resume PROC_EXIT

    End Function
End Module
