' Records auto-enrolment history rows for the current employee within a pay reference period. It
' answers questions about an employee's enrolment history by scanning the history rows that
' gobjCYRITO loads for an employee key. It also saves a pay's deduction rows, carrying loan
' balances forward. The save methods share a ByRef rblnCommitTransaction flag: the code here
' clears it when an insert or update fails and never sets it back to True, so the caller reads it
' afterwards to decide whether to commit. Every method routes errors to ErrLabel and re-raises
' them with the same number and description.
Option Strict Off
Option Explicit On

Imports CYRITO
Imports TelreNia
Imports VALRAVAN
Imports CYRITO.clsPay

Partial Friend Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Writes history rows only for the current employee in gobjGlobalData and the pay in mObjPay.
    ''' The return value is True once a branch that calls SetAutoEnrolHistory is reached, whatever
    ''' that call does; it is False when any of the three outer tests fails.
    ''' </summary>
    Public Function SetDateAutoEnrolHistory(ByRef rblnCommitTransaction As Boolean, ByVal vdtmPayReferenceStartDate As Date, ByVal vdtmPayReferenceEndDate As Date) As Boolean
        Dim lblnSucessfulInsert As Boolean
        Dim dtmAutoEnrolDate As Date = GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
        ' Stays at the default value and is passed as the fifth argument to every
        ' SetAutoEnrolHistory call except the opt-in row, which passes OptInEnrolment instead.
        Dim dtmPostPoneDate As Date = GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
        ' These two dates are read only after ReturnDatesPrePostPonement has been called with them
        ' as its last two arguments.
        Dim dtmEndPostponement As Date
        Dim dtmEnd As Date
        Dim dtmBirthdayInYear As Date
        Dim dtmAutoCalcPayCheckDate As Date

        On Error GoTo ErrLabel

        dtmAutoEnrolDate = #12:00:00 AM#

        ' All date tests go through CDate2Julian, so each pair is compared as numbers. If the
        ' postponement date is after the reference end and NoPostponement is False, nothing is
        ' written and False is returned.
        If Me.EJThisPeriod = True And (CDate2Julian(gobjGlobalData.CurrentEmployee.WorkerPostponeDate) <= CDate2Julian(vdtmPayReferenceEndDate) Or gobjGlobalData.CurrentEmployee.NoPostponement = True) Then
            ' Passes when the employee leaves on or after the current period's end, or when
            ' LeaveDate is at or below the default-checking value, meaning no leave date is held.
            If (CDate2Julian(mdtmCurrentPeriodEndDate) <= CDate2Julian(gobjGlobalData.CurrentEmployee.LeaveDate) Or gobjGlobalData.CurrentEmployee.LeaveDate <= GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_CHECKING) Then
                ' The opt-in branch runs when AssessAfterOptIn falls inside the reference period,
                ' both ends inclusive. For example, with a start of 100 and an end of 130, a value
                ' of 115 takes this branch and 131 takes the Else branch.
                If CDate2Julian(gobjGlobalData.CurrentEmployee.AssessAfterOptIn) >= CDate2Julian(vdtmPayReferenceStartDate) And CDate2Julian(gobjGlobalData.CurrentEmployee.AssessAfterOptIn) <= CDate2Julian(vdtmPayReferenceEndDate) Then
                    lblnSucessfulInsert = True
                    dtmAutoEnrolDate = vdtmPayReferenceStartDate
                    ' The opt-in branch writes two rows: this type 2 row dated at the period
                    ' start, then a type 1 or type 0 row below.
                    SetAutoEnrolHistory(rblnCommitTransaction, vdtmPayReferenceStartDate, 2, mObjPay.PKPay, gobjGlobalData.CurrentEmployee.OptInEnrolment)
                    ReturnDatesPrePostPonement(vdtmPayReferenceStartDate, vdtmPayReferenceEndDate, mObjPay.FKLUPayFrequency, dtmEndPostponement, dtmEnd)
                    ' Here the 22nd birthday is tested against the window from dtmEndPostponement
                    ' to dtmEnd, not against the reference period that the Else branch uses.
                    If CDate2Julian(DateAdd(DateInterval.Year, 22, gobjGlobalData.CurrentEmployee.DOB)) <= CDate2Julian(dtmEnd) And CDate2Julian(DateAdd(DateInterval.Year, 22, gobjGlobalData.CurrentEmployee.DOB)) >= CDate2Julian(dtmEndPostponement) Then
                        ' The enrolment date is the 22nd birthday itself. A 29 February birth
                        ' date falls on 28 February in a non-leap year.
                        dtmAutoEnrolDate = DateAdd(DateInterval.Year, 22, gobjGlobalData.CurrentEmployee.DOB)
                        Call SetAutoEnrolHistory(rblnCommitTransaction, dtmAutoEnrolDate, 1, mObjPay.PKPay, dtmPostPoneDate)
                    Else
                        Call SetAutoEnrolHistory(rblnCommitTransaction, vdtmPayReferenceStartDate, 0, mObjPay.PKPay, dtmPostPoneDate)
                    End If
                Else
                    Call ReturnDatesPrePostPonement(vdtmPayReferenceStartDate, vdtmPayReferenceEndDate, mObjPay.FKLUPayFrequency, dtmEndPostponement, dtmEnd)
                    ' For example, with a start of 100 and an end of 130, a 22nd birthday at 120
                    ' writes a type 1 row dated on the birthday. A birthday at 140 writes a type 0
                    ' row dated at the period start.
                    If (CDate2Julian(DateAdd(DateInterval.Year, 22, gobjGlobalData.CurrentEmployee.DOB)) <= CDate2Julian(vdtmPayReferenceEndDate) And CDate2Julian(DateAdd(DateInterval.Year, 22, gobjGlobalData.CurrentEmployee.DOB)) >= CDate2Julian(vdtmPayReferenceStartDate)) Then
                        dtmAutoEnrolDate = DateAdd(DateInterval.Year, 22, gobjGlobalData.CurrentEmployee.DOB)
                        Call SetAutoEnrolHistory(rblnCommitTransaction, dtmAutoEnrolDate, 1, mObjPay.PKPay, dtmPostPoneDate)
                        lblnSucessfulInsert = True
                    Else
                        Call SetAutoEnrolHistory(rblnCommitTransaction, vdtmPayReferenceStartDate, 0, mObjPay.PKPay, dtmPostPoneDate)
                        lblnSucessfulInsert = True
                    End If
                End If
            End If
        End If

        ' Returning here keeps normal flow out of ErrLabel, so the handler runs only after an
        ' error.
        Return lblnSucessfulInsert

ErrLabel:
        With Err()
            ' Only errors whose source is the bare GALNETEC name, in any case, are renamed to
            ' this method. Others keep the source of the code that raised them.
            If UCase(.Source) = "GALNETEC" Then .Source = "frmMain.SetDateAutoEnrolHistory"
            .Raise(Err.Number, .Source, Err.Description)
        End With
    End Function

    ''' <summary>
    ''' Every history row for the employee is visited. The result follows the last row, in
    ''' collection order, whose type is 6 or 2: type 6 sets True and type 2 sets it back to False.
    ''' So rows typed 2 then 6 give True, and 6 then 2 give False. No such row, or a failed select,
    ''' gives False.
    ''' </summary>
    Public Function HasPensionBeenEnded(ByVal vlngEmployePK As Long) As Boolean
        Dim collAutoEnrolHistorys As clsAutoEnrolHistorys
        Dim objAutoEnrolHistory As CYRITO.clsAutoEnrolHistory

        HasPensionBeenEnded = False

        On Error GoTo ErrLabel

        ' A fresh collection is built for each call, so rows from an earlier employee cannot be
        ' read.
        collAutoEnrolHistorys = New clsAutoEnrolHistorys
        If gobjCYRITO.TorteTecSelectEntityByFK("AutoEnrolHistory", "Employee", vlngEmployePK, collAutoEnrolHistorys) Then
            For Each objAutoEnrolHistory In collAutoEnrolHistorys.CollectionObj
                If objAutoEnrolHistory.AutoEnrolType = 6 Then
                    HasPensionBeenEnded = True
                ElseIf objAutoEnrolHistory.AutoEnrolType = 2 Then
                    HasPensionBeenEnded = False
                End If
            Next objAutoEnrolHistory
        End If

        Exit Function
ErrLabel:
        With Err()
            If UCase(.Source) = "GALNETEC" Then .Source = "frmMain.HasPensionBeenEnded"
            .Raise(Err.Number, .Source, Err.Description)
        End With
    End Function

    ''' <summary>
    ''' Returns True on the first history row of type 5 and stops scanning. It returns False when
    ''' there is no such row or when the select fails.
    ''' </summary>
    Public Function JobHolderHasBeenPostponened(ByVal vlngEmployePK As Long) As Boolean
        Dim collAutoEnrolHistorys As clsAutoEnrolHistorys
        Dim objAutoEnrolHistory As CYRITO.clsAutoEnrolHistory

        JobHolderHasBeenPostponened = False

        On Error GoTo ErrLabel

        collAutoEnrolHistorys = New clsAutoEnrolHistorys
        If gobjCYRITO.TorteTecSelectEntityByFK("AutoEnrolHistory", "Employee", vlngEmployePK, collAutoEnrolHistorys) Then
            For Each objAutoEnrolHistory In collAutoEnrolHistorys.CollectionObj
                If objAutoEnrolHistory.AutoEnrolType = 5 Then
                    JobHolderHasBeenPostponened = True
                    Exit For
                End If
            Next objAutoEnrolHistory
        End If

        Exit Function
ErrLabel:
        With Err()
            If UCase(.Source) = "GALNETEC" Then .Source = "frmMain.JobHolderHasBeenPostponened"
            .Raise(Err.Number, .Source, Err.Description)
        End With
    End Function

    ''' <summary>
    ''' Stops at the first type 7 row and copies its TypeDate into rdtmDateOPtedOut. When no such
    ''' row exists, the ByRef date is left as the caller passed it, so it means something only when
    ''' the result is True.
    ''' </summary>
    Public Function PensionHasBeenOptedOut(ByVal vlngEmployePK As Long, ByRef rdtmDateOPtedOut As DateTime) As Boolean
        Dim collAutoEnrolHistorys As clsAutoEnrolHistorys
        Dim objAutoEnrolHistory As CYRITO.clsAutoEnrolHistory

        PensionHasBeenOptedOut = False

        On Error GoTo ErrLabel

        collAutoEnrolHistorys = New clsAutoEnrolHistorys
        If gobjCYRITO.TorteTecSelectEntityByFK("AutoEnrolHistory", "Employee", vlngEmployePK, collAutoEnrolHistorys) Then
            For Each objAutoEnrolHistory In collAutoEnrolHistorys.CollectionObj
                If objAutoEnrolHistory.AutoEnrolType = 7 Then
                    rdtmDateOPtedOut = objAutoEnrolHistory.TypeDate
                    PensionHasBeenOptedOut = True
                    Exit For
                End If
            Next objAutoEnrolHistory
        End If

        Exit Function
