' Helpers for the pay screens that fill the batch addition/deduction combo with fixed codes, pick
' an employee's current pay history record, check that an hourly rate exists, set blank bank and
' payment defaults, check company view rights, and build the pay holiday figures for the current
' employee. They share the gobjCYRITO data layer, gobjGlobalData (current employee, bank and
' payment keys) and, for the pay and holiday routines, the open frmMain and its current Pay.
' CheckRateExists relies on ReturnCurrentPayRatePK, and SetBankDetailstoBlank relies on
' ReturnBlankFKBankAccount. Each routine traps errors with On Error and re-raises them with its
' own name as the source.
Imports GalneRen.Generic.Constants.clsDefaultColumnValues

Partial Module modMain

#Region "Functions and Subs"

#Region "Public Functions and Subs"

#Region "View Functions and Subs"

#Region "Controls and Views"

    ''' <summary>
    ''' Fills the combo through PopulateAddDed, then appends thirteen fixed codes and returns the id
    ''' given to each one through the matching ByRef output, so callers can tell which fixed code
    ''' the user picked.
    ''' </summary>
    Public Function PopulateBatchAddDedCombo(ByRef rcboAdditionDeductionShortDesc As System.Windows.Forms.ComboBox, _
                                             ByRef rlngBasicPayItemData As Integer, _
                                             ByRef rlngHolidayHoursItemData As Integer, _
                                             ByRef rlngHolidayHoursPayItemData As Integer, _
                                             ByRef rlngHolidayPayItemData As Integer, _
                                             ByRef rlngSPPItemData As Integer, _
                                             ByRef rlngSAPItemData As Integer, _
                                             ByRef rlngSMPItemData As Integer, _
                                             ByRef rlngTaxCodeItemData As Integer, _
                                             ByRef rlngSSPItemData As Integer, _
                                             ByRef rlngSalaryItemData As Integer, _
                                             ByRef rlngHourlyRateItemData As Integer, _
                                             ByRef rlngBankSortItemData As Integer, _
                                             ByRef rlngBankAccItemData As Integer, _
                                             ByRef rlngW1M1ItemData As Integer, _
                                             ByRef rlngHolidayDays As Integer, _
                                             ByRef rlngHours As Integer, _
                                             ByRef rlngBasicThisPeriod As Integer, _
                                             ByRef rlngHolAcc As Integer, _
                                             ByRef rcolAdditionDeductions As CYRITO.clsAdditionDeductions) As Boolean

        On Error GoTo PopulateBatchAddDedCombo_Error

        Dim lngAdditonDeductionMin As Integer

        ' The fixed codes are numbered upward from whatever lngAdditonDeductionMin holds after
        ' PopulateAddDed returns. For example, with 50 the codes are ACC 51, HOL DAYS 52 and so on
        ' up to HOLACC 63.
        PopulateAddDed(rcboAdditionDeductionShortDesc, lngAdditonDeductionMin, rcolAdditionDeductions)

        With rcboAdditionDeductionShortDesc

            .Items.Add(New DataItem(CStr(lngAdditonDeductionMin + 1), "ACC"))
            rlngBankAccItemData = lngAdditonDeductionMin + 1
            .Items.Add(New DataItem(CStr(lngAdditonDeductionMin + 2), "HOL DAYS"))
            rlngHolidayDays = lngAdditonDeductionMin + 2
            .Items.Add(New DataItem(CStr(lngAdditonDeductionMin + 3), "HOL HOURS"))
            rlngHolidayHoursItemData = lngAdditonDeductionMin + 3
            ' The "HOURS" id goes into rlngBasicPayItemData, and "STD HRS" further down goes into
            ' rlngHours. Callers match on these outputs, so when the list is reordered each text
            ' must stay paired with its output.
            .Items.Add(New DataItem(CStr(lngAdditonDeductionMin + 4), "HOURS"))
            rlngBasicPayItemData = lngAdditonDeductionMin + 4
            .Items.Add(New DataItem(CStr(lngAdditonDeductionMin + 5), "HPAY"))
            rlngHolidayPayItemData = lngAdditonDeductionMin + 5
            .Items.Add(New DataItem(CStr(lngAdditonDeductionMin + 6), "HRRATE"))
            rlngHourlyRateItemData = lngAdditonDeductionMin + 6
            .Items.Add(New DataItem(CStr(lngAdditonDeductionMin + 7), "SAL"))
            rlngSalaryItemData = lngAdditonDeductionMin + 7
            .Items.Add(New DataItem(CStr(lngAdditonDeductionMin + 8), "STD HRS"))
            rlngHours = lngAdditonDeductionMin + 8
            .Items.Add(New DataItem(CStr(lngAdditonDeductionMin + 9), "SORT"))
            rlngBankSortItemData = lngAdditonDeductionMin + 9
            .Items.Add(New DataItem(CStr(lngAdditonDeductionMin + 10), "TAX"))
            rlngTaxCodeItemData = lngAdditonDeductionMin + 10
            .Items.Add(New DataItem(CStr(lngAdditonDeductionMin + 11), "W1M1"))
            rlngW1M1ItemData = lngAdditonDeductionMin + 11
            .Items.Add(New DataItem(CStr(lngAdditonDeductionMin + 12), "BASIC"))
            rlngBasicThisPeriod = lngAdditonDeductionMin + 12
            .Items.Add(New DataItem(CStr(lngAdditonDeductionMin + 13), "HOLACC"))
            rlngHolAcc = lngAdditonDeductionMin + 13
        End With

        Exit Function

PopulateBatchAddDedCombo_Error:

        With Err
            ' Only a Source of "GALNETEC", compared case-insensitively, is replaced with this
            ' routine's name. An error raised deeper keeps the source set where it was first
            ' reported. The error is re-raised with its original number and description.
            If UCase(.Source) = "GALNETEC" Then .Source = "modMain.PopulateBatchAddDedCombo"
            .Raise(Err.Number, .Source, Err.Description)
        End With
    End Function

    ''' <summary>
    ''' Returns True when an employee addition can be priced and False otherwise; only a missing
    ''' hourly rate also sets rstrErrorMsg. If vobjAddition is not an addition, or the employee
    ''' cannot be loaded, the result is False and no message is given.
    ''' </summary>
    Public Function CheckRateExists(ByVal vobjAddition As CYRITO.clsAdditionDeduction, _
                                    ByVal rlngPKEmployee As Integer, _
                                          ByRef rstrErrorMsg As String) As Boolean

        On Error GoTo CheckRateExists_Error

        Dim lngCurrentRate As Integer

        If vobjAddition.Addition Then
            Dim colEmployees As New CYRITO.clsEmployees
            Dim objEmployee As CYRITO.clsEmployee
            CheckRateExists = gobjCYRITO.TorteTecSelectEntity("Employee", rlngPKEmployee, colEmployees)
            If CheckRateExists Then
                objEmployee = colEmployees(1)
                ' With no optional rate on the addition, a salaried employee whose PayRate is 0
                ' fails here and the routine leaves at once.
                If vobjAddition.OptionalRate = 0 Then
                    If objEmployee.Salaried Then
                        If objEmployee.PayRate = 0 Then
                            CheckRateExists = False
                            rstrErrorMsg = "Rate per hour must be set up for employee addition."
                            Exit Function
                        End If
                    End If
                End If
                objEmployee = Nothing
                ' On reaching this line the result is True, so Not CheckRateExists is False and
                ' only an addition with a positive OptionalRate enters the pay history check.
                If Not CheckRateExists Or vobjAddition.OptionalRate > 0 Then
                    Dim colPayHistorys As New CYRITO.clsPayHistorys
                    If gobjCYRITO.TorteTecSelectPayHistoryByEmployee(colPayHistorys, rlngPKEmployee) Then
                        ' A literal 0 is passed to the ByRef frequency parameter, so the frequency
                        ' it finds is discarded. Only the chosen PKPayHistory is used.
                        lngCurrentRate = ReturnCurrentPayRatePK(rlngPKEmployee, colPayHistorys, 0)
                        For Each objPayHistory As CYRITO.clsPayHistory In colPayHistorys.CollectionObj
                            ' This block can only set the result to True, when the current pay
                            ' history record is salaried. A non-salaried record leaves the result
                            ' as it was.
                            If objPayHistory.PKPayHistory = lngCurrentRate Then
                                If objPayHistory.Salaried Then
                                    CheckRateExists = True
                                End If
                            End If
                        Next
                    End If
                End If
            End If
        End If

        Exit Function

