' Copies one employee's dependent records from a source payroll database into a target database:
' partner details, SAPs, auto-enrolment history, additions and deductions, and pension funds. Each
' routine loads source rows by employee key through gobjQTACBLSource, filters some of them by a
' fixed cut-off date or by loan state, copies fields with a CopySourceToTarget routine, remaps
' foreign keys to target-side keys with Identify lookups, and writes each row with an Insert
' routine. Shared state lives in gobjGlobalData: the fallback bank account, pension limit flags,
' the AE uplift state and the uplift counters. AE pensions that insert successfully can have their
' contribution rates uplifted, and the rows affected feed the uplift counters that
' ClearEmployeePensionUpliftCount resets.
Imports ADODB.DataTypeEnum
Imports Microsoft.VisualBasic.Compatibility
Imports VALRAVAN
Imports BRASAVEL

Imports GalneRen.Generic

Partial Module modProcessing
  ''' <summary>
  ''' Copies every partner details row of the source employee to the target employee;
  ''' rlngPartnerdetails is left unchanged when the source has no rows, and otherwise ends up
  ''' holding the key of the last row inserted.
  ''' </summary>
  Public Function ProcessPartnerDetails(vlngSourcePKEmployee As Integer, vlngTargetPKEmployee As Integer, ByRef rlngPartnerdetails As Integer) As Boolean
    Dim objSourcePartnerDetailss As QTAC1718BLEOY.clsPartnerDetailss
    Dim objPartnerDetailss As CYRITO.clsPartnerDetailss
    Dim objSourcePartnerDetail As QTAC1718BLEOY.clsPartnerDetails
    Dim objPartnerDetail As New CYRITO.clsPartnerDetails

    'Process Partner Details,  Source Like Target
    'needs to be invoked in Txn
    '----------------------------

    objPartnerDetailss = New CYRITO.clsPartnerDetailss

    On Error GoTo ProcError

    objSourcePartnerDetailss = New QTAC1718BLEOY.clsPartnerDetailss
    ' The function result is reassigned by each select and insert call, so it reports the outcome
    ' of the last call made rather than of all of them.
    ProcessPartnerDetails = gobjQTACBLSource.TorteTecSelectEntityByFK("PartnerDetails", "Employee", vlngSourcePKEmployee, objSourcePartnerDetailss, "")
    objPartnerDetailss = New CYRITO.clsPartnerDetailss
    ProcessPartnerDetails = gobjQTACBLTarget.TorteTecSelectEntityByFK("PartnerDetails", "Employee", vlngTargetPKEmployee, objPartnerDetailss, "")


    ' Set a reference to the Source Resource record
    If objSourcePartnerDetailss.Count > 0 Then
      ' The same target instance is passed to the copy and insert calls on every pass, and its
      ' employee key is overwritten with the target employee before each insert.
      For Each objSourcePartnerDetail In objSourcePartnerDetailss.CollectionObj
        ' Map the Values and create a target Resource record
        CopySourceToTargetPartnerDetails(objSourcePartnerDetail, objPartnerDetail)
        With objSourcePartnerDetail
          ' Map the ForeignKey to the Parent
          objPartnerDetail.FKEmployee = vlngTargetPKEmployee
          ProcessPartnerDetails = InsertPartnerDetailsRecord(objPartnerDetail)
          rlngPartnerdetails = objPartnerDetail.PKPartnerDetails
        End With
      Next
    End If


    objPartnerDetail = Nothing
    objSourcePartnerDetail = Nothing
    Exit Function
' Errors whose source is the application title get this routine's name stamped on them before
' being re-raised, so the caller can tell which step failed; errors from any other source keep
' their original source.
ProcError:
    With Err()
      If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
        .Source = "modProcessing.ProcessPartnerDetails"
      End If
      .Raise(Err.Number, .Source, Err.Description)
    End With

  End Function

  ''' <summary>
  ''' Migrates the source employee's SAP rows to the target employee, skipping rows that lie wholly
  ''' before the cut-off date built below.
  ''' </summary>
  Public Function ProcessEmployeeSAPs(vlngSourcePKEmployee As Integer, vlngTargetPKEmployee As Integer) As Boolean
    Dim objSourceEmployeeSAPs As QTAC1718BLEOY.clsEmployeeSAPs
    Dim objSourceEmployeeSAP As QTAC1718BLEOY.clsEmployeeSAP
    Dim objEmployeeSAP As New CYRITO.clsEmployeeSAP
    '----------------------------
    'Process Employee SAPs,  Bulk Insert, Source Like Target
    '----------------------------
    On Error GoTo ProcError

    objSourceEmployeeSAPs = New QTAC1718BLEOY.clsEmployeeSAPs
    ProcessEmployeeSAPs = gobjQTACBLSource.TorteTecSelectEntityByFK("EmployeeSAP", "Employee", vlngSourcePKEmployee, objSourceEmployeeSAPs, "")

    If objSourceEmployeeSAPs.Count > 0 Then
      ' A row is kept only if both tests pass: the stop date is on or after the cut-off or is the
      ' default empty date, and the notified leave start plus 39 weeks (273 days) is on or after
      ' the cut-off or the start is empty. For example, a leave starting 30 weeks before the
      ' cut-off reaches 9 weeks past it and passes the second test, but is still dropped if its
      ' stop date falls before the cut-off.
      For Each objSourceEmployeeSAP In objSourceEmployeeSAPs.CollectionObj
        'Migrate only current/recent SAPs into target database
        ' Filters out SAPs whose:
        ' - Stop date occurred before 06/04/2018
        ' AND
        ' - [Notified Leave Start Date + 39 weeks] occurs before the 06/04/2018
        '-----------------------------------------------------------------------------------------------------------------------------

        If (objSourceEmployeeSAP.SAPStop >= DateSerial(2018, 4, 6) Or objSourceEmployeeSAP.SAPStop <= GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_CHECKING) _
          And (DateAdd(DateInterval.WeekOfYear, 39, objSourceEmployeeSAP.NotifiedLeaveStart) >= DateSerial(2018, 4, 6) Or objSourceEmployeeSAP.NotifiedLeaveStart <= GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_CHECKING) Then

          'Map the Values and create a target record
          CopySourceToTargetEmployeeSAP(objSourceEmployeeSAP, objEmployeeSAP)
          With objSourceEmployeeSAP
            ' Map the ForeignKey to the Parent
            objEmployeeSAP.FKEmployee = vlngTargetPKEmployee
            ' The result holds only the latest insert outcome; if no row passes the filter, it
            ' keeps the value from the select.
            ProcessEmployeeSAPs = InsertEmployeeSAPRecord(objEmployeeSAP)
          End With
        End If
      Next
    End If


    objEmployeeSAP = Nothing
    objSourceEmployeeSAP = Nothing
    Exit Function
ProcError:
    With Err()
      If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
        .Source = "modProcessing.ProcessEmployeeSAPs"
      End If
      .Raise(Err.Number, .Source, Err.Description)
    End With

  End Function

  ''' <summary>
  ''' Copies all auto-enrolment history rows of the source employee to the target employee with no
  ''' date filtering.
  ''' </summary>
  Public Function ProcessEmployeeAutoEnrolHistory(vlngSourcePKEmployee As Integer, vlngTargetPKEmployee As Integer) As Boolean
    Dim objSourceEmployeeAutoEnrolHistorys As QTAC1718BLEOY.clsAutoEnrolHistorys
    Dim objEmployeeAutoEnrolHistorys As CYRITO.clsAutoEnrolHistorys
    Dim objSourceEmployeeAutoEnrolHistory As QTAC1718BLEOY.clsAutoEnrolHistory
    Dim objEmployeeAutoEnrolHistory As New CYRITO.clsAutoEnrolHistory
    '----------------------------
    'Process Employee AutoEnrolmentHistory,  Source Like Target
    '----------------------------
    On Error GoTo ProcError


    Dim objSourceEmployees As QTAC1718BLEOY.clsEmployees

    objSourceEmployeeAutoEnrolHistorys = New QTAC1718BLEOY.clsAutoEnrolHistorys
    ProcessEmployeeAutoEnrolHistory = gobjQTACBLSource.TorteTecSelectEntityByFK("AutoEnrolHistory", "Employee", vlngSourcePKEmployee, objSourceEmployeeAutoEnrolHistorys, "")

    objSourceEmployees = New QTAC1718BLEOY.clsEmployees
    If gobjQTACBLSource.TorteTecSelectEntity("Employee", vlngSourcePKEmployee, objSourceEmployees) Then

    End If


    objEmployeeAutoEnrolHistorys = New CYRITO.clsAutoEnrolHistorys
    ProcessEmployeeAutoEnrolHistory = gobjQTACBLTarget.TorteTecSelectEntityByFK("AutoEnrolHistory", "Employee", vlngTargetPKEmployee, objEmployeeAutoEnrolHistorys, "")


    ' Set a reference to the Source Employee record
    If objSourceEmployeeAutoEnrolHistorys.Count > 0 Then
      For Each objSourceEmployeeAutoEnrolHistory In objSourceEmployeeAutoEnrolHistorys.CollectionObj
        ' Map the Values and create a target record
        CopySourceToTargetEmployeeAutoEnrolHistory(objSourceEmployeeAutoEnrolHistory, objEmployeeAutoEnrolHistory)
        With objSourceEmployeeAutoEnrolHistory
          ' Map the ForeignKey to the Parent
          objEmployeeAutoEnrolHistory.FKEmployee = vlngTargetPKEmployee
          ' Every migrated history row gets FKpay set to -1 instead of a key mapped from the
          ' source.
          objEmployeeAutoEnrolHistory.FKpay = -1
          ProcessEmployeeAutoEnrolHistory = InsertEmployeeAutoEnrolHistoryRecord(objEmployeeAutoEnrolHistory)
        End With
      Next
    End If


    objEmployeeAutoEnrolHistory = Nothing
    objSourceEmployeeAutoEnrolHistory = Nothing
    Exit Function
ProcError:
    With Err()
      If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
        .Source = "modProcessing.ProcessEmployeeAutoEnrolHistory"
      End If
      .Raise(Err.Number, .Source, Err.Description)
    End With

  End Function

  ''' <summary>
  ''' Migrates the employee's additions and deductions, remapping the category, bank account,
  ''' payment method, general ledger and department to keys in the target company;
  ''' vlngFKLUPaymentMethod is the fallback used when the source payment method has no target match.
  ''' </summary>
  Public Function ProcessEmployeeAddDeds(vlngSourcePKEmployee As Integer, vlngTargetPKEmployee As Integer, vlngTargetPKCompany As Integer, vlngFKLUPaymentMethod As Integer) As Boolean

    Dim pobjEmployeeAdditions As QTAC1718BLEOY.clsEmployeeAdditionDeductions
    Dim pobjEmployeeDeductions As QTAC1718BLEOY.clsEmployeeAdditionDeductions

    Dim pobjAllAdditionDeduction As QTAC1718BLEOY.clsAdditionDeduction
    Dim pcolAllAEDs As Collection

    Dim pobjAllEmployeeAdditionDeduction As QTAC1718BLEOY.clsEmployeeAdditionDeduction
    Dim pcolAllEmployeeAEDs As Collection

    '----------------------------------------------------------------------------------------------------
    Dim mvarBooSuccess As Boolean

    Dim pobjEmployeeAddDed As New CYRITO.clsEmployeeAdditionDeduction

    Dim lngFKCategory As Integer
    Dim lngFKDepartment As Integer
    Dim lngFKLUPaymentMethod As Integer
    Dim lngFKBankAccount As Integer
    Dim pobjGeneralLedgers As QTAC1718BLEOY.clsGeneralLedgers
    Dim pobjDepartments As QTAC1718BLEOY.clsDepartments
    Dim pobjTargetAdditionDeductions As CYRITO.clsAdditionDeductions
    Dim pobjTargetAdditionDeduction As CYRITO.clsAdditionDeduction
    Dim pcolTargetAEDs As Collection
    Dim pcolTargetGeneralLedger As CYRITO.clsGeneralLedgers
    Dim pobjTargetGeneralLedger As CYRITO.clsGeneralLedger
    Dim pcolTargetDepartments As CYRITO.clsDepartments
    Dim pobjTargetDepartment As CYRITO.clsDepartment

    Dim lngGeneralLedgerFK As Integer
    Dim lngTargetPKGeneralLedger As Long
    Dim lngTargetPKDepartment As Long
    Dim strAddDedCode As String = ""
    Dim strAddDedDesc As String = ""


    '-------------------------------------------------------------------

    mvarBooSuccess = False

    pobjTargetGeneralLedger = New CYRITO.clsGeneralLedger
    pobjTargetDepartment = New CYRITO.clsDepartment

    On Error GoTo ProcError

    'Bulk assign Addition and Deduction references into a single collection
    '----------------------------------------------------------------------
    pcolAllAEDs = New Collection
    For Each pobjAllAdditionDeduction In gobjGlobalData.SourceAdds.CollectionObj
      pcolAllAEDs.Add(pobjAllAdditionDeduction)
    Next

    For Each pobjAllAdditionDeduction In gobjGlobalData.SourceDeds.CollectionObj
      pcolAllAEDs.Add(pobjAllAdditionDeduction)
    Next

    pobjEmployeeAdditions = New QTAC1718BLEOY.clsEmployeeAdditionDeductions
    pobjEmployeeDeductions = New QTAC1718BLEOY.clsEmployeeAdditionDeductions
    ' Additions and deductions come from two separate source queries; only the second assignment
    ' decides the result at this point.
    ProcessEmployeeAddDeds = gobjQTACBLSource.TorteTecSelectEmployeeAdditions(vlngSourcePKEmployee, pobjEmployeeAdditions)
    ProcessEmployeeAddDeds = gobjQTACBLSource.TorteTecSelectEmployeeDeductions(vlngSourcePKEmployee, pobjEmployeeDeductions)


    'Bulk assign Employee Addition and Deduction references into a single collection
    '-------------------------------------------------------------------------------
    pcolAllEmployeeAEDs = New Collection
    ' Additions are placed before deductions in the merged collection, so they are processed in
    ' that order.
    For Each pobjAllEmployeeAdditionDeduction In pobjEmployeeAdditions.CollectionObj
      pcolAllEmployeeAEDs.Add(pobjAllEmployeeAdditionDeduction)
    Next

    For Each pobjAllEmployeeAdditionDeduction In pobjEmployeeDeductions.CollectionObj
      pcolAllEmployeeAEDs.Add(pobjAllEmployeeAdditionDeduction)
    Next

    If pcolAllEmployeeAEDs.Count > 0 Then

      For Each pobjAllEmployeeAdditionDeduction In pcolAllEmployeeAEDs

        ' Reset on each pass so the key mapped for the previous row cannot carry over into this
        ' one.
        lngGeneralLedgerFK = 0

        ' Formatting to two decimals rounds rather than truncates, and the text is assigned back
        ' to the numeric properties; for example, 10.456 becomes 10.46. The loan test below then
        ' compares the rounded values.
        With pobjAllEmployeeAdditionDeduction
          'BUG 8769
          'Round the Amounts rather than truncate them otherwise
          ' the difference is put to Net Pay
          .Value = VB6.Format(.Value, "################0.00")
          .BFLoanAmount = VB6.Format(.BFLoanAmount, "################0.00")
          .BFLoanDeduction = VB6.Format(.BFLoanDeduction, "################0.00")
          .LoanAmount = VB6.Format(.LoanAmount, "################0.00")
          .LoanDeduction = VB6.Format(.LoanDeduction, "################0.00")
          'End of 'BUG 8769' fix
        End With

        ' A row is migrated when it has no loan (LoanAmount 0), or when it has a loan whose
        ' brought-forward amount differs from the loan amount. For example, LoanAmount 500 with
        ' BFLoanAmount 500 is skipped, while BFLoanAmount 300 is migrated; a negative LoanAmount
        ' fails both tests.
        If (pobjAllEmployeeAdditionDeduction.LoanAmount > 0 And pobjAllEmployeeAdditionDeduction.BFLoanAmount <> pobjAllEmployeeAdditionDeduction.LoanAmount) Or (pobjAllEmployeeAdditionDeduction.LoanAmount = 0) Then
          ' Map the Values and create a target Addition record
          CopySourceToTargetEmployeeAdditionDeduction(pobjAllEmployeeAdditionDeduction, pobjEmployeeAddDed)
          With pobjAllEmployeeAdditionDeduction
            ' Map the ForeignKey to the Parent
            pobjEmployeeAddDed.FKEmployee = vlngTargetPKEmployee
            ' The source category key is mapped to the matching target category in the target
            ' company, and the target category is then loaded to read its BACS flag.
            IdentifyTargetAddDedPK(.FKAdditionDeduction, vlngTargetPKCompany, lngFKCategory)
            pobjEmployeeAddDed.FKAdditionDeduction = lngFKCategory
            pobjTargetAdditionDeductions = New CYRITO.clsAdditionDeductions
            ProcessEmployeeAddDeds = gobjQTACBLTarget.TorteTecSelectEntity("AdditionDeduction", lngFKCategory, pobjTargetAdditionDeductions)

            ' If the mapped category is not found in the target, nothing further happens for this
            ' row and no insert is made. Non-BACS categories get the shared blank bank account;
            ' BACS categories get the source bank account mapped through ProcessBankAccount.
            If pobjTargetAdditionDeductions.Count > 0 Then
              'BACS Bank Account
              If pobjTargetAdditionDeductions.Item(1).BACSDeduction = False Then
                pobjEmployeeAddDed.FKBankAccount = gobjGlobalData.BlankBankAccount
              Else
                'Review whether banking info must always be processed here?!?.
                ProcessBankAccount(pobjAllEmployeeAdditionDeduction.FKBankAccount, lngFKBankAccount)
                pobjEmployeeAddDed.FKBankAccount = lngFKBankAccount
              End If

              ' The lookup returns -1 when the source payment method has no target match, and the
              ' caller's default is then used in its place.
              IdentifyTargetLUPaymentMethodPK(pobjAllEmployeeAdditionDeduction.FKLUPaymentMethod, lngFKLUPaymentMethod)

              If lngFKLUPaymentMethod = -1 Then _
                lngFKLUPaymentMethod = vlngFKLUPaymentMethod
              pobjEmployeeAddDed.FKLUPaymentMethod = lngFKLUPaymentMethod

              'Get the source general ledger
              pobjGeneralLedgers = New QTAC1718BLEOY.clsGeneralLedgers
              ' The source ledger is loaded by its key so that, when it exists, its primary key
              ' can be mapped to the corresponding ledger in the target company.
              ProcessEmployeeAddDeds = gobjQTACBLSource.TorteTecSelectEntity("GeneralLedger", .FKGeneralLedger, pobjGeneralLedgers)

              If pobjGeneralLedgers.Count > 0 Then

                'Fault 8763
                'Parameter order was not correct - changed target and source companies
                IdentifyTargetGLRecordPK(pobjGeneralLedgers(1).PKGeneralLedger, vlngTargetPKCompany, lngGeneralLedgerFK)
                pobjEmployeeAddDed.FKGeneralLedger = lngGeneralLedgerFK
              Else

                'use the GL with no code no description
                pcolTargetGeneralLedger = New CYRITO.clsGeneralLedgers

                ' With no source ledger, the first target ledger in the company whose code and
                ' description are both empty is used.
                ProcessEmployeeAddDeds = gobjQTACBLTarget.TorteTecSelectEntityByFK("GeneralLedger", "Company", vlngTargetPKCompany, pcolTargetGeneralLedger, "")

                For Each pobjTargetGeneralLedger In pcolTargetGeneralLedger.CollectionObj
                  If pobjTargetGeneralLedger.GLCode = "" And pobjTargetGeneralLedger.GLDescription = "" Then
                    lngTargetPKGeneralLedger = pobjTargetGeneralLedger.PKGeneralLedger
                    Exit For
                  End If
                Next

                ' If no blank ledger exists, this variable keeps whatever it held before: 0 on the
                ' first pass, or the key found on an earlier pass.
                pobjEmployeeAddDed.FKGeneralLedger = lngTargetPKGeneralLedger
              End If

              pobjDepartments = New QTAC1718BLEOY.clsDepartments
              ProcessEmployeeAddDeds = gobjQTACBLSource.TorteTecSelectEntity("Department", .FKDepartment, pobjDepartments)

              'BugFix - 7706. If we dont get a match, then use the
              '      Default Department
              If pobjDepartments.Count > 0 Then
                ' The mapped key is written straight away, but the check below replaces it when it
                ' is below 1.
                IdentifyTargetDepartmentPK(pobjDepartments.Item(1).PKDepartment, lngFKDepartment, vlngTargetPKCompany)
                pobjEmployeeAddDed.FKDepartment = lngFKDepartment
              End If

              ' The fallback applies when the source department is missing or when the mapped key
              ' is below 1. Because lngFKDepartment is not reset between rows, a value from an
              ' earlier row also affects this test.
              If pobjDepartments.Count = 0 Or lngFKDepartment < 1 Then

                'use the blank Department
                pcolTargetDepartments = New CYRITO.clsDepartments

                ProcessEmployeeAddDeds = gobjQTACBLTarget.TorteTecSelectEntityByFK("Department", "Company", vlngTargetPKCompany, pcolTargetDepartments, "")

                ' The fallback is the first target department named "(None)" with an empty short
                ' code; when none exists, the key stays at its previous value, which is 0 at
                ' first.
                For Each pobjTargetDepartment In pcolTargetDepartments.CollectionObj
                  If pobjTargetDepartment.DepartmentName = "(None)" And pobjTargetDepartment.ShortCode = "" Then
                    lngTargetPKDepartment = pobjTargetDepartment.PKDepartment
                    Exit For
                  End If
                Next

                pobjEmployeeAddDed.FKDepartment = lngTargetPKDepartment
              End If


              ' A failed insert sets the result to False and logs the source row key; the loop
              ' continues with the next row, and later calls can assign the result again.
              If Not (InsertEmployeeAddDedRecord(pobjEmployeeAddDed)) Then
                ProcessEmployeeAddDeds = False
                WriteToFile("Target Employee Addition Deduction failed to insert ", False, "[ for Source EmployeeAdditiondeduction  = " & pobjAllEmployeeAdditionDeduction.PKEmployeeAdditionDeduction & "]")
              End If
            End If
          End With
        End If

      Next

    End If

    'Release object memory
    '---------------------

    pcolAllAEDs = Nothing
    pcolTargetAEDs = Nothing
    pcolAllEmployeeAEDs = Nothing
    pobjAllAdditionDeduction = Nothing
    pobjTargetAdditionDeduction = Nothing
    pobjEmployeeAdditions = Nothing
    pobjEmployeeDeductions = Nothing
    pobjEmployeeAddDed = Nothing
    pobjAllEmployeeAdditionDeduction = Nothing

    Exit Function

