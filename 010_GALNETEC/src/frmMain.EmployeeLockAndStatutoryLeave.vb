Option Strict Off
Option Explicit On
Imports ADODB
Imports VB = Microsoft.VisualBasic
Imports CYRITO
Imports VALRAVAN
Imports IXVENOR
Imports TelreNia
Imports QPAYE1819
Imports CYRITO.clsQTACBL.TorteTecClassEnum
Imports GalneRen.Generic.clsGlobal
Imports VALRAVAN.clsBLLMessage
Imports TelvaLia.clsPension

Partial Friend Class frmMain
	Inherits System.Windows.Forms.Form

#Region " Definitions "

#Region " Private "
#End Region

#End Region

#Region " Properties "

#End Region

	''' <summary>
	''' Fills the company controls for the current company and syncs the umbrella flag in the
	''' current configuration with the company's calculation type. The result is set to True before
	''' the umbrella step, so it is True whenever no error is raised, even if the company lookup
	''' returns False.
	''' </summary>
	Public Function PopulateCompanytxt() As Boolean
		On Error GoTo ErrHandler

        Dim objCompanys As CYRITO.clsCompanys


        ' With client codes in use, only the current company is loaded by its key, and the first
        ' item of the returned collection supplies every displayed value.
        If gobjGlobalData.CompanyClientCode = True Then

            objCompanys = New CYRITO.clsCompanys

            If gobjCYRITO.TorteTecSelectEntity("company", _
                                 gobjGlobalData.CurrentCompany.PKCompany, _
                                 objCompanys) = True Then
                ' Both operands of this And are evaluated. The client number is shown only when it
                ' is non-empty and client codes are set in the configuration; otherwise the
                ' trimmed company name is shown.
                If Len(objCompanys(1).ClientNumber) > 0 And _
                    gobjGlobalData.CurrentConfiguration.ClientCodeSet Then
                    txtCompany.Text = objCompanys(1).ClientNumber.Trim
                Else
                    txtCompany.Text = objCompanys(1).CompanyName.Trim
                End If

                cboCompany.Text = objCompanys(1).CompanyName.Trim
                SetCostings(objCompanys(1).PKCompany)
                PopulateTreeView(objCompanys(1).CompanyName.Trim)
            End If

        Else

            ' Without client codes, the combo is filled through PopulateCompanyComboFaster, which
            ' is given a new, empty Recordset.
            PopulateCompanyComboFaster(cboCompany, New Recordset)

        End If

        PopulateCompanytxt = True

        '22.6.14 - if currently set company is flagged as umbrella, set the umbrella flag
        If Not gobjGlobalData.CurrentCompany Is Nothing Then
            If gobjGlobalData.CurrentCompany.CalculationType = qgPayrollTypeUmbrella Then
                gobjGlobalData.CurrentConfiguration.UmbrellaCompany = True
            Else
                gobjGlobalData.CurrentConfiguration.UmbrellaCompany = False
            End If
        End If

ExitProc:
		Exit Function

ErrHandler:
        ' Errors whose source is the project name get this method's name as their source. They are
        ' then raised again to the caller, so the GoTo after Raise is not reached in practice.
        With Err
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmMain.PopulateCompanytxt"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With
		GoTo ExitProc

	End Function

    ''' <summary>
    ''' Thin wrapper over gobjCYRITO.TorteTecLockUnlockEmployee. The user name and date are ByRef,
    ''' so whatever the lock call leaves in them reaches the caller unchanged.
    ''' </summary>
    Private Function LockUnlockEmployee(ByVal vlngPKEmployee As Integer, _
                                        ByVal vlngAction As CYRITO.clsQTACBL.TorteTecRecLockEnum, _
                                        ByRef rstrUserName As String, _
                                        ByRef rdtmLockDate As Date) As Boolean
        'Purpose : Lock or unlock a user record.
        '          This function does not update the gobjGlobalData.CurrentEmployee object.

        On Error GoTo ErrHandler

        Dim objEmployee As CYRITO.clsEmployees

        objEmployee = New CYRITO.clsEmployees

        ' The objEmployee instance created above is not passed here; the result is exactly the
        ' lock call's Boolean.
        LockUnlockEmployee = gobjCYRITO.TorteTecLockUnlockEmployee(vlngPKEmployee, vlngAction, rstrUserName, rdtmLockDate)

ExitProc:
        Exit Function