CheckRateExists_Error:

        With Err
            If UCase(.Source) = "GALNETEC" Then .Source = "modMain.CheckRateExists"
            .Raise(Err.Number, .Source, Err.Description)
        End With
    End Function

    ''' <summary>
    ''' Returns the PKPayHistory of the record in force before the employee's latest pay: the one
    ''' with the latest StartDate strictly before that pay date, skipping PKs named in
    ''' strDeletedPKPayHistory. For example, with a latest pay on 31 March and records PK 5 starting
    ''' 1 Jan, PK 7 starting 1 Mar and PK 9 starting 15 Apr, PK 7 is returned and its FKPayFrequency
    ''' is written to rlngPKCurrentPayFreq. If "7" is on the deleted list, PK 5 is returned instead.
    ''' </summary>
    Public Function ReturnCurrentPayRatePK(ByVal vlngPKEmployee As Integer, _
                                            ByVal vcolPayHistorys As CYRITO.clsPayHistorys, _
                                        ByRef rlngPKCurrentPayFreq As Integer, _
                                        Optional ByVal vblnSalaryPer As Boolean = False, _
                                       Optional ByVal strDeletedPKPayHistory As String = "") As Integer
        On Error GoTo ReturnCurrentPayRatePK_Error

        Dim lngPayHistoryPK As Integer
        Dim dtmMostRecentPayDate As Date
        Dim dtmCurrentRatePD As Date
        Dim blnEmployeeHasPay As Boolean
        Dim lngPayCount As Integer
        Dim lngLoopCounter As Integer
        ' Supplies both the latest pay date compared against StartDate and the pay count that
        ' decides whether the loop runs at all.
        blnEmployeeHasPay = gobjCYRITO.TorteTecSelectLatestPayDateForEmployee(vlngPKEmployee, dtmMostRecentPayDate, lngPayCount)
        ' With no pays and vblnSalaryPer False, the loop is skipped: the result is 0 and
        ' rlngPKCurrentPayFreq keeps the value the caller passed in.
        If lngPayCount > 0 Or vblnSalaryPer Then
            For lngLoopCounter = 1 To vcolPayHistorys.Count
                With vcolPayHistorys(lngLoopCounter)
                    ' For a salary-per request on an employee with no pays, each record overwrites
                    ' the previous one, so the last record in collection order wins. Dates and the
                    ' deleted list are ignored on this path.
                    If vblnSalaryPer And lngPayCount = 0 Then
                        lngPayHistoryPK = vcolPayHistorys(lngLoopCounter).PKPayHistory
                        rlngPKCurrentPayFreq = vcolPayHistorys(lngLoopCounter).FKPayFrequency
                    Else
                        ' The comparison is strict, so a record that starts on the latest pay date
                        ' itself is never chosen.
                        If .StartDate < dtmMostRecentPayDate Then
                            ' dtmCurrentRatePD starts as the zero Date, so the first qualifying
                            ' record not on the deleted list seeds it.
                            If dtmCurrentRatePD = CDate("00:00:00") And Not System.Text.RegularExpressions.Regex.IsMatch(strDeletedPKPayHistory, "\b" & vcolPayHistorys(lngLoopCounter).PKPayHistory & "\b") Then dtmCurrentRatePD = .StartDate
                            ' The exclusion test matches whole numbers, so a list of "112" skips
                            ' PK 112 but not 1, 11 or 12. Among records with equal start dates,
                            ' the later one in collection order wins because of >=.
                            If .StartDate >= dtmCurrentRatePD And Not System.Text.RegularExpressions.Regex.IsMatch(strDeletedPKPayHistory, "\b" & vcolPayHistorys(lngLoopCounter).PKPayHistory & "\b") Then
                                dtmCurrentRatePD = .StartDate
                                lngPayHistoryPK = vcolPayHistorys(lngLoopCounter).PKPayHistory
                                rlngPKCurrentPayFreq = vcolPayHistorys(lngLoopCounter).FKPayFrequency
                            End If
                        End If
                    End If
                End With
            Next
        End If
        ' lngPayHistoryPK is still 0 when no record qualified, which callers receive as "no
        ' current rate".
        ReturnCurrentPayRatePK = lngPayHistoryPK
        Exit Function

ReturnCurrentPayRatePK_Error:

        With Err
            If UCase(.Source) = "GALNETEC" Then .Source = "modMain.ReturnCurrentPayRatePK"
            .Raise(Err.Number, .Source, Err.Description)
        End With
    End Function

    ''' <summary>
    ''' Looks up the key of the blank bank account and stores it in gobjGlobalData.FKBankAccount,
    ''' which gets -1 when no blank account exists.
    ''' </summary>
    Public Function SetBankDetailstoBlank() As Boolean

        On Error GoTo SetBankDetailstoBlank_Error

        Dim lngFKBankAccount As Integer
        ReturnBlankFKBankAccount(lngFKBankAccount)
        gobjGlobalData.FKBankAccount = lngFKBankAccount

        ' Returning here keeps normal flow out of the error label below, which is reached only
        ' through On Error.
        Return True

SetBankDetailstoBlank_Error:

        With Err
            If UCase(.Source) = "GALNETEC" Then .Source = "modMain.SetBankDetailstoBlank"
            .Raise(Err.Number, .Source, Err.Description)
        End With
    End Function

    ''' <summary>
    ''' Stores the key of the "N/A" payment method lookup record in
    ''' gobjGlobalData.FKLUPaymentMethod, after loading all payment method lookups so the text can
    ''' be matched. It returns True whenever no error is raised.
    ''' </summary>
    Public Function SetPaymentMethodtoBlank() As Boolean

        On Error GoTo SetPaymentMethodtoBlank_Error
        Dim lngFKLookUpPaymentMethod As Integer
        Dim objLUPaymentMethods As New CYRITO.clsLUPaymentMethods
        Call modLookUps.SelectLUPaymentMethodRecords(objLUPaymentMethods)
        Call modLookUps.IdentifyLUPaymentMethodRecord("N/A", objLUPaymentMethods, lngFKLookUpPaymentMethod)
        gobjGlobalData.FKLUPaymentMethod = lngFKLookUpPaymentMethod
        Return True