' Same error-source stamping as the other routines in this module.
ProcError:
    With Err()
      If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
        .Source = "modProcessing.ProcessEmployeeAddDeds"
      End If
      .Raise(Err.Number, .Source, Err.Description)
    End With

  End Function

  ''' <summary>
  ''' Migrates the employee's pension fund rows, updates the run-wide pension limit flags, and for
  ''' AE pensions maps the AE group and payment source and may uplift contribution rates.
  ''' </summary>
  Public Function ProcessEmployeePensionFunds(vlngSourcePKEmployee As Integer, vlngTargetPKEmployee As Integer, _
                                              vlngTargetPKCompany As Long, vlngSourcePKCompany As Long) As Boolean
    Dim objSourceEmployeePensionFunds As QTAC1718BLEOY.clsEmployeePensionFunds

    Dim objSourceEmployeePensionFund As QTAC1718BLEOY.clsEmployeePensionFund
    Dim objTargetEmployeePensionFund As New CYRITO.clsEmployeePensionFund
    Dim objTargetPensionFund As New CYRITO.clsPensionFund

    Dim objTargetAEGroups As CYRITO.clsAEGroups
    Dim objTargetPaymentSources As CYRITO.clsPaymentSources
    Dim objSourceAEGroups As QTAC1718BLEOY.clsAEGroups
    Dim objSourcePaymentSources As QTAC1718BLEOY.clsPaymentSources

    Dim lngFKPensionFund As Integer
    Dim lngFKPaymentSource As Long
    Dim lngFKAEGroup As Long
    Dim lngFKLUPensionSchemeType As Integer
    Dim lngNoEmployeesUplifted As Integer

    '----------------------------
    'Process Employee Pension Fund records,  Bulk Insert, Source Like Target
    '----------------------------
    objTargetAEGroups = New CYRITO.clsAEGroups
    objTargetPaymentSources = New CYRITO.clsPaymentSources
    objSourceAEGroups = New QTAC1718BLEOY.clsAEGroups
    objSourcePaymentSources = New QTAC1718BLEOY.clsPaymentSources

    On Error GoTo ProcError

    objSourceEmployeePensionFunds = New QTAC1718BLEOY.clsEmployeePensionFunds
    ' The result reflects the source select until the loop reassigns nothing further; later calls
    ' in the loop do not change it.
    ProcessEmployeePensionFunds = gobjQTACBLSource.TorteTecSelectEmployeePensionFunds(vlngSourcePKEmployee, objSourceEmployeePensionFunds)

    If objSourceEmployeePensionFunds.Count > 0 Then
      ' The limit flags are updated for every source fund, including funds that the date filter
      ' below then skips. Because And binds tighter than Or, the filter reads as (no end date, or
      ' end date on or after the cut-off compared as Julian day numbers) And not AE, Or AE. So an
      ' AE fund that ended long ago is still migrated, while a non-AE fund that ended before the
      ' cut-off is not.
      For Each objSourceEmployeePensionFund In objSourceEmployeePensionFunds.CollectionObj

        ' The first fund seen in the whole run records its Limits value, and any later fund with a
        ' different value clears the same-settings flag. Once cleared, the flag stays False
        ' because this block only runs while it is True.
        If gobjGlobalData.PensionLimitSettingsAreTheSame Then

          'should limits be processed at broader, global level in future??
          If gobjGlobalData.FirstTimeIn Then
            gobjGlobalData.FirstTimeIn = False
            gobjGlobalData.PensionLimitSetting = objSourceEmployeePensionFund.Limits
          Else
            If Not objSourceEmployeePensionFund.Limits = gobjGlobalData.PensionLimitSetting Then
              gobjGlobalData.PensionLimitSettingsAreTheSame = False
            End If
          End If
        End If

        ' This flag only ever moves from False to True: one fund with Limits set is enough to
        ' switch it on for the rest of the run.
        If gobjGlobalData.CalcPensionablePayBetweenLELandUEL = False Then
          If objSourceEmployeePensionFund.Limits = True Then 'IF true means use the LEL amounts rather than UEL
            gobjGlobalData.CalcPensionablePayBetweenLELandUEL = True
          End If
        End If


        'Migrate current & recent ended Pensions into target database:
        '   If Pension has no End Date OR Pension End Date >= 06/04/2018 Then process record
        '   AE Pensions are always processed
        If ((objSourceEmployeePensionFund.PensionEndDate <= GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_CHECKING) Or (CDate2Julian(objSourceEmployeePensionFund.PensionEndDate) >= CDate2Julian(DateSerial(2018, 4, 6)))) And Not objSourceEmployeePensionFund.AEPension Or objSourceEmployeePensionFund.AEPension Then

          ' Map the Values and create a target record
          CopySourceToTargetEmployeePensionFund(objSourceEmployeePensionFund, objTargetEmployeePensionFund)
          With objSourceEmployeePensionFund
            ' Map the ForeignKey to the Parent
            objTargetEmployeePensionFund.FKEmployee = vlngTargetPKEmployee
            ' The fund and scheme type are mapped to target keys for every migrated row; AE group
            ' and payment source are mapped only for AE pensions.
            IdentifyTargetPensionFundPK(.FKPensionFund, lngFKPensionFund, vlngTargetPKCompany)
            objTargetEmployeePensionFund.FKPensionFund = lngFKPensionFund
            IdentifyTargetLUPensionSchemeTypePK(.FKLUPensionSchemeType, lngFKLUPensionSchemeType)

            objTargetEmployeePensionFund.FKLUPensionSchemeType = lngFKLUPensionSchemeType
            If objSourceEmployeePensionFund.AEPension = True Then
              ' The group and payment source are processed against the target company before their
              ' key lookups, and the keys found are then stored on the target row.
              ProcessAEGroup(objSourceEmployeePensionFund.FKAEGroup, vlngTargetPKCompany, objTargetAEGroups)
              IdentifyTargetAEGroupPK(objSourceEmployeePensionFund.FKAEGroup, lngFKAEGroup, vlngTargetPKCompany)
              objTargetEmployeePensionFund.FKAEGroup = lngFKAEGroup
              ProcessPaymentSource(objSourceEmployeePensionFund.FKPaymentSource, vlngTargetPKCompany, objTargetPaymentSources)
              IdentifyTargetPaymentSourcePK(objSourceEmployeePensionFund.FKPaymentSource, lngFKPaymentSource, vlngTargetPKCompany)
              objTargetEmployeePensionFund.FKPaymentSource = lngFKPaymentSource
            End If

            ' An uplift is attempted only after a successful insert, and only when the global
            ' uplift state is not None.
            If InsertEmployeePensionFundRecord(objTargetEmployeePensionFund) Then
              ' Each uplift attempt updates the counters: a positive row count is added to the
              ' uplifted total, and otherwise the not-uplifted count rises by one.
              If objTargetEmployeePensionFund.AEPension = True And Not gobjGlobalData.AERateUpliftState = GalneRen.AutoEnrolment.Enums.AERateUpliftState.None Then
                UpliftEmployeeAEPensionContribution(objTargetEmployeePensionFund.FKPensionFund, objTargetEmployeePensionFund.FKEmployee, _
                                                    lngNoEmployeesUplifted)
                UpdateEmployeePensionUpliftCount(lngNoEmployeesUplifted)
              End If
            End If
          End With
        End If
      Next
    End If

    objSourceEmployeePensionFunds = Nothing
    objSourceEmployeePensionFund = Nothing
    objTargetEmployeePensionFund = Nothing
    Exit Function
