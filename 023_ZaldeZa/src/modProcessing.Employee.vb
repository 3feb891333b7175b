Option Strict Off
Option Explicit On

Imports ZaldeZa.modMain
Imports ZaldeZa.modFileAccess
Imports ZaldeZa.modDeclarations
Imports ZaldeZa.modGeneric
Imports ZaldeZa.modSource
Imports ZaldeZa.modTarget
Imports ZaldeZa.modCopyClass
Imports GalneRen.Generic.Constants
Imports Microsoft.VisualBasic.Compatibility
Imports ADODB
Imports System.Math

Partial Module modProcessing

    ''' <summary>
    ''' Carries one source employee into the target company. It maps linked keys, resets pay-history
    ''' fields, inserts the target employee, and then copies each child table by source and target
    ''' key. It returns only the insert result. Any error is re-raised to the caller, so processing
    ''' of this employee stops part-way with no local recovery.
    ''' </summary>
    Function ProcessEmployee(ByVal vlngSourcePKCompany As Integer, ByVal vlngTargetPKCompany As Integer, ByVal vobjEmployee As QTAC1718BLEOY.clsEmployee, ByVal vstrCompanyName As String, ByVal vblnReset3YearReenrolment As Boolean) As Boolean

        Dim lblnOK As Boolean
        Dim lstrFilter As String
        Dim lstrCaption As String
        Dim lstrMessage As String
        Dim lstrCopiedVariables As String
        Dim lstrOldNICode As String
        Dim lblnInsertOK As Boolean
        Dim lfl3788 As Scripting.File
        Dim lcol3788 As Scripting.TextStream
        Dim lfso As Scripting.FileSystemObject
        Dim lblnPass As Boolean
        Dim lblnUpdateFlag As Boolean
        Dim lstr3788Record As String
        Dim llngSourcePKEmployee As Integer
        Dim llngCurTaxCode As Integer
        Dim llngNewTaxCode As Integer
        Dim llngCurTaxCodePending As Integer
        Dim lobjPays As New QTAC1718BLEOY.clsPays
        Dim llngTargetPKEmployee As Integer
        Dim lobjQPayEmployee As QTAC1718BLEOY.clsEmployee
        Dim lobjCExRTI As QPAYE1819.PAYEX
        Dim lobjTargetEmployee As New CYRITO.clsEmployee
        Dim llngTargetPKDivision As Integer
        Dim llngTargetPKDepartment As Integer
        Dim llngTargetPKLocation As Integer
        Dim llngTargetPKLUTitle As Integer
        Dim llngTargetPKLUPayrollStatus As Integer
        Dim llngTargetPKLUPaymentMethod As Integer
        Dim llngTargetPKLUNICode As Integer
        Dim llngTargetPKLUVPDBName As Integer
        Dim lblnIsType As Boolean
        Dim lobjClients As CYRITO.clsEmployee
        Dim lstrUpliftReturnMessage As String
        Dim llngTargetPKPayrollGroup As Integer
        Dim llngTargetPKLUPayFrequency As Integer
        Dim lobjLUPayrollStatus As New CYRITO.clsLUPayrollStatus
        Dim lobjLUPayFrequency As New CYRITO.clsLUPayFrequency
        Dim lstrPrevSubmissionTypeString As String
        Dim lstrNewSubmissionTypeString As String
        Dim lstrIsTypeString As String
        Dim lblnCessasation As Boolean
        Dim lstrMessagePrefix As String
        Dim llngMonth As Integer

        lstrUpliftReturnMessage = ""
        lstrPrevSubmissionTypeString = ""
        lstrNewSubmissionTypeString = ""
        lstrIsTypeString = ""
        lblnCessasation = True

        '**************************************************************************************************************************************
        ' Process QPay employee from TALMEVIK 2017-18 database to TALMEVIK 2018-19 database
        '

        On Error GoTo ErrLabel

        ' Create new FileSystemObject object
        lfso = New Scripting.FileSystemObjectClass

        ' The source key is kept for the child-table copies after the insert, which read the
        ' old-year tables by this key.
        llngSourcePKEmployee = vobjEmployee.PKEmployee

        ' Only QPay-mode employees add to EmployeeCount and refresh the progress display. CyneTec
        ' employees are logged but not counted.
        If vobjEmployee.QPayMode = True Then
            gobjGlobalData.EmployeeCount += 1
            gfrmMainObject.DisplayProgress()

            lstrCaption = "Process QPay Employee"
        Else
            lstrCaption = "Process CyneTec Employee"
        End If

        ' Flush caches in case there are any pending inserts / updates / deletes 
        ' - Output:    Flushed caches 
        ' - Output indicator:  Success / Failure        Failure ==> Show stopper
        ' - Assumption: None
        ' - Calls: FlushSourceCache()
        ' - Calls: FlushTargetCache()
        FlushSourceCache()
        FlushTargetCache()

        ' Create record in error report of commencing processing of employee
        ' Write employee name to error report 
        ' - Output:   Progress report of processing of employee
        ' - Output indicator:  Success / Failure        Failure ==> Show stopper
        ' - Assumption: None
        ' - Calls:  WriteToFile(Message-Text,Display-On-Screen?)
        WriteToFile("", True)
        ' The identification is built here from the source record, before its keys are remapped
        ' below. Later log lines rebuild it from the same object after remapping.
        WriteToFile(lstrCaption, True, "[" & MakeSourceEmployeeIdentification(vobjEmployee) & "]")

        ' Bank account processing
        ' Bank details (Note that the bank account processing procedure here is procedurally different to all other child tables.
        ' for all other child tables, the processing procedures are triggered from the parent table process.
        ' In this instance, it is the other way around. The bank account change logic wrapper calls the bank account process.
        ' This is a historical quirk and the child table processing needs to be coded in the other way to comply with root node 
        ' processing rules. 
        '
        ' Process the bank account information for the employee this is predecessor to employee processing
        ' Populate payrollBACS number from first character of bank account number(dont ask why).
        '
        ProcessEmployeeBankAccount(vobjEmployee)

        ' Employee fields copying
        ' NB adding in any necessary tax code changes due to updates in Emergency Tax Codes that came in after
        ' 2017-18 was frozen
        With vobjEmployee

            '           Do NOT copy the following source employee fields to the target employee record:
            '           PKEmployee, FKCompany, FKDivision, FKDepartment, FKLocation, FKLUTitle, FKLUNICode
            '           FKLUPayrollStatus, FKLUPaymentMethod, FKLUVPDBName, IfP38Sthen_EDskip
            '           TaxCode, CumulativeTaxBasis
            '           Fields defaulting to new values:
            '           IfP38Sthen_TaxCode2 Document.NewTaxCode, .NewCodeEmpDec
            '           LastPayWM,LastTaxWM,LastPayStatus, P46PrevEmp, DirectorDate, P45GP, P45Tax, P45EnteredDate, P451CorrelationID
            '           P451Status, WNUDue, WNUCorrelationID, WNUStatus, Locked, LockedBy, Salaried, StdHours
            '           PayRate, IfP38Sthen_EDskip (??), NormalHoursWorked, IrregPayment, CumulativeTaxBasis,
            '           IfP38Sthen_TaxCode2 Document.NewTaxCode, IfP38Sthen_TaxCode2 Document.NewCodeEmpDec, CurTaxAtWM
            '           FPSSubmitted, TUPE, P46Sdeclaration, Sdeclaration, IfP38Sthen_EDskip (??), Locked, LockedBy
            '           NewTaxCode  ' (, CurTaxCodePending)

            If gobjGlobalData.UpliftTaxCodes = True Then
                lobjCExRTI = New QPAYE1819.PAYEX
                If lobjCExRTI.UpliftTaxCodes(.CurTaxCode, lstrUpliftReturnMessage, llngMonth, gobjGlobalData.TaxCodeGroups, gobjGlobalData.TaxCodeUplifts, lstrCaption) Then
                    ' The log entry is written before the assignment below, so it shows the code
                    ' being replaced and not the uplifted one.
                    WriteToFile("Uplift Tax Code", True, "[" & .CurTaxCode & " by " & llngMonth & "]")
                    ' On success, the uplifted code comes back in lstrUpliftReturnMessage and
                    ' replaces CurTaxCode. On failure, CurTaxCode stays unchanged.
                    .CurTaxCode = lstrUpliftReturnMessage
                Else
                    ' A failed uplift that returns no message is logged as a zero-length tax code
                    ' and is not shown on screen. Any other failure is logged the same way as a
                    ' success.
                    If lstrUpliftReturnMessage.Length = 0 Then
                        WriteToFile("Zero-length Tax Code", False)
                    Else
                        WriteToFile("Uplift Tax Code", True, "[" & .CurTaxCode & " by " & llngMonth & "]")
                    End If
                End If
                .CumulativeTaxBasis = True
            End If

            ' P and Y suffixes are only reported. The code is still copied to the target as it
            ' stands.
            If Right(.CurTaxCode, 1) = "P" Then
                WriteToFile("", True)
                WriteToFile("Tax Code suffix of P is invalid", False, "[" & MakeSourceEmployeeIdentification(vobjEmployee) & "]")
            ElseIf Right(.CurTaxCode, 1) = "Y" Then
                WriteToFile("", True)
                WriteToFile("Tax Code suffix of Y is invalid", False, "[" & MakeSourceEmployeeIdentification(vobjEmployee) & "]")
            End If

            ' The pending new tax code gets the same check as the current code.
            If Right(.NewTaxCode, 1) = "P" Then
                WriteToFile("", True)
                WriteToFile("New Tax Code suffix of P is invalid", False, "[" & MakeSourceEmployeeIdentification(vobjEmployee) & "]")
            ElseIf Right(.NewTaxCode, 1) = "Y" Then
                WriteToFile("", True)
                WriteToFile("New Tax Code suffix of Y is invalid", False, "[" & MakeSourceEmployeeIdentification(vobjEmployee) & "]")
            End If

            ' Clear variables used in identifying primary keys of records parent to those being copie
            IdentifyTargetDepartmentPK(.FKDepartment, llngTargetPKDepartment, vlngTargetPKCompany)
            IdentifyTargetDivisionPK(.FKDivision, llngTargetPKDivision, vlngTargetPKCompany)
            IdentifyTargetLocationPK(.FKLocation, llngTargetPKLocation, vlngTargetPKCompany)

            If IsSourceVersionAvailable(2018, 185) Then
                Dim lodbEmployees As New BRASAVEL.clsEmployee
                Dim ldtEmployee As New DORVAVO.Datasets.Standard.dstEmployee.tblEmployeeDataTable

                If lodbEmployees.GetEmployeeRow(llngSourcePKEmployee, ldtEmployee) Then
                    ' A True return from GetEmployeeRow means at least one row, and only the first
                    ' row is used.
                    IdentifyTargetPayrollGroupPK(ldtEmployee.Item(0).lngFKPayrollGroup, llngTargetPKPayrollGroup, vlngTargetPKCompany)
                End If
                ldtEmployee.Dispose()
            End If

            IdentifyTargetLUTitlePK(.FKLUTitle, llngTargetPKLUTitle)
            IdentifyTargetLUNICodePK(.FKLUNICode, llngTargetPKLUNICode, MakeSourceEmployeeIdentification(vobjEmployee))
            IdentifyTargetLUPayrollStatusPK(.FKLUPayrollStatus, llngTargetPKLUPayrollStatus)
            IdentifyTargetLUPaymentMethodPK(.FKLUPaymentMethod, llngTargetPKLUPaymentMethod)
            IdentifyTargetLUVPDBNamePK(.FKLUVPDBName, llngTargetPKLUVPDBName)
            IdentifyTargetLUPayFrequencyPK(.FKLUPayFrequency, llngTargetPKLUPayFrequency)

        End With

        With vobjEmployee

            ' These source-object keys must be overwritten with target keys before
            ' CopySourceToTargetEmployee runs, because that copy reads from vobjEmployee. The
            ' caller's employee object is changed by this. FKLUPayFrequency is not set here; it is
            ' set on the target object after the copy.
            .FKCompany = vlngTargetPKCompany
            .FKDivision = llngTargetPKDivision
            .FKDepartment = llngTargetPKDepartment
            .FKLocation = llngTargetPKLocation
            .FKLUTitle = llngTargetPKLUTitle
            .FKLUNICode = llngTargetPKLUNICode
            .FKLUPayrollStatus = llngTargetPKLUPayrollStatus
            .FKLUPaymentMethod = llngTargetPKLUPaymentMethod
            .FKLUVPDBName = llngTargetPKLUVPDBName

        End With

        ' Copy employee fields from QPay client to TALMEVIK. Make processing changes.
        ' - Output:   
        ' - Output indicator:  Success / Failure        Failure ==> Show stopper
        ' - Calls: CopySourceToTargetEmployee (Employee,TargetEmployee)
        CopySourceToTargetEmployee(vobjEmployee, lobjTargetEmployee)

        ' This must use the same version test as the payroll-group lookup above. If the source row
        ' was not found there, llngTargetPKPayrollGroup is still 0 and 0 is written.
        If IsSourceVersionAvailable(2018, 185) Then
            lobjTargetEmployee.FKPayrollGroup = llngTargetPKPayrollGroup
        Else
            'Default the payroll group to the default payroll group of older than 18/19
            Dim lobjPayrollGroup As New VALRAVAN.clsPayrollGroup
            Dim ldtPayrollGroup As New IXVENOR.Datasets.Standard.dstPayrollGroup.tblPayrollGroupDataTable

            ' If the target company has no "None" payroll group, FKPayrollGroup is left as the
            ' copy set it.
            If lobjPayrollGroup.GetNoneByFKCompany(vlngTargetPKCompany, ldtPayrollGroup) Then
                lobjTargetEmployee.FKPayrollGroup = ldtPayrollGroup.Item(0).lngPKPayrollGroup
            End If
        End If

        With lobjTargetEmployee

            ' The target year starts with no pay history, so SSP, pro-rata and period fields start
            ' from zero or the default date and are not copied.
            .LastPIWDate = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
            .NoWeeksSSP = 0
            .StartPayWM = 0
            .ProRataDaysWorked = 0
            .ProRataFirstPayment = 0
            .ProRataCalculationType = 0
            .SSPStartDate = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING

            ' A salaried employee with zero standard hours has PayRate cleared when it equals
            ' Salary. For example, Salary 24000 with PayRate 24000 gives PayRate 0, but PayRate
            ' 2000 with Salary 24000 is kept.
            If (.Salaried = True) And (.StdHours = 0) Then
                If .PayRate = .Salary Then
                    .PayRate = 0
                End If
            End If

            .CumulativeTaxBasis = True

            '**************************************************************************************************************************************************
            '*** So these items need manually examining ***
            .FKLUPayFrequency = llngTargetPKLUPayFrequency

            '**************************************************************************************************************************************************
            '*** So these items need to be defaulted to null or zero as TALMEVIK 2018-19 initialises employees with no pay history whatsoever ***            
            .CurTaxAtWM = 0
            .CurTaxPeriodWM = 0
            .LastPayWM = 0
            .LastTaxWM = 0
            .LastPayStatus = 0
            .DirectorDate = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
            .P45GP = 0
            .P45Tax = 0
            .P45EnteredDate = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
            .P451CorrelationID = ""
            .P451Status = ""
            .WNUDue = 0
            .WNUCorrelationID = ""
            .WNUStatus = ""
            .Locked = 0
            .LockedBy = ""
            ' Only an empty NormalHoursWorked is defaulted to "D". Any other value is kept.
            Select Case .NormalHoursWorked
                Case ""
                    .NormalHoursWorked = "D"
            End Select


            'Remove student loan start date if stop date  is prior to new year 
            If (.SLoanStopDate < DateSerial(2018, 4, 6)) And .SLoanStopDate > clsDefaultColumnValues.dtm_DEFAULT_VALUE_CHECKING Then
                ' The loan is cleared only when the stop date is set (later than the checking
                ' default) and falls before the 06/04/2018 value built above. An unset stop date
                ' leaves the student loan as copied.
                .StudentLoan = 0
                .StudentLoanStartDate = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
                .SLoanStopDate = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
            End If


            ' Only an empty IRPR number gets a new 8-character random value. Existing numbers are
            ' carried over unchanged.
            If .IRPRNumber = "" Then
                .IRPRNumber = GenerateRandomString(8, True)
            End If

            ' 20201-22 VM-760 If on hold, then set irregular payment to TRUE
            Dim lobjBLLLUPayrollStatus As New VALRAVAN.clsLUPayrollStatus
            Dim ldtLUPayrollStatus As New IXVENOR.Datasets.Standard.dstLUPayrollStatus.tblLUPayrollStatusDataTable
            ' IrregularPayment is matched on the exact status text "On-hold". This check and the
            ' frequency check below only ever set it to True; neither one clears it.
            If lobjBLLLUPayrollStatus.GetLUPayrollStatusRow(llngTargetPKLUPayrollStatus, ldtLUPayrollStatus) Then
                If ldtLUPayrollStatus.Item(0).strPayrollStatus = "On-hold" Then
                    .IrregularPayment = True
                End If
            End If
            ldtLUPayrollStatus.Dispose()

            Dim lobjBLLLUPayFrequency As New VALRAVAN.clsLUPayFrequency
            Dim ldtLUPayFrequency As New IXVENOR.Datasets.Standard.dstLUPayFrequency.tblLUPayFrequencyDataTable
            If lobjBLLLUPayFrequency.GetLUPayFrequencyRow(llngTargetPKLUPayFrequency, ldtLUPayFrequency) Then
                ' Only these three exact frequency names force IrregularPayment. Any other
                ' frequency leaves it as copied.
                If ldtLUPayFrequency.Item(0).strPayFrequency = "Quarterly" Or _
                    ldtLUPayFrequency.Item(0).strPayFrequency = "Half-Yearly" Or _
                        ldtLUPayFrequency.Item(0).strPayFrequency = "Annual" Then
                    .IrregularPayment = True
                End If
            End If
            ldtLUPayFrequency.Dispose()

            ' NewTaxCodeTaxBasis is set only when a pending new code exists. An empty NewTaxCode
            ' leaves the basis flag as copied.
            If .NewTaxCode.Length > 0 Then
                .NewTaxCodeTaxBasis = True
            End If

            .FPSSubmitted = False

            ' Any TUPE date at or before the checking default is normalised to the setting
            ' default, so the target always holds one consistent "unset" value.
            If .TUPE <= clsDefaultColumnValues.dtm_DEFAULT_VALUE_CHECKING Then
                .TUPE = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
            End If

            ' Re-enrolment status is reset only when the caller asks for it. The period assessment
            ' flag on the next line is turned off for every employee.
            If vblnReset3YearReenrolment = True Then
                .enm3YearReenromentStatus = Declarations.enm3YearReEnrolmentStatus.ReEnrolmentNotDue
            End If

            .PeriodAEAssessWorkersTurnedOn = Declarations.enmPeriodAEAssessWorkersTurnedOn.No

            ' Updates for Emergency tax code that came in following new rate of tax codes
            If (.CurTaxCode = "NT") And (.P38Sdeclaration = True) Then

                lobjCExRTI = New QPAYE1819.PAYEX
                lobjCExRTI.PAYErr = 32767
                lobjCExRTI.PayDate = 200
                lobjCExRTI.TaxYear = 2018
                lobjCExRTI.Tax()
                ' EmergencyTaxCode is read only after Tax() has run with the tax year set to 2018.
                .CurTaxCode = lobjCExRTI.EmergencyTaxCode

                WriteToFile("", True)
                WriteToFile("Set to " & .CurTaxCode & " from NT", False, "[" & MakeSourceEmployeeIdentification(vobjEmployee) & "]")
            End If

            ' The P38S declaration is cleared for every target employee.
            .P38Sdeclaration = False

            ' Dispose of rowset in memory
            ldtLUPayrollStatus.Dispose()

        End With

        ' Test if message is required
        If lfso.FolderExists(My.Application.Info.DirectoryPath & "\YEARENDMSG") Then
            ' Provide space for message here
            MsgBox("Employee" & lobjTargetEmployee.Surname & " " & lobjTargetEmployee.Forenames, MsgBoxStyle.Information, "In ProcessEmployee")
        End If

        ' Insert all employees from the qualifying range that were deleted in TalmevikBL 1819 - i.e. all those 18-19 employees that have been appended to the 17-18 DB
        ' - Output:   
        ' - Output indicator:  Success / Failure        Failure ==> Show stopper
        ' - Assumption: None
        ' - Calls: InsertTargetEmployee()
        lblnInsertOK = InsertEmployeeRecord(lobjTargetEmployee)
        ' PKEmployee is read back from the target object after the insert, and every child-table
        ' copy below is keyed by this target key together with the source key. The insert
        ' therefore has to come before all of them. The child copies run only when
        ' lblnInsertOK is True.
        If Not lblnInsertOK Then
            ProcessEmployee = False
            Exit Function
        End If
        llngTargetPKEmployee = lobjTargetEmployee.PKEmployee

        '**************************************************************************************************************************************
        ' Process all employees whose details currently reside on the source 'TALMEVIK 2017–18’ database employee table – 
        ' extending all employee processing to ensure 'TALMEVIK 2018–19 employees equate to ‘TALMEVIK 2017–18’ employees
        '

        ' Copy Pension Funds
        ' - Copy all leaver records from TALMEVIK 1718 pension funds table to TALMEVIK 1819 pension funds table adjusting change flag for communication
        ' - Copy all remaining record from TALMEVIK 1718 pension funds table to TALMEVIK 1819 pension funds table adjusting change flag set to 0
        ProcessEmployeePensionFunds(llngSourcePKEmployee, llngTargetPKEmployee, vlngTargetPKCompany, vlngSourcePKCompany)

        ' Copy Additional Deductions
        ProcessEmployeeAddDeds(llngSourcePKEmployee, llngTargetPKEmployee, vlngTargetPKCompany, lobjTargetEmployee.FKLUPaymentMethod)

        ' Copy employee auto enrolment history from TALMEVIK 1718 database employeeautoenrolhistory table to TALMEVIK 1819 employeeautoenrolhistory table
        ProcessEmployeeAutoEnrolHistory(llngSourcePKEmployee, llngTargetPKEmployee)

        ' Copy employee auto enrolment observations from TALMEVIK 1718 database employeeautoenrolobservation table to TALMEVIK 1819 employeeautoenrolobservation table
        ProcessEmployeeAEOs(llngSourcePKEmployee, llngTargetPKEmployee)

        UpdateEndOfYearPayAEO(llngSourcePKEmployee, llngTargetPKEmployee)

        ' Copy employee stop making pension funds from TALMEVIK 1718 database employeestopmakingpayments table to TALMEVIK 1819 employeestopmakingpayments table
        ProcessEmployeeSMPs(llngSourcePKEmployee, llngTargetPKEmployee)

        ' Copy employee stop making pension funds from TALMEVIK 1718 database employeestartadditionalpayments table to TALMEVIK 1819 employeestartadditionalpayments table
        ProcessEmployeeSAPs(llngSourcePKEmployee, llngTargetPKEmployee)

        ProcessEmployeeSPPs(llngSourcePKEmployee, llngTargetPKEmployee)

        ' Process employee shared parental leave.
        ProcessEmployeeSharedPL(llngSourcePKEmployee, llngTargetPKEmployee)

        ' Copy employee benefit in kind details from TALMEVIK 1718 database employeebenefitinkind table to TALMEVIK 1819 employeebenefitinkind table
        ProcessEmployeeBenefitInKind(llngSourcePKEmployee, llngTargetPKEmployee)

        Call ProcessEmployeeLoanBenefitInKind(llngSourcePKEmployee, llngTargetPKEmployee)
        Call ProcessEmployeeCarBenefitInKind(llngSourcePKEmployee, llngTargetPKEmployee)

        ' Copy employee absences and holiday from TALMEVIK 1718 database employeeabsence table to TALMEVIK 1819 employeeabsence table
        If IsSourceVersionAvailable(2018, 148) Then
            ' Absence and holiday records are copied only when IsSourceVersionAvailable(2018, 148)
            ' holds.
            ProcessEmployeeAbsence(llngSourcePKEmployee, llngTargetPKEmployee)
            ProcessEmployeeHoliday(llngSourcePKEmployee, llngTargetPKEmployee)
        End If

        ' Copy employee departmental costings from TALMEVIK 1718 database employeedepartmentalcostings table to TALMEVIK 1819 employeedepartmentalcostings table
        ProcessEmployeeDepartmentCostings(llngSourcePKEmployee, llngTargetPKEmployee, vlngTargetPKCompany)

        ' Copy records from 17-18 employeelastyearpay/employeeprevyearpay/employeestartwithheldpay tables to the 18-19 tables
        ProcessLastYearPay(llngSourcePKEmployee, llngTargetPKEmployee, vlngSourcePKCompany)

        'Copy records from 17-18 employeepayhistory table to the 18-19 table
        ProcessPayHistory(llngSourcePKEmployee, llngTargetPKEmployee)

        ' Create new FileSystemObject object
        lfso = New Scripting.FileSystemObjectClass

        ' Child-table copy results do not affect this return value; only the insert outcome is
        ' returned.
        ProcessEmployee = lblnInsertOK
        Exit Function