ErrLabel:
        With Err()
            If UCase(.Source) = "GALNETEC" Then .Source = "frmMain.PensionHasBeenOptedOut"
            .Raise(Err.Number, .Source, Err.Description)
        End With
    End Function

    ''' <summary>
    ''' True on the first row of type 0, 1, 2 or 11. A type 3 row counts only when QualTransferToAE
    ''' is set. That flag comes from the current employee in gobjGlobalData, not from the row or the
    ''' key passed in, so the two must refer to the same person.
    ''' </summary>
    Public Function EmployeHasBeenEnroled(ByVal vlngEmployePK As Long) As Boolean
        Dim collAutoEnrolHistorys As clsAutoEnrolHistorys
        Dim objAutoEnrolHistory As CYRITO.clsAutoEnrolHistory

        EmployeHasBeenEnroled = False

        On Error GoTo ErrLabel

        collAutoEnrolHistorys = New clsAutoEnrolHistorys
        If gobjCYRITO.TorteTecSelectEntityByFK("AutoEnrolHistory", "Employee", vlngEmployePK, collAutoEnrolHistorys) Then
            For Each objAutoEnrolHistory In collAutoEnrolHistorys.CollectionObj
                With gobjGlobalData
                    If objAutoEnrolHistory.AutoEnrolType = 0 Or objAutoEnrolHistory.AutoEnrolType = 1 Or objAutoEnrolHistory.AutoEnrolType = 2 Or objAutoEnrolHistory.AutoEnrolType = 11 Or (objAutoEnrolHistory.AutoEnrolType = 3 And .CurrentEmployee.QualTransferToAE) Then

                        EmployeHasBeenEnroled = True
                        Exit For

                    End If
                End With

            Next objAutoEnrolHistory
        End If

        Exit Function
ErrLabel:
        With Err()
            If UCase(.Source) = "GALNETEC" Then .Source = "frmMain.EmployeHasBeenEnroled"
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function

    ''' <summary>
    ''' For each employee pension fund held in mcolEmployeePensionFunds, the linked PensionFund is
    ''' loaded by FKPensionFund. The employee fund row is inserted only when that fund's
    ''' DefaultAEPension is True, and a failed insert clears the commit flag.
    ''' </summary>
    Public Function SetAutoEnrolEmployeeDates(ByRef rblnCommitTransaction As Boolean, ByVal vdtmPayReferenceStartDate As Date, ByVal vdtmPayReferenceEndDate As Date) As Boolean

        Dim objPensionFund As clsPensionFunds
        Dim objEmployeePensionFund As CYRITO.clsEmployeePensionFund
        ' Declared as Object so that FKPensionFund is resolved at run time, which Option Strict
        ' Off allows.
        Dim vobjEmployeePensionFund As Object

        On Error GoTo ErrLabel

        For Each vobjEmployeePensionFund In mcolEmployeePensionFunds.CollectionObj
            ' A new collection for each fund keeps Item(1) from returning the fund loaded on an
            ' earlier pass.
            objPensionFund = New clsPensionFunds
            If gobjCYRITO.TorteTecSelectEntity("PensionFund", vobjEmployeePensionFund.FKPensionFund, objPensionFund) Then
                If objPensionFund.Item(1).DefaultAEPension = True Then
                    If Not gobjCYRITO.TorteTecInsertEntity("EmployeePensionFund", vobjEmployeePensionFund) Then
                        rblnCommitTransaction = False
                    End If

                End If
            End If
        Next vobjEmployeePensionFund

        Exit Function
