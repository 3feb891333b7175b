' Handles the main form's real-time payroll reporting prompt and the pension and holiday-pay rules
' used during a pay calculation. EnableRunP32ReportOrSubmitEPSorPeriodOfInactivity decides which
' of three prompts the cmdRTI button shows and stores the chosen mode in the button's Text and
' Tag. cmdRTI_Click reads the Text and Tag back to run the report or submit an EPS, then repeats
' the same check. Portal job state is shared through the mdtPortalJob field, which
' GetPendingPortalJob fills and InitialisePortalJobWarningForCurrentCompany reads. The pay
' functions read and update form-level collections of pay additions, holidays and pension funds,
' together with the current employee and company held in global data.
Imports GalneRen.Main
Imports GALNETEC.Resources
Imports CYRITO.modRequests
Imports GalneRen.Login
Imports CYRITO.XMLSchemas.FBI
Imports GalneRen.MDI

Imports DateTimePicker
Imports GalneRen.ConfigParameters
Imports GalneRen.Generic
Imports GalneRen.Generic.Constants.clsDefaultColumnValues
Imports CYRITO.TransactManagerHelper
Imports CYRITO.clsQTACBL
Imports GalneRen.Registration

Partial Friend Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Constants"

#End Region

#Region "Declarations"

    ' Main class modules

    ' Tables

#End Region