' Errors raised under the application title are relabelled with this routine's name. Errors from
' anywhere else keep their own source. In every case the error is re-raised, never swallowed.
ErrLabel:
        With Err
            If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
                .Source = "modProcessing.ProcessEmployee"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function

    ''' <summary>
    ''' Looks up the target tax-year row by its name. It returns True with that row's key, or False
    ''' with -1 when there is no match.
    ''' </summary>
    Function IdentifyLUTaxYearRecord(ByVal vstrTaxYear As String, ByRef rlngTargetPKLUTaxYear As Integer) As Boolean

        Dim lblnOK As Boolean
        Dim lstrSearch As String
        Dim lblnSQLQuery As Boolean
        Dim lobjLUTaxYear As New VALRAVAN.clsLUTaxYear
        Dim ldtLUTaxYear As New IXVENOR.Datasets.Standard.dstLUTaxYear.tblLUTaxYearDataTable
        Dim lblnUseCache As Boolean

        '**************************************************************************************************************************************
        ' Identify Target LUTaxYear PK
        '

        ' Variable initialisation
        ' - Set to fail as default
        IdentifyLUTaxYearRecord = False

        On Error GoTo ErrLabel

        ' -1 is the not-found value that callers see whenever the lookup returns False.
        rlngTargetPKLUTaxYear = -1                    ' Reset to fail.
        If lobjLUTaxYear.GetPKFromTaxYearName(ldtLUTaxYear, vstrTaxYear, rlngTargetPKLUTaxYear) = True Then

            ' The key is taken from the returned row and overwrites whatever the lookup placed in
            ' the ByRef argument.
            rlngTargetPKLUTaxYear = ldtLUTaxYear.Item(0).lngPKLUTaxYear
            IdentifyLUTaxYearRecord = True
            'Add identiication record
            WriteToFile("Identify Target LUTaxYear ", True, "[" & vstrTaxYear & "]")
        End If


        ' Dispose rowset in memory
        ldtLUTaxYear.Dispose()

        Exit Function