ProcError:
    With Err()
      If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
        .Source = "modProcessing.ProcessEmployeePensionFunds"
      End If
      .Raise(Err.Number, .Source, Err.Description)
    End With

  End Function

  ''' <summary>
  ''' A positive rows-affected value adds that many to the uplifted total, while zero or a negative
  ''' value counts as one not-uplifted pension, not as many.
  ''' </summary>
  Public Sub UpdateEmployeePensionUpliftCount(intRowsAffected As Integer)
    Try
      If intRowsAffected > 0 Then
        gobjGlobalData.EmployeePensionsUplifted += intRowsAffected
      Else
        gobjGlobalData.EmployeePensionsNotUplifted += 1
      End If

    Catch ex As Exception
      Throw
    End Try
  End Sub

  ''' <summary>
  ''' Both counters keep growing across calls until this routine sets them back to zero.
  ''' </summary>
  Public Sub ClearEmployeePensionUpliftCount()
    Try
      gobjGlobalData.EmployeePensionsUplifted = 0
      gobjGlobalData.EmployeePensionsNotUplifted = 0

    Catch ex As Exception
      Throw
    End Try
  End Sub

  ''' <summary>
  ''' Writes the AE contribution rates of one pension fund itself rather than of any employee.
  ''' </summary>
  Public Sub UpliftAECompanyPensionFundContribution(vlngPKPensionFund As Integer)

    Dim pobjPension As New GalneRen.Pensions.Functions.clsPension
    Dim lngDDEE, lngDDER, intLLEE, lngDLER As Double
    Dim intRowsAffected As Integer

    Try
      ' The four rates are fetched for the fund and passed on unchanged to the fund update.
      Call GetContributionRates(vlngPKPensionFund, lngDDEE, lngDDER, intLLEE, lngDLER)

      'Update Pension Fund AE rates
      VALRAVAN.clsPensionFund.UpdatePensionFundAERate(lngDDEE, lngDDER, intLLEE, lngDLER, vlngPKPensionFund, intRowsAffected)

    Catch ex As Exception
      Throw
    End Try

  End Sub

  ''' <summary>
  ''' Applies the fund's AE contribution rates to one employee's pension row, using the global
  ''' uplift state; the number of rows updated is returned through intRowsAffected for
  ''' UpdateEmployeePensionUpliftCount.
  ''' </summary>
  Public Sub UpliftEmployeeAEPensionContribution(vlngPKPensionFund As Integer, vlngFKEmployee As Integer, ByRef intRowsAffected As Integer)

    Dim pobjPension As New GalneRen.Pensions.Functions.clsPension
    Dim lngDDEE, lngDDER, intLLEE, lngDLER As Double

    Try
      ' Same rate lookup as the fund-level uplift, so the employee row and the fund use the same
      ' figures.
      Call GetContributionRates(vlngPKPensionFund, lngDDEE, lngDDER, intLLEE, lngDLER)

      'Update Employee Pension AE rates
      VALRAVAN.clsEmployeePensionFund.UpdateEmployeePensionContributionByPensionFundAndEmployee(vlngPKPensionFund, vlngFKEmployee, lngDDEE, _
            lngDDER, intLLEE, lngDLER, gobjGlobalData.AERateUpliftState, intRowsAffected)

    Catch ex As Exception
      Throw
    End Try

  End Sub

End Module
