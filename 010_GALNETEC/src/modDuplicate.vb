' Copies an employee or a company, with dependent rows, through gobjCYRITO select, insert and
' update calls inside one transaction per copy. DuplicateEmployee resets pay and pension fields on
' the copy and re-parents its child rows to the new key; with BF figures, CreateEmployeeBF and
' CreateEmployeeBFNI total the Buildrst recordsets and CreatePayRecord turns those totals into a
' closed Pay and PayNI pair. DuplicateCompany inserts bank account, contact and company first,
' remaps standard GL keys through ReturnKeys and copies addition and deduction rows after
' committing. Each error handler renames a GALNETEC error source after this module and procedure
' and raises it again.
Option Strict Off
Option Explicit On

Imports System.Collections.Generic
Imports GALNETEC.modGeneric

Module modDuplicate

    ''' <summary>
    ''' Prefix each error handler below puts on an error's Source when the raised Source is
    ''' GALNETEC, giving "modDuplicate.&lt;procedure&gt;" so the caller sees where it arose.
    ''' </summary>
    Private Const mstr_MODULE_NAME As String = "modDuplicate"

    ''' <summary>
    ''' Returns True only when every step in the transaction and the commit succeed; a missing,
    ''' duplicated or over-long source employee, a failed step or a failed commit returns False.
    ''' rlngPKEmployee is only read, so no new key comes back through it. Order of work: read the
    ''' source, ask about BF figures, open the transaction, reset and insert the copy, read the
    ''' source's child rows, optionally build BF rows, copy child rows and the bank account, then
    ''' commit or roll back.
    ''' </summary>
    Public Function DuplicateEmployee(ByRef rlngPKEmployee As Integer) As Boolean

        ' Receives the key the database assigns to the inserted copy; the re-parented child rows,
        ' the BF rows and the bank account update all use it.
        Dim sglngPKemp As Integer
        Dim stlngPKDupEmp As Integer
        ' Filled ByRef by CreateEmployeeBF with the source's BF TaxWM, then used as the period of
        ' the Pay row and for the WM fields on both employees; it stays 0 when no BF rows are
        ' found.
        Dim stlngEmpStartWM As Integer
        ' Stays False unless the company is RTI enabled and the user answers Yes, so for other
        ' companies no BF rows are built and the source always has ActiveAEPension cleared.
        Dim stblnBFAdd As Boolean
        ' Set ByRef by CreateEmployeeBF, which leaves a zero-valued object when the BF recordset
        ' supplies none, so the flag can be set on it straight after that call.
        Dim stobjDup As clsDuplicatePay
        Dim sttypEmployee As New CYRITO.clsEmployees
        ' These five values are taken from the last bank account row copied in the loop below and
        ' are compared with the row read back by key to confirm the copy.
        Dim slngBankKey As Long
        Dim slngNewBankAccountKey As Integer
        ' Tells the error handler whether a rollback is still owed; cleared after commit or
        ' rollback so a later error does not roll back a second time.
        Dim blnInTransaction As Boolean
        Dim sblnAgain As Boolean
        Dim strBankAccountNumber As String = ""
        Dim strBankAccountName As String = ""
        Dim strBACSRollNumber As String = ""
        Dim strBOBSAutopayNumber As String = ""
        Dim strError As String = ""
        Dim lngBFAddASKVal As Long
        Dim objInsBF As CYRITO.clsEmployeeBF
        Dim objInsBfNI As CYRITO.clsEmployeeBFNI
        Dim sblnSuccess As Boolean
        Dim rstempID As String = ""
        Dim strNewIRPRNumber As String
        Dim strNewOldIRPRNumber As String = ""
        Dim vstrViamincoID As String
        Dim vlngActiveStatusKey As Integer
        Dim vtypEmployeeAdditionDeduction As CYRITO.clsEmployeeAdditionDeduction
        Dim vtypEmployeeAeo As CYRITO.clsEmployeeAEO
        Dim vtypTaxCredit As CYRITO.clsTaxCredit
        Dim cobjErrors As CYRITO.clsQTACErrors

        On Error GoTo PROC_ERR

        'Determine holiday year reset month for company
        Dim rstrStr As String = ""
        Dim vlngHolidayResetMonthNo As Integer
        Dim vtypEmployee As CYRITO.clsEmployee
        Dim rrstEmployee As New CYRITO.clsEmployees

        '*** Get employee record

        sblnSuccess = gobjCYRITO.TorteTecSelectEntity("Employee", rlngPKEmployee, rrstEmployee)
        ' The surname limit is checked before the transaction opens, so nothing is written; the
        ' function value is never assigned on this path, so it returns False. A 30-character
        ' surname passes and becomes 42 characters once " (Duplicate)" is appended.
        If rrstEmployee.Count = 1 Then
            If rrstEmployee.Item(1).Surname.Length > 30 Then
                DisplayInformationMessage("Employee surname is too long.")
                rrstEmployee = Nothing
                sblnSuccess = False
                Exit Function
            End If
        End If

        If sblnSuccess = True Then
            'Only one record should be returned
            Select Case rrstEmployee.Count
                ' Zero rows and more than one row both end with a message and False without
                ' opening a transaction; only exactly one row is copied.
                Case 0
                    DisplayInformationMessage("There is no Employee with this ID.")
                    sblnSuccess = False
                Case 1

                    ' The BF question is asked only for RTI-enabled companies.
                    If gobjGlobalData.CurrentCompany.RTIEnabled Then
                        Dim vlngBFAddASK As Long

                        ' MsgBox returns a MsgBoxResult, held here as Long and compared with
                        ' MsgBoxResult.Yes; any other answer means no BF figures.
                        vlngBFAddASK = MsgBox("Add BF figures?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, gobjGlobalData.CurrentVariant.ApplicationTitle)
                        If vlngBFAddASK = MsgBoxResult.Yes Then
                            stblnBFAdd = True
                        Else
                            stblnBFAdd = False
                        End If
                    End If

                    vtypEmployee = rrstEmployee.Item(1)

                    ' Without BF figures, the original employee's ActiveAEPension is cleared and
                    ' saved. This runs inside the transaction, so the change is undone if the
                    ' duplicate is rolled back later.
                    sblnSuccess = gobjCYRITO.TorteTecBeginTransaction
                    ' If the transaction cannot be started, sblnSuccess is False from here on, the
                    ' AndAlso chains below skip the update and the insert, and the end of this
                    ' Case takes the rollback branch.
                    blnInTransaction = sblnSuccess
                    If stblnBFAdd = False Then
                        rrstEmployee.Item(1).ActiveAEPension = False
                        sblnSuccess = sblnSuccess AndAlso gobjCYRITO.TorteTecUpdateEntity("Employee", rrstEmployee.Item(1))
                    End If

                    ' Looks up the key of the "Active" payroll status; if the lookup or the match
                    ' fails, vlngActiveStatusKey keeps its default of 0 and that is what the
                    ' copy's FKLUPayrollStatus receives.
                    Dim rrstLUPayrollStatus As New CYRITO.clsLUPayrollStatuss
                    If SelectLUPayrollStatusRecords(rrstLUPayrollStatus) Then
                        IdentifyLUPayrollStatusRecord("Active", rrstLUPayrollStatus, vlngActiveStatusKey)
                    End If
                    ' Shown modally while the transaction is open; nothing is read back from the
                    ' form here, and the branch below then reads gobjGlobalData.PayrollIdSame.
                    Dim vfrmPayrollID As frmDuplicateEmployeePayrollID = New frmDuplicateEmployeePayrollID
                    vfrmPayrollID.ShowDialog()
                    vfrmPayrollID = Nothing

                    'Blank fields 
                    With vtypEmployee
                        ' The copy keeps the source's details but starts as a live employee with
                        ' no pay position: leave date and last PIW date go to the default date,
                        ' last pay WM, last tax WM and last pay status go to 0, and all BF and CF
                        ' holiday credit figures go to 0.
                        .Surname = .Surname & " (Duplicate)"
                        .LeaveDate = GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
                        .FKLUPayrollStatus = vlngActiveStatusKey
                        .LastPayWM = 0
                        .LastTaxWM = 0
                        .LastPayStatus = 0
                        .LastPIWDate = GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
                        .BFHolidayCreditsAccrued = 0
                        .BFHolidayCreditsAdjustment = 0
                        .BFHolidayCreditsTaken = 0
                        .CFHolidayCreditsAccrued = 0
                        .CFHolidayCreditsAdjustment = 0
                        .CFHolidayCreditsTaken = 0

                        ' When PayrollIdSame is False the copy gets a new random 8-character
                        ' IRPRNumber, a fresh GUID ID and cleared auto-enrolment and pension
                        ' tracking fields; when True, the IRPRNumber, the ID and all those fields
                        ' are kept from the source.
                        If gobjGlobalData.PayrollIdSame = False Then
                            .IRPRNumber = GenerateRandomString(8, True)
                            .OldIRPRNo = ""
                            .AutoEnrolmentNotes = ""
                            .EnrolWorkersSubmissionSent = GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
                            .AEEmployeeEligibleDate = GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
                            .NVRCorrID = ""
                            .NVRStatus = ""
                            .AESchemeJoinDate = GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
                            .NOWPensionRecordType = 0
                            .ContractualEnrolment = GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
                            .PensionProviderNotifiedLeaver = False
                            .PostponementLetterReceived = False
                            .QualTransferToAE = False
                            .EJPostponementDate = GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
                            .OptoutRef = ""
                            .AlreadyInQualifyingScheme = False
                            .DateEmpCeasedContribs = GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
                            .DateEmpLastOptedOut = GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
                            .EmpPostponementEndDate = GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
                            .EJTriggeredDuringQualifyingPension = False
                            .AssessAfterOptIn = GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
                            .EmpInQualifyingSchemePriorToStaging = False
                            .ExludedFromAE = False
                            .AECategory = 0
                            .OptInEnrolment = GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
                            .JobholderOptOut = GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
                            .WorkerPostponeDate = GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
                            ' Resets the portal key and row status that would otherwise be carried
                            ' over from the source.
                            .WPKEmployee = 0
                            .enmPortalRowStatus = 0
                            .ID = System.Guid.NewGuid.ToString()
                        End If
                    End With

                    'Create duplicate employee
                    ' The audit row is written before the insert, so the new employee key is not
                    ' yet known here.
                    WriteAuditEmployee(gobjGlobalData.CurrentCompany, vtypEmployee, "INSERT", stlngPKDupEmp)

                    ' The insert runs only if the transaction began and the source update, when
                    ' made, succeeded; the new key comes back in sglngPKemp.
                    sblnSuccess = sblnSuccess AndAlso gobjCYRITO.TorteTecInsertEntity("Employee", vtypEmployee, sglngPKemp)

                    ' A casual worker's copy also gets a P46Declaration row with only Declaration2
                    ' set True; this assignment replaces sblnSuccess, which had to be True to get
                    ' here.
                    If vtypEmployee.CasualWorker AndAlso sblnSuccess Then
                        'automatically add P46
                        Dim vobjP46 As New CYRITO.clsP46Declaration
                        vobjP46.FKEmployee = sglngPKemp
                        vobjP46.Declaration1 = False
                        vobjP46.Declaration2 = True
                        vobjP46.Declaration3 = False
                        sblnSuccess = gobjCYRITO.TorteTecInsertEntity("P46Declaration", vobjP46)
                    End If

                    '******* Get employee addition or deduction for original employee
                    ' A read that finds no rows returns False, so these reads leave sblnSuccess alone.

                    'All EmployeeAdditionDeduction records
                    Dim rrstEmployeeAdditionDeduction As New CYRITO.clsEmployeeAdditionDeductions
                    ' All child reads below use rlngPKEmployee, the source key, so they fetch the
                    ' source's rows; the copies receive the new key only when they are inserted
                    ' later.
                    gobjCYRITO.TorteTecSelectEntityByFK("EmployeeAdditionDeduction", "Employee", rlngPKEmployee, rrstEmployeeAdditionDeduction)

                    Dim rrstEmployeePensionFund As New CYRITO.clsEmployeePensionFunds
                    gobjCYRITO.TorteTecSelectEntityByFK("EmployeePensionFund", "Employee", rlngPKEmployee, rrstEmployeePensionFund)

                    'Get employee AEO records
                    Dim rrstEmployeeAeo As New CYRITO.clsEmployeeAEOs
                    gobjCYRITO.TorteTecSelectEntityByFK("EmployeeAEO", "Employee", rlngPKEmployee, rrstEmployeeAeo)

                    'Get employee last year pay records
                    Dim rrstLastYearPay As New CYRITO.clsLastYearPays
                    gobjCYRITO.TorteTecSelectEntityByFK("LastYearPay", "Employee", rlngPKEmployee, rrstLastYearPay)

                    'Get employee previous employment records
                    Dim rrstPreviousEmployment As New CYRITO.clsPreviousEmployments
                    gobjCYRITO.TorteTecSelectEntityByFK("PreviousEmployment", "Employee", rlngPKEmployee, rrstPreviousEmployment)

                    'Get employee pay history records
                    Dim rrstPayHistory As New CYRITO.clsPayHistorys
                    gobjCYRITO.TorteTecSelectEntityByFK("PayHistory", "Employee", rlngPKEmployee, rrstPayHistory)

                    'Get bank account 

                    Dim rrstBankAccount As New CYRITO.clsBankAccounts
                    ' The copy still holds the source's FKBankAccount at this point, so this
                    ' fetches the source's bank account row that is to be duplicated.
                    gobjCYRITO.TorteTecSelectEntity("BankAccount", vtypEmployee.FKBankAccount, rrstBankAccount)

                    '******

                    'blank records for bf figures

                    If stblnBFAdd = True AndAlso sblnSuccess Then
                        objInsBF = New CYRITO.clsEmployeeBF
                        objInsBfNI = New CYRITO.clsEmployeeBFNI
                        ' CreateEmployeeBF sets stlngEmpStartWM, replaces objInsBF when BF data
                        ' exists and sets stobjDup; it must run before CreatePayRecord, which
                        ' reads all three.
                        sblnSuccess = CreateEmployeeBF(rlngPKEmployee, sglngPKemp, stlngEmpStartWM, False, objInsBF, stobjDup)
                        ' Using And rather than AndAlso runs every BF step even after one fails,
                        ' while still folding each result into sblnSuccess.
                        sblnSuccess = CreateEmployeeBFNI(rlngPKEmployee, sglngPKemp, objInsBfNI) And sblnSuccess
                        ' Set only after CreateEmployeeBF has created stobjDup, and read by
                        ' CreatePayRecord to decide whether the BF amounts are copied into the Pay
                        ' row.
                        stobjDup.blnDuplicateEmployee = True
                        sblnSuccess = CreatePayRecord(rlngPKEmployee, sglngPKemp, stlngEmpStartWM, objInsBF, objInsBfNI, stobjDup) And sblnSuccess

                        'Amend wm fields employee
                        Dim rrstEmployee1 As New CYRITO.clsEmployees
                        ' Reads the inserted copy back so its WM fields can be set from the BF
                        ' period.
                        sblnSuccess = gobjCYRITO.TorteTecSelectEntity("Employee", sglngPKemp, rrstEmployee1) And sblnSuccess
                        ' The copy's first pay period is the one after the BF period: for a BF
                        ' TaxWM of 12, StartPayWM becomes 13 while LastTaxWM and LastPayWM become
                        ' 12 and the last pay status is Closed.
                        rrstEmployee1.Item(1).StartPayWM = stlngEmpStartWM + 1
                        rrstEmployee1.Item(1).LastTaxWM = stlngEmpStartWM
                        rrstEmployee1.Item(1).LastPayWM = stlngEmpStartWM
                        rrstEmployee1.Item(1).LastPayStatus = GalneRen.Payroll.Enums.PayStatus.Closed

                        sblnSuccess = gobjCYRITO.TorteTecUpdateEntity("Employee", rrstEmployee1.Item(1)) And sblnSuccess

                        '******* Get employee
                        sblnSuccess = gobjCYRITO.TorteTecSelectEntity("Employee", rlngPKEmployee, rrstEmployee) And sblnSuccess

                        ' The source employee was read again just above and now gets the same
                        ' LastTaxWM and LastPayWM, so both employees record the same last period.
                        rrstEmployee.Item(1).LastTaxWM = stlngEmpStartWM
                        rrstEmployee.Item(1).LastPayWM = stlngEmpStartWM

                        sblnSuccess = gobjCYRITO.TorteTecUpdateEntity("Employee", rrstEmployee.Item(1)) And sblnSuccess

                    End If

                    ' sblnSuccess here is False if any step since the transaction began has failed.
                    If sblnSuccess = True Then

                        'duplicate records which have been collected for original employee
                        'Addition Deductions
                        If sblnSuccess = True Then
                            ' Each child row is re-parented to the new employee and its own key
                            ' set to -1, the value this module gives every row it inserts as a new
                            ' record.
                            For Each vtypEmployeeAdditionDeduction In rrstEmployeeAdditionDeduction.CollectionObj
                                vtypEmployeeAdditionDeduction.FKEmployee = sglngPKemp
                                vtypEmployeeAdditionDeduction.PKEmployeeAdditionDeduction = -1
                                sblnSuccess = gobjCYRITO.TorteTecInsertEntity("EmployeeAdditionDeduction", vtypEmployeeAdditionDeduction)
                            Next
                        End If

                        If sblnSuccess = True Then
                            For Each vtypPensionFund As CYRITO.clsEmployeePensionFund In rrstEmployeePensionFund.CollectionObj
                                vtypPensionFund.FKEmployee = sglngPKemp
                                vtypPensionFund.PKEmployeePensionFund = -1
                                ' The pension fund ID is cleared under the same PayrollIdSame rule
                                ' that gave the employee a new ID.
                                If gobjGlobalData.PayrollIdSame = False Then
                                    vtypPensionFund.ID = ""
                                End If

                                sblnSuccess = gobjCYRITO.TorteTecInsertEntity("EmployeePensionFund", vtypPensionFund)
                            Next
                        End If

                        If sblnSuccess = True Then
                            'Employee AEO
                            For Each vtypEmployeeAeo In rrstEmployeeAeo.CollectionObj
                                vtypEmployeeAeo.FKEmployee = sglngPKemp
                                vtypEmployeeAeo.PKEmployeeAEO = -1
                                sblnSuccess = gobjCYRITO.TorteTecInsertEntity("EmployeeAEO", vtypEmployeeAeo)
                            Next
                        End If

                        If sblnSuccess = True Then
                            'Employee last year Pay
                            For Each vtypLastYearPay As CYRITO.clsLastYearPay In rrstLastYearPay.CollectionObj
                                vtypLastYearPay.FKEmployee = sglngPKemp
                                vtypLastYearPay.PKLastYearPay = -1
                                sblnSuccess = gobjCYRITO.TorteTecInsertEntity("LastYearPay", vtypLastYearPay)
                            Next
                        End If

                        If sblnSuccess = True Then
                            'Employee previous employment
                            For Each vtypPreviousEmployment As CYRITO.clsPreviousEmployment In rrstPreviousEmployment.CollectionObj
                                vtypPreviousEmployment.FKEmployee = sglngPKemp
                                vtypPreviousEmployment.PKPreviousEmployment = -1
                                sblnSuccess = gobjCYRITO.TorteTecInsertEntity("PreviousEmployment", vtypPreviousEmployment)
                            Next
                        End If

                        If sblnSuccess = True Then
                            'Employee Pay History
                            For Each vtypPayHistory As CYRITO.clsPayHistory In rrstPayHistory.CollectionObj
                                vtypPayHistory.FKEmployee = sglngPKemp
                                vtypPayHistory.PKPayHistory = -1
                                sblnSuccess = gobjCYRITO.TorteTecInsertEntity("PayHistory", vtypPayHistory)
                            Next
                        End If

                        If sblnSuccess Then

                            'create transaction for bank
                            For i As Long = 1 To rrstBankAccount.Count

                                ' Every bank account row read is inserted as a new row; after the
                                ' loop slngNewBankAccountKey holds the key of the last insert, and
                                ' the five remembered values come from that same row.
                                rrstBankAccount(i).PKBankAccount = -1
                                sblnSuccess = gobjCYRITO.TorteTecInsertEntity("BankAccount", rrstBankAccount(i), slngNewBankAccountKey)

                                slngBankKey = rrstBankAccount(i).FKLUBank
                                strBankAccountNumber = rrstBankAccount(i).BankAccountNo
                                strBankAccountName = rrstBankAccount(i).BankAccountName
                                strBACSRollNumber = rrstBankAccount(i).BSocRollNo
                                strBOBSAutopayNumber = rrstBankAccount(i).BOBSAutopayNo

                            Next

                            'Find newly created bank account and check against old bank account

                            rrstBankAccount = New CYRITO.clsBankAccounts

                            ' The copied account is read back by the key its insert returned, and
                            ' bank, number, name, roll number and autopay number are compared
                            ' with the values remembered from the last copied row. Each pass that
                            ' does not match inserts another copy of the newest row and reads the
                            ' newest again. The loop ends only when the row read matches.
                            If gobjCYRITO.TorteTecSelectEntity("BankAccount", slngNewBankAccountKey, rrstBankAccount) AndAlso rrstBankAccount.Count = 1 Then
                                sblnAgain = False
                                While sblnAgain = False

                                    If rrstBankAccount(1).FKLUBank = slngBankKey And rrstBankAccount(1).BankAccountNo = strBankAccountNumber And rrstBankAccount(1).BankAccountName = strBankAccountName And rrstBankAccount(1).BSocRollNo = strBACSRollNumber And rrstBankAccount(1).BOBSAutopayNo = strBOBSAutopayNumber Then
                                        sblnAgain = True
                                    End If

                                    If Not sblnAgain Then
                                        rrstBankAccount(1).PKBankAccount = -1
                                        sblnSuccess = gobjCYRITO.TorteTecInsertEntity("BankAccount", rrstBankAccount(1))
                                        sblnSuccess = gobjCYRITO.TorteTecSelectEntityLatest("BankAccount", 0, rrstBankAccount)
                                    End If

                                End While

                                ' Points the copy at the confirmed bank account row instead of the
                                ' source's, so the two employees no longer share one bank account
                                ' row.
                                If sblnSuccess Then
                                    rrstEmployee = New CYRITO.clsEmployees

                                    If gobjCYRITO.TorteTecSelectEntity("Employee", sglngPKemp, rrstEmployee) Then
                                        rrstEmployee(1).FKBankAccount = rrstBankAccount(1).PKBankAccount
                                        sblnSuccess = gobjCYRITO.TorteTecUpdateEntity("Employee", rrstEmployee(1))
                                    End If
                                End If
                            End If
                        End If

                    End If

                    ' When a failed copy is rolled back successfully, strError stays empty, so no
                    ' message is shown and the caller just gets False; a message appears only when
                    ' the commit or the rollback itself fails.
                    If sblnSuccess Then
                        If gobjCYRITO.TorteTecCommitTransaction() = False Then
                            strError = "Failed to commit transaction"
                            sblnSuccess = False
                        End If
                    Else
                        If gobjCYRITO.TorteTecRollbackTransaction() = False Then
                            strError = "Failed to rollback the transaction"
                            sblnSuccess = False
                        End If
                    End If
                    ' Cleared here because the transaction has ended either way, so the handler
                    ' must not roll back again.
                    blnInTransaction = False
                    If sblnSuccess = False Then
                        'display error message, if one is returned
                        If strError <> "" Then
                            DisplayInformationMessage(strError)
                        End If
                    End If
                    vtypEmployeeAdditionDeduction = Nothing
                    vtypTaxCredit = Nothing
                    vtypEmployeeAeo = Nothing
                    vtypEmployee = Nothing
                    cobjErrors = Nothing
                Case Else
                    DisplayInformationMessage("There is more than one Employee with this ID.")
                    sblnSuccess = False
            End Select
        Else
            DisplayInformationMessage("Problem reading data.")
        End If
        rrstEmployee = Nothing

        DuplicateEmployee = sblnSuccess

PROC_EXIT:
        Exit Function

PROC_ERR:

        ' Err is copied into locals before the rollback, because the rollback call could change
        ' the live Err object, and the original number, source and description are the ones raised
        ' again.
        Dim objBL As ErrObject
        objBL = Err

        ' Only a source of GALNETEC is renamed, so errors raised by other components keep their
        ' own source.
        If UCase(objBL.Source) = "GALNETEC" Then
            objBL.Source = mstr_MODULE_NAME & ".DuplicateEmployee"
        End If
        Dim lngErrNumber As Integer = objBL.Number
        Dim strErrSource As String = objBL.Source
        Dim strErrDescription As String = objBL.Description
        If blnInTransaction Then
            blnInTransaction = False
            ' The rollback's result is not checked; the original error is raised whether or not it
            ' succeeds.
            gobjCYRITO.TorteTecRollbackTransaction()
        End If
        'display the error message
        objBL.Raise(lngErrNumber, strErrSource, strErrDescription)
        objBL = Nothing

        GoTo PROC_EXIT

    End Function

    ''' <summary>
    ''' Builds one closed Pay row for the copy from the source's pay list plus the BF figures, then
    ''' a PayNI row keyed to it. It returns True without inserting when the source has no pay rows;
    ''' otherwise it ends holding the result of the PayNI insert. rlngTaxWm is only read and
    ''' supplies both PayWM and TaxWM.
    ''' </summary>
    Public Function CreatePayRecord(ByVal vlngPKEmployee As Integer, ByVal vlngDuplicatedPKEmp As Integer, ByRef rlngTaxWm As Integer, ByVal vobjEmployeeBf As CYRITO.clsEmployeeBF, ByVal vobjEmployeeBfNI As CYRITO.clsEmployeeBFNI, ByVal vobjDuplicatePay As clsDuplicatePay) As Boolean

        Dim sintpk As Long
        Dim rrstPay As New CYRITO.clsPays
        Dim typPay As New CYRITO.clsPay
        Dim typPayNI As New CYRITO.clsPayNI

        On Error GoTo PROC_ERR

        ' Starts True so a source without pay rows counts as success.
        CreatePayRecord = True
        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        'Find employees last pay details
        gobjCYRITO.TorteTecSelectPayForEmployee(vlngPKEmployee, rrstPay)

        ' Every copied pay attribute comes from the last entry, Item(Count), of the list returned
        ' by TorteTecSelectPayForEmployee.
        If rrstPay.Count > 0 Then

            'Write pay for each company and populate the ID of the transaction.
            With typPay
                .FKEmployee = vlngDuplicatedPKEmp
                .FKLocation = rrstPay.Item(rrstPay.Count).FKLocation
                .FKDepartment = rrstPay.Item(rrstPay.Count).FKDepartment
                .FKDivision = rrstPay.Item(rrstPay.Count).FKDivision
                .FKLUNICode = rrstPay.Item(rrstPay.Count).FKLUNICode
                .FKPayrollGroup = rrstPay.Item(rrstPay.Count).FKPayrollGroup
                .FKLUPayFrequency = rrstPay.Item(rrstPay.Count).FKLUPayFrequency
                .FKLUPaymentMethod = rrstPay.Item(rrstPay.Count).FKLUPaymentMethod
                .FKLUTaxYear = rrstPay.Item(rrstPay.Count).FKLUTaxYear
                .FKPayBackProcessFirst = rrstPay.Item(rrstPay.Count).FKPayBackProcessFirst
                .FKPayBackProcessNext = rrstPay.Item(rrstPay.Count).FKPayBackProcessNext
                ' The row is written already Closed, with PayWM and TaxWM equal to the BF period,
                ' FKRTILog -1 and QPayMode True.
                .PayStatus = GalneRen.Payroll.Enums.PayStatus.Closed
                .PayWM = rlngTaxWm
                .TaxWM = rlngTaxWm
                .FKRTILog = -1
                .TaxCode = rrstPay.Item(rrstPay.Count).TaxCode
                .CumulativeTaxBasis = rrstPay.Item(rrstPay.Count).CumulativeTaxBasis
                .Director = rrstPay.Item(rrstPay.Count).Director
                .DirectorDate = rrstPay.Item(rrstPay.Count).DirectorDate
                .QPayMode = True

                ' Without the flag only the organisational keys, tax code, tax basis and director
                ' fields are copied and the pay amounts stay at their defaults; DuplicateEmployee
                ' sets the flag before calling.
                If vobjDuplicatePay.blnDuplicateEmployee = True Then
                    .PayDate = rrstPay.Item(rrstPay.Count).PayDate
                    .P45GP = rrstPay.Item(rrstPay.Count).P45GP
                    .P45Tax = rrstPay.Item(rrstPay.Count).P45Tax
                    '******** Populate BFNI
                    .NIEE = vobjEmployeeBfNI.NIEe
                    .NIER = vobjEmployeeBfNI.NIEr
                    .NIEeRebate = vobjEmployeeBfNI.NIEeRebate
                    .NIErRebate = vobjEmployeeBfNI.NIErRebate
                    .NITotal = vobjEmployeeBfNI.NITotal

                    '*************************************************************************
                    'Populate PayRecord with BF values from clsEmployeeBF
                    PopulatePayRecordFromEmployeeBF(typPay, vobjEmployeeBf)

                    ' Order matters: PopulatePayRecordFromEmployeeBF, called just above, sets
                    ' CFTotalTaxablePayTD to the BF TaxGrs, and this call then overwrites it with
                    ' the dblCFTotalTaxablePayTD figure; swapping the two calls would leave the
                    ' TaxGrs value in place.
                    PopulatePayRecordFromDuplicatePay(typPay, vobjDuplicatePay)


                End If

            End With

            ' sintpk receives the new Pay key, which becomes the PayNI row's FKPay; the PayNI
            ' insert below then replaces this result.
            CreatePayRecord = gobjCYRITO.TorteTecInsertEntity("Pay", typPay, sintpk)

            'Insert into PayNI
            With typPayNI
                .FKPay = sintpk
                .FKLUNICode = typPay.FKLUNICode
                ' The band earnings come from the last EmployeeBFNI object built;
                ' CreateEmployeeBFNI fills only three of these six, chosen by STGreaterThanPT, so
                ' the other three carry that object's defaults.
                .LELToPriTEarn = vobjEmployeeBfNI.LELToPriTEarnings
                .PriTToSecTEarn = vobjEmployeeBfNI.PriTToSecTEarnings
                .SecTToUAPEarn = vobjEmployeeBfNI.SecTToUAPEarnings
                .LELToSecTEarn = vobjEmployeeBfNI.LELToSecTEarnings
                .SecTToPriTEarn = vobjEmployeeBfNI.SecTToPriTEarnings
                .PriTToUAPEarn = vobjEmployeeBfNI.PriTToUAPEarnings
                .UAP2UEL = vobjEmployeeBfNI.UAP2UEL
                .UP2LELEarn = vobjEmployeeBfNI.UpToLELEarnings
                .AboveUELEarn = vobjEmployeeBfNI.AboveUEL
                .NIGrs = vobjEmployeeBfNI.NIGross
                .NIEE = vobjEmployeeBfNI.NIEe
                .NIER = vobjEmployeeBfNI.NIEr
                .NIEeRebate = vobjEmployeeBfNI.NIEeRebate
                .NIErRebate = vobjEmployeeBfNI.NIErRebate
                .NIEarnings = vobjEmployeeBfNI.NIEarnings
                .NITotal = vobjEmployeeBfNI.NITotal

            End With
            CreatePayRecord = gobjCYRITO.TorteTecInsertEntity("PayNI", typPayNI)

        End If

        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

PROC_EXIT:
        Exit Function

PROC_ERR:

        Dim objBL As ErrObject
        objBL = Err

        If UCase(objBL.Source) = "GALNETEC" Then
            objBL.Source = mstr_MODULE_NAME & ".CreatePayRecord"
        End If
        Err.Raise(objBL.Number, objBL.Source, objBL.Description)
        objBL = Nothing

        GoTo PROC_EXIT

    End Function

    ''' <summary>
    ''' Copies the BF totals onto the Pay row in place: GrossPay and BasicPay both take GP,
    ''' CFTotalTaxablePayTD takes the TaxGrs just set, and BroughtForward and ReportsIgnore are set
    ''' True. It throws ArgumentNullException when either argument is DBNull.
    ''' </summary>
    Private Sub PopulatePayRecordFromEmployeeBF(ByRef objPay As CYRITO.clsPay, ByVal vobjEmployeeBf As CYRITO.clsEmployeeBF)

        'Sum employee bf sick pay with pay for the paying company the employee belongs too

        If IsDBNull(objPay) Or IsDBNull(vobjEmployeeBf) Then
            Throw New ArgumentNullException("Invalid Object")
        End If

        With objPay

            .SMP = vobjEmployeeBf.SMP
            .OSPP = vobjEmployeeBf.OSPP
            .SharedPL = vobjEmployeeBf.ShPP
            .SAP = vobjEmployeeBf.SAP
            .SLoanDedn = vobjEmployeeBf.SLoan
            .GrossPay = vobjEmployeeBf.GP
            .BasicPay = vobjEmployeeBf.GP
            .TaxGrs = vobjEmployeeBf.TaxGrs

            .CFTotalFreePayTD = vobjEmployeeBf.FreePay
            .CFTotalTaxablePayTD = .TaxGrs

            .Tax = vobjEmployeeBf.Tax
            .NetPay = vobjEmployeeBf.NetPay
            .TaxableBenefitTP = vobjEmployeeBf.TaxableBenefit
            .BroughtForward = True
            .ReportsIgnore = True

        End With

    End Sub
    ''' <summary>
    ''' Applies the three figures carried in clsDuplicatePay; CreatePayRecord calls it after
    ''' PopulatePayRecordFromEmployeeBF so its CFTotalTaxablePayTD is the one kept.
    ''' </summary>
    Private Sub PopulatePayRecordFromDuplicatePay(ByRef objPay As CYRITO.clsPay, ByVal vobjDuplicatePay As clsDuplicatePay)

        'Sum employee bf sick pay with pay for the paying company the employee belongs too

        If IsDBNull(objPay) Or IsDBNull(vobjDuplicatePay) Then
            Throw New ArgumentNullException("Invalid Object")
        End If

        With objPay
            .QualifyingEarnings = vobjDuplicatePay.dblQualifyingEarnings
            .CFTotalTaxablePayTD = vobjDuplicatePay.dblCFTotalTaxablePayTD
            .PensionDeductions = vobjDuplicatePay.dblPensionDeductions

        End With

    End Sub

    ''' <summary>
    ''' Builds one EmployeeBF row for the copy from the first row of the source's BF recordset and
    ''' inserts it. rlngTaxWm returns that row's TaxWM, and robjEmployeeBf and objDuplicatePay
    ''' return the objects CreatePayRecord needs. With no rows it inserts nothing, returns True and
    ''' leaves rlngTaxWm and robjEmployeeBf as passed.
    ''' </summary>
    Public Function CreateEmployeeBF(ByVal vlngPKEmployee As Integer, ByVal vlngDuplicatedPKEmp As Integer, ByRef rlngTaxWm As Integer, ByVal vblnTUPEDirector As Boolean, ByRef robjEmployeeBf As CYRITO.clsEmployeeBF, ByRef objDuplicatePay As clsDuplicatePay) As Boolean

        Dim rstrEmployeeBF As ADODB.Recordset
        Dim typEmployeeBF As CYRITO.clsEmployeeBF
        Dim strResult As String = ""

        On Error GoTo PROC_ERR

        CreateEmployeeBF = True

        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        rstrEmployeeBF = New ADODB.Recordset

        ' BuildrstEmployeeBF replaces the recordset through ByRef; its return value is not
        ' checked, and RecordCount alone decides whether anything is built.
        BuildrstEmployeeBF(rstrEmployeeBF, vlngPKEmployee)

        If rstrEmployeeBF.RecordCount > 0 Then

            robjEmployeeBf = New CYRITO.clsEmployeeBF
            ' typEmployeeBF and robjEmployeeBf refer to the same new object, so the fields set
            ' below are what the caller receives.
            typEmployeeBF = robjEmployeeBf

            With typEmployeeBF

                .FKEmployee = vlngDuplicatedPKEmp
                rstrEmployeeBF.MoveFirst()

                ' Only the first row is read, unlike CreateEmployeeBFNI, which walks every row.
                .TaxWM = rstrEmployeeBF.Fields("lngTaxWM").Value
                rlngTaxWm = typEmployeeBF.TaxWM

                ' With vblnTUPEDirector True only FKEmployee and TaxWM are set, the amounts stay
                ' at defaults and objDuplicatePay is filled with zeros further down;
                ' DuplicateEmployee always passes False.
                If vblnTUPEDirector = False Then

                    ' Each of these totals adds the recordset's period figure to its BF figure, so
                    ' dblGrossPay 1000 and dblBFGP 250 give GP 1250; NetPay, the holiday figures
                    ' and FreePay are taken as they stand, with no BF addition.
                    .GP = rstrEmployeeBF.Fields("dblGrossPay").Value + rstrEmployeeBF.Fields("dblBFGP").Value
                    .TaxGrs = rstrEmployeeBF.Fields("dblTaxGrs").Value + rstrEmployeeBF.Fields("dblBFTaxGrs").Value
                    .Tax = rstrEmployeeBF.Fields("dblTax").Value + rstrEmployeeBF.Fields("dblBFTax").Value
                    .NetPay = rstrEmployeeBF.Fields("SumOfdblNetPay").Value
                    .SSP = rstrEmployeeBF.Fields("dblSSP").Value + rstrEmployeeBF.Fields("dblBFSSP").Value
                    .SMP = rstrEmployeeBF.Fields("dblSMP").Value + rstrEmployeeBF.Fields("dblBFSMP").Value
                    .SAP = rstrEmployeeBF.Fields("dblSAP").Value + rstrEmployeeBF.Fields("dblBFSAP").Value
                    .OSPP = rstrEmployeeBF.Fields("dblOSPP").Value + rstrEmployeeBF.Fields("dblBFOSPP").Value
                    .SLoan = rstrEmployeeBF.Fields("dblSLoanDedn").Value + rstrEmployeeBF.Fields("dblBFSLoan").Value

                    .HolidayAccrued = rstrEmployeeBF.Fields("dblCFHolidayCreditsAccrued").Value
                    .HolidayCredits = rstrEmployeeBF.Fields("dblCFHolidayCreditsTaken").Value

                    .TaxableBenefit = rstrEmployeeBF.Fields("dblBFTaxableBenefit").Value + rstrEmployeeBF.Fields("dblTaxableBenefitTP").Value
                    .FreePay = rstrEmployeeBF.Fields("dblCFTotalFreePayTD").Value
                    ' Constructor order is qualifying earnings, pension deductions, then CF
                    ' taxable pay, matching the field names read here.
                    objDuplicatePay = New clsDuplicatePay(rstrEmployeeBF.Fields("dblQualifyingEarnings").Value, rstrEmployeeBF.Fields("SumOfdblPensionDeductions").Value, rstrEmployeeBF.Fields("dblCFTotalTaxablePayTD").Value)

                End If

            End With

            CreateEmployeeBF = gobjCYRITO.TorteTecInsertEntity("EmployeeBF", typEmployeeBF)

        End If
        ' Guarantees a non-Nothing object on every normal return, because DuplicateEmployee sets
        ' blnDuplicateEmployee on it straight after this call.
        If objDuplicatePay Is Nothing Then
            objDuplicatePay = New clsDuplicatePay(0, 0, 0)
        End If

        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

PROC_EXIT:
        Exit Function

PROC_ERR:

        Dim objErr As ErrObject
        objErr = Err

        If UCase(objErr.Source) = "GALNETEC" Then
            objErr.Source = mstr_MODULE_NAME & ".EmployeeBFCSVExport"
        End If

        Err.Raise(objErr.Number, objErr.Source, objErr.Description)

        objErr = Nothing

        GoTo PROC_EXIT

    End Function


    ''' <summary>
    ''' Inserts one EmployeeBFNI row for the copy per row of the source's grouped BFNI recordset.
    ''' robjEmployeeBFNI ends pointing at the object built for the last row, which is the one
    ''' CreatePayRecord uses, and the return is the last insert's result. With no rows it inserts
    ''' nothing, returns True and leaves robjEmployeeBFNI as passed.
    ''' </summary>
    Public Function CreateEmployeeBFNI(ByVal vlngPKEmployee As Integer, ByVal vlngDuplicatedPKEmp As Integer, ByRef robjEmployeeBFNI As CYRITO.clsEmployeeBFNI) As Boolean

        Dim rstrEmployeeBFNI As ADODB.Recordset
        Dim typEmployeeBFNI As CYRITO.clsEmployeeBFNI
        Dim lngPKEmployeeBFNI As Long
        Dim strResult As String = ""

        On Error GoTo PROC_ERR

        CreateEmployeeBFNI = True

        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        rstrEmployeeBFNI = New ADODB.Recordset
        BuildrstEmployeeBFNI(rstrEmployeeBFNI, vlngPKEmployee)

        If rstrEmployeeBFNI.RecordCount > 0 Then

            rstrEmployeeBFNI.MoveFirst()

            While Not rstrEmployeeBFNI.EOF

                ' A new object per row, so rows already inserted are not altered by later
                ' iterations.
                robjEmployeeBFNI = New CYRITO.clsEmployeeBFNI
                typEmployeeBFNI = robjEmployeeBFNI

                With typEmployeeBFNI

                    .FKEmployee = vlngDuplicatedPKEmp
                    .UpToLELEarnings = rstrEmployeeBFNI.Fields("SUMOFDBLUP2LELEARN").Value
                    .FKLUNICode = rstrEmployeeBFNI.Fields("LNGFKLUNICODE").Value
                    ' STGreaterThanPT chooses which three band fields are filled: LELToPriT,
                    ' PriTToSecT and SecTToUAP when True, or LELToSecT, SecTToPriT and PriTToUAP
                    ' when False; the other three keep their defaults.
                    If gobjGlobalData.STGreaterThanPT Then
                        .LELToPriTEarnings = rstrEmployeeBFNI.Fields("SUMOFdblLELToPriTEarn").Value
                        .PriTToSecTEarnings = rstrEmployeeBFNI.Fields("SUMOFdblPriTToSecTEarn").Value
                        .SecTToUAPEarnings = rstrEmployeeBFNI.Fields("SUMOFdblSecTToUAPEarn").Value
                    Else
                        .LELToSecTEarnings = rstrEmployeeBFNI.Fields("SUMOFLELTOSECTEARN").Value
                        .SecTToPriTEarnings = rstrEmployeeBFNI.Fields("SUMOFSECTTOPRITEARN").Value
                        .PriTToUAPEarnings = rstrEmployeeBFNI.Fields("SUMOFPRITTOUAPEARN").Value
                    End If
                    .SecTToUELEarnings = rstrEmployeeBFNI.Fields("SUMOFdblSecTToUELEarn").Value
                    .UAP2UEL = rstrEmployeeBFNI.Fields("SumOfdblUAP2UEL").Value
                    .AboveUEL = rstrEmployeeBFNI.Fields("SUMOFDBLABOVEUELEARN").Value
                    .NIGross = rstrEmployeeBFNI.Fields("SumOfdblNIGrs").Value
                    .NIEe = rstrEmployeeBFNI.Fields("SumOfdblNIEe").Value
                    .NIEr = rstrEmployeeBFNI.Fields("SumOfdblNIEr").Value
                    .NIEeRebate = rstrEmployeeBFNI.Fields("SumOfdblNIEeRebate").Value
                    .NIErRebate = rstrEmployeeBFNI.Fields("SumOfdblNIErRebate").Value
                    .NIEarnings = rstrEmployeeBFNI.Fields("SumOfdblNIEarnings").Value
                    .NITotal = rstrEmployeeBFNI.Fields("SumOfdblNITotal").Value

                End With

                CreateEmployeeBFNI = gobjCYRITO.TorteTecInsertEntity("EmployeeBFNI", robjEmployeeBFNI)

                ' Advances the recordset; without it the While loop would never reach EOF.
                rstrEmployeeBFNI.MoveNext()
            End While
        End If

        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

PROC_EXIT:
        Exit Function

PROC_ERR:

        Dim objErr As ErrObject
        objErr = Err

        If UCase(objErr.Source) = "GALNETEC" Then
            objErr.Source = mstr_MODULE_NAME & ".CreateEmployeeBFNI"
        End If

        Err.Raise(objErr.Number, objErr.Source, objErr.Description)

        objErr = Nothing

        GoTo PROC_EXIT

    End Function

    ''' <summary>
    ''' Builds the BFNI recordset for one employee from the stored query text, adds the where
    ''' clauses and puts the GROUP BY back after them; the recordset is returned ByRef and the
    ''' function returns the select's result.
    ''' </summary>
    Private Function BuildrstEmployeeBFNI(ByRef rrstEmployeeBFNI As ADODB.Recordset, ByVal vlngPKEmployee As Integer) As Boolean

        Dim strSQL As String = ""
        Dim strWhere As String = ""
        Dim strFrom As String = ""
        Dim strGroup As String = ""
        Dim strSubWhere As String = ""
        Dim sblnSuccess As Boolean

        On Error GoTo PROC_ERR

        BuildrstEmployeeBFNI = False

        ' The employee key reaches the SQL only through the global gObjReportValues.EmployeeId,
        ' set here before GetSQL and BuildWhereSQL run; vlngPKEmployee itself is not put into the
        ' SQL text.
        gObjReportValues.EmployeeId = vlngPKEmployee
        strSQL = modMain.GetSQL("qryExportEmployeeBFNICSV", mcnnTorteTec, qgProcedureTypeEnum.qgProcedureTypeStoredProcedure)

        ''Get records depending on category selected display in report parameters
        modSQL.BuildWhereSQL(strSubWhere, "01", strSQL)

        'add where subclause of clauses into main where clause
        modSQL.BuildWhereSQL(strSubWhere, "41", strSQL)

        ' Both BuildWhereSQL calls above add to strSubWhere with the section codes given. The
        ' GROUP BY clause is then cut out into strGroup and appended after the where text, because
        ' WHERE must come before GROUP BY, giving base SQL, then strSubWhere, then strGroup.
        Call modSQL.RemoveSQLClause(strGroup, strSQL, "GROUP BY")

        strSQL = strSQL & strSubWhere & strGroup

        rrstEmployeeBFNI = New ADODB.Recordset
        ' Read-only locking is set on the recordset and also passed to the select.
        rrstEmployeeBFNI.LockType = ADODB.LockTypeEnum.adLockReadOnly

        sblnSuccess = gobjCYRITO.TorteTecSelectRecordset(strSQL, rrstEmployeeBFNI, ADODB.LockTypeEnum.adLockReadOnly)

        BuildrstEmployeeBFNI = sblnSuccess

PROC_EXIT:
        Exit Function

PROC_ERR:

        Dim objError As ErrObject
        objError = Err

        If UCase(objError.Source) = "GALNETEC" Then
            objError.Source = mstr_MODULE_NAME & ".BuildrstEmployeeBFNI"
        End If

        'display the error message
        objError.Raise(objError.Number, objError.Source, objError.Description)
        objError = Nothing

        GoTo PROC_EXIT

    End Function

    ''' <summary>
    ''' Same as BuildrstEmployeeBFNI but for the BF query and without GROUP BY handling: the where
    ''' text is simply appended to the end of the SQL.
    ''' </summary>
    Private Function BuildrstEmployeeBF(ByRef rrstEmployeeBF As ADODB.Recordset, ByVal vlngPKEmployee As Integer) As Boolean

        Dim strSQL As String = ""
        Dim strWhere As String = ""

        Dim sblnSuccess As Boolean

        On Error GoTo PROC_ERR

        BuildrstEmployeeBF = False

        gObjReportValues.EmployeeId = vlngPKEmployee
        strSQL = modMain.GetSQL("qryExportEmployeeBFCSV", mcnnTorteTec, qgProcedureTypeEnum.qgProcedureTypeStoredProcedure)

        'Get records depending on category selected display in report parameters
        'add where subclause of employee hours type dropdown into main where clause

        modSQL.BuildWhereSQL(strWhere, "01", strSQL)

        'add where subclause of clauses into main where clause
        modSQL.BuildWhereSQL(strWhere, "41", strSQL)

        strSQL = strSQL & strWhere

        rrstEmployeeBF = New ADODB.Recordset
        rrstEmployeeBF.LockType = ADODB.LockTypeEnum.adLockReadOnly

        sblnSuccess = gobjCYRITO.TorteTecSelectRecordset(strSQL, rrstEmployeeBF, ADODB.LockTypeEnum.adLockReadOnly)

        BuildrstEmployeeBF = sblnSuccess

PROC_EXIT:
        Exit Function

PROC_ERR:

        Dim objError As ErrObject
        objError = Err

        If UCase(objError.Source) = "GALNETEC" Then
            objError.Source = mstr_MODULE_NAME & ".BuildrstEmployeeBF"
        End If

        'display the error message
        objError.Raise(objError.Number, objError.Source, objError.Description)
        objError = Nothing

        GoTo PROC_EXIT

    End Function


    Public Function InsertEmployeePayFreqCurr(ByVal vlngFKEmployee As Integer, ByVal vlngFKLUPayFrequency As Integer) As Boolean

        '****************************************************************
        'Description: Inserts current pay frequency record
        ' 
        'Called by: frmEmployee.sstabGeneral_Click
        '
        'Calls: gobjCYRITO.TorteTecInsertEntity
        '
        '****************************************************************

        Dim typEmployeePayFrequencyCurr As New CYRITO.clsEmployeePayFrequencyCurr
        Dim cobjErrors As CYRITO.clsQTACErrors

        On Error GoTo PROC_ERR

        With typEmployeePayFrequencyCurr
            .FKEmployee = vlngFKEmployee
            .FKLUPayFrequency = vlngFKLUPayFrequency
        End With

        ' Returns the insert's result directly.
        InsertEmployeePayFreqCurr = gobjCYRITO.TorteTecInsertEntity("EmployeePayFrequencyCurr", typEmployeePayFrequencyCurr)

PROC_EXIT:
        typEmployeePayFrequencyCurr = Nothing
        cobjErrors = Nothing
        Exit Function

PROC_ERR:

        Dim objError As ErrObject

        objError = Err

        If UCase(objError.Source) = "GALNETEC" Then
            objError.Source = mstr_MODULE_NAME & ".InsertEmployeePayFreqCurr"
        End If

        'display the error message
        objError.Raise(objError.Number, objError.Source, objError.Description)

        objError = Nothing

        GoTo PROC_EXIT

    End Function


    ''' <summary>
    ''' Copies a company and its configuration into a new company. Returns True only when the
    ''' transaction commits and every AdditionDeduction copy afterwards succeeds. The
    ''' AdditionDeduction rows, and any blank GL code made for them, are inserted after the commit
    ''' and outside the transaction, so a failure there is not rolled back even though the function
    ''' returns False. rlngPKCompany is only read.
    ''' </summary>
    Public Function DuplicateCompany(ByRef rlngPKCompany As Integer) As Boolean

        Dim strMessage As String = ""
        Dim strCompanyName As String

        Dim blnSuccess As Boolean
        Dim rrstAddDeds As CYRITO.clsAdditionDeductions
        Dim rrstBankAccount As CYRITO.clsBankAccounts
        Dim rrstCompany As CYRITO.clsCompanys
        Dim typCompany As New CYRITO.clsCompany
        Dim rrstCompanyExtension As CYRITO.clsCompanyExtensions
        Dim rrstCompanyLink As CYRITO.clsCompanyLink
        Dim rrstCompanyStandardGL As CYRITO.clsCompanyStandardGLs
        Dim rrstStandardGeneralLedger As CYRITO.clsCompanyStandardGL
        Dim rrstCompanyMonths As CYRITO.clsCompanyMonths
        Dim rrstCompanyWeeks As CYRITO.clsCompanyWeeks
        Dim rrstCompanyTwoWeeks As CYRITO.clsCompanyTwoWeeks
        Dim rrstCompanyFourWeeks As CYRITO.clsCompanyFourWeeks

        Dim rrstContact As CYRITO.clsContacts
        Dim rrstDepartment As CYRITO.clsDepartments
        Dim rrstDivision As CYRITO.clsDivisions
        Dim rrstGeneralLedger As CYRITO.clsGeneralLedgers, rrstGLReturn As CYRITO.clsGeneralLedgers
        Dim rcolLUGenericDedns As Collection
        Dim rcolReturnKeys As Collection
        Dim rrstLocation As CYRITO.clsLocations
        Dim rrstPensionFund As CYRITO.clsPensionFunds
        Dim rrstStandardPayrollGroup As IXVENOR.Datasets.Standard.dstAEGroup.tblAEGroupRow
        Dim rrstStandardPaymentSource As IXVENOR.Datasets.Standard.dstPaymentSource.tblPaymentSourceRow
        Dim vstrPayrollGroupRecord As IXVENOR.Datasets.Standard.dstPayrollGroup.tblPayrollGroupRow
        Dim vstrStandardPayrollGroup As IXVENOR.Datasets.Standard.dstAEGroup.tblAEGroupDataTable
        Dim vstrStandardPaymentSource As IXVENOR.Datasets.Standard.dstPaymentSource.tblPaymentSourceDataTable
        Dim vstrPayrollGroup As IXVENOR.Datasets.Standard.dstPayrollGroup.tblPayrollGroupDataTable
        Dim lngOriginalPKGLCode As Integer
        Dim lngInsertedPKDupCompany As Integer
        Dim lngInsertedPKDupContact As Integer
        Dim lngInsertedPKDupBankAccount As Long
        Dim lngNewlyInsertedPKGLCode As Integer
        Dim lngNewlyInsertedPKDupGeneralLedgerCode As Integer
        Dim lngNewAEGroupPK As Integer
        Dim blnCommit As Boolean
        Dim blnBlankGLCode As Boolean
        Dim blnCopySuccess As Boolean
        Dim blnInTransaction As Boolean

        ' Filled in step by the GL loop: both collections use the same running number as key,
        ' rcolReturnKeys holding the source GL key and rcolLUGenericDedns the new GL key.
        rcolReturnKeys = New Collection
        rcolLUGenericDedns = New Collection
        Dim objAEGroup As New VALRAVAN.clsAEGroup
        Dim objPaymentSource As New VALRAVAN.clsPaymentSource
        Dim objPayrollGroup As New VALRAVAN.clsPayrollGroup
        Dim lstobjBllMessage As New List(Of VALRAVAN.clsBLLMessage)
        vstrStandardPaymentSource = New IXVENOR.Datasets.Standard.dstPaymentSource.tblPaymentSourceDataTable
        vstrStandardPayrollGroup = New IXVENOR.Datasets.Standard.dstAEGroup.tblAEGroupDataTable
        vstrPayrollGroup = New IXVENOR.Datasets.Standard.dstPayrollGroup.tblPayrollGroupDataTable
        ' This frmCompany instance is used only for its InsertUserCompany and InsertEOYTotals
        ' methods.
        Dim objDuplicate As New frmCompany
        Dim objMdi As frmMDI

        On Error GoTo PROC_ERR

        rrstCompany = New CYRITO.clsCompanys

        blnSuccess = gobjCYRITO.TorteTecSelectEntity("Company", rlngPKCompany, rrstCompany)

        objMdi = System.Windows.Forms.Application.OpenForms("frmMDI")

        If blnSuccess = True Then

            'Only one record should be returned
            Select Case rrstCompany.Count
                ' With no row the function exits at once, before any transaction, and returns
                ' False because the function value has not been assigned yet.
                Case 0
                    DisplayInformationMessage("There is no Company with this ID.")
                    blnSuccess = False
                    Exit Function
                Case 1
                    typCompany = New CYRITO.clsCompany

            End Select

            ' typCompany is filled from the source row, and all the edits below are made on
            ' typCompany rather than on rrstCompany.Item(1).
            blnSuccess = gobjCYRITO.CopyTableObjectValues("Company", rrstCompany.Item(1), typCompany)

            'insert company values from the selected company
            With typCompany

                .PKCompany = -1

                'Added limiter for 3 digit codes have LA prefix - these seem to max out at 38 characters
                If .CompanyName.Length > 38 Then
                    ' Names longer than 38 characters are cut to 38 before the 12-character "
                    ' (Duplicate)" suffix, so a 45-character name becomes 50 characters and a
                    ' 20-character name becomes 32.
                    strCompanyName = .CompanyName.Substring(0, 38) & " (Duplicate)"
                Else
                    strCompanyName = .CompanyName & " (Duplicate)"
                End If

                RemoveIllegalFileNameCharacters(strCompanyName)

                .CompanyName = strCompanyName
                .BacsReportIncOpenedEmp = False
                .Closed = False
                'default client number to same as company name
                If gobjGlobalData.CompanyClientCode = True Then
                    ' Sets the fixed text "_Duplicate" as the client number when client codes are
                    ' on; otherwise the source's client number stays.
                    .ClientNumber = "_Duplicate"
                End If
                ' The copy goes live on the creation date carried over from the source, and its
                ' EOY, RTI onboarding, RTI log, allowance and portal fields are reset.
                .GoLiveDate = .CreationDate
                .EOYAccepted = False
                .RTIOnboarded = False
                .FKRTILog = 0
                .EmploymentAllowance = 0
                .WPKCompany = 0
                .enmPortalRowStatus = 0
                .ID = System.Guid.NewGuid.ToString()

            End With

            'select the bank account for the original company
            rrstBankAccount = New CYRITO.clsBankAccounts
            ' The bank account and contact are read and copied before the transaction starts; only
            ' their copies are inserted inside it.
            blnSuccess = gobjCYRITO.TorteTecSelectEntity("BankAccount", rrstCompany.Item(1).FKBankAccount, rrstBankAccount)

            Dim rrstBank As New CYRITO.clsBankAccount
            blnSuccess = gobjCYRITO.CopyTableObjectValues("BankAccount", rrstBankAccount.Item(1), rrstBank)

            'select contact for original company
            rrstContact = New CYRITO.clsContacts
            blnSuccess = gobjCYRITO.TorteTecSelectEntity("Contact", rrstCompany.Item(1).FKContact, rrstContact)

            Dim rrstContact1 As New CYRITO.clsContact
            blnSuccess = gobjCYRITO.CopyTableObjectValues("Contact", rrstContact.Item(1), rrstContact1)

            blnSuccess = gobjCYRITO.TorteTecBeginTransaction
            ' From here a raised error is rolled back by the handler, because blnInTransaction
            ' mirrors whether the transaction began.
            blnInTransaction = blnSuccess
            'insert bank account
            blnSuccess = blnSuccess AndAlso gobjCYRITO.TorteTecInsertEntity("BankAccount", rrstBank, lngInsertedPKDupBankAccount)
            'insert contact
            blnSuccess = blnSuccess AndAlso gobjCYRITO.TorteTecInsertEntity("Contact", rrstContact1, lngInsertedPKDupContact)

            ' The company row takes the two keys just returned by the bank account and contact
            ' inserts, which is why those go in first; the AndAlso chain stops at the first failed
            ' insert.
            typCompany.FKBankAccount = lngInsertedPKDupBankAccount
            typCompany.FKContact = lngInsertedPKDupContact
            ' The audit row is written before the company insert, while typCompany.PKCompany is
            ' still -1.
            WriteAuditCompany(typCompany, "INSERT")
            'insert company details 
            blnSuccess = blnSuccess AndAlso gobjCYRITO.TorteTecInsertEntity("Company", typCompany, lngInsertedPKDupCompany)
            ' Keeps the result of the three inserts, because blnSuccess is reassigned by each read
            ' below.
            blnCopySuccess = blnSuccess

            '******* Get company extension for original company
            rrstCompanyExtension = New CYRITO.clsCompanyExtensions
            blnSuccess = gobjCYRITO.TorteTecSelectEntity("CompanyExtension", rlngPKCompany, rrstCompanyExtension)

            'Get company additions
            rrstAddDeds = New CYRITO.clsAdditionDeductions
            blnSuccess = gobjCYRITO.TorteTecSelectAddDedsForCompany(rlngPKCompany, rrstAddDeds)

            'Get company pension funds
            rrstPensionFund = New CYRITO.clsPensionFunds
            blnSuccess = gobjCYRITO.TorteTecSelectCompanyPensionFunds(rlngPKCompany, rrstPensionFund)

            'Get company departments
            rrstDepartment = New CYRITO.clsDepartments
            blnSuccess = gobjCYRITO.TorteTecSelectDepartmentsForCompany(rlngPKCompany, rrstDepartment)

            'Get company divisions
            rrstDivision = New CYRITO.clsDivisions
            blnSuccess = gobjCYRITO.TorteTecSelectDivisionsForCompany(rlngPKCompany, rrstDivision)

            'Get company locations
            rrstLocation = New CYRITO.clsLocations
            blnSuccess = gobjCYRITO.TorteTecSelectLocationsForCompany(rlngPKCompany, rrstLocation)

            'Get company general ledger codes
            rrstGeneralLedger = New CYRITO.clsGeneralLedgers
            blnSuccess = gobjCYRITO.TorteTecSelectGLCodesForCompany(rlngPKCompany, rrstGeneralLedger)

            rrstCompanyStandardGL = New CYRITO.clsCompanyStandardGLs
            ' blnCommit holds only whether the standard GL read succeeded and later decides
            ' whether a CompanyStandardGL copy is inserted. The three reads that follow use
            ' gobjGlobalData.CurrentCompany.PKCompany, not rlngPKCompany, so the groups and
            ' payment sources copied come from the company currently open.
            blnCommit = gobjCYRITO.TorteTecSelectCompanyStandardGLCodes(rlngPKCompany, rrstCompanyStandardGL)

            'Pension Payment Source
            objPaymentSource.GetRowsByFKCompany(gobjGlobalData.CurrentCompany.PKCompany, vstrStandardPaymentSource)

            'AE group 
            objAEGroup.GetRowsByFKCompany(gobjGlobalData.CurrentCompany.PKCompany, vstrStandardPayrollGroup)

            'Standard payroll group 
            objPayrollGroup.GetRowsByFKCompany(gobjGlobalData.CurrentCompany.PKCompany, vstrPayrollGroup)

            'Check transactions below are successful
            If blnSuccess = True AndAlso blnCopySuccess Then
                ' blnSuccess at the enclosing check holds the GL code read's result; if it or the
                ' main inserts failed, none of the child copies in this block are made. The new
                ' company is linked to itself here.
                rrstCompanyLink = New CYRITO.clsCompanyLink
                With rrstCompanyLink
                    .FKCompany = lngInsertedPKDupCompany
                    .FKCompanyLinkedTo = lngInsertedPKDupCompany

                End With
                blnSuccess = gobjCYRITO.TorteTecInsertEntity("CompanyLink", rrstCompanyLink)


                'Create company's links between general ledger codes and other tables
                'Populate collection with GL codes for the new company
                If blnSuccess Then
                    ' For the n-th GL code, n is the key in both collections: if the third code
                    ' had key 57 and its copy is read back as 912, "3" maps to 57 in
                    ' rcolReturnKeys and to 912 in rcolLUGenericDedns, which lets ReturnKeys turn
                    ' 57 into 912.
                    For Each objGLCode As CYRITO.clsGeneralLedger In rrstGeneralLedger.CollectionObj

                        'Add Original GL codes to collection
                        lngNewlyInsertedPKDupGeneralLedgerCode = lngNewlyInsertedPKDupGeneralLedgerCode + 1
                        rcolReturnKeys.Add(objGLCode.PKGeneralLedger, CStr(lngNewlyInsertedPKDupGeneralLedgerCode))

                        'Insert duplicate record
                        With objGLCode
                            .FKCompany = lngInsertedPKDupCompany
                            .PKGeneralLedger = -1
                        End With
                        ' Marks that the source has a GL code with an empty GLCode; that code's
                        ' copy is then used for pension funds and additions and deductions instead
                        ' of inserting a new blank one.
                        If objGLCode.GLCode = "" Then
                            blnBlankGLCode = True
                        End If
                        ' And keeps any earlier failure while the remaining codes are still
                        ' inserted.
                        blnSuccess = gobjCYRITO.TorteTecInsertEntity("GeneralLedger", objGLCode) And blnSuccess

                        'select the latest gl code
                        rrstGLReturn = New CYRITO.clsGeneralLedgers
                        ' The copy's key is not taken from the insert; it is read back as the
                        ' latest GeneralLedger row.
                        If gobjCYRITO.TorteTecSelectEntityLatest("GeneralLedger", 0, rrstGLReturn) Then
                            rcolLUGenericDedns.Add(rrstGLReturn.Item(1).PKGeneralLedger, CStr(lngNewlyInsertedPKDupGeneralLedgerCode))
                            rrstGLReturn.Clear()
                        End If

                        If objGLCode.GLCode = "" Then
                            ' The collection is indexed by position here; position n matches key
                            ' "n" as long as every read-back above added its entry.
                            lngNewlyInsertedPKGLCode = rcolLUGenericDedns(lngNewlyInsertedPKDupGeneralLedgerCode)
                        End If

                    Next
                End If

                'Create company's standard general ledger codes for the new company
                'Insert duplicate record
                If blnCommit Then
                    ' Only the first standard GL row is copied; each FK on it is translated from a
                    ' source GL key to the matching new GL key through ReturnKeys, and a key with
                    ' no match becomes 0.
                    rrstStandardGeneralLedger = rrstCompanyStandardGL.Item(1)
                    With rrstStandardGeneralLedger
                        rrstStandardGeneralLedger.PKCompanyStandardGL = -1
                        rrstStandardGeneralLedger.FKCompany = lngInsertedPKDupCompany
                        rrstStandardGeneralLedger.FKBS_TaxPaid = ReturnKeys(rrstStandardGeneralLedger.FKBS_TaxPaid, rcolReturnKeys, rcolLUGenericDedns)
                        rrstStandardGeneralLedger.FKBS_NetEmployeeNI = ReturnKeys(rrstStandardGeneralLedger.FKBS_NetEmployeeNI, rcolReturnKeys, rcolLUGenericDedns)
                        rrstStandardGeneralLedger.FKBS_NetEmployerNI = ReturnKeys(rrstStandardGeneralLedger.FKBS_NetEmployerNI, rcolReturnKeys, rcolLUGenericDedns)
                        rrstStandardGeneralLedger.FKBS_EmployeePension = ReturnKeys(rrstStandardGeneralLedger.FKBS_EmployeePension, rcolReturnKeys, rcolLUGenericDedns)
                        rrstStandardGeneralLedger.FKBS_EmployerPension = ReturnKeys(rrstStandardGeneralLedger.FKBS_EmployerPension, rcolReturnKeys, rcolLUGenericDedns)
                        rrstStandardGeneralLedger.FKBS_StudentLoan = ReturnKeys(rrstStandardGeneralLedger.FKBS_StudentLoan, rcolReturnKeys, rcolLUGenericDedns)
                        rrstStandardGeneralLedger.FKBS_NetPay = ReturnKeys(rrstStandardGeneralLedger.FKBS_NetPay, rcolReturnKeys, rcolLUGenericDedns)
                        rrstStandardGeneralLedger.FKBS_SSPRecovery = ReturnKeys(rrstStandardGeneralLedger.FKBS_SSPRecovery, rcolReturnKeys, rcolLUGenericDedns)
                        rrstStandardGeneralLedger.FKBS_SMPRecovery = ReturnKeys(rrstStandardGeneralLedger.FKBS_SMPRecovery, rcolReturnKeys, rcolLUGenericDedns)
                        rrstStandardGeneralLedger.FKBS_SMPCompensation = ReturnKeys(rrstStandardGeneralLedger.FKBS_SMPCompensation, rcolReturnKeys, rcolLUGenericDedns)

                        rrstStandardGeneralLedger.FKBS_SAPRecovery = ReturnKeys(rrstStandardGeneralLedger.FKBS_SAPRecovery, rcolReturnKeys, rcolLUGenericDedns)
                        rrstStandardGeneralLedger.FKBS_SAPCompensation = ReturnKeys(rrstStandardGeneralLedger.FKBS_SAPCompensation, rcolReturnKeys, rcolLUGenericDedns)
                        rrstStandardGeneralLedger.FKBS_SPPRecovery = ReturnKeys(rrstStandardGeneralLedger.FKBS_SPPRecovery, rcolReturnKeys, rcolLUGenericDedns)
                        rrstStandardGeneralLedger.FKBS_SPPCompensation = ReturnKeys(rrstStandardGeneralLedger.FKBS_SPPCompensation, rcolReturnKeys, rcolLUGenericDedns)
                        rrstStandardGeneralLedger.FKBS_ASPRecovery = ReturnKeys(rrstStandardGeneralLedger.FKBS_ASPRecovery, rcolReturnKeys, rcolLUGenericDedns)
                        rrstStandardGeneralLedger.FKBS_ASPCompensation = ReturnKeys(rrstStandardGeneralLedger.FKBS_ASPCompensation, rcolReturnKeys, rcolLUGenericDedns)
                        rrstStandardGeneralLedger.FKBS_AEODeductions = ReturnKeys(rrstStandardGeneralLedger.FKBS_AEODeductions, rcolReturnKeys, rcolLUGenericDedns)

                        rrstStandardGeneralLedger.FKBS_LoanDeductions = ReturnKeys(rrstStandardGeneralLedger.FKBS_LoanDeductions, rcolReturnKeys, rcolLUGenericDedns)

                        rrstStandardGeneralLedger.FKPL_BasicPay = ReturnKeys(rrstStandardGeneralLedger.FKPL_BasicPay, rcolReturnKeys, rcolLUGenericDedns)
                        rrstStandardGeneralLedger.FKPL_TotalGrossPay = ReturnKeys(rrstStandardGeneralLedger.FKPL_TotalGrossPay, rcolReturnKeys, rcolLUGenericDedns)
                        rrstStandardGeneralLedger.FKPL_EmployerPension = ReturnKeys(rrstStandardGeneralLedger.FKPL_EmployerPension, rcolReturnKeys, rcolLUGenericDedns)
                        rrstStandardGeneralLedger.FKPL_NetEmployerNI = ReturnKeys(rrstStandardGeneralLedger.FKPL_NetEmployerNI, rcolReturnKeys, rcolLUGenericDedns)
                        rrstStandardGeneralLedger.FKPL_AEOAdminCharges = ReturnKeys(rrstStandardGeneralLedger.FKPL_AEOAdminCharges, rcolReturnKeys, rcolLUGenericDedns)

                        rrstStandardGeneralLedger.FKPL_SSPPaid = ReturnKeys(rrstStandardGeneralLedger.FKPL_SSPPaid, rcolReturnKeys, rcolLUGenericDedns)
                        rrstStandardGeneralLedger.FKPL_SMPPaid = ReturnKeys(rrstStandardGeneralLedger.FKPL_SMPPaid, rcolReturnKeys, rcolLUGenericDedns)
                        rrstStandardGeneralLedger.FKPL_SAPPaid = ReturnKeys(rrstStandardGeneralLedger.FKPL_SAPPaid, rcolReturnKeys, rcolLUGenericDedns)
                        rrstStandardGeneralLedger.FKPL_SPPPaid = ReturnKeys(rrstStandardGeneralLedger.FKPL_SPPPaid, rcolReturnKeys, rcolLUGenericDedns)
                        rrstStandardGeneralLedger.FKPL_ASPPaid = ReturnKeys(rrstStandardGeneralLedger.FKPL_ASPPaid, rcolReturnKeys, rcolLUGenericDedns)
                        rrstStandardGeneralLedger.FKPL_SSPRecovery = ReturnKeys(rrstStandardGeneralLedger.FKPL_SSPRecovery, rcolReturnKeys, rcolLUGenericDedns)

                        rrstStandardGeneralLedger.FKPL_SMPRecovery = ReturnKeys(rrstStandardGeneralLedger.FKPL_SMPRecovery, rcolReturnKeys, rcolLUGenericDedns)
                        rrstStandardGeneralLedger.FKPL_SMPCompensation = ReturnKeys(rrstStandardGeneralLedger.FKPL_SMPCompensation, rcolReturnKeys, rcolLUGenericDedns)
                        rrstStandardGeneralLedger.FKPL_SAPRecovery = ReturnKeys(rrstStandardGeneralLedger.FKPL_SAPRecovery, rcolReturnKeys, rcolLUGenericDedns)
                        rrstStandardGeneralLedger.FKPL_SAPCompensation = ReturnKeys(rrstStandardGeneralLedger.FKPL_SAPCompensation, rcolReturnKeys, rcolLUGenericDedns)
                        rrstStandardGeneralLedger.FKPL_SPPRecovery = ReturnKeys(rrstStandardGeneralLedger.FKPL_SPPRecovery, rcolReturnKeys, rcolLUGenericDedns)
                        rrstStandardGeneralLedger.FKPL_SPPCompensation = ReturnKeys(rrstStandardGeneralLedger.FKPL_SPPCompensation, rcolReturnKeys, rcolLUGenericDedns)
                        rrstStandardGeneralLedger.FKPL_ASPRecovery = ReturnKeys(rrstStandardGeneralLedger.FKPL_ASPRecovery, rcolReturnKeys, rcolLUGenericDedns)
                        rrstStandardGeneralLedger.FKPL_ASPCompensation = ReturnKeys(rrstStandardGeneralLedger.FKPL_ASPCompensation, rcolReturnKeys, rcolLUGenericDedns)
                    End With
                    blnSuccess = gobjCYRITO.TorteTecInsertEntity("CompanyStandardGL", rrstStandardGeneralLedger) And blnSuccess
                End If


                'Insert duplicate company extensions
                If blnSuccess = True And rrstCompanyExtension.Count > 0 Then
                    ' Only the first extension row is copied, re-pointed at the new company.
                    With rrstCompanyExtension.Item(1)
                        .FKCompany = lngInsertedPKDupCompany
                    End With
                    blnSuccess = gobjCYRITO.TorteTecInsertEntity("CompanyExtension", rrstCompanyExtension.Item(1))
                End If

                'AEG group and Pension Payment Source
                If blnSuccess Then
                    ' Each AE group and payment source read for the current company is copied to
                    ' the new company; every call passes lngNewAEGroupPK to receive the inserted
                    ' key, and the calls' return values are not checked.
                    For Each vstrAEGGrouprecord As IXVENOR.Datasets.Standard.dstAEGroup.tblAEGroupRow In vstrStandardPayrollGroup.Rows
                        CreateAEGroup(vstrStandardPayrollGroup, vstrAEGGrouprecord, lngNewAEGroupPK, lngInsertedPKDupCompany, lstobjBllMessage)
                    Next

                    For Each vstrRecord As IXVENOR.Datasets.Standard.dstPaymentSource.tblPaymentSourceRow In vstrStandardPaymentSource.Rows
                        CreatePaymentSource(vstrStandardPaymentSource, vstrRecord, lngNewAEGroupPK, lngInsertedPKDupCompany, lstobjBllMessage)
                    Next
                End If

                If blnSuccess Then
                    'Insert duplicate pension funds
                    For Each objPensionFund As CYRITO.clsPensionFund In rrstPensionFund.CollectionObj

                        With objPensionFund

                            .FKCompany = lngInsertedPKDupCompany
                            .PKPensionFund = -1
                            ' When the source has no blank GL code, one blank GL code is inserted
                            ' for the new company the first time it is needed, and every pension
                            ' fund then points at it through lngNewlyInsertedPKGLCode; the funds'
                            ' own GL keys are not translated through ReturnKeys.
                            If blnBlankGLCode = False Then
                                blnSuccess = InsertBlankGeneralLedger(lngNewlyInsertedPKGLCode, lngInsertedPKDupCompany) And blnSuccess
                                If blnSuccess Then
                                    blnBlankGLCode = True
                                End If
                            End If
                            .FKGeneralLedger = lngNewlyInsertedPKGLCode
                            .WPKPensionFund = -1
                            .enmPortalRowStatus = 0
                            .ID = System.Guid.NewGuid.ToString()

                            ' The fund's AE group is matched by name: the source group is fetched
                            ' by FKAEGroup, then groups with that name are looked up in the new
                            ' company. A result count of one creates a further group from the
                            ' source row and uses its new key; any other count takes the key from
                            ' Rows(1) of the result. When either lookup returns False, FKAEGroup
                            ' keeps the source's key.
                            vstrStandardPayrollGroup = New IXVENOR.Datasets.Standard.dstAEGroup.tblAEGroupDataTable
                            'AE Group 
                            If objAEGroup.GetAEGroupRow(.FKAEGroup, vstrStandardPayrollGroup) Then
                                rrstStandardPayrollGroup = vstrStandardPayrollGroup.Rows(0)
                                If objAEGroup.GetAEGroupByNameForCompany(lngInsertedPKDupCompany, rrstStandardPayrollGroup.strAEGroup, vstrStandardPayrollGroup) Then
                                    If vstrStandardPayrollGroup.Count = 1 Then
                                        CreateAEGroup(vstrStandardPayrollGroup, rrstStandardPayrollGroup, lngNewAEGroupPK, lngInsertedPKDupCompany, lstobjBllMessage)
                                        .FKAEGroup = lngNewAEGroupPK
                                    Else
                                        rrstStandardPayrollGroup = vstrStandardPayrollGroup.Rows(1)
                                        .FKAEGroup = rrstStandardPayrollGroup.lngPKAEGroup
                                    End If
                                End If
                            End If


                            ' Payment sources follow the same rule, matched by description; a
                            ' newly created payment source's key comes back through
                            ' lngNewAEGroupPK, which is why FKPaymentSource is set from it.
                            vstrStandardPaymentSource = New IXVENOR.Datasets.Standard.dstPaymentSource.tblPaymentSourceDataTable
                            'Payment source
                            'Return company payment source
                            If objPaymentSource.GetPaymentSourceRow(.FKPaymentSource, vstrStandardPaymentSource) Then
                                rrstStandardPaymentSource = vstrStandardPaymentSource.Rows(0)
                                If objPaymentSource.PaymentSourceByDescriptionAndCompany(rrstStandardPaymentSource.strPaymentSource, lngInsertedPKDupCompany, vstrStandardPaymentSource) Then
                                    'create Pension Payment Source
                                    If vstrStandardPaymentSource.Count = 1 Then
                                        'Dup the Duplicated Companies Pension record
                                        CreatePaymentSource(vstrStandardPaymentSource, rrstStandardPaymentSource, lngNewAEGroupPK, lngInsertedPKDupCompany, lstobjBllMessage)
                                        'update FKPaymentSource to equal PK of new payment source
                                        .FKPaymentSource = lngNewAEGroupPK
                                    Else
                                        'Update FKPaymentSource to equal PK of standard payment source
                                        rrstStandardPaymentSource = vstrStandardPaymentSource.Rows(1)
                                        .FKPaymentSource = rrstStandardPaymentSource.lngPKPaymentSource


                                    End If
                                End If
                            End If

                        End With
                        ' And keeps any earlier failure while later funds are still inserted.
                        blnSuccess = gobjCYRITO.TorteTecInsertEntity("PensionFund", objPensionFund) And blnSuccess
                    Next

                End If

                'insert duplicate departments
                If blnSuccess Then
                    ' Departments, and below them divisions and locations, are copied the same
                    ' way: new company key, own and portal keys -1, portal statuses 0 and a fresh
                    ' GUID.
                    For Each objDepartment As CYRITO.clsDepartment In rrstDepartment.CollectionObj
                        'insert duplicate records
                        With objDepartment
                            .FKCompany = lngInsertedPKDupCompany
                            .PKDepartment = -1
                            .WPKDepartment = -1
                            .enmPortalRowStatus = 0
                            .enmPortalStatus = 0
                            .ID = System.Guid.NewGuid.ToString()
                        End With
                        blnSuccess = gobjCYRITO.TorteTecInsertEntity("Department", objDepartment)
                    Next
                End If

                'Insert duplicate divisions
                If blnSuccess Then
                    For Each objDivision As CYRITO.clsDivision In rrstDivision.CollectionObj
                        'insert duplicate records
                        With objDivision
                            .FKCompany = lngInsertedPKDupCompany
                            .PKDivision = -1
                            .WPKDivision = -1
                            .enmPortalRowStatus = 0
                            .enmPortalStatus = 0
                            .ID = System.Guid.NewGuid.ToString()
                        End With
                        blnSuccess = gobjCYRITO.TorteTecInsertEntity("Division", objDivision)
                    Next
                End If

                'Insert duplicate locations
                If blnSuccess Then
                    For Each objLocation As CYRITO.clsLocation In rrstLocation.CollectionObj
                        'insert duplicate records
                        With objLocation
                            .FKCompany = lngInsertedPKDupCompany
                            .PKLocation = -1
                            .WPKLocation = -1
                            .enmPortalRowStatus = 0
                            .enmPortalStatus = 0
                            .ID = System.Guid.NewGuid.ToString()
                        End With
                        blnSuccess = gobjCYRITO.TorteTecInsertEntity("Location", objLocation)
                    Next
                End If

                'PayRoll Group
                If blnSuccess Then
                    ' Payroll groups read for the current company are copied by name only; the
                    ' results are not checked.
                    For Each vstrPayrollGroupRecord In vstrPayrollGroup.Rows()
                        CreatePayrollGroup(vstrPayrollGroup, vstrPayrollGroupRecord, lngNewAEGroupPK, lngInsertedPKDupCompany, lstobjBllMessage)

                    Next
                End If

                ' Folds the child copies into blnCopySuccess so the period and user-company steps
                ' below can reuse blnSuccess.
                blnCopySuccess = blnSuccess AndAlso blnCopySuccess
            End If
            ' These reads take the period calendars from gobjGlobalData.CurrentCompany, not from
            ' rlngPKCompany. Each read reassigns blnSuccess, and the insert chain below sets it
            ' again. The result of the steps above is kept in blnCopySuccess, so the transaction
            ' commits only when those steps and the period, user company and EOY inserts succeed.
            rrstCompanyMonths = New CYRITO.clsCompanyMonths
            blnSuccess = gobjCYRITO.TorteTecSelectCompanyMonthsForCompany(gobjGlobalData.CurrentCompany.PKCompany, rrstCompanyMonths)

            rrstCompanyWeeks = New CYRITO.clsCompanyWeeks
            blnSuccess = gobjCYRITO.TorteTecSelectCompanyWeeksForCompany(gobjGlobalData.CurrentCompany.PKCompany, rrstCompanyWeeks)

            rrstCompanyTwoWeeks = New CYRITO.clsCompanyTwoWeeks
            blnSuccess = gobjCYRITO.TorteTecSelectCompanyTwoWeeksForCompany(gobjGlobalData.CurrentCompany.PKCompany, rrstCompanyTwoWeeks)

            rrstCompanyFourWeeks = New CYRITO.clsCompanyFourWeeks
            blnSuccess = gobjCYRITO.TorteTecSelectCompanyFourWeeksForCompany(gobjGlobalData.CurrentCompany.PKCompany, rrstCompanyFourWeeks)

            ' Each step runs only if the previous one succeeded; the first failure sets blnSuccess
            ' False and a message naming that step, and on full success blnSuccess takes the saved
            ' blnCopySuccess.
            If InsertCompanyMonths(lngInsertedPKDupCompany, rrstCompanyMonths) Then
                If InsertCompanyWeeks(lngInsertedPKDupCompany, rrstCompanyWeeks) Then
                    If InsertCompanyTwoWeeks(lngInsertedPKDupCompany, rrstCompanyTwoWeeks) Then
                        If InsertCompanyFourWeeks(lngInsertedPKDupCompany, rrstCompanyFourWeeks) Then
                            ' InsertUserCompany and InsertEOYTotals run on the frmCompany instance
                            ' while the transaction is still open.
                            If objDuplicate.InsertUserCompany(lngInsertedPKDupCompany) Then
                                If objDuplicate.InsertEOYTotals(lngInsertedPKDupCompany) = False Then
                                    strMessage = "EOY Totals could not be inserted"
                                    blnSuccess = False
                                Else
                                    blnSuccess = blnCopySuccess
                                End If
                            Else
                                strMessage = "User Companies could not be inserted"
                                blnSuccess = False
                            End If
                        Else
                            blnSuccess = False
                            strMessage = "Company Four Week details could not be inserted"
                        End If
                    Else
                        blnSuccess = False
                        strMessage = "Company Two Week details could not be inserted"
                    End If
                Else
                    blnSuccess = False
                    strMessage = "Company Week details could not be inserted"
                End If
            Else
                blnSuccess = False
                strMessage = "Company Month details could not be inserted"
            End If

            ' After a failed step and a successful rollback, strMessage still names the failed
            ' step and is shown below; a failed commit or rollback replaces it.
            If blnSuccess Then
                If gobjCYRITO.TorteTecCommitTransaction() = False Then
                    strMessage = "Failed to commit transaction"
                    blnSuccess = False
                End If
            Else
                If gobjCYRITO.TorteTecRollbackTransaction = False Then
                    strMessage = "Failed to rollback the transaction"
                    blnSuccess = False
                End If
            End If
            ' Cleared so an error during the AdditionDeduction copies below does not call a
            ' rollback after the transaction has ended.
            blnInTransaction = False

            ' AdditionDeduction rows are copied only after a successful commit. A department key
            ' is translated by department name into the new company's key, and every row's GL key
            ' is set to the blank GL code, inserting one first if none exists yet.
            If blnSuccess Then
                For Each objAdditionDeduction As CYRITO.clsAdditionDeduction In rrstAddDeds.CollectionObj
                    'insert duplicate records
                    With objAdditionDeduction
                        .FKCompany = lngInsertedPKDupCompany
                        .PKAdditionDeduction = -1
                        .WPKAdditionDeduction = -1
                        .enmPortalRowStatus = 0
                        ' Keys below 1 are left as they are.
                        If .FKDepartment >= 1 Then
                            .FKDepartment = ReturnDepartmentPKForDuplicatedCompany(.FKDepartment, lngInsertedPKDupCompany)
                        End If
                        If blnBlankGLCode = False Then
                            ' This blank GL insert happens outside the transaction.
                            blnSuccess = InsertBlankGeneralLedger(lngNewlyInsertedPKGLCode, lngInsertedPKDupCompany)
                            If blnSuccess Then
                                blnBlankGLCode = True
                            End If
                        End If
                        .FKGeneralLedger = lngNewlyInsertedPKGLCode
                        .ID = System.Guid.NewGuid.ToString()

                    End With
                    blnSuccess = gobjCYRITO.TorteTecInsertEntity("AdditionDeduction", objAdditionDeduction)
                Next

            End If
            ' Only failures that set a message are shown; a failed AdditionDeduction insert
            ' returns False without a message.
            If blnSuccess = False Then
                If strMessage <> "" Then
                    DisplayInformationMessage(strMessage)
                End If
            End If


        Else
            DisplayInformationMessage("Problem reading data.")
        End If

        objMdi = Nothing

        DuplicateCompany = blnSuccess

PROC_EXIT:
        Exit Function

PROC_ERR:

        Dim objBL As ErrObject
        objBL = Err

        If UCase(objBL.Source) = "GALNETEC" Then
            objBL.Source = mstr_MODULE_NAME & ".DuplicateCompany"
        End If
        Dim lngErrNumber As Integer = objBL.Number
        Dim strErrSource As String = objBL.Source
        Dim strErrDescription As String = objBL.Description
        ' The rollback runs only while the transaction is open, so errors after the commit are
        ' raised without undoing anything.
        If blnInTransaction Then
            blnInTransaction = False
            gobjCYRITO.TorteTecRollbackTransaction()
        End If
        'display the error message
        objBL.Raise(lngErrNumber, strErrSource, strErrDescription)
        objBL = Nothing

        GoTo PROC_EXIT

    End Function


    ''' <summary>
    ''' Translates a department key of the source company to the department with the same name in
    ''' the new company. Returns -1 when the source department's name cannot be read, otherwise
    ''' whatever the name lookup returns. Throws ArgumentNullException for a company key below 1;
    ''' with no handler of its own, errors go to the caller's handler.
    ''' </summary>
    Private Function ReturnDepartmentPKForDuplicatedCompany(ByVal lngFKDepartmentForOriginalCompany As Integer, ByVal lngDuplicatedCompanyPK As Integer) As Integer

        Dim lngInsertedKey As Integer = -1
        Dim strDescription As String = ""
        Dim objError As VALRAVAN.clsDepartment

        If lngDuplicatedCompanyPK < 1 Then
            Throw New ArgumentNullException("Invalid integer")
        End If

        objError = New VALRAVAN.clsDepartment
        If objError.GetDepartmentName(lngFKDepartmentForOriginalCompany, strDescription) Then
            lngInsertedKey = VALRAVAN.clsDepartment.GetDepartmentPKByNameForCompany(strDescription, lngDuplicatedCompanyPK)
        End If

        Return lngInsertedKey

    End Function

    ''' <summary>
    ''' Builds a new AE group row from the table's NewRow, copying only the group name and
    ''' strNestGroupReference and setting the new company key, then inserts it through
    ''' VALRAVAN.clsAEGroup.InsertRow, passing rintPKJustInserted and rlsBLLMessage on to it. The
    ''' table is used only to create the row; the row is not added to it here.
    ''' </summary>
    Public Function CreateAEGroup(ByVal vdtAEGroup As IXVENOR.Datasets.Standard.dstAEGroup.tblAEGroupDataTable, ByVal vdrAEGroup As IXVENOR.Datasets.Standard.dstAEGroup.tblAEGroupRow, ByRef rintPKJustInserted As Integer, ByVal vlngDuplicatedCompanyPK As Integer, ByRef rlsBLLMessage As List(Of VALRAVAN.clsBLLMessage)) As Boolean

        Dim vdrnewAEGroup As IXVENOR.Datasets.Standard.dstAEGroup.tblAEGroupRow
        Dim vobjAEGroup As New VALRAVAN.clsAEGroup

        On Error GoTo PROC_ERR

        'Dup the Duplicated Companies AEG record
        vdrnewAEGroup = vdtAEGroup.NewRow
        vdrnewAEGroup.strAEGroup = vdrAEGroup.strAEGroup
        vdrnewAEGroup.strNestGroupReference = vdrAEGroup.strNestGroupReference
        vdrnewAEGroup.lngFKCompany = vlngDuplicatedCompanyPK
        vobjAEGroup.InsertRow(vdrnewAEGroup, rintPKJustInserted, rlsBLLMessage)

PROC_EXIT:
        Exit Function

PROC_ERR:

        Dim objBL As ErrObject
        objBL = Err

        If UCase(objBL.Source) = "GALNETEC" Then
            objBL.Source = mstr_MODULE_NAME & ".CreateAEGroup"
        End If
        'display the error message
        objBL.Raise(objBL.Number, objBL.Source, objBL.Description)
        objBL = Nothing

        GoTo PROC_EXIT

    End Function


    ''' <summary>
    ''' Same steps as CreateAEGroup for payroll groups; only strPayrollGroupName is copied.
    ''' </summary>
    Public Function CreatePayrollGroup(ByVal vdtPayrollGroup As IXVENOR.Datasets.Standard.dstPayrollGroup.tblPayrollGroupDataTable, ByVal vdrPayrollGroup As IXVENOR.Datasets.Standard.dstPayrollGroup.tblPayrollGroupRow, ByRef rintPKJustInserted As Integer, ByVal vlngDuplicatedCompanyPK As Integer, ByRef rlsBLLMessage As List(Of VALRAVAN.clsBLLMessage)) As Boolean

        Dim vdrnewPayrollGroup As IXVENOR.Datasets.Standard.dstPayrollGroup.tblPayrollGroupRow
        Dim vobjPayrollGroup As New VALRAVAN.clsPayrollGroup

        On Error GoTo PROC_ERR

        'Dup the Duplicated Companies PayrollGroup record
        vdrnewPayrollGroup = vdtPayrollGroup.NewRow
        vdrnewPayrollGroup.strPayrollGroupName = vdrPayrollGroup.strPayrollGroupName
        vdrnewPayrollGroup.lngFKCompany = vlngDuplicatedCompanyPK
        vobjPayrollGroup.InsertRow(vdrnewPayrollGroup, rintPKJustInserted, rlsBLLMessage)

PROC_EXIT:
        Exit Function

PROC_ERR:

        Dim objBL As ErrObject
        objBL = Err

        If UCase(objBL.Source) = "GALNETEC" Then
            objBL.Source = mstr_MODULE_NAME & ".CreatePayrollGroup"
        End If
        'display the error message
        objBL.Raise(objBL.Number, objBL.Source, objBL.Description)
        objBL = Nothing

        GoTo PROC_EXIT

    End Function

    ''' <summary>
    ''' Same steps as CreateAEGroup for payment sources, copying strPaymentSource and
    ''' strNESTPaymentSourceReference.
    ''' </summary>
    Public Function CreatePaymentSource(ByVal vdtPaymentSource As IXVENOR.Datasets.Standard.dstPaymentSource.tblPaymentSourceDataTable, ByVal vdrPaymentSource As IXVENOR.Datasets.Standard.dstPaymentSource.tblPaymentSourceRow, ByRef rintPKJustInserted As Integer, ByVal vlngDuplicatedCompanyPK As Integer, ByRef rlsBLLMessage As List(Of VALRAVAN.clsBLLMessage)) As Boolean

        Dim vdrnewPaymentSource As IXVENOR.Datasets.Standard.dstPaymentSource.tblPaymentSourceRow
        Dim vobjPaymentSource As New VALRAVAN.clsPaymentSource

        On Error GoTo PROC_ERR

        'Dup the Duplicated Companies Pension record
        vdrnewPaymentSource = vdtPaymentSource.NewRow
        vdrnewPaymentSource.strPaymentSource = vdrPaymentSource.strPaymentSource
        vdrnewPaymentSource.strNESTPaymentSourceReference = vdrPaymentSource.strNESTPaymentSourceReference
        vdrnewPaymentSource.lngFKCompany = vlngDuplicatedCompanyPK
        vobjPaymentSource.InsertRow(vdrnewPaymentSource, rintPKJustInserted, rlsBLLMessage)

PROC_EXIT:
        Exit Function

PROC_ERR:

        Dim objBL As ErrObject
        objBL = Err

        If UCase(objBL.Source) = "GALNETEC" Then
            objBL.Source = mstr_MODULE_NAME & ".CreatePaymentSource"
        End If
        'display the error message
        objBL.Raise(objBL.Number, objBL.Source, objBL.Description)
        objBL = Nothing

        GoTo PROC_EXIT

    End Function

    ''' <summary>
    ''' Looks for vlngKeyToFind by position in vcolKeys and returns the entry at the same position
    ''' in vcolInsertedKeys. With vcolKeys holding 10, 57, 80 and vcolInsertedKeys 900, 912, 930,
    ''' key 57 is found at position 2 and 912 is returned; a key not found returns 0, the Integer
    ''' default. The two collections must be filled in step.
    ''' </summary>
    Function ReturnKeys(ByVal vlngKeyToFind As Integer, ByVal vcolKeys As Collection, ByVal vcolInsertedKeys As Collection) As Integer

        Dim INTpk As Integer

        On Error GoTo PROC_ERR

        For INTpk = 1 To vcolKeys.Count

            If vlngKeyToFind = vcolKeys(INTpk) Then

                ReturnKeys = vcolInsertedKeys(INTpk)

                Exit For

            End If

        Next

PROC_EXIT:
        Exit Function

PROC_ERR:

        Dim objError As ErrObject

        objError = Err

        If UCase(objError.Source) = "GALNETEC" Then
            objError.Source = mstr_MODULE_NAME & ".ReturnKeys"
        End If

        'display the error message
        objError.Raise(objError.Number, objError.Source, objError.Description)

        objError = Nothing

        GoTo PROC_EXIT

    End Function

    ''' <summary>
    ''' Inserts a contact whose only field set is the title key found for "Mr" and returns the new
    ''' key through rlngPKContact; the return value is the insert's result.
    ''' </summary>
    Public Function InsertBlankContact(ByRef rlngPKContact As Integer) As Boolean
        '****************************************************************
        'Description: Inserts blank contact record
        '
        'Returns: Boolean value indicating success
        '
        'Parameters: -rlngPKContact - ByRef, contact key assigned by
        '                              database on insert
        '
        'Called by: modDefaultData.AddDefaultData
        '****************************************************************

        Dim cobjContact As New CYRITO.clsContact
        Dim rrstContact As CYRITO.clsContacts
        Dim rrstTitles As CYRITO.clsLUTitles
        Dim sngPKTitle As Integer

        On Error GoTo PROC_ERR

        'find the row for Mr
        rrstTitles = New CYRITO.clsLUTitles
        InsertBlankContact = gobjCYRITO.TorteTecSelectEntities("LUTitle", CYRITO.clsQTACBL.TorteTecFieldSelectionEnum.qgFieldsAll, rrstTitles)
        InsertBlankContact = IdentifyLUTitleRecord("Mr", rrstTitles, sngPKTitle)

        'fill in the default contact name Mr
        With cobjContact
            .FKLUTitle = sngPKTitle


        End With

        'insert the blank contact
        InsertBlankContact = gobjCYRITO.TorteTecInsertEntity("Contact", cobjContact, rlngPKContact)

PROC_EXIT:

        cobjContact = Nothing
        rrstContact = Nothing
        Exit Function


PROC_ERR:
        Dim objError As ErrObject

        objError = Err

        If UCase(objError.Source) = "GALNETEC" Then
            objError.Source = mstr_MODULE_NAME & ".InsertBlankContact"
        End If

        'display the error message
        objError.Raise(objError.Number, objError.Source, objError.Description)

        objError = Nothing


        GoTo PROC_EXIT

    End Function

    ''' <summary>
    ''' Inserts nothing: it searches all Section rows for the one named "(None)" and writes its key
    ''' to rlngPKSection. With several matches the last in collection order wins; with none,
    ''' rlngPKSection keeps its value. The function value is set False at the start and not changed
    ''' afterwards.
    ''' </summary>
    Public Function InsertBlankSection(ByRef rlngPKSection As Integer) As Boolean
        '****************************************************************
        'Description: Finds blank section (None)
        '
        'Parameters: rlngPKSection - ByRef, primary key of blank section
        '         set to sections pk if present
        '
        'Called by: modMain.startTalmevik
        '
        'Calls: gobjCYRITO.TorteTecSelectEntities
        '****************************************************************

        Dim rrstSection As CYRITO.clsSections
        Dim objSection As CYRITO.clsSection

        On Error GoTo PROC_ERR

        InsertBlankSection = False
        rrstSection = New CYRITO.clsSections

        'Check if a record exists
        If gobjCYRITO.TorteTecSelectEntities("Section", CYRITO.clsQTACBL.TorteTecFieldSelectionEnum.qgFieldsAll, rrstSection) Then
            For Each objSection In rrstSection.CollectionObj

                If objSection.Section = "(None)" Then

                    rlngPKSection = objSection.PKSection

                End If

            Next
        End If

PROC_EXIT:
        objSection = Nothing
        rrstSection = Nothing
        Exit Function

PROC_ERR:
        Dim objError As ErrObject

        objError = Err

        If UCase(objError.Source) = "GALNETEC" Then
            objError.Source = mstr_MODULE_NAME & ".InsertBlankSection"
        End If

        'display the error message
        objError.Raise(objError.Number, objError.Source, objError.Description)

        objError = Nothing

        GoTo PROC_EXIT

    End Function
    ''' <summary>
    ''' Inserts a GeneralLedger row with only the company key set and PK -1, so GLCode and the other
    ''' fields keep their defaults; the new key comes back through rlngPKGeneralLedger.
    ''' DuplicateCompany uses it as the shared GL code for pension funds and additions and
    ''' deductions.
    ''' </summary>
    Public Function InsertBlankGeneralLedger(ByRef rlngPKGeneralLedger As Integer, ByVal vlngPKCompany As Integer) As Boolean
        '****************************************************************
        'Description: Inserts blank general ledger record
        '
        'Returns: boolean indicating success
        '
        'Parameters: rlngPKGeneralLedger - ByRef, key of inserted blank
        '               general ledger record
        ' 
        'Called by: modDefaultData.AddDefaultData
        '
        'Calls: gobjCYRITO.TorteTecInsertEntity
        '****************************************************************

        Dim objGeneralLedger As New CYRITO.clsGeneralLedger
        Dim rrstGeneralLedger As CYRITO.clsGeneralLedgers

        On Error GoTo PROC_ERR

        'Enter default values for a blank record
        objGeneralLedger.FKCompany = vlngPKCompany
        objGeneralLedger.PKGeneralLedger = -1


        'Insert new record and assign primary key
        InsertBlankGeneralLedger = gobjCYRITO.TorteTecInsertEntity("GeneralLedger", objGeneralLedger, rlngPKGeneralLedger)

PROC_EXIT:
        objGeneralLedger = Nothing
        rrstGeneralLedger = Nothing
        Exit Function

PROC_ERR:
        Dim objError As ErrObject

        objError = Err

        If UCase(objError.Source) = "GALNETEC" Then
            objError.Source = mstr_MODULE_NAME & ".InsertBlankGeneralLedger"
        End If

        'display the error message
        objError.Raise(objError.Number, objError.Source, objError.Description)

        objError = Nothing

        GoTo PROC_EXIT

    End Function

    ''' <summary>
    ''' Sets each month row's company key, validates it and then inserts it, stopping at the first
    ''' validation or insert failure. The result starts False, so an empty collection returns False,
    ''' which DuplicateCompany reports as a failed month copy.
    ''' </summary>
    Public Function InsertCompanyMonths(ByVal vlngFKCompany As Integer, ByVal vcolCompanyMonths As CYRITO.clsCompanyMonths) As Boolean
        '****************************************************************
        'Description: Inserts object collection of month company records
        ' 
        'Parameters: vlngFKCompany - Integer, company fk which will be set
        '            vcolCompanyMonths - cobjCompanyMonths object collection
        '
        'Returns: boolean indicating success
        '
        'Called by: modDuplicate.DuplicateCompany
        '
        'Calls: gobjCYRITO.TorteTecValidateCompanyMonth
        '****************************************************************

        Dim objCompanyMonth As CYRITO.clsCompanyMonth
        Dim cobjErrors As CYRITO.clsQTACErrors
        Dim sblnSuccess As Boolean

        On Error GoTo PROC_ERR

        InsertCompanyMonths = False
        cobjErrors = New CYRITO.clsQTACErrors

        For Each objCompanyMonth In vcolCompanyMonths.CollectionObj

            'set FK
            With objCompanyMonth
                .FKCompany = vlngFKCompany

            End With

            'Insert company records
            If gobjCYRITO.TorteTecValidateCompanyMonth(objCompanyMonth, cobjErrors) Then
                sblnSuccess = True
            Else
                DisplayTorteTec2ValidationErrors(cobjErrors, "Insert new", sblnSuccess)
            End If

            ' When validation fails, DisplayTorteTec2ValidationErrors is handed sblnSuccess; the
            ' row is inserted only if sblnSuccess is True at this point.
            If sblnSuccess = True Then
                InsertCompanyMonths = gobjCYRITO.TorteTecInsertEntity("CompanyMonth", objCompanyMonth)
            Else
                InsertCompanyMonths = False
            End If

            If InsertCompanyMonths = False Then
                Exit For
            End If

        Next

PROC_EXIT:
        objCompanyMonth = Nothing
        cobjErrors = Nothing
        Exit Function

PROC_ERR:

        Dim objError As ErrObject

        objError = Err

        If UCase(objError.Source) = "GALNETEC" Then
            objError.Source = mstr_MODULE_NAME & ".InsertCompanyMonths"
        End If

        'display the error message
        objError.Raise(objError.Number, objError.Source, objError.Description)

        objError = Nothing

        GoTo PROC_EXIT


    End Function

    ''' <summary>
    ''' Same steps as InsertCompanyMonths for week rows, including False for an empty collection.
    ''' </summary>
    Public Function InsertCompanyWeeks(ByVal vlngFKCompany As Integer, ByVal vcolCompanyWeeks As CYRITO.clsCompanyWeeks) As Boolean
        '****************************************************************
        'Description: Inserts object collection of week company records
        ' 
        'Parameters: vlngFKCompany - Integer, company fk which will be set
        '            vcolCompanyWeeks - clsCompanyWeeks object collection
        '
        'Returns: boolean indicating success
        '
        'Called by: modDuplicate.DuplicateCompany
        '
        'Calls: gobjCYRITO.TorteTecValidateCompanyWeek
        '****************************************************************

        Dim objCompanyWeek As CYRITO.clsCompanyWeek
        Dim cobjErrors As CYRITO.clsQTACErrors
        Dim sblnSuccess As Boolean

        On Error GoTo PROC_ERR

        InsertCompanyWeeks = False
        cobjErrors = New CYRITO.clsQTACErrors

        For Each objCompanyWeek In vcolCompanyWeeks.CollectionObj

            'set FK
            With objCompanyWeek

                .FKCompany = vlngFKCompany

            End With

            'Insert company records
            If gobjCYRITO.TorteTecValidateCompanyWeek(objCompanyWeek, cobjErrors) Then
                sblnSuccess = True
            Else
                DisplayTorteTec2ValidationErrors(cobjErrors, "Insert new", sblnSuccess)
            End If

            If sblnSuccess = True Then
                InsertCompanyWeeks = gobjCYRITO.TorteTecInsertEntity("CompanyWeek", objCompanyWeek)
            Else
                InsertCompanyWeeks = False
            End If

            If InsertCompanyWeeks = False Then
                Exit For
            End If

        Next

PROC_EXIT:
        objCompanyWeek = Nothing
        cobjErrors = Nothing
        Exit Function

PROC_ERR:

        Dim objError As ErrObject

        objError = Err

        If UCase(objError.Source) = "GALNETEC" Then
            objError.Source = mstr_MODULE_NAME & ".InsertCompanyWeeks"
        End If

        'display the error message
        objError.Raise(objError.Number, objError.Source, objError.Description)

        objError = Nothing

        GoTo PROC_EXIT


    End Function


    ''' <summary>
    ''' Same steps as InsertCompanyMonths for two-week rows, including False for an empty
    ''' collection.
    ''' </summary>
    Public Function InsertCompanyTwoWeeks(ByVal vlngFKCompany As Integer, ByVal vcolCompanyTwoWeeks As CYRITO.clsCompanyTwoWeeks) As Boolean
        '****************************************************************
        'Description: Inserts object collection of two week company records
        ' 
        'Parameters: vlngFKCompany - Integer, company fk which will be set
        '            vcolCompanyTwoWeeks - clsCompanyTwoWeeks object collection
        '
        'Returns: boolean indicating success
        '
        'Called by: modDuplicate.DuplicateCompany
        '
        'Calls: gobjCYRITO.TorteTecValidateCompanyTwoWeek
        '****************************************************************

        Dim objCompanyTwoWeek As CYRITO.clsCompanyTwoWeek
        Dim cobjErrors As CYRITO.clsQTACErrors
        Dim sblnSuccess As Boolean

        On Error GoTo PROC_ERR

        InsertCompanyTwoWeeks = False
        cobjErrors = New CYRITO.clsQTACErrors

        For Each objCompanyTwoWeek In vcolCompanyTwoWeeks.CollectionObj

            'set FK
            With objCompanyTwoWeek
                .FKCompany = vlngFKCompany

            End With

            'Insert company records
            If gobjCYRITO.TorteTecValidateCompanyTwoWeek(objCompanyTwoWeek, cobjErrors) Then
                sblnSuccess = True
            Else
                DisplayTorteTec2ValidationErrors(cobjErrors, "Insert new", sblnSuccess)
            End If

            If sblnSuccess = True Then
                InsertCompanyTwoWeeks = gobjCYRITO.TorteTecInsertEntity("CompanyTwoWeek", objCompanyTwoWeek)
            Else
                InsertCompanyTwoWeeks = False
            End If

            If InsertCompanyTwoWeeks = False Then
                Exit For
            End If

        Next

PROC_EXIT:
        objCompanyTwoWeek = Nothing
        cobjErrors = Nothing
        Exit Function

PROC_ERR:

        Dim objError As ErrObject

        objError = Err

        If UCase(objError.Source) = "GALNETEC" Then
            objError.Source = mstr_MODULE_NAME & ".InsertCompanyTwoWeeks"
        End If

        'display the error message
        objError.Raise(objError.Number, objError.Source, objError.Description)

        objError = Nothing

        GoTo PROC_EXIT


    End Function

    ''' <summary>
    ''' Same steps as InsertCompanyMonths for four-week rows, including False for an empty
    ''' collection.
    ''' </summary>
    Public Function InsertCompanyFourWeeks(ByVal vlngFKCompany As Integer, ByVal vcolCompanyFourWeeks As CYRITO.clsCompanyFourWeeks) As Boolean
        '****************************************************************
        'Description: Inserts object collection of four week company records
        ' 
        'Parameters: vlngFKCompany - Integer, company fk which will be set
        '            vcolCompanyFourWeeks - clsCompanyFourWeeks object collection
        '
        'Returns: boolean indicating success
        '
        'Called by: modDuplicate.DuplicateCompany
        '
        'Calls: gobjCYRITO.TorteTecValidateCompanyFourWeek
        '****************************************************************

        Dim objCompanyFourWeek As CYRITO.clsCompanyFourWeek
        Dim cobjErrors As CYRITO.clsQTACErrors
        Dim sblnSuccess As Boolean

        On Error GoTo PROC_ERR

        InsertCompanyFourWeeks = False
        cobjErrors = New CYRITO.clsQTACErrors

        For Each objCompanyFourWeek In vcolCompanyFourWeeks.CollectionObj

            'set FK
            With objCompanyFourWeek
                .FKCompany = vlngFKCompany

            End With

            'Insert company records
            If gobjCYRITO.TorteTecValidateCompanyFourWeek(objCompanyFourWeek, cobjErrors) Then
                sblnSuccess = True
            Else
                DisplayTorteTec2ValidationErrors(cobjErrors, "Insert new", sblnSuccess)
            End If

            If sblnSuccess = True Then
                InsertCompanyFourWeeks = gobjCYRITO.TorteTecInsertEntity("CompanyFourWeek", objCompanyFourWeek)
            Else
                InsertCompanyFourWeeks = False
            End If

            If InsertCompanyFourWeeks = False Then
                Exit For
            End If

        Next

PROC_EXIT:
        objCompanyFourWeek = Nothing
        cobjErrors = Nothing
        Exit Function

PROC_ERR:

        Dim objError As ErrObject

        objError = Err

        If UCase(objError.Source) = "GALNETEC" Then
            objError.Source = mstr_MODULE_NAME & ".InsertCompanyFourWeeks"
        End If

        'display the error message
        objError.Raise(objError.Number, objError.Source, objError.Description)

        objError = Nothing

        GoTo PROC_EXIT


    End Function

    ''' <summary>
    ''' Carries three figures from the BF recordset from CreateEmployeeBF to CreatePayRecord, plus
    ''' the flag that tells CreatePayRecord to copy the BF amounts.
    ''' </summary>
    Public Class clsDuplicatePay

        Public dblQualifyingEarnings As Double
        Public dblPensionDeductions As Double
        Public dblCFTotalTaxablePayTD As Double
        ''' <summary>
        ''' False from the constructor; DuplicateEmployee sets it True before calling
        ''' CreatePayRecord.
        ''' </summary>
        Public blnDuplicateEmployee As Boolean

        ''' <summary>
        ''' Takes the figures in the order qualifying earnings, pension deductions, CF taxable pay;
        ''' CreateEmployeeBF passes zeros for all three when it has no BF data.
        ''' </summary>
        Sub New(ByVal vdblQualifyingEarnings As Double, ByVal vdblPensionDeductions As Double, ByVal vdblCFTotalTaxablePayTD As Double)
            dblQualifyingEarnings = vdblQualifyingEarnings
            dblPensionDeductions = vdblPensionDeductions
            dblCFTotalTaxablePayTD = vdblCFTotalTaxablePayTD


            blnDuplicateEmployee = False
        End Sub

    End Class


End Module