' Same relabel-and-re-raise handling as in ProcessEmployee.
ErrLabel:
        With Err
            If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
                .Source = "modProcessing.IdentifyLUTaxYearRecord"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function


    ' Function:   IdentifyTargetPensionExportFieldPK()
    ' Purpose:    Translate source pension export field database key from TALMEVIK 17/18 database to the value on the TALMEVIK 18/19 database
    ' Inputs:     - Expensive Variable: the PK of the Pension Export field from the source TALMEVIK 17/18 source database
    ' Outputs:    - Function return value
    ' Outputs:    - Expensive Variable: the PK of the Pension Export field from the TALMEVIK 2018/19 target database
    ' Notes:      1. Pension export table defines a particular CSV file to export.
    Function IdentifyTargetPensionExportFieldPK(ByVal vlngSourcePKPensionExportField As Integer, ByRef rlngTargetPKPensionExportField As Integer) As Boolean

        ' Purpose:   Identify target database key from the source database key
        ' Inputs:    Source database key
        ' Outputs:   Target database key


        Dim lobjPensionExportField As New VALRAVAN.clsPensionExportField
        Dim ldtCurrPensionExportField As New IXVENOR.Datasets.Standard.dstPensionExportField.tblPensionExportFieldDataTable
        Dim ldtPrevPensionExportField As New DORVAVO.Datasets.Standard.dstPensionExportField.tblPensionExportFieldDataTable
        Dim lblnFound As Boolean = False
        Dim lobjPrevPensionExportField As New BRASAVEL.clsPensionExportField
        Dim ldrCurrPensionExportField As IXVENOR.Datasets.Standard.dstPensionExportField.tblPensionExportFieldRow
        Dim lstrFieldDescription As String = ""
        Dim lstrFieldName As String = ""


        On Error GoTo ErrLabel

        ' Set default value to -1
        rlngTargetPKPensionExportField = -1

        ' When the source row is not found, the description and name stay at their empty initial
        ' values for the comparison below.
        If lobjPrevPensionExportField.GetPensionExportFieldRow(vlngSourcePKPensionExportField, ldtPrevPensionExportField) Then

            lstrFieldDescription = ldtPrevPensionExportField.Item(0).strFieldDescription
            lstrFieldName = ldtPrevPensionExportField.Item(0).strFieldName

        End If

        ' Set Pension Export Field previous year key based on source pension export field key for previous year
        ' - Expensive target Pension Export Field previous year key identified
        If lobjPensionExportField.GetRowsByFKPensionExportFieldPreviousYear(vlngSourcePKPensionExportField, ldtCurrPensionExportField) Then

            For Each ldrCurrPensionExportField In ldtCurrPensionExportField

                ' A target row linked by the previous-year key is accepted only if both
                ' description and name also match exactly. A linked row that has been renamed does
                ' not map, and the key stays -1.
                If ldrCurrPensionExportField.strFieldDescription = lstrFieldDescription And _
                    ldrCurrPensionExportField.strFieldName = lstrFieldName Then

                    ' Identify target database key from the source database key
                    rlngTargetPKPensionExportField = ldrCurrPensionExportField.lngPKPensionExportField

                    ' Set function to success
                    lblnFound = True

                    ' - Calls:  WriteToFile(Message-Text,Display-On-Screen?)
                    WriteToFile("Identify Target PensionExportField Previous Year Key", True, "[" & vlngSourcePKPensionExportField & "]")

                    ' The first matching row wins, and any later matches are ignored.
                    Exit For

                End If

            Next

        End If

        ' Dispose of successful rowset in memory
        ldtCurrPensionExportField.Dispose()
        ' Both rowsets are disposed on the normal path before the result is returned.
        ldtPrevPensionExportField.Dispose()

        ' Set function to success if required
        IdentifyTargetPensionExportFieldPK = lblnFound

        Exit Function