SetPaymentMethodtoBlank_Error:

        With Err
            If UCase(.Source) = "GALNETEC" Then .Source = "modMain.SetPaymentMethodtoBlank"
            .Raise(Err.Number, .Source, Err.Description)
        End With
    End Function

    ''' <summary>
    ''' Selects bank account records whose Blank field matches -1 and returns the first one's
    ''' PKBankAccount. If the select reports no match, -1 is returned instead. The function result
    ''' is always True unless an error is raised.
    ''' </summary>
    Public Function ReturnBlankFKBankAccount(ByRef rlngFKBankAccount As Integer) As Boolean

        On Error GoTo ReturnBlankFKBankAccount_Error

        Dim colBankAccounts As CYRITO.clsBankAccounts

        colBankAccounts = New CYRITO.clsBankAccounts
        If gobjCYRITO.TorteTecSelectEntityBybln("BankAccount", "Blank", -1, colBankAccounts) Then
            ' When several records match, only the first in the collection is used.
            rlngFKBankAccount = colBankAccounts(1).PKBankAccount
        Else
            rlngFKBankAccount = -1
        End If

        Return True

ReturnBlankFKBankAccount_Error:

        With Err
            If UCase(.Source) = "GALNETEC" Then .Source = "modMain.ReturnBlankFKBankAccount"
            .Raise(Err.Number, .Source, Err.Description)
        End With
    End Function

    ''' <summary>
    ''' Sets the PrintAssistantRecord flag on the employee's latest pay and saves that pay. The
    ''' result is the outcome of loading the pays; the outcome of the save is not checked.
    ''' </summary>
    Public Function UpdatePrintAssistantRecord(ByVal vlngPKEmployee As Integer, ByVal vblnPrintAssistantRecordValue As Boolean) As Boolean

        On Error GoTo UpdatePrintAssistantRecord_Error

        Dim objMainForm As frmMain

        ' frmMain is found by name among the open forms, and its latest-pay lookup is needed
        ' whenever the employee has pays.
        objMainForm = CType(System.Windows.Forms.Application.OpenForms.Item("frmMain"), frmMain)
        Dim colPays As CYRITO.clsPays
        Dim objPay As CYRITO.clsPay
        colPays = New CYRITO.clsPays
        UpdatePrintAssistantRecord = gobjCYRITO.TorteTecSelectPayForEmployee(vlngPKEmployee, colPays)
        If colPays.Count > 0 Then
            ' The flag is written to the latest pay that frmMain finds, which skips archived pays.
            ' When every pay is archived nothing is written.
            objPay = objMainForm.GetLatestPayPeriodObject(colPays)
            If Not objPay Is Nothing Then
                objPay.PrintAssistantRecord = vblnPrintAssistantRecordValue
                gobjCYRITO.TorteTecUpdateEntity("Pay", objPay)
            End If
        End If

        Exit Function

UpdatePrintAssistantRecord_Error:

        With Err
            If UCase(.Source) = "GALNETEC" Then .Source = "modMain.UpdatePrintAssistantRecord"
            .Raise(Err.Number, .Source, Err.Description)
        End With
    End Function

    ''' <summary>
    ''' Returns the CompanyView flag from the user's UserCompany row for the given company. Only the
    ''' first matching row is read, because the loop exits on the first match.
    ''' </summary>
    Public Function UserHasCompanyViewPermissions(ByVal vlngPKUser As Integer, ByRef vlngPKCompany As Integer) As Boolean

        On Error GoTo UserHasCompanyViewPermissions_Error

        ' The default is True, so a user with no row for this company, or a failed select, is
        ' treated as having view rights.
        UserHasCompanyViewPermissions = True

        Dim objUserCompany As CYRITO.clsUserCompany
        Dim colUserCompanys As New CYRITO.clsUserCompanys
        If gobjCYRITO.TorteTecSelectEntityByFK("UserCompany", "User", vlngPKUser, colUserCompanys, "") Then
            For Each objUserCompany In colUserCompanys.CollectionObj
                If objUserCompany.FKCompany = vlngPKCompany Then
                    UserHasCompanyViewPermissions = objUserCompany.CompanyView
                    Exit For
                End If
            Next
        End If

        Exit Function

UserHasCompanyViewPermissions_Error:

        With Err
            If UCase(.Source) = "GALNETEC" Then .Source = "modMain.UserHasCompanyViewPermissions"
            .Raise(Err.Number, .Source, Err.Description)
        End With
    End Function

    ''' <summary>
    ''' Fills robjPayHoliday with the holiday figures for the current employee's pay on frmMain,
    ''' creating the object when the caller passes Nothing. The figures come either from the
    ''' employee record (reseeding) or from the first PayHoliday of the relevant pay. Along the way
    ''' it can update frmMain.Pay.CFHolsTaken and the form's PayHolidays, and save the employee. The
    ''' result is the outcome of whichever data call ran last.
    ''' </summary>
    Public Function ReturnPayHolidayObject(ByVal vlngPKEmployee As Integer, _
                                            ByRef robjPayHoliday As CYRITO.clsPayHoliday, _
                                Optional ByVal vlngPayPeriod As frmMain.qgPayPeriodEnum = frmMain.qgPayPeriodEnum.qgPayPeriodFirst) As Boolean
        Dim colPayHolidays As New CYRITO.clsPayHolidays
        On Error GoTo ReturnPayHolidayObject_Error
        Dim objPayHoliday As CYRITO.clsPayHoliday
        Dim objMainForm As frmMain
        Dim colPays As CYRITO.clsPays

        objMainForm = CType(System.Windows.Forms.Application.OpenForms.Item("frmMain"), frmMain)
        ReturnPayHolidayObject = True

        If robjPayHoliday Is Nothing Then
            robjPayHoliday = New CYRITO.clsPayHoliday
        End If

        colPays = New CYRITO.clsPays
        ' Pays are loaded for gobjGlobalData.CurrentEmployee, not for vlngPKEmployee. Later steps
        ' read the last pay in this collection.
        ReturnPayHolidayObject = gobjCYRITO.TorteTecSelectPayForEmployee(gobjGlobalData.CurrentEmployee.PKEmployee, colPays)

        ' A form pay with PKPay -1 takes its holidays from the employee's last loaded pay. If
        ' there are no pays, colPayHolidays stays the empty collection created above, which leads
        ' to the Count = 0 branch below.
        If objMainForm.Pay.PKPay = -1 Then
            If colPays.Count > 0 Then
                colPayHolidays = New CYRITO.clsPayHolidays
                ReturnPayHolidayObject = gobjCYRITO.TorteTecSelectEntityByFK("PayHoliday", "Pay", colPays(colPays.Count).PKPay, colPayHolidays, "")
            End If
        Else
            colPayHolidays = New CYRITO.clsPayHolidays
            ReturnPayHolidayObject = gobjCYRITO.TorteTecSelectEntityByFK("PayHoliday", "Pay", objMainForm.Pay.PKPay, colPayHolidays, "")
        End If

        ' colPayHolidays is always assigned a new collection above, so this branch is normally
        ' taken because RecalcHolCredits is set. It reseeds the holiday figures from the
        ' employee's CF values, whatever pay holidays exist.
        If colPayHolidays Is Nothing Or gobjGlobalData.CurrentEmployee.RecalcHolCredits Then
            With gobjGlobalData.CurrentEmployee
                robjPayHoliday.HolidayGPPer = .HolidayGPPer
                robjPayHoliday.BFHolidayPayCreditsAccrued = .CFHolidayCreditsAccrued
                robjPayHoliday.BFHolidayPayCreditsTaken = .CFHolidayCreditsTaken
                robjPayHoliday.BFHolCreditsAdjustment = .CFHolidayCreditsAdjustment
                robjPayHoliday.HolsAllowance = gobjGlobalData.CurrentEmployee.HolsAllowance
                robjPayHoliday.BFHolidayTaken = gobjGlobalData.CurrentEmployee.HolsTaken
                robjPayHoliday.HolidayHours = gobjGlobalData.CurrentEmployee.HolidayHours
                objMainForm.Pay.CFHolsTaken = gobjGlobalData.CurrentEmployee.HolsTaken
                robjPayHoliday.StartDate = dtm_DEFAULT_VALUE_SETTING
                robjPayHoliday.EndDate = dtm_DEFAULT_VALUE_SETTING

                ' Clearing RecalcHolCredits before saving stops the next call from reseeding
                ' again. A row marked psDetailUpdated is moved back to psReadForUpdate, and then
                ' the employee is saved.
                gobjGlobalData.CurrentEmployee.RecalcHolCredits = False
                If gobjGlobalData.CurrentEmployee.enmPortalRowStatus = modPortalConstants.qdaStatus.psDetailUpdated Then
                    gobjGlobalData.CurrentEmployee.enmPortalRowStatus = modPortalConstants.qdaStatus.psReadForUpdate
                End If
                ReturnPayHolidayObject = gobjCYRITO.TorteTecUpdateEntity("Employee", gobjGlobalData.CurrentEmployee)
            End With
        Else
            ' A pay with no PayHoliday rows is seeded exactly as in the recalculation branch. The
            ' only difference is that the form's CFHolsTaken is set after the employee is saved
            ' rather than before.
            If colPayHolidays.Count = 0 Then
                With gobjGlobalData.CurrentEmployee
                    robjPayHoliday.HolidayGPPer = .HolidayGPPer
                    robjPayHoliday.BFHolidayPayCreditsAccrued = .CFHolidayCreditsAccrued
                    robjPayHoliday.BFHolidayPayCreditsTaken = .CFHolidayCreditsTaken
                    robjPayHoliday.BFHolCreditsAdjustment = .CFHolidayCreditsAdjustment
                    robjPayHoliday.HolsAllowance = gobjGlobalData.CurrentEmployee.HolsAllowance
                    robjPayHoliday.BFHolidayTaken = gobjGlobalData.CurrentEmployee.HolsTaken
                    robjPayHoliday.HolidayHours = gobjGlobalData.CurrentEmployee.HolidayHours
                    robjPayHoliday.StartDate = dtm_DEFAULT_VALUE_SETTING
                    robjPayHoliday.EndDate = dtm_DEFAULT_VALUE_SETTING

                    gobjGlobalData.CurrentEmployee.RecalcHolCredits = False
                    If gobjGlobalData.CurrentEmployee.enmPortalRowStatus = modPortalConstants.qdaStatus.psDetailUpdated Then
                        gobjGlobalData.CurrentEmployee.enmPortalRowStatus = modPortalConstants.qdaStatus.psReadForUpdate
                    End If
                    ReturnPayHolidayObject = gobjCYRITO.TorteTecUpdateEntity("Employee", gobjGlobalData.CurrentEmployee)
                    objMainForm.Pay.CFHolsTaken = gobjGlobalData.CurrentEmployee.HolsTaken
                End With
            Else

                ' Changed holiday days are pushed into every PayHoliday held by frmMain, not into
                ' the collection just loaded, together with the form pay's CFHolsTaken.
                If gobjGlobalData.CurrentEmployee.HolDaysChanged Then
                    For Each objPayHoliday In objMainForm.PayHolidays.CollectionObj
                        objPayHoliday.BFHolidayTaken = gobjGlobalData.CurrentEmployee.HolsTaken
                        objPayHoliday.HolsAllowance = gobjGlobalData.CurrentEmployee.HolsAllowance
                    Next
                    objMainForm.Pay.CFHolsTaken = gobjGlobalData.CurrentEmployee.HolsTaken
                End If
                ' Changed credits are written into the first PayHoliday of frmMain's collection,
                ' and HolidayGPPer also into the loaded one. In this case robjPayHoliday's credit
                ' and GP fields are left as they were.
                If gobjGlobalData.CurrentEmployee.HolCreditsChanged And colPayHolidays.Count > 0 Then
                    objMainForm.PayHolidays(1).BFHolidayPayCreditsTaken = gobjGlobalData.CurrentEmployee.BFHolidayCreditsTaken
                    objMainForm.PayHolidays(1).BFHolCreditsAdjustment = gobjGlobalData.CurrentEmployee.BFHolidayCreditsAdjustment
                    objMainForm.PayHolidays(1).BFHolidayPayCreditsAccrued = gobjGlobalData.CurrentEmployee.BFHolidayCreditsAccrued
                    objMainForm.PayHolidays(1).HolidayGPPer = gobjGlobalData.CurrentEmployee.HolidayGPPer
                    colPayHolidays(1).HolidayGPPer = gobjGlobalData.CurrentEmployee.HolidayGPPer
                Else
                    If colPayHolidays.Count > 0 Then
                        objPayHoliday = colPayHolidays(1)
                        robjPayHoliday.HolidayGPPer = gobjGlobalData.CurrentEmployee.HolidayGPPer
                        ' The default vlngPayPeriod is qgPayPeriodFirst, so a call without this
                        ' argument takes the summing branch below. Each value is passed through
                        ' FormatString with a two-decimal pattern and read back with CDbl.
                        If vlngPayPeriod = frmMain.qgPayPeriodEnum.qgPayPeriodCurrent Then
                            robjPayHoliday.BFHolidayPayCreditsAccrued = CDbl(FormatString(CStr(objPayHoliday.BFHolidayPayCreditsAccrued), "################0.00"))
                            robjPayHoliday.BFHolidayPayCreditsTaken = CDbl(FormatString(CStr(objPayHoliday.BFHolidayPayCreditsTaken), "################0.00"))
                            robjPayHoliday.BFHolCreditsAdjustment = CDbl(FormatString(CStr(objPayHoliday.BFHolCreditsAdjustment), "################0.00"))
                        Else
                            ' Adds the current period credits to the brought forward credits
                            ' if the we are looking at the next period - *** assume a monthly period ***
                            robjPayHoliday.BFHolidayPayCreditsAccrued = CDbl(FormatString(CStr(objPayHoliday.BFHolidayPayCreditsAccrued + objPayHoliday.HolidayPayCreditsAccruedThisPeriod), "################0.00"))
                            ' For example, BF accrued 10 with 2.5 accrued this period gives 12.5
                            ' as the new BF accrued, and taken and adjustment are summed the same
                            ' way.
                            robjPayHoliday.BFHolidayPayCreditsTaken = CDbl(FormatString(CStr(objPayHoliday.BFHolidayPayCreditsTaken + objPayHoliday.HolidayPayCreditsTaken), "################0.00"))
                            robjPayHoliday.BFHolCreditsAdjustment = CDbl(FormatString(CStr(objPayHoliday.BFHolCreditsAdjustment + objPayHoliday.HolidayCreditsAdjustment), "################0.00"))
                        End If
                        objPayHoliday = Nothing
                    End If
                End If
                ' Whichever credits branch ran, an existing pay holiday supplies the allowance,
                ' and the employee record supplies the holiday hours.
                If colPayHolidays.Count > 0 Then

                    robjPayHoliday.HolsAllowance = colPayHolidays(1).HolsAllowance

                    With gobjGlobalData.CurrentEmployee
                        ' For an Entered, Approved or Archived last pay, BF taken comes from that
                        ' pay's BFHolsTaken and, unless days were changed, is mirrored into the
                        ' form pay's CFHolsTaken. For any other status, it comes from the pay's
                        ' CFHolsTaken, and only when days were not changed. Both read the last
                        ' loaded pay, so this path needs at least one pay for the employee.
                        If .LastPayStatus = modTypes.Paystatus.Entered Or .LastPayStatus = modTypes.Paystatus.Approved Or .LastPayStatus = modTypes.Paystatus.Archived Then
                            robjPayHoliday.BFHolidayTaken = colPays(colPays.Count).BFHolsTaken
                            If Not gobjGlobalData.CurrentEmployee.HolDaysChanged Then
                                objMainForm.Pay.CFHolsTaken = robjPayHoliday.BFHolidayTaken
                            End If
                        Else
                            If Not gobjGlobalData.CurrentEmployee.HolDaysChanged Then
                                robjPayHoliday.BFHolidayTaken = colPays(colPays.Count).CFHolsTaken
                            End If
                        End If
                        robjPayHoliday.HolidayHours = .HolidayHours
                        robjPayHoliday.EndDate = dtm_DEFAULT_VALUE_SETTING
                    End With
                End If
            End If
        End If
        Return ReturnPayHolidayObject