ErrLabel:
        With Err()
            If UCase(.Source) = "GALNETEC" Then .Source = "frmMain.SetAutoEnrolEmployeeDates"
            .Raise(Err.Number, .Source, Err.Description)
        End With
    End Function

    ''' <summary>
    ''' Stamps each pay deduction with vlngPayPK and inserts it once. When an employee deduction
    ''' shares its FKAdditionDeduction and carries a loan, the pay deduction's brought-forward loan
    ''' fields and Amount are adjusted first, and the employee deduction may be updated with the
    ''' amount taken. Amounts pass through FormatString with mstr_CURRENCY_FORMAT before being
    ''' stored.
    ''' </summary>
    Public Function SaveDeductions(ByRef rcolPayDeductions As clsPayAdditionDeductions, ByRef rcolEmployeeDeductions As clsEmployeeAdditionDeductions, ByVal vlngPayPK As Integer, ByRef rblnCommitTransaction As Boolean) As Boolean
        Dim lblnDeductionFound As Boolean
        Dim lblnPayDeductionInserted As Boolean
        Dim lblnLoanDeductionFound As Boolean
        Dim ldblLoanDeduction As Double
        Dim llngELoanDeductionPK As Integer
        Dim ldblDeductionAmount As Double
        Dim objPayDeduction As CYRITO.clsPayAdditionDeduction
        Dim objEmployeeDeduction As clsEmployeeAdditionDeduction
        Dim vobjEmployeeDeduction As Object
        Dim vobjPayDeduction As Object
        Dim lngPK As Integer

        On Error GoTo ErrLabel

        Dim ldblBFLoanAmount As Double

        ' An empty collection inserts nothing and leaves rblnCommitTransaction as it was.
        If rcolPayDeductions.Count > 0 Then

            For Each vobjPayDeduction In rcolPayDeductions.CollectionObj
                objPayDeduction = vobjPayDeduction
                lblnDeductionFound = False
                lblnPayDeductionInserted = False

                objPayDeduction.FKPay = vlngPayPK
                lblnLoanDeductionFound = False

                'Update loan adjust pay deduction and employee deduction
                If rcolEmployeeDeductions.Count > 0 Then
                    For Each vobjEmployeeDeduction In rcolEmployeeDeductions.CollectionObj
                        objEmployeeDeduction = vobjEmployeeDeduction
                        ' Each employee deduction with the same FKAdditionDeduction marks the pay
                        ' deduction as found, so the fallback insert after the loop is skipped.
                        If rcolEmployeeDeductions.Count > 0 And objEmployeeDeduction.FKAdditionDeduction = objPayDeduction.FKAdditionDeduction Then
                            lblnDeductionFound = True
                            If objEmployeeDeduction.LoanAmount > 0 Then
                                ' Loan handling runs only while the brought-forward deduction
                                ' differs from the loan amount. When the two are equal, this pay
                                ' deducts nothing, as set in the Else branch.
                                If objPayDeduction.BFLoanDeduction <> objEmployeeDeduction.LoanAmount Then

                                    lblnLoanDeductionFound = True
                                    llngELoanDeductionPK = objEmployeeDeduction.PKEmployeeAdditionDeduction
                                    ' The pay deduction's own Amount is the amount to be taken,
                                    ' before it is capped below.
                                    ldblLoanDeduction = FormatString(objPayDeduction.Amount, mstr_CURRENCY_FORMAT)
                                    'this is a loan so get the broughtForward Amount
                                    If objPayDeduction.BFLoanAmount = 0 And objPayDeduction.BFLoanDeduction = 0 Then

                                        ' Both brought-forward fields at zero means no earlier pay
                                        ' has recorded this loan, so the balance starts from the
                                        ' employee's full LoanAmount.
                                        objPayDeduction.BFLoanAmount = FormatString(objEmployeeDeduction.LoanAmount, mstr_CURRENCY_FORMAT)

                                    End If
                                    ldblBFLoanAmount = FormatString(objPayDeduction.BFLoanAmount - ldblLoanDeduction, mstr_CURRENCY_FORMAT)
                                    ' The deduction is capped at the remaining balance. For
                                    ' example, a BFLoanAmount of 50 and an Amount of 80 leave
                                    ' minus 30, so only 50 is deducted.
                                    If ldblBFLoanAmount < 0 Then
                                        ldblLoanDeduction = FormatString(objPayDeduction.BFLoanAmount, mstr_CURRENCY_FORMAT)
                                    End If
                                    ' Before calculation, Amount is overwritten with the capped
                                    ' value only when LastPayStatus is not 1, 2 or 8. Otherwise it
                                    ' is left as entered.
                                    If HasBeenCalculated = False Then
                                        'Deduction has not been calculated
                                        If Not (gobjGlobalData.CurrentEmployee.LastPayStatus = 1) _
                                            And Not (gobjGlobalData.CurrentEmployee.LastPayStatus = 2) _
                                            And Not (gobjGlobalData.CurrentEmployee.LastPayStatus = 8) Then
                                            objPayDeduction.Amount = FormatString(ldblLoanDeduction, mstr_CURRENCY_FORMAT)
                                        End If
                                    Else
                                        'already calculated
                                        objPayDeduction.BFLoanDeduction = FormatString(objPayDeduction.BFLoanDeduction + ldblLoanDeduction, mstr_CURRENCY_FORMAT)
                                        ' For example, with a LoanAmount of 500, a BFLoanDeduction
                                        ' of 100 and a deduction of 80, BFLoanDeduction becomes
                                        ' 180, BFLoanAmount becomes 320 and Amount becomes 80.
                                        objPayDeduction.BFLoanAmount = FormatString(objEmployeeDeduction.LoanAmount - objPayDeduction.BFLoanDeduction, mstr_CURRENCY_FORMAT)
                                        objPayDeduction.Amount = FormatString(ldblLoanDeduction, mstr_CURRENCY_FORMAT)
                                    End If
                                Else
                                    objPayDeduction.Amount = 0
                                End If
                            End If
                            ' This insert runs once, for the first employee deduction with the
                            ' same FKAdditionDeduction. Pay deductions with no match are inserted
                            ' after the inner loop.
                            If Not lblnPayDeductionInserted Then
                                lblnPayDeductionInserted = True
                                If gobjCYRITO.TorteTecInsertEntity("PayAdditionDeduction", objPayDeduction) Then
                                    'OK
                                Else
                                    rblnCommitTransaction = False
                                End If
                            End If

                            ' The employee deduction is updated with the capped amount only after
                            ' calculation. Before that, only the pay row carries the figure.
                            If lblnLoanDeductionFound Then
                                If HasBeenCalculated Then
                                    If Not UpdateEmployeeDeduction(ldblLoanDeduction, objEmployeeDeduction) Then
                                        rblnCommitTransaction = False

                                    End If
                                End If

                            End If
                        End If

                    Next vobjEmployeeDeduction

                    ' A pay deduction with no matching employee deduction is inserted as it came
                    ' in, apart from FKPay.
                    If lblnDeductionFound = False Then
                        If Not gobjCYRITO.TorteTecInsertEntity("PayAdditionDeduction", objPayDeduction) Then
                            rblnCommitTransaction = False

                        End If
                    End If
                Else
                    ' With no employee deductions at all, every pay deduction is inserted
                    ' unchanged apart from FKPay.
                    If Not gobjCYRITO.TorteTecInsertEntity("PayAdditionDeduction", objPayDeduction) Then
                        rblnCommitTransaction = False

                    End If

                End If

            Next vobjPayDeduction
        End If

        objPayDeduction = Nothing
        objEmployeeDeduction = Nothing

        Exit Function
ErrLabel:
        With Err()
            If UCase(.Source) = "GALNETEC" Then .Source = "frmMain.SaveDeductions"
            .Raise(Err.Number, .Source, Err.Description)
        End With
    End Function

End Class