ErrLabel:

        With Err
            If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
                .Source = "modProcessing.IdentifyTargetPensionExportFieldPK "
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function

    ' Function:   IdentifyTargetPensionExportDetailPK()
    ' Purpose:    Translate source pension export detail database key from TALMEVIK 17/18 database to the value on the TALMEVIK 18/19 database
    ' Inputs:     - Expensive Variable: the PK of the Pension Export detail from the source TALMEVIK 17/18 source database
    ' Outputs:    - Function return value
    ' Outputs:    - Expensive Variable: the PK of the Pension Export detail from the TALMEVIK 2018/19 target database
    ' Notes:      1. Pension export field table defines a particular CSV file to export.
    Function IdentifyTargetPensionExportDetailPK(ByVal vlngSourcePKPensionExportDetail As Integer, ByRef rlngTargetPKPensionExportDetail As Integer) As Boolean

        ' Purpose:   Identify target database key from the source database key
        ' Inputs:    Source database key
        ' Outputs:   Target database key

        Dim lobjPensionExportDetail As New VALRAVAN.clsPensionExportDetail
        Dim ldtCurrPensionExportDetail As New IXVENOR.Datasets.Standard.dstPensionExportDetail.tblPensionExportDetailDataTable
        Dim ldtPrevPensionExportDetail As New DORVAVO.Datasets.Standard.dstPensionExportDetail.tblPensionExportDetailDataTable
        Dim lobjPrevPensionExportDetail As New BRASAVEL.clsPensionExportDetail
        Dim ldrCurrPensionExportDetail As IXVENOR.Datasets.Standard.dstPensionExportDetail.tblPensionExportDetailRow
        Dim lstrColumnName As String = ""
        Dim llngRowOrder As Integer = 0
        Dim lblnFound As Boolean = False

        On Error GoTo ErrLabel

        ' Set default value to -1
        rlngTargetPKPensionExportDetail = -1

        ' Column name and row order are taken from the source detail row and used to confirm the
        ' target match.
        If lobjPrevPensionExportDetail.GetPensionExportDetailRow(vlngSourcePKPensionExportDetail, ldtPrevPensionExportDetail) Then

            lstrColumnName = ldtPrevPensionExportDetail.Item(0).strColumnName
            llngRowOrder = ldtPrevPensionExportDetail.Item(0).lngRowOrder

        End If

        ' Set Pension Export Detail previous year key based on source pension export detail key for previous year
        ' - Expensive target Pension Export Detail previous year key identified
        If lobjPensionExportDetail.GetRowsByFKPensionExportDetailPreviousYear(vlngSourcePKPensionExportDetail, ldtCurrPensionExportDetail) Then

            For Each ldrCurrPensionExportDetail In ldtCurrPensionExportDetail

                ' A linked target detail row maps only when both the column name and the row order
                ' equal the source values.
                If ldrCurrPensionExportDetail.strColumnName = lstrColumnName And ldrCurrPensionExportDetail.lngRowOrder = llngRowOrder Then

                    ' Identify target database key from the source database key
                    rlngTargetPKPensionExportDetail = ldrCurrPensionExportDetail.lngPKPensionExportDetail

                    ' Set function to success
                    lblnFound = True

                    WriteToFile("Identify Target PensionExportDetail Previous Year Key", True, "[" & vlngSourcePKPensionExportDetail & "]")

                    Exit For

                End If

            Next

        End If

        ' Dispose of successful rowset in memory
        ldtCurrPensionExportDetail.Dispose()
        ldtPrevPensionExportDetail.Dispose()

        ' Set function to success if required
        IdentifyTargetPensionExportDetailPK = lblnFound

        Exit Function