ErrHandler:
        With Err
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmMain.LockUnlockEmployee"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With
        GoTo ExitProc

    End Function

    ''' <summary>
    ''' Returns the result of saving the employee after a successful lock call, or False when the
    ''' lock call fails. On failure it either logs an anomaly (bulk run) or warns the user
    ''' (interactive run).
    ''' </summary>
    Public Function SetEmployeeLock(ByVal vblnLock As Boolean, _
                                    ByVal vstrProcess As String) As Boolean

        Dim strUserName As String
        Dim lngPKEmployee As Integer
        Dim dtmLockDate As Date

        'Purpose : Lock or unlock a user record and notify calling application if record is either locked already by another user 
        '          or if the process was a lock and failed.

        On Error GoTo ErrHandler

        ' These values are seeded before the call and passed ByRef. After a failed lock they hold
        ' whatever the lock call wrote back, and that is what the message reports.
        strUserName = gobjGlobalData.CurrentUser.UserName
        lngPKEmployee = gobjGlobalData.CurrentEmployee.PKEmployee
        dtmLockDate = Now

        With gobjGlobalData

            ' The lock action passed is always qgRecordLock; vblnLock only decides which values
            ' are written to CurrentEmployee afterwards.
            If LockUnlockEmployee(lngPKEmployee, _
                                  CYRITO.clsQTACBL.TorteTecRecLockEnum.qgRecordLock, _
                                  strUserName, _
                                  dtmLockDate) = True Then

                ' The in-memory employee is updated first and then saved by TorteTecUpdateEntity
                ' below, so the stored lock fields follow vblnLock.
                .CurrentEmployee.Locked = vblnLock

                If vblnLock = True Then

                    .CurrentEmployee.LockedBy = strUserName
                    .CurrentEmployee.LockedDate = dtmLockDate

                Else

                    ' On unlock, the holder is cleared and the date is set to the shared default
                    ' column value rather than left as the old lock time.
                    .CurrentEmployee.LockedBy = ""
                    .CurrentEmployee.LockedDate = GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING

                End If

                ' Only a portal row status of 1 is moved to 2; any other value is saved as it is.
                If .CurrentEmployee.enmPortalRowStatus = 1 Then
                    .CurrentEmployee.enmPortalRowStatus = 2
                End If

                ' The function's result on this path is the update's result, so a failed save
                ' returns False even though the lock call succeeded.
                SetEmployeeLock = gobjCYRITO.TorteTecUpdateEntity("Employee", .CurrentEmployee)

            Else

                Dim strMessage As String

                ' Example: if the lock call returns user "jsmith" and 10:05, and vstrProcess is
                ' "Calculate", the message reads "Employee record was locked by jsmith at 10:05
                ' during Calculate."
                strMessage = "Employee record was locked by " & strUserName & " at " & dtmLockDate & " during " & vstrProcess & "."

                ' In a bulk run no dialog is shown; the message is written as a pay anomaly row
                ' keyed by the employee's name, staff number and company.
                If .BulkProcess = True Then

                    With .CurrentEmployee
                        InsertReportPayAnomalyRecord(.Surname & ", " & .Forenames, _
                                                     .StaffNo, _
                                                     strMessage, _
                                                     gobjGlobalData.CurrentCompany.CompanyName, _
                                                     gobjGlobalData.CurrentCompany.ClientNumber, _
                                                     "")
                    End With
                Else

                    ' If the lock call left the name as the current user's own, no warning
                    ' appears, so a record held by this user fails silently.
                    If strUserName <> gobjGlobalData.CurrentUser.UserName Then

                        DisplayWarningMessage(strMessage)

                    End If

                End If

                SetEmployeeLock = False

            End If

        End With

ExitProc:
        Exit Function

ErrHandler:
        With Err
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmMain.SetEmployeelock"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With
        GoTo ExitProc

    End Function

#Region "  Set Employee Absence into Pay"

    ''' <summary>
    ''' Copies the current employee's calendar absences of type mint_RTI_OFF or 9 into the pay when
    ''' they touch the current period. The function's result is never assigned.
    ''' </summary>
    Public Function SetEmployeeAbsencefromCalendar() As Boolean

        'Purpose : Find absence records for the selected employee and copy to the pay.

        Dim objEmployeeAbsenceRow As IXVENOR.Datasets.Standard.dstEmployeeAbsence.tblEmployeeAbsenceRow

        Dim objEmployeeAbsence As New IXVENOR.Datasets.Standard.dstEmployeeAbsence.tblEmployeeAbsenceDataTable
        Dim objEmployeeAbsenceBL As New VALRAVAN.clsEmployeeAbsence

        On Error GoTo ErrHandler

        With gobjGlobalData
            ' The rows are read only if the lookup reports success; on False nothing is copied and
            ' no error is raised.
            If objEmployeeAbsenceBL.GetRowsByFKEmployee(.CurrentEmployee.PKEmployee, objEmployeeAbsence) = True Then

                For Each objEmployeeAbsenceRow In objEmployeeAbsence

                    If objEmployeeAbsenceRow.lngenmAbsenceType = mint_RTI_OFF Or objEmployeeAbsenceRow.lngenmAbsenceType = 9 Then

                        ' An absence is copied when its end date or its start date falls within
                        ' the period, bounds included. Example: for a period of 1 to 30 June, 15
                        ' May to 10 June is copied on its end date, 20 to 25 June on either date,
                        ' but 15 May to 15 July has neither date inside the period and is skipped.
                        If (objEmployeeAbsenceRow.dtmAbsenceEndDate >= mdtmCurrentPeriodStartDate And objEmployeeAbsenceRow.dtmAbsenceEndDate <= mdtmCurrentPeriodEndDate) Or _
                           (objEmployeeAbsenceRow.dtmAbsenceStartDate >= mdtmCurrentPeriodStartDate And objEmployeeAbsenceRow.dtmAbsenceStartDate <= mdtmCurrentPeriodEndDate) Then

                            CopyEmployeeAbsenceToPayAbsence(objEmployeeAbsenceRow)

                        End If

                    End If

                Next

            End If

        End With

ExitProc:
        Exit Function

ErrHandler:
        With Err
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmMain.SetEmployeeAbsencefromCalendar"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With
        GoTo ExitProc

    End Function

    ''' <summary>
    ''' Copies the current employee's calendar holidays that touch the current period into the pay
    ''' for the given pay period. It returns the result of the last copy made, or False if no
    ''' holiday qualified.
    ''' </summary>
    Public Function SetEmployeeHolidayfromCalendar(ByVal vlngPayPeriod As qgPayPeriodEnum) As Boolean

        'Purpose : Find holiday records for the selected employee and copy to the pay.

        Dim ReturnValue As Boolean = False

        Dim objEmployeeHolidayRow As IXVENOR.Datasets.Standard.dstEmployeeHoliday.tblEmployeeHolidayRow

        Dim objEmployeeHoliday As New IXVENOR.Datasets.Standard.dstEmployeeHoliday.tblEmployeeHolidayDataTable
        Dim objEmployeeHolidayBL As New VALRAVAN.clsEmployeeHoliday

        On Error GoTo ErrHandler

        With gobjGlobalData

            If objEmployeeHolidayBL.GetRowsByFKEmployee(.CurrentEmployee.PKEmployee, objEmployeeHoliday) = True Then

                For Each objEmployeeHolidayRow In objEmployeeHoliday

                    ' There are no brackets here, but VB gives And higher precedence than Or. This
                    ' is therefore the same test as in the absence method: the end date is in the
                    ' period, or the start date is in the period.
                    If objEmployeeHolidayRow.dtmEndDate >= mdtmCurrentPeriodStartDate And objEmployeeHolidayRow.dtmEndDate <= mdtmCurrentPeriodEndDate _
                        Or objEmployeeHolidayRow.dtmStartDate >= mdtmCurrentPeriodStartDate And objEmployeeHolidayRow.dtmStartDate <= mdtmCurrentPeriodEndDate Then


                        ' Each copy overwrites ReturnValue, so an earlier failed copy is hidden if
                        ' a later one succeeds.
                        ReturnValue = CopyEmployeeHolidayToPayHoliday(objEmployeeHolidayRow,
                                                                       vlngPayPeriod)

                    End If

                Next

            End If

        End With