#Region "Events"

    ''' <summary>
    ''' Treats the licence as expired when the current year is at least the expiry year and the
    ''' current month is later than the expiry month. With a March expiry, an April date in the same
    ''' year opens registration, but a February date in a later year does not, because 2 is not
    ''' greater than 3.
    ''' </summary>
    Private Sub lblRecordsRemaining_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblRecordsRemaining.Click
        '*********************************************************************************
        'Description:  Check the registration details when the licence has expired

        '*********************************************************************************
        Dim frmRegistration As frmRegistration
        Dim dtmToday As Date
        Try
            dtmToday = Today

            'Check if the year of the current date is greater than or equal to the year of the expiry date 
            'and the month of the current date is greater than the month of the expiry date
            If Year(dtmToday) >= Year(gobjGlobalData.RegistrationDetails.LicenseExpiryDate) And Month(dtmToday) > Month(gobjGlobalData.RegistrationDetails.LicenseExpiryDate) Then

                frmRegistration = New frmRegistration
                frmRegistration.CalledFromMainForm = True
                ' The dialog is modal, so PopulateRecordsRemaining runs only after the user closes
                ' registration and sees any licence details entered there.
                frmRegistration.ShowDialog()

                'Recalculate the remaining records
                PopulateRecordsRemaining()

            End If

        Catch ex As Exception
            'Set error source and display message
            With Err()
                ' Errors raised under the bare GALNETEC source are relabelled with the form and
                ' method name, so the displayed message shows where they came from; sources set
                ' elsewhere are left as they are.
                If UCase(.Source) = "GALNETEC" Then .Source = "frmMain." & System.Reflection.MethodBase.GetCurrentMethod().Name
                modGeneric.DisplayErrorMessage(Err())
            End With 'ERR
        Finally
            frmRegistration = Nothing

        End Try

    End Sub

    ''' <summary>
    ''' The button's Text and Tag were set by EnableRunP32ReportOrSubmitEPSorPeriodOfInactivity, and
    ''' this handler branches on them, so the wording and Tag values there must match the checks
    ''' here.
    ''' </summary>
    Private Sub cmdRTI_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRTI.Click
        '*********************************************************************************
        'Description: Run P32 Report or submit EPS or EPS (Period of Inactivity)
        'Parameters:  None
        'Returns:     None
        '*********************************************************************************
        Dim objEmployees As CYRITO.clsEmployees
        Dim objLUPayFrequencys As CYRITO.clsLUPayFrequencys
        Dim lngPayFrequency As Integer
        Dim lngEPSSubmission As Integer
        Dim lngRTIResult As Integer

        '*********************************************************************************

        Try

            ' The text comparison is exact, so any change to the caption set in
            ' EnableRunP32ReportOrSubmitEPSorPeriodOfInactivity must be repeated here or the P32
            ' branch is never taken.
            If cmdRTI.Text = "Run P32 Report" Then
                RunP32ReportWithSilentOption(False)
            Else
                gobjGlobalData.TimeStamp = Today()

                'If user using developer version then set FBITest=true so that they can mak FBI call using test gateway URL
                'ie: "https://test-transaction-engine.tax.service.gov.uk/submission"

                If System.IO.Directory.Exists("C:\TALMEVIK Developer") Then
                    ' The existence of a developer folder on drive C selects the test gateway;
                    ' otherwise the configured live address is used, and FBITest records which of
                    ' the two applies for later submission code.
                    gobjGlobalData.FBITest = True
                    gobjGlobalData.TestWebsite = "https://test-transaction-engine.tax.service.gov.uk/submission"
                Else
                    gobjGlobalData.TestWebsite = gobjGlobalData.RTILiveURL
                    gobjGlobalData.FBITest = False
                End If
                ' Tag 0 means a period-of-inactivity EPS, which the user completes in
                ' frmEPSSelection; any other value is the pay period that SubmitEPS reported as
                ' due.
                If cmdRTI.Tag = 0 Then
                    Dim frm As New frmEPSSelection
                    frm.ShowDialog(frmMDI)
                    frm.Dispose()
                    frm = Nothing
                Else
                    objEmployees = New CYRITO.clsEmployees
                    objLUPayFrequencys = New CYRITO.clsLUPayFrequencys
                    ' If the lookup fails, lngPayFrequency stays 0 and that value is passed on to
                    ' SubmitRTIDocument.
                    If SelectLUPayFrequencyRecords(objLUPayFrequencys) Then
                        IdentifyLUPayFrequencyRecord("Monthly", objLUPayFrequencys, lngPayFrequency)
                    End If

                    ' The stored pay period is passed as both the start and the end period of the
                    ' EPS submission.
                    lngEPSSubmission = cmdRTI.Tag

                    SubmitRTIDocument(modEnums.qgRTISubmissionTypeEnum.EmployerPaySummeryWithBithDate, gobjGlobalData.CurrentCompany, lngPayFrequency, lngEPSSubmission, lngEPSSubmission, False, False, objEmployees, lngRTIResult, True, False, False, False, -1)
                End If

                ' Hiding the button here is temporary, because the Finally block re-runs the check
                ' and shows it again if another submission is still due.
                cmdRTI.Visible = False
            End If

        Catch ex As Exception
            'Set error source and display message
            With Err()
                If UCase(.Source) = "GALNETEC" Then .Source = "frmMain." & System.Reflection.MethodBase.GetCurrentMethod().Name
                modGeneric.DisplayErrorMessage(Err())
            End With 'ERR

        Finally
            objEmployees = Nothing
            objLUPayFrequencys = Nothing
            ' Runs after both success and error, so the warning label and button always reflect
            ' the latest state.
            EnableRunP32ReportOrSubmitEPSorPeriodOfInactivity()

        End Try

    End Sub

#End Region

#Region "Functions"


    ' Determine if an employee requires auto enrolment
    Private Function AutoEnrolPension(ByVal vlngPayFrequency As Long, ByVal vdtmCurrentPeriodStartDate As Date, ByVal vdtmCurrentPeriodEndDate As Date, ByVal vblnPostpone As Boolean, ByVal vblnOptInNow As Boolean, ByVal vblnContractualEnrolment As Boolean, ByVal vblnEJThisPeriod As Boolean) As Boolean
        ' Returns True only when the employee qualifies for enrolment and the last auto-enrolment
        ' pension fund in mcolEmployeePensionFunds ends outside the two-to-three-year window after
        ' the company's DBPasingEnd date. Dates are compared as Julian numbers, and a date counts
        ' as set only when it is later than dtm_DEFAULT_VALUE_CHECKING.
        Dim blnReturn As Boolean
        Dim blnEnrolled As Boolean = False
        Dim objEmployeePensionFund As New CYRITO.clsEmployeePensionFund
        Dim lngCurrentPeriodStartDate As Integer
        Dim lngAssessAfterOptIn As Integer
        Dim lngCurrentPeriodEndDate As Integer
        Dim lngWorkerPostponeDate As Integer
        Dim lngContractualEnrolment As Integer
        Const cstrFunctName As String = "AutoEnrolPension"

        On Error GoTo ErrHandler

        'Check whether this is their first enrolment
        '-------------------------------------------

        lngCurrentPeriodStartDate = CDate2Julian(vdtmCurrentPeriodStartDate)
        lngAssessAfterOptIn = CDate2Julian(gobjGlobalData.CurrentEmployee.AssessAfterOptIn)

        ' An employee whose AssessAfterOptIn date is set and has been reached by the period start
        ' is enrolled without the postponement checks.
        If (lngCurrentPeriodStartDate >= lngAssessAfterOptIn) And (gobjGlobalData.CurrentEmployee.AssessAfterOptIn > dtm_DEFAULT_VALUE_CHECKING) Then
            blnEnrolled = True
        Else
            lngCurrentPeriodEndDate = CDate2Julian(vdtmCurrentPeriodEndDate)

            lngWorkerPostponeDate = CDate2Julian(gobjGlobalData.CurrentEmployee.WorkerPostponeDate)

            ' Enrolment goes ahead when no postponement was requested, or when a set postponement
            ' date falls before the period end; otherwise only an opt-in request enrols the
            ' employee.
            If ((lngCurrentPeriodEndDate > lngWorkerPostponeDate) And _
            (gobjGlobalData.CurrentEmployee.WorkerPostponeDate > dtm_DEFAULT_VALUE_CHECKING)) Or _
            (Not vblnPostpone) Then

                blnEnrolled = True
            Else
                If vblnOptInNow Then blnEnrolled = True Else blnEnrolled = False
            End If


        End If

        ' A retiree at the pay date is enrolled only on an opt-in request.
        If IsEmployeeARetiree(gobjGlobalData.CurrentEmployee, mObjPay.PayDate) Then
            If Not vblnOptInNow Then
                blnEnrolled = False
            End If
        End If

        ' An event triggered during a qualifying pension blocks enrolment unless the employee
        ' opted in, is contractually enrolled, or Reenrol is set.
        If gobjGlobalData.CurrentEmployee.EJTriggeredDuringQualifyingPension Then
            If Not vblnOptInNow Then
                If Not vblnContractualEnrolment Then
                    If Not Reenrol Then
                        blnEnrolled = False
                    End If
                End If
            End If
        End If

        If gobjGlobalData.CurrentEmployee.AECategory = 3 Or vblnEJThisPeriod Then
            If blnEnrolled Then
                blnEnrolled = True
            End If
        End If

        ' The form-level opt-in flag overrides every earlier result and skips the contractual-date
        ' check.
        If mblnOptinNow = True Then
            blnEnrolled = True
        Else
            If blnEnrolled Then
                'Employee has not already enrolled via this method, enrol them and select the default
                'pension fund.

                lngCurrentPeriodEndDate = CDate2Julian(vdtmCurrentPeriodEndDate)

                lngContractualEnrolment = CDate2Julian(gobjGlobalData.CurrentEmployee.ContractualEnrolment)

                ' A set contractual enrolment date reached by the period end keeps the employee
                ' enrolled.
                If lngCurrentPeriodEndDate >= lngContractualEnrolment And _
                gobjGlobalData.CurrentEmployee.ContractualEnrolment > dtm_DEFAULT_VALUE_CHECKING Then

                    blnEnrolled = True

                Else
                    ' Before the contractual date, an opt-in request is refused, with a message
                    ' for AECategory 1; without an opt-in request, the earlier True result stands.
                    If vblnOptInNow Then
                        If gobjGlobalData.CurrentEmployee.AECategory = 1 Then
                            blnEnrolled = False
                            DisplayInformationMessage("Employee not opted in because they are an entitled worker." & vbCrLf & vbCrLf & "If you do wish to provide this employee with a pension scheme then please set up an occupational scheme.")
                        Else
                            blnEnrolled = False
                        End If
                    End If
                End If


            End If

        End If


        If blnEnrolled Then
            ' When several auto-enrolment funds exist, the last one decides the result, and with
            ' none the result stays False. Both comparisons are strict: an end date 2.5 years
            ' after DBPasingEnd gives False, while one exactly 2 years after gives True.
            For Each objEmployeePensionFund In mcolEmployeePensionFunds.CollectionObj
                If objEmployeePensionFund.AEPension Then
                    If CDate2Julian(objEmployeePensionFund.PensionEndDate) > CDate2Julian(DateAdd(DateInterval.Year, 2, gobjGlobalData.CurrentCompany.DBPasingEnd)) And CDate2Julian(objEmployeePensionFund.PensionEndDate) < CDate2Julian(DateAdd(DateInterval.Year, 3, gobjGlobalData.CurrentCompany.DBPasingEnd)) Then
                        blnReturn = False
                    Else
                        blnReturn = True

                    End If
                End If
            Next
        Else
            blnReturn = False

        End If

' After an error the handler resumes here, so the value of blnReturn at the point of failure is
' returned.
Exit_Function: 'END OF PROCEDURE
        Return blnReturn


ErrHandler:
        'Set error source and display message
        With Err()
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmMain." & cstrFunctName
            End If
            modGeneric.DisplayErrorMessage(Err)
        End With 'ERR

        Resume Exit_Function
    End Function

    ''' <summary>
    ''' Walks back one day at a time until it reaches a Sunday, so it takes at most six steps. For a
    ''' Wednesday it steps back three days. When the input is already a Sunday, rdtmSunday is set
    ''' but the function exits before blnFound is assigned, so the caller receives False.
    ''' </summary>
    Private Function ReturnSundayInWeek(ByVal vdtmDate As Date, ByRef rdtmSunday As Date) As Boolean
        '*********************************************************************************
        'Description: This returns the Sunday on or before the given date
        'Parameters:  The date
        '             The Sunday that is found
        'Returns:     Whether the Sunday was found before the given date
        '*********************************************************************************
        Dim blnFound As Boolean
        Dim dtmDate As Date

        'Error Trap Declaration
        '''''''''''''''''''''''
        Const cstrFunctName As String = "ReturnSundayInWeek"

        '*********************************************************************************
        On Error GoTo ErrHandler

        blnFound = False

        dtmDate = vdtmDate

        If Weekday(dtmDate) = vbSunday Then
            rdtmSunday = dtmDate
            Exit Function
        End If

        ' This loop is reached only for non-Sunday dates, so it always ends once it hits a Sunday.
        Do While Not blnFound
            dtmDate = DateAdd(DateInterval.Day, -1, dtmDate)
            If Weekday(dtmDate) = vbSunday Then
                rdtmSunday = dtmDate
                blnFound = True
            End If
        Loop

Exit_Function: 'END OF PROCEDURE
        Return blnFound


ErrHandler:
        'Set error source and display message
        With Err()
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmMain." & cstrFunctName
            End If
            modGeneric.DisplayErrorMessage(Err)
        End With 'ERR

        Resume Exit_Function
    End Function


    ''' <summary>
    ''' Returns True unless an error occurs; an empty holiday collection leaves the pay additions
    ''' untouched.
    ''' </summary>
    Private Function SavePayHolidayAddition() As Boolean
        '*********************************************************************************
        'Description: This method looks for an addition which is set as the holiday addition.
        '             If it exists the holiday amount will be set to be the holiday amount. If it
        '             does not exist then no such addition will be set.
        '             If an additino has been entered then it will search for an additional entered
        '             with the last entry set as the holiday. If it exists then its amount will be
        '             set to be the holiday amount. If it does not exist then no such addition will
        '             be set.
        'Parameters:  None
        'Returns:     Wheter the function is successful or not
        '*********************************************************************************
        Dim blnFound As Boolean
        Dim lngHolidayLUPayAddDedID As Integer
        Dim objAddition As CYRITO.clsPayAdditionDeduction
        Dim objCompanyExtensions As CYRITO.clsCompanyExtensions

        Dim HolidaypayAsBasicPay As Boolean

        'Error Trap Declaration
        '''''''''''''''''''''''
        Const cstrFunctName As String = "SavePayHolidayAddition"

        '*********************************************************************************
        On Error GoTo ErrHandler

        SavePayHolidayAddition = True

        If mcolPayHolidays.Count > 0 Then

            blnFound = False

            ' ReturnHolidayAddition fills blnFound and the ID of the lookup addition flagged as
            ' holiday pay.
            ReturnHolidayAddition(False, blnFound, lngHolidayLUPayAddDedID)

            If Not blnFound Then

                ' A missing holiday addition is created only when holiday pay credits were taken;
                ' otherwise lngHolidayLUPayAddDedID stays unset and nothing matches below.
                If mcolPayHolidays.Item(1).HolidayPayCreditsTaken <> 0 Then

                    If gobjGlobalData.CurrentCompany.CalculationType = qgEnmCalculationType.Contractor Then

                        objCompanyExtensions = New CYRITO.clsCompanyExtensions
                        ' A contractor company reads its extension record to see whether retained
                        ' holiday pay is shown; if the lookup fails, HolidaypayAsBasicPay stays
                        ' False and the addition is inserted.
                        If gobjCYRITO.TorteTecSelectEntityByFK("CompanyExtension", "company", gobjGlobalData.CurrentCompany.PKCompany, objCompanyExtensions, "") Then
                            HolidaypayAsBasicPay = objCompanyExtensions.Item(1).ShowRetainedHolidayPay
                        End If
                    End If

                    If (gobjGlobalData.CurrentCompany.CalculationType = qgEnmCalculationType.Contractor And HolidaypayAsBasicPay) Then
                    Else
                        'Insert a holiday addition. It would havenext pk value inserted into lngHolidayLUPayAddDedID
                        'variable for subsequent process
                        InsertHolidayAddition(False)
                    End If


                    ' The addition is looked up again so that lngHolidayLUPayAddDedID picks up an
                    ' ID created by the insert.
                    ReturnHolidayAddition(False, blnFound, lngHolidayLUPayAddDedID)

                End If
            End If

            ' blnFound is reused: it is cleared for each pay addition already linked to the
            ' holiday addition, so after the loop True means the holiday addition exists but this
            ' pay has no row for it.
            For Each objAddition In mcolPayAdditions.CollectionObj

                If objAddition.FKAdditionDeduction = lngHolidayLUPayAddDedID Then
                    objAddition.Amount = mcolPayHolidays.Item(1).HolidayPayCreditsTaken
                    blnFound = False
                End If

            Next

            ' Only non-contractor companies get a new row here; contractors keep any rows updated
            ' in the loop above.
            If blnFound Then
                If Not gobjGlobalData.CurrentCompany.CalculationType = qgEnmCalculationType.Contractor Then
                    objAddition = mcolPayAdditions.Add("")

                    With objAddition
                        ' The PK of -1, together with department and ledger keys of -1, marks a
                        ' new row that has no such links.
                        .PKPayAdditionDeduction = -1
                        .FKAdditionDeduction = lngHolidayLUPayAddDedID

                        .FKBankAccount = gobjGlobalData.FKBankAccount
                        .FKLUPaymentMethod = gobjGlobalData.FKLUPaymentMethod

                        .FKPay = mObjPay.PKPay

                        .Hours = False
                        .NumberOfHours = 0
                        .Rate = CStr("0.0000")
                        .Amount = mcolPayHolidays.Item(1).HolidayPayCreditsTaken
                        .GrossedUpAmount = .Amount
                        .BFLoanAmount = 0
                        .BFLoanDeduction = 0
                        .FKDepartment = -1
                        .FKGeneralLedger = -1
                    End With 'OBJADDITION
                End If
            End If

        End If