ReturnPayHolidayObject_Error:

        With Err
            If UCase(.Source) = "GALNETEC" Then .Source = "modMain.ReturnPayHolidayObject"
            .Raise(Err.Number, .Source, Err.Description)
        End With
    End Function

    ''' <summary>
    ''' Copies seventeen holiday properties, including PKPayHoliday and FKPay, from vobjPayHoliday
    ''' onto robjPayHolidayToPopulate, so the target ends up carrying the source's record keys as
    ''' well as its figures. Properties not assigned here are not copied.
    ''' </summary>
    Public Function PopulatePayHolidayObject(ByRef robjPayHolidayToPopulate As CYRITO.clsPayHoliday, _
                                              ByRef vobjPayHoliday As CYRITO.clsPayHoliday) As Boolean

        On Error GoTo PopulatePayHolidayObject_Error

        With robjPayHolidayToPopulate
            .PKPayHoliday = vobjPayHoliday.PKPayHoliday
            .BFHolidayPayCreditsAccrued = vobjPayHoliday.BFHolidayPayCreditsAccrued
            .HolidayPayCreditsAccruedThisPeriod = vobjPayHoliday.HolidayPayCreditsAccruedThisPeriod
            .BFHolidayPayCreditsTaken = vobjPayHoliday.BFHolidayPayCreditsTaken
            .BFHolidayTaken = vobjPayHoliday.BFHolidayTaken
            .BFHolCreditsAdjustment = vobjPayHoliday.BFHolCreditsAdjustment
            .HolidayCreditsAdjustment = vobjPayHoliday.HolidayCreditsAdjustment
            .EndDate = vobjPayHoliday.EndDate
            .FKPay = vobjPayHoliday.FKPay
            .HolidayGPPer = vobjPayHoliday.HolidayGPPer
            .HolidayHours = vobjPayHoliday.HolidayHours
            .HolidayPayCreditsTaken = vobjPayHoliday.HolidayPayCreditsTaken
            .HolidayTaken = vobjPayHoliday.HolidayTaken
            .HolsAllowance = vobjPayHoliday.HolsAllowance
            .StartDate = vobjPayHoliday.StartDate
            .ReleaseHolCreds = vobjPayHoliday.ReleaseHolCreds
            .FKEmployeeHoliday = vobjPayHoliday.FKEmployeeHoliday
        End With

        ' The result is True whenever every assignment succeeds, since any failure goes to the
        ' error label instead.
        PopulatePayHolidayObject = True

        Exit Function

PopulatePayHolidayObject_Error:

        With Err
            If UCase(.Source) = "GALNETEC" Then .Source = "modMain.PopulatePayHolidayObject"
            .Raise(Err.Number, .Source, Err.Description)
        End With
    End Function

#End Region


#End Region

#End Region

#End Region

End Module