ExitProc:
        ' This Return is reached only on the normal path; the error handler re-raises before it.
        Return ReturnValue

ErrHandler:
        With Err
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmMain.SetEmployeeHolidayfromCalendar"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With
        GoTo ExitProc

    End Function

    ''' <summary>
    ''' Loads each statutory leave type for the current employee in the order SMP, SAP, SPP, shared
    ''' parental, copies every row into the pay, and saves the row with its average weekly earnings.
    ''' The result is whatever the last select or update returned, so an earlier False can be
    ''' overwritten by a later True.
    ''' </summary>
    Public Function SetStatutoryPayments() As Boolean

        'Purpose : Find statutory payments or reclaims and calculate; then updates record in the pay

        Dim objEmployeeSAPs As CYRITO.clsEmployeeSAPs
        Dim objEmployeeSAP As CYRITO.clsEmployeeSAP
        Dim objEmployeeSharedPLs As CYRITO.clsEmployeeSharedPLs
        Dim objEmployeeSharedPL As CYRITO.clsEmployeeSharedPL
        Dim objEmployeeSMPs As New CYRITO.clsEmployeeSMPs
        Dim objEmployeeSMP As CYRITO.clsEmployeeSMP
        Dim objEmployeeSPPs As CYRITO.clsEmployeeSPPs
        Dim objEmployeeSPP As CYRITO.clsEmployeeSPP

        On Error GoTo ErrHandler

        ' The form-level averages are zeroed first. Each row below is then saved with the value
        ' its copy routine leaves in the matching field, and 0 if that routine does not set it.
        AverageWeeklyEarningsASPP = 0
        AverageWeeklyEarningsSPP = 0
        AverageWeeklyEarningsSMP = 0
        AverageWeeklyEarningsSAP = 0
        AverageWeeklyEarningsSharedPL = 0

        ' The SMP collection is created at its declaration; the other three collections are
        ' created just before their own select.
        SetStatutoryPayments = gobjCYRITO.TorteTecSelectEntityByFK("EmployeeSMP", "Employee", gobjGlobalData.CurrentEmployee.PKEmployee, objEmployeeSMPs, "")

        For Each objEmployeeSMP In objEmployeeSMPs.CollectionObj

            CopyEmpSMPToPaySMP(objEmployeeSMP)
            ' Written straight after the copy call, so the copy must have filled
            ' AverageWeeklyEarningsSMP for this row before the save; otherwise the previous row's
            ' value or 0 is stored.
            objEmployeeSMP.AverageWeeklyEarnings = AverageWeeklyEarningsSMP
            SetStatutoryPayments = gobjCYRITO.TorteTecUpdateEntity("EmployeeSMP", objEmployeeSMP)

        Next

        objEmployeeSAPs = New CYRITO.clsEmployeeSAPs
        SetStatutoryPayments = gobjCYRITO.TorteTecSelectEntityByFK("EmployeeSAP", "Employee", gobjGlobalData.CurrentEmployee.PKEmployee, objEmployeeSAPs, "")

        For Each objEmployeeSAP In objEmployeeSAPs.CollectionObj

            CopyEmpSAPToPaySAP(objEmployeeSAP)
            objEmployeeSAP.AverageWeeklyEarnings = AverageWeeklyEarningsSAP
            SetStatutoryPayments = gobjCYRITO.TorteTecUpdateEntity("EmployeeSAP", objEmployeeSAP)

        Next

        objEmployeeSPPs = New CYRITO.clsEmployeeSPPs
        SetStatutoryPayments = gobjCYRITO.TorteTecSelectEntityByFK("EmployeeSPP", "Employee", gobjGlobalData.CurrentEmployee.PKEmployee, objEmployeeSPPs, "")

        For Each objEmployeeSPP In objEmployeeSPPs.CollectionObj

            CopyEmpSPPToPaySPP(objEmployeeSPP)
            objEmployeeSPP.AverageWeeklyEarnings = AverageWeeklyEarningsSPP
            SetStatutoryPayments = gobjCYRITO.TorteTecUpdateEntity("EmployeeSPP", objEmployeeSPP)
        Next

        objEmployeeSharedPLs = New CYRITO.clsEmployeeSharedPLs
        SetStatutoryPayments = gobjCYRITO.TorteTecSelectEntityByFK("EmployeeSharedPL", "Employee", gobjGlobalData.CurrentEmployee.PKEmployee, objEmployeeSharedPLs, "")

        For Each objEmployeeSharedPL In objEmployeeSharedPLs.CollectionObj

            CopyEmpSharedPLToPaySharedPL(objEmployeeSharedPL)
            objEmployeeSharedPL.AverageWeeklyEarnings = AverageWeeklyEarningsSharedPL
            ' The loop uses the same copy-then-save order as the three loops above, with the
            ' shared parental field.
            SetStatutoryPayments = gobjCYRITO.TorteTecUpdateEntity("EmployeeSharedPL", objEmployeeSharedPL)

        Next