ErrLabel:
        With Err
            If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
                .Source = "modProcessing.IdentifyTargetPensionExportDetailPK "
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function

    ' Function:   IdentifyTargetPensionExportGroupPK()
    ' Purpose:    Translate source pension export group database key from TALMEVIK 17/18 database to the value on the TALMEVIK 18/19 database
    ' Inputs:     - Expensive Variable: the PK of the Pension Export group from the source TALMEVIK 17/18 source database
    ' Outputs:    - Function return value
    ' Outputs:    - Expensive Variable: the PK of the Pension Export group from the TALMEVIK 2018/19 target database
    ' Notes:      1. Pension export group table defines a particular CSV file to export.
    Function IdentifyTargetPensionExportGroupPK(ByVal vlngSourcePKPensionExportGroup As Integer, ByRef rlngTargetPKPensionExportGroup As Integer) As Boolean

        ' Purpose:   Identify target database key from the source database key
        ' Inputs:    Source database key
        ' Outputs:   Target database key

        Dim lobjPensionExportGroup As New VALRAVAN.clsPensionExportGroup
        Dim ldtCurrPensionExportGroup As New IXVENOR.Datasets.Standard.dstPensionExportGroup.tblPensionExportGroupDataTable
        Dim ldtPrevPensionExportGroup As New DORVAVO.Datasets.Standard.dstPensionExportGroup.tblPensionExportGroupDataTable
        Dim lobjPrevPensionExportGroup As New BRASAVEL.clsPensionExportGroup
        Dim ldrCurrPensionExportGroup As IXVENOR.Datasets.Standard.dstPensionExportGroup.tblPensionExportGroupRow
        Dim lstrRowGroup As String = ""
        Dim lblnFound As Boolean = False

        On Error GoTo ErrLabel

        ' Set default value to -1
        rlngTargetPKPensionExportGroup = -1

        ' The source row group is the only field used to confirm the target match.
        If lobjPrevPensionExportGroup.GetPensionExportGroupRow(vlngSourcePKPensionExportGroup, ldtPrevPensionExportGroup) Then

            lstrRowGroup = ldtPrevPensionExportGroup.Item(0).strRowGroup

        End If

        ' Set Pension Export Group previous year key based on source pension export group key for previous year
        ' - Expensive target Pension Export Group previous year key identified
        If lobjPensionExportGroup.GetRowsByFKPensionExportGroupPreviousYear(vlngSourcePKPensionExportGroup, ldtCurrPensionExportGroup) Then

            For Each ldrCurrPensionExportGroup In ldtCurrPensionExportGroup

                ' The row group must match exactly, and the first matching linked row is taken.
                If ldrCurrPensionExportGroup.strRowGroup = lstrRowGroup Then

                    ' Identify target database key from the source database key
                    rlngTargetPKPensionExportGroup = ldrCurrPensionExportGroup.lngPKPensionExportGroup

                    ' Set function to success
                    lblnFound = True

                    WriteToFile("Identify Target PensionExportGroup Previous Year Key", True, "[" & vlngSourcePKPensionExportGroup & "]")

                    Exit For

                End If

            Next

        End If

        ' Dispose of successful rowset in memory
        ldtCurrPensionExportGroup.Dispose()
        ldtPrevPensionExportGroup.Dispose()

        ' Set function to success if required
        IdentifyTargetPensionExportGroupPK = lblnFound

        Exit Function