Exit_Function: 'END OF PROCEDURE
        Return SavePayHolidayAddition


ErrHandler:
        ' Setting the result to False before resuming lets callers detect the failure after the
        ' message has been shown.
        SavePayHolidayAddition = False
        'Set error source and display message
        With Err()
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmMain." & cstrFunctName
            End If
            modGeneric.DisplayErrorMessage(Err)
        End With 'ERR

        Resume Exit_Function
    End Function

#End Region

#Region " Private Functions "

    ''' <summary>
    ''' Stores the new table in mdtPortalJob before querying, so when the query fails the function
    ''' returns Nothing while the field still holds that table for
    ''' InitialisePortalJobWarningForCurrentCompany.
    ''' </summary>
    Private Function GetPendingPortalJob(ByVal lngPKCompany As Integer) As IXVENOR.Datasets.Standard.dstPortalJob.tblPortalJobDataTable
        Dim objPortalJob As New VALRAVAN.clsPortalJob
        mdtPortalJob = New IXVENOR.Datasets.Standard.dstPortalJob.tblPortalJobDataTable
        If objPortalJob.GetRowsByCompanyAndJobStatus(lngPKCompany, GalneRen.Job.Enums.JobStatus.NotStarted, mdtPortalJob) = False Then
            Return Nothing
        End If
        Return mdtPortalJob
    End Function

    ''' <summary>
    ''' Resets the warning and button, then shows at most one prompt in priority order: P32 report,
    ''' due EPS, then period-of-inactivity EPS. The chosen mode is stored in cmdRTI's Text and Tag
    ''' for cmdRTI_Click. The function always returns True.
    ''' </summary>
    Private Function EnableRunP32ReportOrSubmitEPSorPeriodOfInactivity() As Boolean
        '*********************************************************************************
        'Description: Enable or Disable (Run P32 Report and submit EPS) button
        'Parameters:  None
        'Returns:     True
        '*********************************************************************************
        Dim lngPayPeriod As Integer
        Dim dtmToday As Date
        Dim strTaxYear As String = ""
        'Error Trap Declaration
        ''''''''''''''''''''''
        Const cstrFunctName As String = "EnableRunP32ReportOrSubmitEPS"

        '*********************************************************************************

        On Error GoTo ErrHandler

        lblWarning.Visible() = False
        cmdRTI.Visible() = False

        dtmToday = Today

        ' And binds tighter than Or, so the check runs when both frames are hidden, or on the
        ' first pass whatever the frames show.
        If Not fraCalculations.Visible And Not fraResults.Visible Or mblnFirstTime Then

            If RunP32Report() Then
                lblWarning.Visible() = True
                cmdRTI.Visible() = True
                lblWarning.Text = "The HMRC Remittance report (P32) needs to be run for this company"
                cmdRTI.Text() = "Run P32 Report"
            Else

                ' And evaluates both sides, so SubmitEPS always runs and sets lngPayPeriod. The
                ' prompt also needs the last reported inactivity date to be before today.
                If SubmitEPS(lngPayPeriod) And CDate2Julian(gobjGlobalData.CurrentCompany.LastDateOfReportedInactivity) < CDate2Julian(dtmToday) Then
                    lblWarning.Visible() = True
                    cmdRTI.Visible() = True
                    cmdRTI.Tag = lngPayPeriod
                    lblWarning.Text = "The Employer Payment Summary (EPS) needs to be submitted for this company"
                    cmdRTI.Text() = "Submit EPS"
                Else
                    ' The tax year's first four characters give the year used to build the
                    ' threshold date.
                    strTaxYear = CInt(gobjGlobalData.TaxYear.Substring(0, 4))
                    If gobjGlobalData.CurrentConfiguration.RTIEnabled Then
                        If gobjGlobalData.CurrentCompany.RTIEnabled Then
                            ' The threshold date string is parsed with the current culture's date
                            ' order, so its meaning follows the machine's regional settings.
                            If PeriodOfInactivity() And Date.Today >= CDate(String.Concat("06/05/", strTaxYear)) Then
                                ' A company with a set cessation date gets no inactivity prompt.
                                If Not gobjGlobalData.CurrentCompany.CessationDate > dtm_DEFAULT_VALUE_CHECKING Then
                                    lblWarning.Visible() = True
                                    cmdRTI.Visible() = True
                                    cmdRTI.Tag = 0
                                    lblWarning.Text = "A 'Period of inactivty' EPS needs to be submitted for this company"
                                    cmdRTI.Text() = "Submit EPS"
                                End If
                            End If
                        End If
                    End If
                End If
                ' The portal warning is refreshed only when no P32 report is due.
                InitialisePortalJobWarningForCurrentCompany()
            End If

        End If

Exit_Function: 'END OF FUNCTION
        Return True

ErrHandler:
        'Set error source and display message
        With Err()
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmMain." & cstrFunctName
            End If

            modGeneric.DisplayErrorMessage(Err)

        End With 'ERR

        Resume Exit_Function

    End Function

    ''' <summary>
    ''' Hides the panel for companies set not to sync and shows it when mdtPortalJob holds rows; an
    ''' empty table leaves the panel as it was.
    ''' </summary>
    Private Sub InitialisePortalJobWarningForCurrentCompany()
        If gobjGlobalData.CurrentCompany.enmPortalSynchronisation = GalneRen.Portal.Enums.PortalSynchronisation.DoNotSync Then
            pnlPortalJobWarning.Visible = False
        Else
            If Not mdtPortalJob Is Nothing Then
                If mdtPortalJob.Any Then
                    pnlPortalJobWarning.Visible = True
                End If
            Else
                pnlPortalJobWarning.Visible = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Processes only the first entry in mcolPayPensionFunds because the loop ends with Exit For.
    ''' When that entry is an auto-enrolment pension that is not the main pension, it is updated
    ''' from robjPAYEX, unless this is a refund or the fund uses a net pay arrangement.
    ''' </summary>
    Private Function CalculateReliefAtSource(ByRef robjPAYEX As QPAYE1819.PAYEX, ByVal vblnRefund As Boolean) As Boolean

        '*********************************************************************************
        'Description: Calculates the Main pension's Tax Relief source based upon the net
        '             pay arrangement of the pension
        'Parameters:  
        'Returns:     Success/failure
        '*********************************************************************************

        'Error Trap Declaration
        '''''''''''''''''''''''
        Const cstrFunctName As String = "CalculateReliefAtSource"

        '*********************************************************************************
        Dim blnNetPayArrangement As Boolean
        Dim objPensionFund As CYRITO.clsPensionFunds
        Dim objPayPensionFund As QPAYE1819.PAYEX
        Dim dblAVCGovPenContribution As Double
        Dim customerCodeValue As Object


        On Error GoTo ErrHandler

        Dim blnReturn As Boolean


        If mcolPayPensionFunds.Count > 0 Then
            For Each customerCodeValue In mcolPayPensionFunds.CollectionObj

                'Find the main pension for the employee

                If customerCodeValue.MainPension = False And customerCodeValue.AEPension = True Then
                    objPensionFund = New CYRITO.clsPensionFunds

                    ' The fund looked up is always the first pay pension fund's FKPensionFund; if
                    ' the lookup fails, blnNetPayArrangement stays False.
                    If gobjCYRITO.TorteTecSelectEntity("PensionFund", mcolPayPensionFunds.Item(1).FKPensionFund, objPensionFund) Then
                        blnNetPayArrangement = objPensionFund.Item(1).NetPayArrangement
                    End If
                End If

                objPayPensionFund = robjPAYEX

                If customerCodeValue.MainPension = False And customerCodeValue.AEPension = True And vblnRefund = False Then

                    If blnNetPayArrangement = False Then

                        ' The values are formatted as currency strings before they are stored, so
                        ' each one is rounded to the currency format.
                        customerCodeValue.GovPenContribution = Format(objPayPensionFund.EePens3GovPenContribution, mstr_CURRENCY_FORMAT)

                        customerCodeValue.MPEE = Format(objPayPensionFund.EePens3, mstr_CURRENCY_FORMAT)


                        dblAVCGovPenContribution = Format(objPayPensionFund.AVCGovPenContribution, mstr_CURRENCY_FORMAT)
                        customerCodeValue.EmpAVCValue = Format(objPayPensionFund.EePens4, mstr_CURRENCY_FORMAT)

                        ' The AVC government contribution is added to the main contribution and
                        ' the total is formatted again.
                        customerCodeValue.GovPenContribution = Format(customerCodeValue.GovPenContribution + dblAVCGovPenContribution, mstr_CURRENCY_FORMAT)

                    End If

                End If
                objPayPensionFund = Nothing
                Exit For
            Next

        End If

        ' A normal run returns True here; after an error, the handler resumes at Exit_Function and
        ' returns blnReturn, which is never set and so is False.
        Return True   'return success


Exit_Function: 'END OF PROCEDURE

        Return blnReturn

ErrHandler:
        'Set error source and display message
        With Err()
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmMain." & cstrFunctName
            End If
            Call modGeneric.DisplayErrorMessage(Err)
        End With 'ERR

        Resume Exit_Function

    End Function

#End Region

End Class