ExitProc:
        Exit Function

ErrHandler:
        With Err
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmMain.SetStatutoryPayments"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With
        GoTo ExitProc

    End Function

    ''' <summary>
    ''' Decides whether the employer auto-enrolment pension needs adjusting for statutory leave.
    ''' There are three cases: leave paid this period for an employee with an active auto-enrolment
    ''' pension, leave ending before the first pay (LastPayWM of 0), and leave ending after an
    ''' earlier pay. Errors are displayed, not raised, so the caller's pay run continues.
    ''' </summary>
    Private Sub SetStatutoryLeaveERContribution()

        'Purpose : Processes all employees with a leave record valid for the pay period
        '          which by definition ends during the period

        Dim dtmPeriodStartDate As Date
        Dim dtmPeriodEndDate As Date
        Dim lngAbsenceType As GalneRen.Payroll.Enums.AbsenceType
        Dim lngCurrentStatutoryPeriod As GalneRen.Payroll.Enums.StatutoryPeriod
        Dim objPayPeriodBL As New VALRAVAN.clsEmployee
        Dim objLeaveMessages As New Generic.List(Of clsBLLMessage)
        Dim objEmployeeAbsence As New VALRAVAN.clsEmployeeAbsence

        On Error GoTo ErrHandler

        ' And does not short-circuit in VB, so ReturnCurrentAbsenceType always runs and sets
        ' lngAbsenceType. The Else branch relies on that type even when the employee has no active
        ' auto-enrolment pension.
        If ReturnCurrentAbsenceType(lngAbsenceType) = True And
           gobjGlobalData.CurrentEmployee.ActiveAEPension = True Then

            ' The locals are passed crosswise: dtmPeriodEndDate receives the absence start and
            ' dtmPeriodStartDate receives the absence end. The next two calls pass them in the
            ' same crossed order, so the callees' start and end parameters get the right dates.
            ReturnAbsenceStartAndEndDate(lngAbsenceType,
                                         dtmPeriodEndDate,
                                         dtmPeriodStartDate)

            ' When this is the first pay of a newly recorded absence, the pension change is
            ' handled as the leave's first period.
            If IsNewAbsenceInFirstPeriod(lngAbsenceType,
                                         dtmPeriodEndDate,
                                         dtmPeriodStartDate) = True Then

                ProcessStatutoryLeaveErPensionContributions(lngAbsenceType,
                                                            GalneRen.Payroll.Enums.StatutoryPeriod.FirstPeriod,
                                                            dtmPeriodEndDate,
                                                            dtmPeriodStartDate)

            Else

                ' Otherwise the absence record is only updated for the last paid period. Here
                ' dtmPeriodStartDate holds the absence end date, because of the crossed call
                ' above, and objLeaveMessages is not read afterwards.
                objEmployeeAbsence.UpdateEmployeeCurrentAbsenceWithThisPeriodEndDate(CInt(gobjGlobalData.CurrentCompany.PKCompany),
                                                                                     CInt(gobjGlobalData.CurrentEmployee.PKEmployee),
                                                                                     CInt(gobjGlobalData.CurrentEmployee.LastPayWM),
                                                                                     lngAbsenceType,
                                                                                     dtmPeriodStartDate,
                                                                                     objLeaveMessages)
            End If


        Else

            ' A LastPayWM of 0 means the employee has no earlier paid period to look up, so the
            ' first-period variant of the pension check is used.
            If gobjGlobalData.CurrentEmployee.LastPayWM = 0 Then

                If VALRAVAN.clsEmployeeAbsence.IsPensionChangeRequiredForAbsenceEndingInFirstPeriod(gobjGlobalData.CurrentCompany.PKCompany,
                                                                                           gobjGlobalData.CurrentEmployee.PKEmployee,
                                                                                           lngAbsenceType,
                                                                                           dtmPeriodStartDate,
                                                                                           dtmPeriodEndDate) = True Then

                    ProcessStatutoryLeaveErPensionContributions(lngAbsenceType,
                                                                GalneRen.Payroll.Enums.StatutoryPeriod.PeriodAfterEnd,
                                                                dtmPeriodStartDate,
                                                                dtmPeriodEndDate)

                End If

            Else

                If VALRAVAN.clsEmployeeAbsence.IsPensionChangeRequiredForAbsenceEnding(gobjGlobalData.CurrentCompany.PKCompany,
                                                                              gobjGlobalData.CurrentEmployee.PKEmployee,
                                                                              gobjGlobalData.CurrentEmployee.LastPayWM,
                                                                              lngAbsenceType) = True Then

                    ' The dates of the employee's last paid period replace the absence dates
                    ' before the after-end adjustment is processed.
                    objPayPeriodBL.GetStartAndEndPeriodByPeriodAndEmployee(gobjGlobalData.CurrentCompany.PKCompany,
                                                                           gobjGlobalData.CurrentEmployee.PKEmployee,
                                                                           gobjGlobalData.CurrentEmployee.LastPayWM,
                                                                           dtmPeriodStartDate,
                                                                           dtmPeriodEndDate)

                    ProcessStatutoryLeaveErPensionContributions(lngAbsenceType,
                                                                GalneRen.Payroll.Enums.StatutoryPeriod.PeriodAfterEnd,
                                                                dtmPeriodStartDate,
                                                                dtmPeriodEndDate)
                End If

            End If

        End If