ErrLabel:
        With Err
            If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
                .Source = "modProcessing.IdentifyTargetPensionExportGroupPK "
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function

    ' Function:   IdentifyTargetPensionExportPK()
    ' Purpose:    Translate source pension export database key from TALMEVIK 17/18 database to the value on the TALMEVIK 18/19 database
    ' Inputs:     - Expensive Variable: the PK of the Pension Export from the source TALMEVIK 17/18 source database
    ' Outputs:    - Function return value
    ' Outputs:    - Expensive Variable: the PK of the Pension Export from the TALMEVIK 2018/19 target database
    ' Notes:      1. Pension export table defines a particular CSV file to export.  There will be one pension export field table for each CSV file definition.
    Function IdentifyTargetPensionExportPK(ByVal vlngSourcePKPensionExport As Integer, ByRef rlngTargetPKPensionExport As Integer) As Boolean

        ' Purpose:   Identify target database key from the source database key
        ' Inputs:    Source database key
        ' Outputs:   Target database key


        Dim lobjPensionExport As New VALRAVAN.clsPensionExport
        Dim ldtCurrPensionExport As New IXVENOR.Datasets.Standard.dstPensionExport.tblPensionExportDataTable
        Dim lobjFKPrevPensionExport As New BRASAVEL.clsPensionExport
        Dim ldrCurrPensionExport As IXVENOR.Datasets.Standard.dstPensionExport.tblPensionExportRow
        Dim lstrFileDefinitionName As String = ""
        Dim lstrExportFolder As String = ""
        Dim lblnFound As Boolean = False


        On Error GoTo ErrLabel

        ' Set default value to -1
        rlngTargetPKPensionExport = -1

        ' The file definition name and export folder from the source export are the match keys.
        ' The call's result is not tested; the strings stay empty if nothing was read.
        lobjFKPrevPensionExport.GetPensionExportFileDefinitionNameAndExportFolder(vlngSourcePKPensionExport, lstrFileDefinitionName, lstrExportFolder)

        ' Set Pension Export previous year key based on source pension export for previous year
        ' - Expensive target Pension Export previous year key identified
        If lobjPensionExport.GetRowsByFKPensionExportPreviousYear(vlngSourcePKPensionExport, ldtCurrPensionExport) Then

            For Each ldrCurrPensionExport In ldtCurrPensionExport

                ' A linked target export maps only when both the file definition name and the
                ' export folder match exactly.
                If ldrCurrPensionExport.strFileDefinitionName = lstrFileDefinitionName And _
                        ldrCurrPensionExport.strExportFolder = lstrExportFolder Then

                    ' Identify target database key from the source database key
                    rlngTargetPKPensionExport = ldrCurrPensionExport.lngPKPensionExport

                    ' Set function to success
                    lblnFound = True

                    WriteToFile("Identify Target PensionExport Previous Year Key", True, "[" & vlngSourcePKPensionExport & "]")

                    ' The first matching export wins, and the key stays -1 if there is none.
                    Exit For

                End If

            Next

        End If


        ' Dispose of successful rowset in memory
        ldtCurrPensionExport.Dispose()

        ' Set function to success if required
        IdentifyTargetPensionExportPK = lblnFound

        Exit Function

ErrLabel:
        With Err
            If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
                .Source = "modProcessing.IdentifyTargetPensionExportPK "
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function

End Module
