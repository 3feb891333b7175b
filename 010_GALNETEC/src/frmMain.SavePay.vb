' SavePay writes the pay shown on this form, and the records that hang off it, to the database in
' one transaction. It first checks the employee lock and looks for duplicate pays, then opens the
' transaction. If the employee is new it inserts the employee row, then inserts or updates the
' tblPay row, writes the pay's child rows and copies the period figures back onto
' gobjGlobalData.CurrentEmployee. A failed write does not stop the run: it clears lblnRecordSaved,
' and at the end that flag decides between commit and rollback. The pay row must be written before
' any child row, because every child takes its FKPay from mObjPay.PKPay. After a successful
' commit, a few pension, notification and invoicing steps run outside the transaction.
#Region " Imports "

Imports System.Data.SqlClient

Imports SES = GalneRen.Payroll

#End Region

Partial Friend Class frmMain
  Inherits System.Windows.Forms.Form

#Region "Methods"
  ''' <summary>Saves the current Pay detail.</summary>
  ''' <param name="vlngPayStatus">Pay employee as Paid or Unpaid.</param>
  ''' <param name="rlngenmSaveError">Error object for managing different save errors.</param>
  ''' <returns>True, if the save was successful, otherwise, returns false.</returns>
  Public Function SavePay(ByVal vlngPayStatus As qgPayStatus, Optional ByRef rlngenmSaveError As SES.Enums.SaveError = SES.Enums.SaveError.None) As Boolean
    'Initialise variables
    Dim lblnRecordSaved As Boolean
    ' Both flags go to UpdateEmployeeObject, and blnApiInUseForPensionSchemes then goes on to
    ' SaveAEOs. Nothing else in this method assigns them, so they stay False unless those calls
    ' set them.
    Dim blnPreserveTaxYTD As Boolean
    Dim blnApiInUseForPensionSchemes As Boolean
    ' Passed to SetEmployeeLock. It is set to False just before that call and is not read again in
    ' this method.
    Dim mblnEmpRecord As Boolean
    Dim lstrNewString As String
    ' Running total of the rounded addition amounts. It is passed to SaveAEOs and subtracted from
    ' gross pay when the holiday credit base is worked out.
    Dim dblTotalAdditions As Double
    Dim dblPayHolidayCreditsToDate As Double
    ' dblReturnedHolidayPay, dblNewBFPayHolidayCreds and dblNewCFPayHolidayTaken are filled by
    ' ReturnHolidayPay. The last two adjust the holiday credit base after the statutory
    ' deductions.
    Dim dblReturnedHolidayPay As Double
    Dim dblNewBFPayHolidayCreds As Double
    Dim dblNewCFPayHolidayTaken As Double
    ' Sum of HolidayPayCreditsAccruedThisPeriod over every holiday row in the loop. It feeds the
    ' employee's carried-forward accrued figure unless the first-row-only rule applies.
    Dim dblNewCFPayHolidayCredsAccrd As Double
    ' Brought-forward accrued value of the last holiday row seen in the loop. It is captured
    ' before any holiday-year reset overwrites that row.
    Dim dblLastBFPayHolidayCreds As Double
    ' dtmNewPayDate and dtmNewPRPStartDate are both set by ReturnPayReferencePeriod. They become
    ' the pay's PRP end and start dates and drive every auto-enrolment date test.
    Dim dtmNewPayDate As Date
    Dim dtmNewPRPStartDate As Date
    Dim lintArrayPayCount As Integer
    Dim lintLUPayFrequency As Integer
    Dim lintPKPay As Integer
    Dim lintPKEmployee As Integer
    ' Key of the earlier pay when a second payment is saved. That row is reloaded by this key and
    ' given status 4 once the new row exists.
    Dim lintSavedPKPay As Integer
    Dim lintRetirementAge As Integer
    ' Department name of the current addition. It is cleared for each item, so an empty value
    ' means the department lookup failed for that item.
    Dim mstrDeptName As String = ""
    Dim mblnAdditionVarExists As Boolean
    Dim mobjPensionFund As CYRITO.clsPayPensionFund
    Dim mobjPayAdditionDeduction As CYRITO.clsPayAdditionDeduction
    Dim mobjPayHoliday As CYRITO.clsPayHoliday
    Dim mobjPayAbsence As CYRITO.clsPayAbsence
    Dim mobjPaySick As CYRITO.clsPaySick
    Dim mobjPaySAP As CYRITO.clsPaySAP
    Dim mobjPaySMP As CYRITO.clsPaySMP
    Dim mobjPaySPP As CYRITO.clsPaySPP
    Dim mobjPayASPP As CYRITO.clsPayASPP
    Dim mobjPaySharedPL As CYRITO.clsPaySharedPL
    Dim objAutoEnrolHistory As CYRITO.clsAutoEnrolHistory
    Dim mobjPayTaxCredit As CYRITO.clsPayTaxCredit
    Dim mobjUserEmployee As CYRITO.clsUserEmployee
    Dim mobjEmployeeCurr As CYRITO.clsEmployeePayFrequencyCurr
    Dim mobjEmployeeAdditionDeduction As CYRITO.clsEmployeeAdditionDeduction
    Dim mcolEmployees As CYRITO.clsEmployees
    Dim mobjTaxCredit As CYRITO.clsTaxCredits
    Dim mobjPayNI As CYRITO.clsPayNI
    Dim mCollLUPayFrequencys As New CYRITO.clsLUPayFrequencys
    Dim mobjEmployeePensionFund As New CYRITO.clsEmployeePensionFund
    ' Receives the single COUNT row of the duplicate-pay query.
    Dim mObjPayRS As New ADODB.Recordset
    ' Default date constant. It is passed to SetAutoEnrolHistory as the pertinent date wherever no
    ' specific date applies.
    Dim dtmMindate As Date = GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
    Dim mobjPayBL As New VALRAVAN.clsPay
    Dim mobjCompany As New VALRAVAN.clsCompany
    Dim mobjPensionFundBL As New VALRAVAN.clsPensionFund
    ' mobjEmployeeBL and mdstEmployee are used only after commit, to set the re-enrolment status
    ' from a freshly read employee row.
    Dim mobjEmployeeBL As New VALRAVAN.clsEmployee
    Dim mdstEmployee As New IXVENOR.Datasets.Standard.dstEmployee.tblEmployeeDataTable
    ' Counts the pension rows flagged AEPension. From the second one on, a warning is shown, but
    ' the row is still inserted.
    Dim mintPayAEPension As Integer = 0
    ' Keys returned by the holiday and absence inserts and by the copies to the employee holiday
    ' and absence tables. They are written back onto the pay rows as links.
    Dim mlngEmployeeHoliday As Integer = 0
    Dim mintEmployeeAbsence As Integer = 0
    Dim mintPayHoliday As Integer = 0
    Dim mintPayAbsence As Integer
    ' Pay business object used for the superseded-pay check before the save and for marking the
    ' first superseded record chargeable after commit.
    Dim _dtacModel As New VALRAVAN.clsPay
    ' True when an earlier pay for this employee, frequency and tax period has been superseded. It
    ' stops the reprocessing fields from being zeroed during a multi-period run, and after commit
    ' it triggers the chargeable update when invoicing is on.
    Dim mblnHasPaymentBeenSuperseeded As Boolean = False
    ' Set only when the company allows workers to be assessed. After commit it decides whether
    ' setPensionContributionsEnded runs.
    Dim blnWorkersAssessed As Boolean = False
    ' Tells the two Catch blocks whether a rollback is needed. It is cleared once the method has
    ' committed or rolled back, so an exception raised later does not roll back a second time.
    Dim blnTransBegun As Boolean = False

    Try
      ' The MDI form is found by name among the open forms. This reference is used only to read
      ' the tax year text; the rest of the method uses My.Forms.frmMDI.
      Dim p_openforms As FormCollection = Application.OpenForms
      Dim frmMDIform As frmMDI = p_openforms.Item("frmMDI")

      ' The lock is taken only for a QPay-mode employee outside a pay selection. A refusal returns
      ' False before any transaction exists, so there is nothing to undo.
      If gobjGlobalData.CurrentEmployee.QPayMode = True And gobjGlobalData.PaySelection = False Then
        mblnEmpRecord = False
        If SetEmployeeLock(mblnEmpRecord, "Saving Pay Record") = False Then
          Return False
        End If
      End If

      'Check for duplicate Pay record
      If DoesDuplicatePayStrIDExist(mObjPay.PKPay, mObjPay.ID) = True Then
        ' The ByRef error code lets the caller tell a duplicate string ID apart from other
        ' failures. The method returns before the transaction starts.
        rlngenmSaveError = SES.Enums.SaveError.DuplicatestrID
        Return False
      End If

      '---------------------------------ANOMALY CHECKING FOR MULTIPLE PAY---------------------------------
      If SecondPayment = 0 And gobjGlobalData.CurrentEmployee.QPayMode = True Then
        'Retrieve supposedly only one record and exit if another record is found
        Dim blnPassSelect As Boolean
        ' Counts the pays in tblPay for the same tax week or month, pay frequency and employee
        ' that have lngPayStatus 3. It runs only for a first payment in QPay mode, so a second
        ' payment for the period is not blocked by its predecessor.
        Dim strSelect As String = "SELECT COUNT(lngPKPay) AS RecordCount FROM tblPay WHERE lngTaxWM = '" & mObjPay.TaxWM _
                & "' AND lngPayStatus = '3' AND lngFKLUPayFrequency = '" & mObjPay.FKLUPayFrequency _
                & "' AND lngFKEmployee = '" & gobjGlobalData.CurrentEmployee.PKEmployee & "'"
        ' The recordset is filled by gobjCYRITO. If the select fails, the check is skipped and the
        ' save goes on.
        blnPassSelect = gobjCYRITO.TorteTecSelectRecordset(strSelect, mObjPayRS, 1)
        If blnPassSelect = True Then
          ' BOF and EOF both True means an empty recordset. A COUNT without GROUP BY returns one
          ' row, so normally the value is read.
          If (mObjPayRS.BOF And mObjPayRS.EOF) = False Then
            mObjPayRS.MoveFirst()
            ' Any count of one or more aborts the save. For example, one stored status-3 pay for
            ' the same employee, frequency and period gives 1 and stops here.
            If mObjPayRS.Fields("RecordCount").Value >= 1 Then
              DisplayWarningMessage("A duplicate pay record has been detected for '" & gobjGlobalData.CurrentEmployee.Forenames & " " & gobjGlobalData.CurrentEmployee.Surname & "' within company '" & gobjGlobalData.CurrentCompany.CompanyName & "'." & Environment.NewLine & Environment.NewLine & "The save process for this pay record has been aborted.")
              ' The audit row is written before the transaction starts, so it is kept even though
              ' the save is abandoned. Bulk bureau runs also get an anomaly report row naming the
              ' employee, staff number and client.
              InsertAuditRecord(gobjGlobalData.CurrentCompany.PKCompany, gobjGlobalData.CurrentEmployee.PKEmployee, "Duplicate pay record detected", "", "", gobjGlobalData.CurrentUser.UserName, True)
              If gobjGlobalData.BureauBulkPay = True Then
                InsertReportPayAnomalyRecord(gobjGlobalData.CurrentEmployee.Surname & " " & gobjGlobalData.CurrentEmployee.Forenames, gobjGlobalData.CurrentEmployee.StaffNo, "This pay record's Id is already associated with other pay records.", gobjGlobalData.CurrentCompany.CompanyName, gobjGlobalData.CurrentCompany.ClientNumber, "")
              End If
              ' Returns False with DuplicatePayRecord. No transaction has been started at this
              ' point.
              rlngenmSaveError = SES.Enums.SaveError.DuplicatePayRecord
              Return False
            End If
          End If
        End If
      End If

      'Populate the Pay objects properties from the screen
      '---------------------------------------------------
      'Retrieve the selected pay frequency to be applied contextually to all pay records.
      Dim _localCboItem As DataItem
      ' With nothing selected in the MDI frequency combo, the first item is used. An empty combo
      ' makes Items(0) throw, which the general Catch handles.
      If My.Forms.frmMDI.cboPayFrequency.SelectedIndex >= 0 Then
        _localCboItem = DirectCast(My.Forms.frmMDI.cboPayFrequency.Items(My.Forms.frmMDI.cboPayFrequency.SelectedIndex), DataItem)
      Else : _localCboItem = DirectCast(My.Forms.frmMDI.cboPayFrequency.Items(0), DataItem)
      End If
      ' PKPay of -1 marks a pay that has not been stored yet. An existing pay is checked against
      ' its own TaxWM. A new pay is checked against the period typed in txtTaxAtWM, and only when
      ' that box is not empty. Non-numeric text there makes CType throw.
      If mObjPay.PKPay <> -1 Then ' Editing existing record
        If _dtacModel.IsPaySuperseededForEmployeeAndPayWM(CInt(gobjGlobalData.CurrentEmployee.PKEmployee), CType(_localCboItem.ID, Integer), CType(mObjPay.TaxWM, Integer)) = True Then
          mblnHasPaymentBeenSuperseeded = True
        End If
      ElseIf txtTaxAtWM.Text <> "" Then ' This is a new record. Check if original has been superseeded.
        If _dtacModel.IsPaySuperseededForEmployeeAndPayWM(CInt(gobjGlobalData.CurrentEmployee.PKEmployee), CType(_localCboItem.ID, Integer), CType(txtTaxAtWM.Text, Integer)) = True Then
          mblnHasPaymentBeenSuperseeded = True
        End If
      End If
      ' Everything from here until the commit or rollback belongs to this transaction.
      ' lblnRecordSaved starts True and is only ever set to False by the writes below.
      Dim lblnTransActive As Boolean = gobjCYRITO.TorteTecBeginTransaction()
      blnTransBegun = lblnTransActive
      lblnRecordSaved = True

      'Set the zero based NIApplicableFromPeriod value on the Pay object
      If NIApplicableFromPeriod > 0 Then
        ' A positive period is copied as it is, for example 5 gives 5. Zero or a negative value is
        ' stored as -1.
        mObjPay.NIRecalcFromPeriod = CLng(NIApplicableFromPeriod)
      Else : mObjPay.NIRecalcFromPeriod = -1
      End If

      'Ensure that all populated values on the Pay object are rounded to two decimal places (pence)
      RoundPayObjectValues()

      'Determine whether the current record on screen is a new or existing employee
      If gobjGlobalData.CurrentEmployee.QPayMode = False And gobjGlobalData.CurrentEmployee.PKEmployee = -1 Then
        'New Employee
        mObjPay.PKPay = -1
        ' Applies only to a new employee entered outside QPay mode. The pay key is forced to -1 so
        ' that the pay row is inserted further down.
        mObjPay.PrintAssistantRecord = True
        ' The surname is captured before SetCyneTecDefaultEmployee and restored after it, so the
        ' entered surname survives that call.
        Dim strSurname As String = gobjGlobalData.CurrentEmployee.Surname
        ' Defaults are applied only when the employee has no company key yet. Comparing with
        ' Nothing uses the default value of the property's type.
        If gobjGlobalData.CurrentEmployee.FKCompany = Nothing Then 'set to blank if null (i.e new company)
          SetCyneTecDefaultEmployee()
        End If
        gobjGlobalData.CurrentEmployee.Surname = strSurname

        'Identify the current Pay Frequency
        If SelectLUPayFrequencyRecords(mCollLUPayFrequencys) = True Then
          'Identify the current Pay Frequency for the current Employee record.
          lblnTransActive = IdentifyLUPayFrequencyRecord(My.Forms.frmMDI.cboPayFrequency.Text, mCollLUPayFrequencys, lintLUPayFrequency)
          ' The key found for the combo text becomes the employee's pay frequency before the
          ' employee row is inserted.
          gobjGlobalData.CurrentEmployee.FKLUPayFrequency = lintLUPayFrequency
        End If

        ' The director checkbox sets both the director flag and the director NI rules flag. The
        ' director date is taken only when the masked box differs from DateEmpty().
        If chkDirector.CheckState = CheckState.Checked Then
          gobjGlobalData.CurrentEmployee.Director = True
          gobjGlobalData.CurrentEmployee.ApplyDirectorNIRules = True
          If mecDirectorStartDate.Text <> DateEmpty() Then gobjGlobalData.CurrentEmployee.DirectorDate = CDate(mecDirectorStartDate.Text)
        Else
          gobjGlobalData.CurrentEmployee.Director = False
          gobjGlobalData.CurrentEmployee.ApplyDirectorNIRules = False
        End If

        'Attempt to create a new employee record
        If gobjCYRITO.TorteTecInsertEntity("Employee", gobjGlobalData.CurrentEmployee, lintPKEmployee) = True Then
          'Set the pay FKEmployee to that of the newly created employee
          gobjGlobalData.CurrentEmployee.PKEmployee = lintPKEmployee
          ' The new employee key goes onto the pay before the pay row is written. The UserEmployee
          ' row links the new employee to the current user. Either insert failing only clears
          ' lblnRecordSaved, and the final rollback undoes the other.
          mObjPay.FKEmployee = gobjGlobalData.CurrentEmployee.PKEmployee

          'Create a new User Employee record
          mobjUserEmployee = New CYRITO.clsUserEmployee
          With mobjUserEmployee
            .FKEmployee = lintPKEmployee
            .FKUser = gobjGlobalData.CurrentUser.PKUser
          End With
          'Apply to current record
          If gobjCYRITO.TorteTecInsertEntity("UserEmployee", mobjUserEmployee) = False Then
            lblnRecordSaved = False
          End If
        Else
          lblnRecordSaved = False
        End If
      End If

      With mObjPay
        ' The late submission reason is set only when the flag is on; otherwise the pay keeps
        ' whatever reason it already had.
        If gobjGlobalData.CurrentEmployee.ImpracticalToReportWork = True Then
          .LateSubmissionReason = modEnums.qgLateSubmissionReason.qgLateSub_ImpracticalToSubmitOnTime
        End If
        .SSPBasicAdj = BasicPayAdjustment
        .Director = gobjGlobalData.CurrentEmployee.Director
        ' mblnCalcDirForLastPeriodNotAppDirNI forces DirectorsNIApplied to True. Otherwise the
        ' flag follows the employee's ApplyDirectorNIRules.
        If mblnCalcDirForLastPeriodNotAppDirNI = True Then
          .DirectorsNIApplied = True
        Else
          .DirectorsNIApplied = gobjGlobalData.CurrentEmployee.ApplyDirectorNIRules
        End If

        ' The status comes from the caller. CreationDate is reset to Now on every save, edits
        ' included.
        .PayStatus = vlngPayStatus
        .CreationDate = Now

        'Check if BACS Destination Reference required.
        If gobjGlobalData.CurrentCompany.RTIEnabled = True And gobjGlobalData.CurrentCompany.BACSTELIP = True Then
          'Get BACS Key
          Dim collPMs As New CYRITO.clsLUPaymentMethods
          SelectLUPaymentMethodRecords(collPMs)
          Dim intBACSKey As Integer
          IdentifyLUPaymentMethodRecord("BACS", collPMs, intBACSKey)
          If gobjGlobalData.CurrentEmployee.FKLUPaymentMethod = intBACSKey Then
            mObjPay.BACSReference = RTIRandomString()
          Else
            mObjPay.BACSReference = ""
          End If
        Else
          mObjPay.BACSReference = ""
        End If

      End With

      ' For a second payment, the same pay object is turned into a new row by clearing its key and
      ' ID. The old key is kept so that the earlier row can be marked later.
      If SecondPayment > 0 Then
        lintSavedPKPay = mObjPay.PKPay
        mObjPay.PKPay = -1
        mObjPay.ID = ""
      End If

      ' Tracks only whether the tblPay row itself was written. When it is False, none of the child
      ' rows are written.
      Dim fSaved As Boolean = True
      ' For an existing pay, every child table is deleted by FKPay and then re-inserted below,
      ' except the auto-enrolment history, whose rows SetAutoEnrolHistory writes once. Each child
      ' collection must therefore hold the complete set of rows for this pay, not only the changed
      ' ones.
      If mObjPay.PKPay <> -1 Then
        'The Pay object exists
        If gobjCYRITO.TorteTecUpdateEntity("Pay", mObjPay) = False Then
          lblnRecordSaved = False
          fSaved = False
        End If
        ' Each delete returns a count and runs inside the transaction, so a rollback brings the
        ' old child rows back.
        lblnTransActive = gobjCYRITO.TorteTecDeleteEntityByFK("PayNI", "Pay", mObjPay.PKPay) <> 0
        lblnTransActive = gobjCYRITO.TorteTecDeleteEntityByFK("PayAdditionDeduction", "Pay", mObjPay.PKPay) <> 0
        lblnTransActive = gobjCYRITO.TorteTecDeleteEntityByFK("PayAEO", "Pay", mObjPay.PKPay) <> 0
        lblnTransActive = gobjCYRITO.TorteTecDeleteEntityByFK("PayPensionFund", "Pay", mObjPay.PKPay) <> 0
        lblnTransActive = gobjCYRITO.TorteTecDeleteEntityByFK("PayHoliday", "Pay", mObjPay.PKPay) <> 0
        lblnTransActive = gobjCYRITO.TorteTecDeleteEntityByFK("PaySAP", "Pay", mObjPay.PKPay) <> 0
        lblnTransActive = gobjCYRITO.TorteTecDeleteEntityByFK("PaySMP", "Pay", mObjPay.PKPay) <> 0
        lblnTransActive = gobjCYRITO.TorteTecDeleteEntityByFK("PaySPP", "Pay", mObjPay.PKPay) <> 0
        lblnTransActive = gobjCYRITO.TorteTecDeleteEntityByFK("PaySick", "Pay", mObjPay.PKPay) <> 0
        lblnTransActive = gobjCYRITO.TorteTecDeleteEntityByFK("PaySharedPL", "Pay", mObjPay.PKPay) <> 0
        lblnTransActive = gobjCYRITO.TorteTecDeleteEntityByFK("PayBenefitInKind", "Pay", mObjPay.PKPay) <> 0
        lblnTransActive = gobjCYRITO.TorteTecDeleteEntityByFK("PayCarBenefitInKind", "Pay", mObjPay.PKPay) <> 0
        lblnTransActive = gobjCYRITO.TorteTecDeleteEntityByFK("PayAbsence", "Pay", mObjPay.PKPay) <> 0
      Else
        ' A DBNull pay date is replaced with the default date constant before the insert.
        If IsDBNull(mObjPay.PayDate) = True Then mObjPay.PayDate = GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
        ' On success, the insert returns the new primary key through lintPKPay.
        If gobjCYRITO.TorteTecInsertEntity("Pay", mObjPay, lintPKPay) = False Then
          lblnRecordSaved = False
          fSaved = False
        Else
          fSaved = True
          ' The new key is copied onto the pay so that child rows refer to it.
          mObjPay.PKPay = lintPKPay
        End If
      End If

      ' Child rows need a valid PKPay, so they are written only after the pay row was inserted or
      ' updated successfully.
      If fSaved = True Then
        'Update the Employee Object directly from the screen objects where necessary
        If UpdateEmployeeObject(blnPreserveTaxYTD, blnApiInUseForPensionSchemes) = False Then
          lblnRecordSaved = False
        End If

        ' The earlier pay is reloaded by its saved key, using the collection's 1-based first item,
        ' and is rewritten with status 4 so the new row takes its place. If it cannot be found,
        ' the whole save is rolled back.
        If SecondPayment > 0 Then
          Dim mCollPays As New CYRITO.clsPays
          If gobjCYRITO.TorteTecSelectEntity("Pay", lintSavedPKPay, mCollPays) = True Then
            Dim mobjSecondPay As CYRITO.clsPay = mCollPays.Item(1)
            mobjSecondPay.PayStatus = 4
            If gobjCYRITO.TorteTecUpdateEntity("Pay", mobjSecondPay) = False Then lblnRecordSaved = False
          Else
            lblnRecordSaved = False
          End If
        End If

        ' Only one row from mcolPayNIs is written. A director gets the first row, and so does an
        ' employee with a single row. With several rows, the first one whose NI code matches the
        ' pay's code is used, with the first row as the fallback. For example, with rows coded 2
        ' and 5 and a pay coded 5, the second row is written.
        If mcolPayNIs.Count > 0 Then
          'Check if PayNI.Director = True
          'If yes, set the PayNI object so that it can be updated
          'Else, create a new PayNI object, populate it and add it to the collection
          If gobjGlobalData.CurrentEmployee.Director = True Then
            mobjPayNI = mcolPayNIs.Item(1)
          Else
            If mcolPayNIs.Count = 1 Then
              'assumes that the employee only has one NI record
              mobjPayNI = mcolPayNIs.Item(1)
            Else
              'assumes that employee has a number of NI records with one for each NI Code
              Dim i As Integer
              For i = 1 To mcolPayNIs.Count
                If mObjPay.FKLUNICode = mcolPayNIs.Item(i).FKLUNICode Then
                  mobjPayNI = mcolPayNIs.Item(i)
                  Exit For
                End If
              Next i
            End If
            'if mobjPayNI is still nothing then we must have imported a pay and need to establish the PayNI object again
            If mobjPayNI Is Nothing Then mobjPayNI = mcolPayNIs.Item(1)
          End If

          ' The chosen row is relinked to this pay and to the pay's NI code. Refund amounts are
          ' copied only when the refund code is the employee's code. Rebate band earnings are
          ' added to the row's bands, not written over them, when the refund code matches the
          ' row's code.
          With mobjPayNI
            .FKPay = mObjPay.PKPay
            .FKLUNICode = mObjPay.FKLUNICode
            If NIRefundCode = gobjGlobalData.CurrentEmployee.FKLUNICode Then
              .NIEeRefund = mObjPay.NIEeRefund
              .NIErRefund = mObjPay.NIErRefund
            Else
            End If
            If NIRefundCode = .FKLUNICode Then
              If Not mobjPayNIRebate Is Nothing Then
                .AboveUELEarn += mobjPayNIRebate.AboveUELEarn
                .UP2LELEarn += mobjPayNIRebate.UP2LELEarn
                .LEL2ETEarn += mobjPayNIRebate.LEL2ETEarn
                .ET2UAP += mobjPayNIRebate.ET2UAP
                .UAP2UEL += mobjPayNIRebate.UAP2UEL
                .LELToSecTEarn += mobjPayNIRebate.LELToSecTEarn
                .SecTToPriTEarn += mobjPayNIRebate.SecTToPriTEarn
                .PriTToUAPEarn += mobjPayNIRebate.PriTToUAPEarn
                .LELToPriTEarn += mobjPayNIRebate.LELToPriTEarn
                .PriTToSecTEarn += mobjPayNIRebate.PriTToSecTEarn
                .SecTToUAPEarn += mobjPayNIRebate.SecTToUAPEarn
                .SecT2UEL += mobjPayNIRebate.SecT2UEL
              End If
            End If
          End With
          ' When NI is recalculated from a period, the band and contribution totals held in the
          ' mdblNICode2 fields are added on top. NITotal is worked out again after both additions,
          ' so NIEE 40 plus 10 and NIER 45 plus 12 give an NITotal of 107.
          If NIApplicableFromPeriod > 0 Then
            With mobjPayNI
              .UP2LELEarn += mdblNICode2UptoLEL
              .LEL2ETEarn += mdblNICode2LELtoET
              .ET2UAP += mdblNICode2ETtoUAP
              .UAP2UEL += mdblNICode2UAPtoUEL
              .AboveUELEarn += mdblNICode2AboveUEL
              .NIEE += mdblNICode2NIEE
              .NIER += mdblNICode2NIER
              .NITotal = .NIER + .NIEE
              .LELToSecTEarn += mdblNICode2LELtoST
              .SecTToPriTEarn += mdblNICode2STtoPT
              .PriTToUAPEarn += mdblNICode2PTtoUAP
              .LELToPriTEarn += mdblNICode2LELtoPT
              .PriTToSecTEarn += mdblNICode2PTtoST
              .SecTToUAPEarn += mdblNICode2STtoUAP
              .SecT2UEL += mdblNICode2STtoUEL
            End With
          End If
          'Apply formatting to PayNI column values
          RoundPayNIObjectValues(mobjPayNI)
          'Save the PayNI object
          If gobjCYRITO.TorteTecInsertEntity("PayNI", mobjPayNI) = False Then
            ' The row is rounded by RoundPayNIObjectValues before this insert. A failure here
            ' clears lblnRecordSaved.
            lblnRecordSaved = False
          End If
        End If
        ' True only for a director when NI is recalculated from a period. It keeps that case out
        ' of the additional-PayNI branch below and sends it to the refund branch instead.
        Dim mblnDirectorNI As Boolean = False
        If NIApplicableFromPeriod > 0 Then
          If mObjPay.Director = True Then
            mblnDirectorNI = True
          End If
          ' The original refund-code row, if one is held, is written as a separate PayNI row for
          ' this pay.
          If Not mobjOriginalNIRefundCode Is Nothing Then
            mobjOriginalNIRefundCode.FKPay = mObjPay.PKPay
            'Apply formatting to PayNI column values
            RoundPayNIObjectValues(mobjOriginalNIRefundCode)
            'Save the NIRebate object
            If gobjCYRITO.TorteTecInsertEntity("PayNI", mobjOriginalNIRefundCode) = False Then
              lblnRecordSaved = False
            End If
          End If
        End If

        ' For a director with no recalculation, a held additional PayNI row is written. Its rebate
        ' bands replace its own band values rather than being added to them.
        If mObjPay.Director = True And mblnDirectorNI = False Then
          If Not mobjAdditionalPayNI Is Nothing Then
            mobjAdditionalPayNI.FKPay = mObjPay.PKPay
            'Apply formatting to PayNI column values
            RoundPayNIObjectValues(mobjAdditionalPayNI)
            With mobjAdditionalPayNI
              If NIRefundCode = .FKLUNICode Then
                .NIEeRefund = mObjPay.NIEeRefund
                .NIErRefund = mObjPay.NIErRefund
                If Not mobjPayNIRebate Is Nothing Then
                  .AboveUELEarn = mobjPayNIRebate.AboveUELEarn
                  .UP2LELEarn = mobjPayNIRebate.UP2LELEarn
                  .LEL2ETEarn = mobjPayNIRebate.LEL2ETEarn
                  .ET2UAP = mobjPayNIRebate.ET2UAP
                  .UAP2UEL = mobjPayNIRebate.UAP2UEL
                  .LELToSecTEarn = mobjPayNIRebate.LELToSecTEarn
                  .SecTToPriTEarn = mobjPayNIRebate.SecTToPriTEarn
                  .PriTToUAPEarn = mobjPayNIRebate.PriTToUAPEarn
                  .LELToPriTEarn = mobjPayNIRebate.LELToPriTEarn
                  .PriTToSecTEarn = mobjPayNIRebate.PriTToSecTEarn
                  .SecTToUAPEarn = mobjPayNIRebate.SecTToUAPEarn
                  .SecT2UEL = mobjPayNIRebate.SecT2UEL
                End If
              End If
            End With
            'Save the NIRebate object
            If gobjCYRITO.TorteTecInsertEntity("PayNI", mobjAdditionalPayNI) = False Then
              lblnRecordSaved = False
            End If
            ' The additional row's contributions are folded into the pay's totals. A pay NITotal
            ' of 100 with an additional NIEE of 20 and NIER of 25 becomes 145.
            With mObjPay
              .NIEE += mobjAdditionalPayNI.NIEE
              .NIER += mobjAdditionalPayNI.NIER
              .NITotal = .NITotal + mobjAdditionalPayNI.NIEE + mobjAdditionalPayNI.NIER
              .NIEeRebate += mobjAdditionalPayNI.NIEeRebate
              .NIErRebate += mobjAdditionalPayNI.NIErRebate
            End With

            'For Directors whose NI bands are being merged with another employee 
            'Move SPP to OSPP for additional PayNI to save as OSPP
            mObjPay.OSPP = mObjPay.SPP
            ' The SPP figures are copied into the OSPP fields. The pay row is then updated again
            ' because it has already been written above.
            mObjPay.BFOSPP = mObjPay.BFSPP
            mObjPay.OSPPReclaim = mObjPay.SPPReclaim

            If IsDBNull(mObjPay.PayDate) = True Then mObjPay.PayDate = GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
            If gobjCYRITO.TorteTecUpdateEntity("Pay", mObjPay) = False Then lblnRecordSaved = False
          End If
        Else
          ' This branch covers non-directors and directors with a recalculation. When the refund
          ' code differs from the employee's current code, a separate PayNI row is built for the
          ' refund code.
          If NIRefundCode <> gobjGlobalData.CurrentEmployee.FKLUNICode Then
            mobjPayNI = New CYRITO.clsPayNI
            With mobjPayNI
              .FKPay = mObjPay.PKPay
              .FKLUNICode = NIRefundCode
              .NIEeRefund = mObjPay.NIEeRefund
              .NIErRefund = mObjPay.NIErRefund

              If Not mobjPayNIRebate Is Nothing Then
                'add refund through NI code refunds to object
                .AboveUELEarn = mobjPayNIRebate.AboveUELEarn
                .UP2LELEarn = mobjPayNIRebate.UP2LELEarn
                .LEL2ETEarn = mobjPayNIRebate.LEL2ETEarn
                .ET2UAP = mobjPayNIRebate.ET2UAP
                .UAP2UEL = mobjPayNIRebate.UAP2UEL
                .LELToSecTEarn = mobjPayNIRebate.LELToSecTEarn
                .SecTToPriTEarn = mobjPayNIRebate.SecTToPriTEarn
                .PriTToUAPEarn = mobjPayNIRebate.PriTToUAPEarn
                .LELToPriTEarn = mobjPayNIRebate.LELToPriTEarn
                .PriTToSecTEarn = mobjPayNIRebate.PriTToSecTEarn
                .SecTToUAPEarn = mobjPayNIRebate.SecTToUAPEarn
              End If
              ' The refund NI code stored on the row comes from gobjGlobalData.NICCodeforRefund.
              .NIRefundNICode = gobjGlobalData.NICCodeforRefund
            End With

            If gobjCYRITO.TorteTecInsertEntity("PayNI", mobjPayNI) = False Then
              lblnRecordSaved = False
            End If
            ' The rebate is cleared after it has been written, so a later save on this form does
            ' not add it again.
            mobjPayNIRebate = Nothing
          End If
        End If

        'Now save any PayPensionFund records
        If mcolPayPensionFunds.Count > 0 Then
          ' The loop variable is declared outside the loop, so after it finishes it still holds
          ' the last pension row. Later in the method that row decides the contribution submission
          ' status.
          For Each mobjPensionFund In mcolPayPensionFunds.CollectionObj
            If mobjPensionFund.AEPension = True Then
              mintPayAEPension += 1
              If mintPayAEPension > 1 Then
                DisplayWarningMessage("A duplicate Pay Pension record has been detected." & vbCrLf & vbCrLf & "Please contact Talmevik Support immediately on 01632 960000.")
              End If
            End If
            mobjPensionFund.FKPay = mObjPay.PKPay

            If gobjCYRITO.TorteTecInsertEntity("PayPensionFund", mobjPensionFund) = False Then
              lblnRecordSaved = False
            End If
          Next
        End If

        'Now save any PayAdditionDeductions records.
        If mcolPayAdditions.Count > 0 Then
          ' Each addition gets a department name lookup, an optional generated variable name,
          ' rounding and a department default before it is inserted.
          For Each mobjPayAdditionDeduction In mcolPayAdditions.CollectionObj

            ' Validate the Addition being recorded
            Dim mobjAdditionDeductionR As New CYRITO.clsAdditionDeductions
            Dim mcolDepartmentsR As New CYRITO.clsDepartments
            mstrDeptName = ""
            If gobjCYRITO.TorteTecSelectEntity("Department", CInt(mobjPayAdditionDeduction.FKDepartment), mcolDepartmentsR) = True Then
              ' mstrDeptName is declared outside the loop and is cleared per item, so a failed
              ' lookup leaves it empty.
              mstrDeptName = mcolDepartmentsR.Item(1).DepartmentName
            End If
            ' A name is generated only when the addition is defined as variable and the pay row
            ' has no VarName, whether Nothing or empty. The name is the description plus "_(", the
            ' department name and ")", cut to 50 characters. "Overtime" in "Sales" gives
            ' "Overtime_(Sales)". A 45-character description with a 10-character department makes
            ' 58 characters, which is cut to 50.
            If gobjCYRITO.TorteTecSelectEntity("AdditionDeduction", CInt(mobjPayAdditionDeduction.FKAdditionDeduction), mobjAdditionDeductionR) = True Then
              If mobjPayAdditionDeduction.VarName Is Nothing Then
                mblnAdditionVarExists = True
              ElseIf mobjPayAdditionDeduction.VarName.Length = 0 Then
                mblnAdditionVarExists = True
              Else
                mblnAdditionVarExists = False
              End If
              If mobjAdditionDeductionR.Item(1).Var = True And mblnAdditionVarExists = True Then
                mobjPayAdditionDeduction.VarName = mobjAdditionDeductionR.Item(1).Description
                If mcolDepartmentsR.Count > 0 Then
                  If (mobjPayAdditionDeduction.VarName & "_(" & mcolDepartmentsR.Item(1).DepartmentName & ")").Length > 50 Then
                    mobjPayAdditionDeduction.VarName = (mobjPayAdditionDeduction.VarName & "_(" & mcolDepartmentsR.Item(1).DepartmentName & ")").Substring(0, 50)
                  Else
                    mobjPayAdditionDeduction.VarName = mobjPayAdditionDeduction.VarName & "_(" & mcolDepartmentsR.Item(1).DepartmentName & ")"
                  End If
                End If
              End If
            End If

            'Complete the PayAdditionDeduction object and add it
            With mobjPayAdditionDeduction
              .FKPay = mObjPay.PKPay
              ' The running total uses the rounded amount, so the holiday base and SaveAEOs see
              ' the same pence values that are stored.
              .Amount = Math.Round(.Amount, 2)
              dblTotalAdditions += .Amount

              ' Set values to avoid unreadable data in DB if data is passed from portal
              .BFLoanAmount = Math.Round(.BFLoanAmount, 2)
              .BFLoanDeduction = Math.Round(.BFLoanDeduction, 2)
              .GrossedUpAmount = Math.Round(.GrossedUpAmount, 2)

              ' Check if Addition record added from portal has the correct department selected
              Dim mobjCompanyExtension As New CYRITO.clsCompanyExtensions
              ' In VB, And binds tighter than Or, so the test reads as (FKDepartment < 1 And
              ' Costings = 2) Or the department name is empty. A failed department lookup alone is
              ' therefore enough to assign the employee's own department.
              If gobjCYRITO.TorteTecSelectEntityByFK("CompanyExtension", "company", CInt(gobjGlobalData.CurrentCompany.PKCompany), mobjCompanyExtension, "") = True Then
                If .FKDepartment < 1 And mobjCompanyExtension.Item(1).Costings = 2 Or mstrDeptName = "" Then .FKDepartment = gobjGlobalData.CurrentEmployee.FKDepartment
              End If

            End With

            'Save the PayAdditionDeduction object
            If gobjCYRITO.TorteTecInsertEntity("PayAdditionDeduction", mobjPayAdditionDeduction) = False Then
              'Check needed for bureau bulk import.
              'Check the payments bank details. If Bank_Account row is not found in the DB then insert blank bank details.
              If mobjPayAdditionDeduction.FKBankAccount = 0 Then
                ' After a failed insert, empty bank details are created only when both the row and
                ' the global bank account key are 0, and the global key is copied onto the row.
                ' The payment method key is treated the same way. The insert is then tried once
                ' more, and a second failure clears lblnRecordSaved.
                If gobjGlobalData.FKBankAccount = 0 Then
                  SetBankDetailstoBlank()
                  mobjPayAdditionDeduction.FKBankAccount = gobjGlobalData.FKBankAccount
                End If
              End If

              If gobjGlobalData.FKLUPaymentMethod = 0 Then
                SetPaymentMethodtoBlank()
                mobjPayAdditionDeduction.FKLUPaymentMethod = gobjGlobalData.FKLUPaymentMethod
              End If

              If gobjCYRITO.TorteTecInsertEntity("PayAdditionDeduction", mobjPayAdditionDeduction) = False Then lblnRecordSaved = False
            End If
          Next
        End If

        'Now save any PayAEOs
        SaveAEOs(mcolPayAEOs, mcolEmployeeAEOs, mObjPay.PKPay, lblnRecordSaved, dblTotalAdditions, blnApiInUseForPensionSchemes)

        'now Save the PayBenefitsInkind
        SavePayBenefitsInKind(mdtPayBenefitInKind, mObjPay.PKPay)

        'now save the PayCarBenefitsInKind
        SavePayCarBenefitsInKind(mdtPayCarBenefitInKind, mObjPay.PKPay)

        'If Pay is being created within the bureau, assure Company.FKPayrollGroup is set.
        If mObjPay.FKPayrollGroup < 1 Then mObjPay.FKPayrollGroup = gobjGlobalData.CurrentEmployee.FKPayrollGroup
        'Now save any PayDeductions
        SaveDeductions(mcolPayDeductions, mcolEmployeeDeductions, mObjPay.PKPay, lblnRecordSaved)

        'Update the Employee Object and the new 3 holiday variables
        ReturnHolidayPay(dblReturnedHolidayPay, dblNewBFPayHolidayCreds, dblNewCFPayHolidayTaken)
        ' The holiday credit base is gross pay less additions, less statutory pay unless the
        ' company counts statutory payments. The tax year is the first four characters of the MDI
        ' tax-year text. Outside QPay mode, years before 2011 deduct SPP; otherwise OSPP and
        ' SharedPL are deducted. Gross 1000, additions 100 and SSP 50 give 850, or 900 when
        ' statutory pay is counted.
        If gobjGlobalData.CurrentCompany.HolCreditsIncStatPayments = True Then
          dblPayHolidayCreditsToDate = mObjPay.GrossPay - dblTotalAdditions
        ElseIf gobjGlobalData.CurrentEmployee.QPayMode = False And CDbl(LeftString(frmMDIform.cboTaxYear.Text, 4)) < 2011 Then
          dblPayHolidayCreditsToDate = mObjPay.GrossPay - dblTotalAdditions - mObjPay.SSP - mObjPay.SAP - mObjPay.SMP - mObjPay.SPP
        Else
          dblPayHolidayCreditsToDate = mObjPay.GrossPay - dblTotalAdditions - mObjPay.SSP - mObjPay.SAP - mObjPay.SMP - mObjPay.OSPP - mObjPay.SharedPL
        End If
        dblPayHolidayCreditsToDate = dblPayHolidayCreditsToDate + dblNewBFPayHolidayCreds - dblNewCFPayHolidayTaken
        ' Each holiday row is linked to this pay and its figures are reformatted to currency. The
        ' brought-forward value is captured before a holiday-year reset replaces it with the
        ' employee's carried-forward figures.
        For Each mobjPayHoliday In mcolPayHolidays.CollectionObj
          mobjPayHoliday.FKPay = mObjPay.PKPay
          mobjPayHoliday.BFHolidayPayCreditsAccrued = FormatString(CStr(mobjPayHoliday.BFHolidayPayCreditsAccrued), mstr_CURRENCY_FORMAT)
          mobjPayHoliday.HolidayPayCreditsAccruedThisPeriod = FormatString(CStr(mobjPayHoliday.HolidayPayCreditsAccruedThisPeriod), mstr_CURRENCY_FORMAT)
          dblLastBFPayHolidayCreds = mobjPayHoliday.BFHolidayPayCreditsAccrued
          dblNewCFPayHolidayCredsAccrd += CDbl(FormatString(CStr(mobjPayHoliday.HolidayPayCreditsAccruedThisPeriod), mstr_CURRENCY_FORMAT))

          'If holiday year resetting pass parameter as reset to trigger the SP that resets the employee record
          If gobjGlobalData.CurrentEmployee.ResetHolidayCredits = True Then
            mobjPayHoliday.BFHolidayPayCreditsAccrued = FormatString(CStr(gobjGlobalData.CurrentEmployee.CFHolidayCreditsAccrued), mstr_CURRENCY_FORMAT)
            mobjPayHoliday.BFHolidayPayCreditsTaken = FormatString(CStr(gobjGlobalData.CurrentEmployee.CFHolidayCreditsTaken), mstr_CURRENCY_FORMAT)
            mobjPayHoliday.BFHolCreditsAdjustment = 0.0#

          End If

          If gobjCYRITO.TorteTecInsertEntity("PayHoliday", mobjPayHoliday, mintPayHoliday) = False Then
            lblnRecordSaved = False
          Else
            ' Only rows that record something are copied to an employee holiday row: holiday
            ' taken, an adjustment, credits taken or a credit release. The copy's key is then
            ' saved back onto the pay holiday row.
            If mobjPayHoliday.HolidayTaken > 0 Or mobjPayHoliday.HolidayCreditsAdjustment <> 0 _
               Or mobjPayHoliday.HolidayPayCreditsTaken <> 0 Or mobjPayHoliday.ReleaseHolCreds = True Then
              mobjPayHoliday.PKPayHoliday = mintPayHoliday
              If CopyPayHolidaytoEmployeeHoliday(mobjPayHoliday, mlngEmployeeHoliday) = True Then
                mobjPayHoliday.FKEmployeeHoliday = mlngEmployeeHoliday
                If gobjCYRITO.TorteTecUpdateEntity("PayHoliday", mobjPayHoliday) = False Then lblnRecordSaved = False
              End If
            End If
          End If
        Next

        ' After the loop, the first row's brought-forward accrued value is replaced with the last
        ' captured value under these conditions. ResetHolidayCredits is cleared only after every
        ' row has seen it.
        If mcolPayHolidays.Count > 0 Then
          If gobjGlobalData.CurrentEmployee.HolidayGPPer > 0 And HasBeenCalculated = False _
           And gobjGlobalData.CurrentEmployee.ResetHolidayCredits = False Then
            mcolPayHolidays.Item(1).BFHolidayPayCreditsAccrued = dblLastBFPayHolidayCreds
          End If

          'Update the current employee object accrued columns	so that on screen will show updates for each payment
          If gobjGlobalData.CurrentEmployee.ResetHolidayCredits = True Then
            gobjGlobalData.CurrentEmployee.ResetHolidayCredits = False
          End If
          ' The employee's totals come from the first holiday row. Carried-forward taken is
          ' brought-forward plus taken, so 3.5 plus 1.5 gives 5.0.
          With gobjGlobalData.CurrentEmployee
            .BFHolidayCreditsTaken = FormatString(CStr(mcolPayHolidays.Item(1).BFHolidayPayCreditsTaken), mstr_CURRENCY_FORMAT)
            .CFHolidayCreditsTaken = FormatString(CStr(mcolPayHolidays.Item(1).BFHolidayPayCreditsTaken + mcolPayHolidays.Item(1).HolidayPayCreditsTaken), mstr_CURRENCY_FORMAT)
            .BFHolidayCreditsAccrued = FormatString(CStr(mcolPayHolidays.Item(1).BFHolidayPayCreditsAccrued), mstr_CURRENCY_FORMAT)
            'If the contract is accural based the CFHolidayCreditsAccrued needs to reflect 100% of the BFHolidayCreditsAccrued plus the HolidayPayCreditsAccruedThisPeriod
            'otherwise it needs to reflect the percent of work that was carried out to date.
            If gobjGlobalData.CurrentCompany.CalculationType = 2 And gobjGlobalData.CurrentUser.QPayMode = True Then
              .CFHolidayCreditsAccrued = FormatString(CStr(mcolPayHolidays.Item(1).BFHolidayPayCreditsAccrued + mcolPayHolidays.Item(1).HolidayPayCreditsAccruedThisPeriod), mstr_CURRENCY_FORMAT)
            Else
              .CFHolidayCreditsAccrued = FormatString(CStr(mcolPayHolidays.Item(1).BFHolidayPayCreditsAccrued + dblNewCFPayHolidayCredsAccrd), mstr_CURRENCY_FORMAT)
            End If
            .BFHolidayCreditsAdjustment = FormatString(CStr(mcolPayHolidays.Item(1).BFHolCreditsAdjustment), mstr_CURRENCY_FORMAT)
            .CFHolidayCreditsAdjustment = FormatString(CStr(mcolPayHolidays.Item(1).BFHolCreditsAdjustment + mcolPayHolidays.Item(1).HolidayCreditsAdjustment), mstr_CURRENCY_FORMAT)

            'Update CFHolidayCreditsAccrued with the newly accrued holiday to absence. This to prevent showing negative figures
            If gobjGlobalData.CurrentCompany.AllowHolAccRelease = True Then
              .CFHolidayCreditsAccrued = FormatString(CStr(.BFHolidayCreditsAccrued + dblNewCFPayHolidayCredsAccrd), mstr_CURRENCY_FORMAT)
            End If

            'If Not Rebureau, update the employee record with the number of holidays taken. This is cumulative per holiday year
            If gobjGlobalData.BureauBulkPay = False Then
              ' Outside bulk bureau pay, the employee's holiday count is taken from the pay when
              ' positive. In bulk bureau pay the direction reverses and the pay is taken from the
              ' employee.
              If mObjPay.CFHolsTaken > 0 Then .HolsTaken = mObjPay.CFHolsTaken
            Else
              'On rebureau set actual holidays taken into TPHolsTaken
              mObjPay.CFHolsTaken = .HolsTaken
            End If

            ' The employee row is written here when there are holiday rows, and written again
            ' after the auto-enrolment assessment.
            If gobjGlobalData.CurrentEmployee.enmPortalRowStatus = enmPortalRowStatus.Updated Then gobjGlobalData.CurrentEmployee.enmPortalRowStatus = 2
            If gobjCYRITO.TorteTecUpdateEntity("Employee", gobjGlobalData.CurrentEmployee) = False Then lblnRecordSaved = False
          End With
        End If

        'now save any PayAbsences (if any), the Pay for the employee will only have one of these
        If mcolPayAbsences.Count > 0 Then
          For Each mobjPayAbsence In mcolPayAbsences.CollectionObj
            With mobjPayAbsence
              .FKPay = mObjPay.PKPay
              ' The key holder is reset to -1 before each insert. The returned key is put on the
              ' row before it is copied to an employee absence, and the resulting link is written
              ' back with an update.
              mintPayAbsence = -1
              If gobjCYRITO.TorteTecInsertEntity("PayAbsence", mobjPayAbsence, mintPayAbsence) = False Then
                lblnRecordSaved = False
              Else
                mobjPayAbsence.PKPayAbsence = mintPayAbsence
                If CopyPayAbsencetoEmployeeAbsence(mobjPayAbsence, mintEmployeeAbsence) = True Then
                  mobjPayAbsence.FKEmployeeAbsence = mintEmployeeAbsence
                  If gobjCYRITO.TorteTecUpdateEntity("PayAbsence", mobjPayAbsence) = False Then lblnRecordSaved = False
                End If
              End If
            End With
          Next
        End If

        'now save any PaySicks (if any) the Pay for the employee will only have one of these
        If mcolPaySicks.Count > 0 Then
          For Each mobjPaySick In mcolPaySicks.CollectionObj
            With mobjPaySick
              ' The reason is truncated to 60 characters with LeftString before the insert.
              .SSPNotDueReason = LeftString(.SSPNotDueReason, 60)
              .FKPay = mObjPay.PKPay
              If gobjCYRITO.TorteTecInsertEntity("PaySick", mobjPaySick) = False Then lblnRecordSaved = False
            End With
          Next
        End If

        'now save any PaySAPs (if any) the Pay for the employee will only have one of these
        If mcolPaySAPs.Count > 0 Then
          For Each mobjPaySAP In mcolPaySAPs.CollectionObj
            With mobjPaySAP
              ' Each SAP row is linked to this pay and inserted. A failed insert only clears
              ' lblnRecordSaved.
              .FKPay = mObjPay.PKPay
              If gobjCYRITO.TorteTecInsertEntity("PaySAP", mobjPaySAP) = False Then lblnRecordSaved = False
            End With
          Next
        End If

        'now save any PaySMPs (if any) the Pay for the employee will only have one of these
        If mcolPaySMPs.Count > 0 Then
          For Each mobjPaySMP In mcolPaySMPs.CollectionObj
            With mobjPaySMP
              ' Each SMP row is linked and inserted in the same way as the SAP rows.
              .FKPay = mObjPay.PKPay
              If gobjCYRITO.TorteTecInsertEntity("PaySMP", mobjPaySMP) = False Then lblnRecordSaved = False
            End With
          Next
        End If

        'now save any PaySPPs (if any) the Pay for the employee will only have one of these
        If mcolPaySPPs.Count > 0 Then
          For Each mobjPaySPP In mcolPaySPPs.CollectionObj
            With mobjPaySPP
              ' Each SPP row is linked and inserted in the same way.
              .FKPay = mObjPay.PKPay
              If gobjCYRITO.TorteTecInsertEntity("PaySPP", mobjPaySPP) = False Then lblnRecordSaved = False
            End With
          Next
        End If

        'now save any mcolPayASPPs (if any) the Pay for the employee will only have one of these
        If mcolPayASPPs.Count > 0 Then
          For Each mobjPayASPP In mcolPayASPPs.CollectionObj
            With mobjPayASPP
              ' Each ASPP row is linked and inserted in the same way.
              .FKPay = mObjPay.PKPay
              If gobjCYRITO.TorteTecInsertEntity("PayASPP", mobjPayASPP) = False Then lblnRecordSaved = False
            End With
          Next
        End If

        'now Save the PaySharedPLs
        If mcolPaySharedPLs.Count > 0 Then
          For Each mobjPaySharedPL In mcolPaySharedPLs.CollectionObj
            With mobjPaySharedPL
              ' Each shared parental leave row is linked and inserted in the same way.
              .FKPay = mObjPay.PKPay
              If gobjCYRITO.TorteTecInsertEntity("PaySharedPL", mobjPaySharedPL) = False Then lblnRecordSaved = False
            End With
          Next
        End If

        'now save the AutoEnrolHistory.
        If Not mcolAutoEnrolHistorys Is Nothing Then
          ' The history collection is checked for Nothing rather than for a count. Each row is
          ' relinked to this pay before it is inserted.
          For Each objAutoEnrolHistory In mcolAutoEnrolHistorys.CollectionObj()
            objAutoEnrolHistory.FKpay = mObjPay.PKPay
            If gobjCYRITO.TorteTecInsertEntity("AutoEnrolHistory", objAutoEnrolHistory) = False Then lblnRecordSaved = False
          Next
        End If

      End If

      'Copy information set withing the current Periods Pay object to the current employee record
      gobjGlobalData.CurrentEmployee.FKLUPayFrequency = mObjPay.FKLUPayFrequency
      ' These employee fields are set even when the pay row failed. They reach the database only
      ' through the employee update after the assessment, and a rollback discards them.
      ' FPSSubmitted is reset so that this period is submitted again.
      gobjGlobalData.CurrentEmployee.LastPayWM = mObjPay.PayWM
      gobjGlobalData.CurrentEmployee.LastTaxWM = mObjPay.TaxWM
      gobjGlobalData.CurrentEmployee.FPSSubmitted = False
      If gobjGlobalData.CurrentEmployee.enmPortalRowStatus = enmPortalRowStatus.Updated Then gobjGlobalData.CurrentEmployee.enmPortalRowStatus = 2

      'Update the Pay PRP start and end date and return them
      ReturnPayReferencePeriod(gobjGlobalData.CurrentCompany.PRPalignedToTaxperiod, mObjPay.PayDate, mObjPay.FKLUPayFrequency, mObjPay.TaxWM, gobjGlobalData.CurrentEmployee.PKEmployee, gobjGlobalData.CurrentCompany.PKCompany, lintArrayPayCount, gobjGlobalData.CurrentCompany.enmPayPeriodPRPType, dtmNewPRPStartDate, dtmNewPayDate)

      'Update the Pay PRP start and end dates

      mObjPay.PRPStartDate = dtmNewPRPStartDate
      ' The PRP dates come from ReturnPayReferencePeriod. The returned pay date is used as the PRP
      ' end.
      mObjPay.PRPEndDate = dtmNewPayDate

      'Now ensure certain Pay columns get explicitely set if required
      mObjPay.WPKPay = Nothing
      ' WPKPay and the portal status are reset to Nothing, meaning the default value of each type,
      ' before the final pay update.
      mObjPay.enmPortalRowStatus = Nothing

      ' mobjPensionFund is the last row from the pension loop, or Nothing when there were no
      ' pension rows. The pay is marked NotSubmitted only when the employee's pension API is in
      ' use and the employee has an active AE pension or the row has a negative MPEE or MPER.
      If IsNothing(mobjPensionFund) = True Then
        mObjPay.enmContributionSubmissionStatus = Nothing
      Else
        If IsPensionFundApiInUseForEmployee(CInt(gobjGlobalData.CurrentEmployee.PKEmployee)) And _
         (gobjGlobalData.CurrentEmployee.ActiveAEPension = True Or mobjPensionFund.MPEE < 0 Or mobjPensionFund.MPER < 0) Then
          mObjPay.enmContributionSubmissionStatus = enmContributionSubmissionStatus.NotSubmitted
        Else
          mObjPay.enmContributionSubmissionStatus = enmContributionSubmissionStatus.NotApplicable
        End If
      End If

      'In case of second Pay: set BroughtForward to False
      mObjPay.BroughtForward = False

      'Accounting for manual tax entry into Net Pay
      If txtEditTax.Visible = True And IsNumericNet(txtEditTax.Text) = True Then
        ' A visible numeric manual tax entry replaces the calculated tax and is subtracted from
        ' net pay. Net 800 with tax 150 gives 650.
        mObjPay.Tax = CDbl(txtEditTax.Text)
        mObjPay.NetPay = mObjPay.NetPay - mObjPay.Tax
      End If

      'Updates tblPay with the reason the Pay was reprocessed.
      If fraReprocess.Visible = True Then
        ' The reprocessing charge and reason come from the reprocess frame. Both are zeroed when
        ' the frame is hidden, and also during a multi-period run when no earlier pay was
        ' superseded.
        If chkChargable.Checked = True Then
          mObjPay.enmReprocessingCharge = GalneRen.Invoicing.Enums.ReprocessingChargable.Chargable
        Else
          mObjPay.enmReprocessingCharge = GalneRen.Invoicing.Enums.ReprocessingChargable.NotChargable
        End If
        If rbBureauAdministrationError.Checked = True Then
          mObjPay.enmReprocessingReason = GalneRen.Invoicing.Enums.ReprocessingReason.BureauFault
        Else
          mObjPay.enmReprocessingReason = GalneRen.Invoicing.Enums.ReprocessingReason.Customerfault
        End If

        If mblnHasPaymentBeenSuperseeded = False And gobjGlobalData.MultiPeriodInprogress = True Then
          mObjPay.enmReprocessingCharge = 0
          mObjPay.enmReprocessingReason = 0
        End If
      Else
        mObjPay.enmReprocessingCharge = 0
        mObjPay.enmReprocessingReason = 0
      End If

      'Set the StarterInPeriod and LeaverInPeriod properties.
      mObjPay.StarterInPeriod = StarterInPeriod(mObjPay.TaxWM, mObjPay.FKLUPayFrequency, gobjGlobalData.CurrentEmployee.JoinDate)
      ' The starter and leaver flags are set from the tax period, the frequency and the employee's
      ' join and leave dates. The pay row is then updated a final time with all the fields set
      ' since the insert.
      mObjPay.LeaverInPeriod = LeaverInPeriod(mObjPay.TaxWM, mObjPay.FKLUPayFrequency, gobjGlobalData.CurrentEmployee.LeaveDate)

      'Update the Pay object
      If gobjCYRITO.TorteTecUpdateEntity("Pay", mObjPay) = False Then lblnRecordSaved = False

      'Update the employee retirement age
      If gobjGlobalData.CurrentEmployee.RetirementAge = 0 Then gobjGlobalData.CurrentEmployee.RetirementAge = lintRetirementAge

      'Following sets the opt-in, opt-out and renrol statuses for workers
      If gobjGlobalData.CurrentCompany.AllowTalmevikToAssessWorkers = True Then
        ' Assessment is limited to employees who are not subcontractors, not excluded from AE and
        ' not on a final payment. The branches are tried in order and the first match wins:
        ' re-enrolment, contractual enrolment reached, defined-benefit transitional period,
        ' qualifying scheme before staging, and duty start reached. Each branch first checks for
        ' an existing history row, so re-saving the same pay does not add a duplicate.
        If gobjGlobalData.CurrentEmployee.Subcontractor = False And gobjGlobalData.CurrentEmployee.ExludedFromAE = False And (FinalPayment = False) Then
          If Reenrol = True Then
            If AutoEnrolHistoryTypeExistForEmployee(gobjGlobalData.CurrentEmployee.PKEmployee, mint_RTI_UNPAID) = False Then
              ' Re-enrolment writes one RTI_UNPAID history row, dated from the company's
              ' re-enrolment date.
              SetAutoEnrolHistory(lblnRecordSaved, gobjGlobalData.CurrentCompany.ReEnrolmentDate, mint_RTI_UNPAID, mObjPay.PKPay, dtmMindate)
            End If
          Else
            ' The dates are compared as Julian values. A contractual enrolment date counts as set
            ' only when it is later than the default checking constant.
            If CDate2Julian(dtmNewPayDate) >= CDate2Julian(gobjGlobalData.CurrentEmployee.ContractualEnrolment) _
             And gobjGlobalData.CurrentEmployee.ContractualEnrolment > GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_CHECKING Then
              If AutoEnrolHistoryTypeExistForEmployee(gobjGlobalData.CurrentEmployee.PKEmployee, mint_RTI_OFF) = False Then
                SetAutoEnrolHistory(lblnRecordSaved, dtmNewPRPStartDate, mint_RTI_OFF, mObjPay.PKPay, dtmMindate)
              End If
            ElseIf mblnDBTransitionalPeriod = True And dtmNewPRPStartDate > gobjGlobalData.CurrentCompany.DutyStart Then
              If AutoEnrolHistoryTypeExistForEmployee(gobjGlobalData.CurrentEmployee.PKEmployee, enmenrolHistoryType.enm_RTI_WORKER) = False Then
                SetAutoEnrolHistory(lblnRecordSaved, dtmNewPRPStartDate, modDeclarations.enmenrolHistoryType.enm_RTI_WORKER, mObjPay.PKPay, dtmMindate)
              End If
            ElseIf gobjGlobalData.CurrentEmployee.EmpInQualifyingSchemePriorToStaging = True Then
              ' With no history at all and the duty start on or before the PRP start, an AE row is
              ' written. Otherwise, an employee enrolled after leaving the qualifying scheme gets
              ' an ON row that uses the PRP start as its pertinent date.
              If AutoEnrolHistoryExistForEmployee(gobjGlobalData.CurrentEmployee.PKEmployee) = False And gobjGlobalData.CurrentEmployee.EmpInQualifyingSchemePriorToStaging = True And _
               CDate2Julian(gobjGlobalData.CurrentCompany.DutyStart) <= CDate2Julian(dtmNewPRPStartDate) Then
                If DoesAutoEnrolHistoryTypeExistForEmployee(gobjGlobalData.CurrentEmployee.PKEmployee, enmenrolHistoryType.enm_RTI_AE, False, dtmNewPRPStartDate) = False Then
                  SetAutoEnrolHistory(lblnRecordSaved, dtmNewPRPStartDate, modDeclarations.enmenrolHistoryType.enm_RTI_AE, mObjPay.PKPay, dtmMindate)
                End If
              ElseIf gobjGlobalData.CurrentEmployee.EmpInQualifyingSchemePriorToStaging = True And mblnEnrolledAfterCeasedQualifyingScheme = True Then
                If LatestAutoEnrolHistoryTypeExistForEmployee(gobjGlobalData.CurrentEmployee.PKEmployee, mint_RTI_ON) = False Then
                  SetAutoEnrolHistory(lblnRecordSaved, dtmNewPRPStartDate, mint_RTI_ON, mObjPay.PKPay, dtmNewPRPStartDate)
                End If
              End If
            ElseIf CDate2Julian(gobjGlobalData.CurrentCompany.DutyStart) <= CDate2Julian(dtmNewPayDate) Then
              ' Applies to a postponed worker outside the defined-benefit transitional period. An
              ' opt-in takes priority, then an EJ postponement date when postponement is enabled,
              ' then a plain postponement row.
              If (mblnPostponedWorker = True And mblnDBTransitionalPeriod = False) Then
                'Set the one off opt in
                'di 77065 for just this case we check if the worker is postponed and the duty start date has passed - typically the client has missed off uploading the new employee
                If mblnOptinNow = True And mblnAutoEnrolEmployee = True Then
                  If LatestAutoEnrolHistoryTypeExistForEmployee(gobjGlobalData.CurrentEmployee.PKEmployee, modDeclarations.enmenrolHistoryType.enm_RTI_OPTIN) = False Then
                    SetAutoEnrolHistory(lblnRecordSaved, dtmNewPRPStartDate, modDeclarations.enmenrolHistoryType.enm_RTI_OPTIN, mObjPay.PKPay, gobjGlobalData.CurrentEmployee.OptInEnrolment)
                  End If
                  'di issue 96107. We need to assess employee as being postponed if the EJPostponementDate is not MinDate and it is before the current PayDate.
                ElseIf gobjGlobalData.CurrentEmployee.EJPostponementDate > GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_CHECKING And gobjGlobalData.CurrentCompany.EnableEJPostponement = True Then
                  If DoesAutoEnrolHistoryTypeExistForEmployeeByPertinentDate(gobjGlobalData.CurrentEmployee.PKEmployee, modDeclarations.enmenrolHistoryType.enm_RTI_POSTPONED, gobjGlobalData.CurrentEmployee.EJPostponementDate) = False Then
                    SetAutoEnrolHistory(lblnRecordSaved, dtmNewPRPStartDate, modDeclarations.enmenrolHistoryType.enm_RTI_POSTPONED, mObjPay.PKPay, gobjGlobalData.CurrentEmployee.EJPostponementDate)
                  End If
                Else
                  If DoesAutoEnrolHistoryTypeExistForEmployee(gobjGlobalData.CurrentEmployee.PKEmployee, modDeclarations.enmenrolHistoryType.enm_RTI_POSTPONED, False, dtmNewPRPStartDate) = False Then
                    'if EJ Date is Later than the PRP start date wrong date is shown as  EJ postponed date.
                    If (dtmNewPRPStartDate.ToString("yyyy/MM/dd") < gobjGlobalData.CurrentEmployee.JoinDate.ToString("yyyy/MM/dd")) And (CDate(gobjGlobalData.CurrentEmployee.JoinDate.ToString("yyyy/MM/dd")) > GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_CHECKING) Then
                      dtmNewPRPStartDate = gobjGlobalData.CurrentEmployee.JoinDate
                    ElseIf dtmNewPRPStartDate.ToString("yyyy/MM/dd") < gobjGlobalData.CurrentCompany.DutyStart.ToString("yyyy/MM/dd") And CDate(gobjGlobalData.CurrentCompany.DutyStart.ToString("yyyy/MM/dd")) > GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_CHECKING Then
                      dtmNewPRPStartDate = gobjGlobalData.CurrentCompany.DutyStart
                    End If
                    SetAutoEnrolHistory(lblnRecordSaved, dtmNewPRPStartDate, modDeclarations.enmenrolHistoryType.enm_RTI_POSTPONED, mObjPay.PKPay, gobjGlobalData.CurrentEmployee.WorkerPostponeDate)
                  End If
                End If
              ElseIf gobjGlobalData.CurrentEmployee.ActiveAEPension = False And gobjGlobalData.CurrentEmployee.JobholderOptOut <= GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_CHECKING And HasPensionBeenEnded(gobjGlobalData.CurrentEmployee.PKEmployee) = False Then
                'set a system optout if not over 75 (if <75 DOB the code will already have been set elsewhere)
                If gobjGlobalData.CurrentEmployee.EmpInQualifyingSchemePriorToStaging = False _
                        Or (gobjGlobalData.CurrentEmployee.EmpInQualifyingSchemePriorToStaging = True And mblnEnrolledAfterCeasedQualifyingScheme = True) Then
                  ' AE categories 1, 2 and 5 map to earnings-based, no-band and
                  ' under-16-or-75-plus history rows. Any other category writes nothing here.
                  If gobjGlobalData.CurrentEmployee.AECategory = 1 Then
                    If LatestAutoEnrolHistoryTypeExistForEmployee(gobjGlobalData.CurrentEmployee.PKEmployee, modDeclarations.enmenrolHistoryType.enm_RTI_EARNINGSBASED) = False Then
                      SetAutoEnrolHistory(lblnRecordSaved, dtmNewPRPStartDate, modDeclarations.enmenrolHistoryType.enm_RTI_EARNINGSBASED, mObjPay.PKPay, dtmMindate)
                    End If
                  ElseIf gobjGlobalData.CurrentEmployee.AECategory = 2 Then
                    If LatestAutoEnrolHistoryTypeExistForEmployee(gobjGlobalData.CurrentEmployee.PKEmployee, modDeclarations.enmenrolHistoryType.enm_RTI_NOBAND) = False Then
                      SetAutoEnrolHistory(lblnRecordSaved, dtmNewPRPStartDate, modDeclarations.enmenrolHistoryType.enm_RTI_NOBAND, mObjPay.PKPay, dtmMindate)
                    End If
                  ElseIf gobjGlobalData.CurrentEmployee.AECategory = 5 Then
                    If LatestAutoEnrolHistoryTypeExistForEmployee(gobjGlobalData.CurrentEmployee.PKEmployee, modDeclarations.enmenrolHistoryType.enm_RTI_UNDER16PLUS75) = False Then
                      Dim dateAEDecision As Date
                      ' The decision date is the PRP start when the employee is under 16 or at
                      ' least 75 on that date. Otherwise it depends on age at the pay date: under
                      ' 16 gives the join date, and 75 or over gives the join date if the employee
                      ' was already 75 when joining, or else DOB plus 75 years. If neither holds,
                      ' the date stays at the Date type's default.
                      If Age(gobjGlobalData.CurrentEmployee.DOB, dtmNewPRPStartDate) < 16 Or Age(gobjGlobalData.CurrentEmployee.DOB, dtmNewPRPStartDate) >= 75 Then
                        dateAEDecision = dtmNewPRPStartDate
                      Else
                        If Age(gobjGlobalData.CurrentEmployee.DOB, mObjPay.PayDate) < 16 Then
                          dateAEDecision = gobjGlobalData.CurrentEmployee.JoinDate
                          'Employee is under 16 with PayDate < =75, save AE history with the first pay.
                        ElseIf Age(gobjGlobalData.CurrentEmployee.DOB, mObjPay.PayDate) >= 75 Then
                          If Age(gobjGlobalData.CurrentEmployee.DOB, gobjGlobalData.CurrentEmployee.JoinDate) >= 75 Then
                            dateAEDecision = gobjGlobalData.CurrentEmployee.JoinDate
                          Else 'finds the date he turns 75.
                            dateAEDecision = DateAdd(DateInterval.Year, 75, gobjGlobalData.CurrentEmployee.DOB)
                          End If
                        End If
                      End If
                      SetAutoEnrolHistory(lblnRecordSaved, dateAEDecision, modDeclarations.enmenrolHistoryType.enm_RTI_UNDER16PLUS75, mObjPay.PKPay, dtmMindate)
                    End If
                  End If
                Else
                  'Workers in qualieying scheme prior to staging date will not need an optin record if they are under 75.
                  If (mblnOptinNow = True And mblnAutoEnrolEmployee = True) AndAlso LatestAutoEnrolHistoryTypeExistForEmployee(gobjGlobalData.CurrentEmployee.PKEmployee, enmenrolHistoryType.enm_RTI_OPTIN) = False Then
                    SetAutoEnrolHistory(lblnRecordSaved, dtmNewPRPStartDate, enmenrolHistoryType.enm_RTI_OPTIN, mObjPay.PKPay, gobjGlobalData.CurrentEmployee.OptInEnrolment)
                  End If
                End If
              Else
                If (mblnOptinNow = True And mblnAutoEnrolEmployee = True) AndAlso LatestAutoEnrolHistoryTypeExistForEmployee(gobjGlobalData.CurrentEmployee.PKEmployee, enmenrolHistoryType.enm_RTI_OPTIN) = False Then
                  SetAutoEnrolHistory(lblnRecordSaved, dtmNewPRPStartDate, enmenrolHistoryType.enm_RTI_OPTIN, mObjPay.PKPay, gobjGlobalData.CurrentEmployee.OptInEnrolment)
                End If
              End If
              ' The AE scheme join date is set only when SetDateAutoEnrolHistory reports that it
              ' wrote the AE history.
              If mblnAutoEnrolEmployee = True And LatestAutoEnrolHistoryTypeExistForEmployee(gobjGlobalData.CurrentEmployee.PKEmployee, modDeclarations.enmenrolHistoryType.enm_RTI_AE) = False Then
                Dim blnIsAeHistorySet As Boolean = SetDateAutoEnrolHistory(lblnRecordSaved, dtmNewPRPStartDate, dtmNewPayDate)
                If blnIsAeHistorySet = True Then
                  gobjGlobalData.CurrentEmployee.AESchemeJoinDate = dtmNewPRPStartDate
                End If
              End If
              ' An opt-out is recorded once, using the employee's opt-out date as the pertinent
              ' date. mblnOptOutNow is then cleared so it is not recorded again.
              If gobjGlobalData.CurrentEmployee.JobholderOptOut > GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_CHECKING Then
                If mblnOptOutNow = True Then
                  If DoesAutoEnrolHistoryTypeExistForEmployee(gobjGlobalData.CurrentEmployee.PKEmployee, modDeclarations.enmenrolHistoryType.enm_RTI_OPTOUT, True, dtmNewPRPStartDate) = False Then

                    SetAutoEnrolHistory(lblnRecordSaved, dtmNewPRPStartDate, modDeclarations.enmenrolHistoryType.enm_RTI_OPTOUT, mObjPay.PKPay, gobjGlobalData.CurrentEmployee.JobholderOptOut)

                    mblnOptOutNow = False
                  End If
                End If
              End If
            End If
          End If
        End If
        ' Set whenever the company allows assessment, even if no branch wrote a history row.
        blnWorkersAssessed = True
      End If

      'Update the Employee object withpossible updates to the pay frequency
      'and latest pay and tax period
      If gobjCYRITO.TorteTecUpdateEntity("Employee", gobjGlobalData.CurrentEmployee) = False Then lblnRecordSaved = False
      ' The audit text uses "Week" when the MDI frequency text contains WEEK in any case, and
      ' "Month" otherwise. "Weekly" with PayWM 12 gives "Week 12". The commit result becomes the
      ' method's working return value.
      If lblnRecordSaved = True Then
        If InStr(1, UCase(My.Forms.frmMDI.cboPayFrequency.Text), "WEEK") > 0 Then
          lstrNewString = "Week"
        Else
          lstrNewString = "Month"
        End If

        Dim strString As String = lstrNewString & " " & mObjPay.PayWM
        WriteAuditPayment(gobjGlobalData.CurrentCompany, gobjGlobalData.CurrentEmployee, "EMPLOYEE", strString, CStr(mObjPay.PKPay))
        lblnTransActive = gobjCYRITO.TorteTecCommitTransaction()
      Else
        ' A lock held by another user gets its own message. Both paths roll back and set the
        ' return value to False.
        If gobjGlobalData.CurrentEmployee.LockedBy <> gobjGlobalData.CurrentUser.UserName And gobjGlobalData.CurrentEmployee.LockedBy <> "" Then
          DisplayWarningMessage("Update for employee: " & gobjGlobalData.CurrentEmployee.Surname & " " & gobjGlobalData.CurrentEmployee.Forenames & " could not be performed because " & gobjGlobalData.CurrentEmployee.LockedBy & " has locked the record." & vbCrLf & vbCrLf & "Please try again.")
          lblnTransActive = gobjCYRITO.TorteTecRollbackTransaction()
          lblnTransActive = False
        Else
          DisplayWarningMessage("Update for employee: " & gobjGlobalData.CurrentEmployee.Surname & " " & gobjGlobalData.CurrentEmployee.Forenames & " could not be performed." & vbCrLf & vbCrLf & "Please try again.")
          lblnTransActive = gobjCYRITO.TorteTecRollbackTransaction()
          lblnTransActive = False
        End If
      End If
      ' Cleared here so that an exception thrown after this point does not roll back a transaction
      ' that has already ended.
      blnTransBegun = False

      ' These steps run only after a successful commit and outside the transaction. Because the
      ' method returns lblnTransActive, its result from here on is whatever the last of these
      ' calls reported.
      If lblnTransActive = True Then
        If blnWorkersAssessed = True Then
          setPensionContributionsEnded(dtmNewPRPStartDate, dtmNewPayDate, lblnRecordSaved)
        End If
        If mblnOptinNow = True And mblnAutoEnrolEmployee = True Then
          If LatestAutoEnrolHistoryTypeExistForEmployee(gobjGlobalData.CurrentEmployee.PKEmployee, modDeclarations.enmenrolHistoryType.enm_RTI_OPTIN) = False Then
            ' The pending opt-in is written after commit when no opt-in row exists yet. A row
            ' already written by the assessment is therefore not written again.
            SetAutoEnrolHistory(lblnTransActive, dtmNewPRPStartDate, enmenrolHistoryType.enm_RTI_OPTIN, mObjPay.PKPay, gobjGlobalData.CurrentEmployee.OptInEnrolment)
          End If
        End If

        If Reenrol = True Then
          If mobjEmployeeBL.GetEmployeeRow(CInt(gobjGlobalData.CurrentEmployee.PKEmployee), mdstEmployee) = True Then
            ' Re-reads the employee row and sets the three-year re-enrolment status from it,
            ' taking the defined-benefit transitional flag into account.
            lblnTransActive = mobjEmployeeBL.Set3YearReenromentStatusForEmployee(DirectCast(mdstEmployee.Rows(0), IXVENOR.Datasets.Standard.dstEmployee.tblEmployeeRow), mblnDBTransitionalPeriod)
          End If
        End If

        ' Runs after every successful commit, whatever the pay's content.
        SavePayUserNotifications()

        If gobjGlobalData.CurrentCompany.EnableInvoicing = True And mblnHasPaymentBeenSuperseeded = True Then
          ' When invoicing is enabled and an earlier pay was superseded, the first superseded
          ' record for this employee, frequency and tax period is marked chargeable.
          lblnTransActive = _dtacModel.UpdateFirstSuperceededRecordToChargable(CInt(gobjGlobalData.CurrentEmployee.PKEmployee), CType(_localCboItem.ID, Integer), CType(mObjPay.TaxWM, Integer))
        End If
      End If

      'Reset the module level variable SecondPayment
      SecondPayment = 0
      ' SecondPayment has just been reset to 0, so the next save starts as an ordinary first
      ' payment.
      mobjPayNI = Nothing
      mobjPayAdditionDeduction = Nothing
      mobjPensionFund = Nothing
      mobjPayTaxCredit = Nothing
      mobjUserEmployee = Nothing
      mobjEmployeeCurr = Nothing
      mobjEmployeeAdditionDeduction = Nothing
      mcolEmployees = Nothing
      mCollLUPayFrequencys = Nothing
      mobjTaxCredit = Nothing
      ' The result is the commit result, False after a rollback, or the outcome of the last
      ' post-commit step.
      Return lblnTransActive
    Catch sqlexcp As SqlException
      ' Rolls back only while a transaction is still open. Error 1205, or a message mentioning a
      ' transaction or deadlock, also writes the deadlock log. With no Return in this path, the
      ' function gives False and leaves rlngenmSaveError unchanged.
      If blnTransBegun = True Then gobjCYRITO.TorteTecRollbackTransaction()
      If sqlexcp.Number = 1205 Or sqlexcp.Message.ToLower.Contains("transaction") Or sqlexcp.Message.ToLower.Contains("deadlock") Then WriteDeadlockTransactionLog()
      WriteErrorLog(sqlexcp.StackTrace.ToString, "")
      gobjMessage.DisplayExceptionError(sqlexcp)
    Catch except As System.Exception
      ' Same handling for any other exception. The function again ends without a Return, so it
      ' gives False.
      If blnTransBegun = True Then gobjCYRITO.TorteTecRollbackTransaction()
      If except.Message.ToLower.Contains("transaction") Or except.Message.ToLower.Contains("deadlock") Then WriteDeadlockTransactionLog()
      WriteErrorLog(except.StackTrace.ToString, "")
      gobjMessage.DisplayExceptionError(except)
    End Try
  End Function
#End Region

End Class