ExitProc:
        Exit Sub

ErrHandler:
        With Err
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmMain.SetStatutoryLeaveERContribution"
            End If
            ' Unlike the other handlers in this file, this one shows the error instead of raising
            ' it to the caller.
            DisplayErrorMessage(Err)
        End With
        GoTo ExitProc

    End Sub

    ''' <summary>
    ''' Maps a leave type to the first pay row's start date and the last pay row's end date in its
    ''' collection, which is indexed from 1. This is the same mapping as
    ''' ReturnAbsenceStartAndEndDate. Other types leave both ByRef dates untouched, and an empty
    ''' collection makes Item(1) throw, which is shown and leaves the dates unset.
    ''' </summary>
    Private Sub IsThereStatutoryPayThisPeriod(ByVal lngenmAbsenceType As GalneRen.Payroll.Enums.AbsenceType,
                                              ByRef dtmStartDate As Date,
                                              ByRef dtmEndDate As Date)

        Try

            Select Case lngenmAbsenceType

                Case GalneRen.Payroll.Enums.AbsenceType.MaternityPay

                    dtmStartDate = mcolPaySMPs.Item(1).SMPStartDate
                    dtmEndDate = mcolPaySMPs.Item(mcolPaySMPs.Count).SMPEndDate

                Case GalneRen.Payroll.Enums.AbsenceType.AdoptionPay

                    dtmStartDate = mcolPaySAPs.Item(1).SAPStartDate
                    dtmEndDate = mcolPaySAPs.Item(mcolPaySAPs.Count).SAPEndDate

                Case GalneRen.Payroll.Enums.AbsenceType.SharedParentalPay

                    dtmStartDate = mcolPaySharedPLs.Item(1).SharedPLThisPeriodStartDate
                    dtmEndDate = mcolPaySharedPLs.Item(mcolPaySharedPLs.Count).SharedPLThisPeriodEndDate

                Case GalneRen.Payroll.Enums.AbsenceType.PaternityPay

                    dtmStartDate = mcolPaySPPs.Item(1).SPPStartDate
                    dtmEndDate = mcolPaySPPs.Item(mcolPaySPPs.Count).SPPEndDate

            End Select

        Catch ex As Exception

            gobjMessage.DisplayExceptionError(ex)

        End Try

    End Sub

    ''' <summary>
    ''' Gives the whole span of the selected leave within the pay: the start of the first row and
    ''' the end of the last row. Example: with SMP rows for weeks 1 to 4, it returns week 1's start
    ''' and week 4's end. Types not listed, or an empty collection, leave the ByRef dates unchanged;
    ''' in the empty case the exception is displayed.
    ''' </summary>
    Private Sub ReturnAbsenceStartAndEndDate(ByVal lngenmAbsenceType As GalneRen.Payroll.Enums.AbsenceType,
                                              ByRef dtmStartDate As Date,
                                              ByRef dtmEndDate As Date)

        Try

            Select Case lngenmAbsenceType

                Case GalneRen.Payroll.Enums.AbsenceType.MaternityPay

                    dtmStartDate = mcolPaySMPs.Item(1).SMPStartDate
                    dtmEndDate = mcolPaySMPs.Item(mcolPaySMPs.Count).SMPEndDate

                Case GalneRen.Payroll.Enums.AbsenceType.AdoptionPay

                    dtmStartDate = mcolPaySAPs.Item(1).SAPStartDate
                    dtmEndDate = mcolPaySAPs.Item(mcolPaySAPs.Count).SAPEndDate

                Case GalneRen.Payroll.Enums.AbsenceType.SharedParentalPay

                    dtmStartDate = mcolPaySharedPLs.Item(1).SharedPLThisPeriodStartDate
                    dtmEndDate = mcolPaySharedPLs.Item(mcolPaySharedPLs.Count).SharedPLThisPeriodEndDate

                Case GalneRen.Payroll.Enums.AbsenceType.PaternityPay

                    dtmStartDate = mcolPaySPPs.Item(1).SPPStartDate
                    dtmEndDate = mcolPaySPPs.Item(mcolPaySPPs.Count).SPPEndDate

            End Select

        Catch ex As Exception

            gobjMessage.DisplayExceptionError(ex)

        End Try

    End Sub

    ''' <summary>
    ''' Returns True if any statutory pay collection has rows, and sets the type to the last
    ''' non-empty one in the order SMP, SAP, shared parental, SPP. Example: with both SMP and SPP
    ''' rows, the result is PaternityPay.
    ''' </summary>
    Private Function ReturnCurrentAbsenceType(ByRef lngenmAbsenceType As GalneRen.Payroll.Enums.AbsenceType) As Boolean

        Dim blnReturnValue As Boolean = False
        Dim objPaySPP As New VALRAVAN.clsPaySPP

        Try

            ' The checks are independent Ifs, so a later non-empty collection overwrites an
            ' earlier type; only one type is ever reported.
            If mcolPaySMPs.Count > 0 Then

                lngenmAbsenceType = GalneRen.Payroll.Enums.AbsenceType.MaternityPay
                blnReturnValue = True

            End If

            If mcolPaySAPs.Count > 0 Then

                lngenmAbsenceType = GalneRen.Payroll.Enums.AbsenceType.AdoptionPay
                blnReturnValue = True

            End If

            If mcolPaySharedPLs.Count > 0 Then

                lngenmAbsenceType = GalneRen.Payroll.Enums.AbsenceType.SharedParentalPay
                blnReturnValue = True

            End If

            If mcolPaySPPs.Count > 0 Then

                lngenmAbsenceType = GalneRen.Payroll.Enums.AbsenceType.PaternityPay
                blnReturnValue = True

            End If

        Catch ex As Exception

            gobjMessage.DisplayExceptionError(ex)

        End Try

        ReturnCurrentAbsenceType = blnReturnValue

    End Function

    ''' <summary>
    ''' True if any leave type looks like it is in its first paid period. For SMP and SAP this means
    ''' the first pay row is week 1. For shared parental and SPP it means there are rows now and the
    ''' previous pay had none. The result is only ever set to True, so it stays at the default False
    ''' if no test passes.
    ''' </summary>
    Private Function IsAbsenceTypeInFirstPeriod() As Boolean

        Dim blnEmployeeStatutoryAbsenceFound As Boolean
        Dim objPaySPP As New VALRAVAN.clsPaySPP
        Dim objPaySharedPL As New VALRAVAN.clsPaySharedPL

        Try

            ' The flag is reassigned for each type, so one type's result does not carry into the
            ' next test.
            blnEmployeeStatutoryAbsenceFound = mcolPaySMPs.Count > 0

            If blnEmployeeStatutoryAbsenceFound = True Then

                blnEmployeeStatutoryAbsenceFound = mcolPaySMPs.Item(1).WeekNo = 1

                If blnEmployeeStatutoryAbsenceFound = True Then

                    IsAbsenceTypeInFirstPeriod = True

                End If

            End If

            blnEmployeeStatutoryAbsenceFound = mcolPaySAPs.Count > 0

            If blnEmployeeStatutoryAbsenceFound = True Then

                blnEmployeeStatutoryAbsenceFound = mcolPaySAPs.Item(1).WeekNo = 1

                If blnEmployeeStatutoryAbsenceFound = True Then

                    IsAbsenceTypeInFirstPeriod = True

                End If

            End If

            ' And does not short-circuit here, so the previous-pay lookup runs even when the
            ' collection is empty.
            blnEmployeeStatutoryAbsenceFound = mcolPaySharedPLs.Count > 0 And objPaySharedPL.DoesPreviousPayHavePaySharedPLRecord(gobjGlobalData.CurrentEmployee.PKEmployee) = False

            If blnEmployeeStatutoryAbsenceFound = True Then

                IsAbsenceTypeInFirstPeriod = True

            End If

            blnEmployeeStatutoryAbsenceFound = mcolPaySPPs.Count > 0 And objPaySPP.DoesPreviousPayHavePaySPPRecord(gobjGlobalData.CurrentEmployee.PKEmployee) = False

            If blnEmployeeStatutoryAbsenceFound = True Then

                IsAbsenceTypeInFirstPeriod = True

            End If

        Catch ex As Exception

            gobjMessage.DisplayExceptionError(ex)

        End Try

    End Function

    ''' <summary>
    ''' True only when some leave type is in its first period and no employee absence of this type
    ''' already covers these dates. Any exception is displayed and gives False.
    ''' </summary>
    Private Function IsNewAbsenceInFirstPeriod(ByVal lngenmAbsenceType As GalneRen.Payroll.Enums.AbsenceType,
                                               ByVal dtmStartDate As Date,
                                               ByVal dtmEndDate As Date) As Boolean

        'Purpose: Returns a boolean value to determine whether or not the current absence has already been paid
        '         by the pay software in a previous period.

        Dim blnResult As Boolean = False
        Dim objEmployeeAbsence As New VALRAVAN.clsEmployeeAbsence

        Try

            If IsAbsenceTypeInFirstPeriod() Then

                ' The dates come from the pay rows. An existing absence record in this range means
                ' the leave is already known, so it is not treated as new.
                If Not objEmployeeAbsence.IsEmployeeAbsenceInDateRangeByEmployeeAndAbsenceType(gobjGlobalData.CurrentEmployee.PKEmployee,
                                                                                               lngenmAbsenceType,
                                                                                               dtmStartDate,
                                                                                               dtmEndDate) Then
                    blnResult = True
                End If

            End If

        Catch ex As Exception

            gobjMessage.DisplayExceptionError(ex)

        End Try

        Return blnResult

    End Function

    ''' <summary>
    ''' Lets the user, or a bulk run, review the employer pension contributions for the leave
    ''' period, then refreshes the auto-enrolment values on the pay pension funds.
    ''' </summary>
    Private Sub ProcessStatutoryLeaveErPensionContributions(ByVal lngenmAbsenceType As GalneRen.Payroll.Enums.AbsenceType,
                                                            ByVal lngenmStatutoryPeriod As GalneRen.Payroll.Enums.StatutoryPeriod,
                                                            ByVal dtmStartDate As Date,
                                                            ByVal dtmEndDate As Date)

        Dim blnErPensionContributionsAdjusted As Boolean
        Dim objEmployee As New VALRAVAN.clsEmployee

        ' Starts as True so that a bulk run, which does not change the flag, always refreshes the
        ' pay pension funds.
        blnErPensionContributionsAdjusted = True

        Try

            If gobjGlobalData.BulkProcess = True Then

                StatutoryLeaveErPensionContributionsForBulkProcess(lngenmAbsenceType,
                                                                   lngenmStatutoryPeriod,
                                                                   dtmStartDate,
                                                                   dtmEndDate)
            Else

                OpenfrmStatutoryLeaveErPensionContributions(lngenmAbsenceType,
                                                            lngenmStatutoryPeriod,
                                                            dtmStartDate,
                                                            dtmEndDate,
                                                            blnErPensionContributionsAdjusted)
            End If

            ' Runs after either path; in the interactive path, whatever value the flag holds after
            ' the form routine decides whether the refresh happens.
            SetERPayPensionFromEmployeePension(blnErPensionContributionsAdjusted)

        Catch ex As Exception

            gobjMessage.DisplayExceptionError(ex)

        End Try

    End Sub

    ''' <summary>
    ''' Copies the employer percentage flag, employer percent and MPER from the employee's
    ''' auto-enrolment pension onto each pay pension fund marked AEPension. Nothing changes when the
    ''' flag is False or the lookup reports no data.
    ''' </summary>
    Private Sub SetERPayPensionFromEmployeePension(ByVal blnErPensionContributionsAdjusted As Boolean)

        Dim enmPayPensionFund As CYRITO.clsPayPensionFund
        Dim objEmployeePensionFundDAL As New VALRAVAN.clsEmployeePensionFund
        Dim objvwDSEmployeeAutoEnrolmentPension As New IXVENOR.Datasets.Extended.dstxEmployeeAutoEnrolmentPension.vwEmployeeAutoEnrolmentPensionByEmployeeDataTable

        Try

            If blnErPensionContributionsAdjusted = True Then

                If objEmployeePensionFundDAL.GetEmployeeAEPension(gobjGlobalData.CurrentEmployee.PKEmployee,
                                                                  objvwDSEmployeeAutoEnrolmentPension) = True Then

                    For Each enmPayPensionFund In mcolPayPensionFunds.CollectionObj

                        If enmPayPensionFund.AEPension Then

                            With enmPayPensionFund

                                ' Only the first row of the lookup is used, and every
                                ' auto-enrolment fund in the pay gets the same values.
                                .EmployerPercentage = objvwDSEmployeeAutoEnrolmentPension(0).blnEmployerPercentage
                                .ErPercent = objvwDSEmployeeAutoEnrolmentPension(0).dblErPercent
                                .MPER = objvwDSEmployeeAutoEnrolmentPension(0).dblMPER

                            End With

                        End If

                    Next

                End If

            End If

        Catch ex As Exception

            ' The exception is rethrown with its stack intact, and
            ' ProcessStatutoryLeaveErPensionContributions catches and displays it.
            Throw
        End Try

    End Sub

#End Region

End Class
