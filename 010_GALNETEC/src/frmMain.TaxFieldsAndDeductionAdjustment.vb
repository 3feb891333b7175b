' Handles events on the main form for the new-employee button and the target net pay, tax at week
' 1 month 1, tax code, taxable gross and tax paid boxes. Key presses are filtered, text is
' formatted on validation, and edits set the shared Dirty flag. The handlers read
' gobjGlobalData.CurrentEmployee, which cmdNewEmployee_Click replaces with a fresh employee, so
' they need an employee to be loaded first. The public functions adjust employee
' addition/deduction and AEO records against saved pays. They remove loans already fully deducted,
' take a saved pay's amounts off the brought-forward figures, and add the last end-of-year
' record's carried-forward figures.
Option Strict Off
Option Explicit On
Imports CYRITO
Imports VB = Microsoft.VisualBasic
Partial Friend Class frmMain
    Inherits System.Windows.Forms.Form


#Region "General Routines and Functions"
    ''' <summary>
    ''' Creates a blank employee and opens maintenance in insert mode, but only when the
    ''' registration check, demo mode or the licensed employee count allows it; otherwise the user
    ''' sees a message and no employee is created.
    ''' </summary>
    Private Sub cmdNewEmployee_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdNewEmployee.Click
        Dim constant As Integer
        On Error GoTo ErrorHandler

        ' A group starting with "8" has that digit replaced by "9" and keeps its last three
        ' characters, so "8599" becomes 9599; any other group is converted as it stands. With
        ' Option Strict Off, a non-numeric group fails this conversion and goes to the error
        ' handler.
        If LeftString((gobjGlobalData.RegistrationDetails.RegistrationPINGroup3), 1) = 8 Then
            constant = (9 & RightString(gobjGlobalData.RegistrationDetails.RegistrationPINGroup3, 3))
        Else
            constant = gobjGlobalData.RegistrationDetails.RegistrationPINGroup3
        End If

        ' Any one condition is enough: constant matches one of the listed values, demo mode is on,
        ' or the stored employee count is still below MaxEmployees.
        If constant = 9599 Or constant = 9999 Or constant = 9699 Or constant = 9694 Or constant = 9696 Or constant = 9699 Or constant = 9999 Or constant = 9599 Or gobjGlobalData.DemoMode Or gobjCYRITO.TorteTecSelectEntityCount("Employee", True) < gobjGlobalData.MaxEmployees Then
            'order changed
            gobjGlobalData.CurrentEmployee = Nothing
            ' QPayMode is set before SetDefaultValues runs, so the defaults are applied to an
            ' employee already in that mode, and EmployeeMaintenance then works on this new
            ' object.
            gobjGlobalData.CurrentEmployee = New clsEmployee
            'Q+ default
            gobjGlobalData.CurrentEmployee.QPayMode = True
            'end
            SetDefaultValues()
            'end
            Call frmMDI.EmployeeMaintenance(qgModificationModeEnum.qgModificationModeInsert)
        Else
            Dim strMessage As String
            strMessage = "The maximum number of employees has been reached for the current license."
            DisplayInformationMessage(strMessage)
        End If

        Exit Sub

' Errors whose source is GALNETEC are relabelled with this routine's name. The error is then shown
' to the user, not raised again.
ErrorHandler:
        With Err()
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmMain.cmdNewEmployee_Click"
            End If
            DisplayErrorMessage(Err)
        End With
    End Sub

    ''' <summary>
    ''' A change to the target only invalidates the last result in "NET TO GROSS" mode, matched
    ''' without regard to case; in other modes the text changes without effect.
    ''' </summary>
    Private Sub txtTargetNetPay_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtTargetNetPay.TextChanged

        If UCase(frmMDI.cboCalcType.Text) = "NET TO GROSS" Then

            Calculated = False
            Call EnableControls(True, True, False)

        End If

    End Sub
    Private Sub txtTargetNetPay_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtTargetNetPay.Enter
        SelectText(txtTargetNetPay, 0)
    End Sub

    ''' <summary>
    ''' An empty box becomes "0.00", otherwise the text is formatted to two decimals; Cancel is
    ''' never set, so focus can always leave.
    ''' </summary>
    Private Sub txtTargetNetPay_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles txtTargetNetPay.Validating
        Dim Cancel As Boolean = eventArgs.Cancel
        Dim lngAns As Double
        If txtTargetNetPay.Text = "" Then
            txtTargetNetPay.Text = "0.00"
        Else
            FormatNumber_Renamed(txtTargetNetPay, 2)
        End If
        'Check in case subtraction of payments results in -ve rate
        If Not (gobjGlobalData.CurrentEmployee.Salaried) Then
            ' For a non-salaried employee with a positive rate, hours are derived from the target:
            ' 300.00 / 7.50 gives 40 in txtBasicHours. Text is compared and divided as numbers
            ' through Option Strict Off conversion.
            If txtBasicRate.Text > 0 Then
                lngAns = txtTargetNetPay.Text / txtBasicRate.Text
                txtBasicHours.Text = FormatString(lngAns, mstr_CURRENCY_FORMAT)
            End If
        End If

        eventArgs.Cancel = Cancel
    End Sub

#End Region


#Region "Tax at Week 1 Month 1 "
    Private Sub txtTaxAtWM_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtTaxAtWM.TextChanged
        Dirty = True
    End Sub
    'UPGRADE_WARNING: Event txtTaxAtWM.Enter may fire when form is initialized. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="88B12AE1-6DE0-48A0-86F1-60C0686C026A"'
    Private Sub txtTaxAtWM_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtTaxAtWM.Enter

        SelectText(txtTaxAtWM, 0)

    End Sub
    ''' <summary>
    ''' ValidDigit returns 0 for a rejected key; a zero code is marked Handled so nothing is typed.
    ''' The other KeyPress handlers here follow the same pattern.
    ''' </summary>
    Private Sub txtTaxAtWM_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtTaxAtWM.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        KeyAscii = ValidDigit(KeyAscii, False, False)
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub
    Private Sub txtTaxAtWM_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles txtTaxAtWM.Validating
        Dim Cancel As Boolean = eventArgs.Cancel
        If Not ValidateControl("txtTaxAtWM") Then
            Cancel = True
        End If
        eventArgs.Cancel = Cancel
    End Sub

#End Region

#Region "Tax Code"
    Private Sub txtTaxCode_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtTaxCode.TextChanged


        Dirty = True

    End Sub
    'UPGRADE_WARNING: Event txtTaxCode.Enter may fire when form is initialized. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="88B12AE1-6DE0-48A0-86F1-60C0686C026A"'
    Private Sub txtTaxCode_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtTaxCode.Enter

        SelectText(txtTaxCode, 0)

    End Sub
    Private Sub txtTaxCode_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtTaxCode.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        KeyAscii = ValidAlphaNumeric(KeyAscii, True, False)
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' A failed ValidateControl sets Cancel but does not stop the check below, so a "CT" code can
    ''' still prompt.
    ''' </summary>
    Private Sub txtTaxCode_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles txtTaxCode.Validating
        Dim Cancel As Boolean = eventArgs.Cancel
        On Error GoTo ErrorHandler

        If Not ValidateControl("txtTaxCode") Then
            Cancel = True
        End If

        ' Only codes starting with "CT" that differ from the employee's stored CurTaxCode ask for
        ' confirmation. Answering No restores the stored code, and Yes keeps the new text.
        If (LeftString(txtTaxCode.Text, 2) = "CT") Then

            If txtTaxCode.Text <> gobjGlobalData.CurrentEmployee.CurTaxCode Then

                Dim intAns As Integer = MsgBox("Are you sure you want to change the tax code from " & gobjGlobalData.CurrentEmployee.CurTaxCode & " to " & txtTaxCode.Text, MsgBoxStyle.YesNo + MsgBoxStyle.Question, gobjGlobalData.CurrentVariant.ApplicationTitle)
                If intAns = MsgBoxResult.No Then
                    txtTaxCode.Text = gobjGlobalData.CurrentEmployee.CurTaxCode
                End If

            End If
        End If

        GoTo EventExitSub

' Unlike cmdNewEmployee_Click, errors here are raised again to the caller after relabelling;
' EventExitSub is reached only on the normal path through the GoTo.
ErrorHandler:
        With Err()
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmMain.txtTaxCode_Validate"
            End If
            .Raise((Err.Number), (.Source), (Err.Description))
        End With
EventExitSub:
        eventArgs.Cancel = Cancel

    End Sub

#End Region

#Region "This Employee's Taxable Gross"
    ''' <summary>
    ''' Edits made while the form is still being populated leave Dirty unchanged.
    ''' </summary>
    Private Sub txtThisEmpTaxableGross_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtThisEmpTaxableGross.TextChanged

        If Populated Then
            Dirty = True

            If Not gobjGlobalData.CurrentEmployee.QPayMode Then
                ClearArithmeticText(txtThisEmpTaxableGross)
            End If
        End If

    End Sub
    'UPGRADE_WARNING: Event txtThisEmpTaxableGross.Enter may fire when form is initialized. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="88B12AE1-6DE0-48A0-86F1-60C0686C026A"'
    Private Sub txtThisEmpTaxableGross_Enter(ByVal eventSender As System.Object, ByVal e As System.EventArgs) Handles txtThisEmpTaxableGross.Enter

        SelectText(txtThisEmpTaxableGross, 0)

    End Sub
    ''' <summary>
    ''' Outside QPay mode, ArithmeticCalcSetup gets the key first, and digit filtering applies only
    ''' when it returns False. In both modes strHint becomes the tooltip, so an empty hint clears
    ''' it.
    ''' </summary>
    Private Sub txtThisEmpTaxableGross_KeyPress(ByVal eventSender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtThisEmpTaxableGross.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)
        Dim lngPos As Long
        Dim strWarn As String
        Dim strHint As String = ""

        If Not gobjGlobalData.CurrentEmployee.QPayMode Then
            If ArithmeticCalcSetup(txtThisEmpTaxableGross, KeyAscii, strHint) = False Then
                KeyAscii = ValidDigit(KeyAscii, False, True)
            End If
        Else
            KeyAscii = ValidDigit(KeyAscii, False, True)
        End If

        ToolTip1.SetToolTip(txtThisEmpTaxableGross, strHint)

        e.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            e.Handled = True
        End If

        If gobjGlobalData.CurrentEmployee.QPayMode Then KeyAscii = ValidDigit(KeyAscii, False, True)
        e.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            e.Handled = True
        End If

        'IR Fault 5579.
        If (txtThisEmpTaxableGross.Text.IndexOf(".") >= 0 And CStr(e.KeyChar) = ".") Then
            strWarn = "Only one decimal place may be entered."
            DisplayValidationMessage(strWarn)
            e.Handled = True
        End If
        ' The two-decimal limit is skipped when the whole text is selected, since the key replaces
        ' it, and for codes of 26 or below, such as backspace (8).
        If txtThisEmpTaxableGross.Text.Length <> txtThisEmpTaxableGross.SelectionLength Then
            If KeyAscii > 26 Then 'from gold
                lngPos = txtThisEmpTaxableGross.Text.IndexOf(".")
                If txtThisEmpTaxableGross.SelectionStart > lngPos Then
                    If txtThisEmpTaxableGross.SelectedText.Length = 0 Then
                        ' Blocks a key typed after the dot when exactly two digits already follow
                        ' it. For "12.34" the dot is at 2, the trimmed length is 5 = 2 + 3, and a
                        ' caret at 5 is past it. Text with no dot (position -1), or a leading dot
                        ' (position 0), fails lngPos > 0, and "0.00" is exempt.
                        If lngPos > 0 _
                            And txtThisEmpTaxableGross.Text.ToString.Trim.Length = lngPos + 3 _
                            And txtThisEmpTaxableGross.Text <> "0.00" Then
                            strWarn = "Only 2 decimal places may be entered."
                            DisplayValidationMessage(strWarn)
                            e.Handled = True
                        End If
                    End If
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' In non-QPay mode ArithmeticCalculation works on the typed text and supplies the hint before
    ''' the two-decimal formatting. Its result is not used to cancel, so focus always leaves.
    ''' </summary>
    Private Sub txtThisEmpTaxableGross_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles txtThisEmpTaxableGross.Validating
        Dim Cancel As Boolean = eventArgs.Cancel
        Dim blnOK As Boolean
        Dim strHint As String = ""

        If Not gobjGlobalData.CurrentEmployee.QPayMode Then
            blnOK = ArithmeticCalculation(txtThisEmpTaxableGross, strHint)
        End If

        ToolTip1.SetToolTip(txtThisEmpTaxableGross, strHint)

        FormatNumber_Renamed(txtThisEmpTaxableGross, 2)

        eventArgs.Cancel = Cancel
    End Sub

#End Region

#Region "This Employee's Tax Paid"
    Private Sub txtThisEmpTaxPaid_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtThisEmpTaxPaid.TextChanged

        Dirty = True

    End Sub
    'UPGRADE_WARNING: Event txtThisEmpTaxPaid.Enter may fire when form is initialized. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="88B12AE1-6DE0-48A0-86F1-60C0686C026A"'
    Private Sub txtThisEmpTaxPaid_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtThisEmpTaxPaid.Enter

        SelectText(txtThisEmpTaxPaid, 0)

    End Sub
    ''' <summary>
    ''' Same checks as the taxable gross box, except that arithmetic entry is never offered, so only
    ''' digit filtering applies in every mode.
    ''' </summary>
    Private Sub txtThisEmpTaxPaid_KeyPress(ByVal eventSender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtThisEmpTaxPaid.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)
        Dim lngPos As Long
        Dim strWarn As String

        KeyAscii = ValidDigit(KeyAscii, False, True)
        e.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            e.Handled = True
        End If

        ' The test uses e.KeyChar after filtering, so a second dot is refused with a message even
        ' when one is already present anywhere in the text.
        If (txtThisEmpTaxPaid.Text.IndexOf(".") >= 0 And CStr(e.KeyChar) = ".") Then
            strWarn = "Only one decimal place may be entered."
            DisplayValidationMessage(strWarn)
            e.Handled = True
        End If
        If txtThisEmpTaxPaid.Text.Length <> txtThisEmpTaxPaid.SelectionLength Then
            If KeyAscii > 26 Then 'from gold
                lngPos = txtThisEmpTaxPaid.Text.IndexOf(".")
                If txtThisEmpTaxPaid.SelectionStart > lngPos Then
                    If txtThisEmpTaxPaid.SelectedText.Length = 0 Then
                        If lngPos > 0 And txtThisEmpTaxPaid.Text.ToString.Trim.Length = lngPos + 3 And txtThisEmpTaxPaid.Text <> "0.00" Then
                            strWarn = "Only 2 decimal places may be entered."
                            DisplayValidationMessage(strWarn)
                            e.Handled = True
                        End If
                    End If
                End If
            End If
        End If

    End Sub
    ''' <summary>
    ''' Only reformats to two decimals; no value is rejected here.
    ''' </summary>
    Private Sub txtThisEmpTaxPaid_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles txtThisEmpTaxPaid.Validating
        Dim Cancel As Boolean = eventArgs.Cancel

        FormatNumber_Renamed(txtThisEmpTaxPaid, 2)

        eventArgs.Cancel = Cancel
    End Sub

#End Region


    ' This Function gets rid of all EAD records where the balance is 0. There is a bug in the
    ' Pay Deductions screen where sometimes the balance brought forward for the pay deductions
    ' is returned as 0.00004 rather than 0. This is when there is a second pay for the employee.
    ' So this routine removes the 0.00004 (or whatever it is) balance EAD entries brought forward
    ' from the previous employee's pay.
    Public Function DeleteDeductionsWithNoBalance(ByRef rcolEmployeeAdditionDeductions As clsEmployeeAdditionDeductions, vobjEmployee As clsEmployee, vobjPay As clsPay) As Boolean
        Dim lngKey As Integer ' Key of previous pay
        Dim intArrayPosition As Integer
        Dim blnOK As Boolean
        Dim lngCounter As Integer 'Counter
        Dim strDelList As String = ""
        Dim lngDelCounter As Integer
        On Error GoTo ErrorHandler

        ' Records are removed only for an employee whose last pay status is
        ' PayStatusPreviouslyPaid. In every case the function returns True, and errors are raised
        ' again instead.
        If vobjEmployee.LastPayStatus = PayStatusInt.PayStatusPreviouslyPaid Then
            For lngCounter = 1 To rcolEmployeeAdditionDeductions.Count

                With rcolEmployeeAdditionDeductions.Item(lngCounter)
                    If .LoanAmount > 0 And .BFLoanDeduction >= .LoanAmount Then
                        ' A loan record qualifies when its brought-forward deduction has reached
                        ' or passed the loan amount. Indexes are prepended, so matches at 2 and 5
                        ' give "5,2,", and the highest index is removed first, keeping the lower
                        ' positions valid.
                        strDelList = (lngCounter) & "," & strDelList

                    End If
                End With

            Next lngCounter

            ' The loop runs until strDelList is empty, so each GetNextStr call has to take one
            ' entry off its front.
            While Len(strDelList) <> 0
                lngDelCounter = GetNextStr(strDelList, ",")

                ' The record is deleted from the store while it is still in the collection,
                ' because Item needs it there. It is then removed from the collection at the same
                ' position.
                blnOK = gobjCYRITO.TorteTecDeleteEntity("EmployeeAdditionDeduction", rcolEmployeeAdditionDeductions.Item((lngDelCounter)))
                rcolEmployeeAdditionDeductions.Remove(lngDelCounter)
            End While

        End If

        Return True

        Exit Function

ErrorHandler:
        With Err()
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmMain.DeleteDeductionsWithNoBalance"
            End If
            .Raise((Err.Number), (.Source), (Err.Description))
        End With

    End Function
    ' This Function ensures that the brought forward amounts that were saved when the pay deductions
    ' or pay earnings were saved are taken into account.
    Public Function AdjustEmpAddDed(ByVal vlngPKPay As Integer, ByRef rcolEmployeeAdditionDeductions As clsEmployeeAdditionDeductions, ByRef rcolPayDeductions As clsPayAdditionDeductions) As Boolean
        Dim lngKey As Integer 'Key of previous pay addition deduction
        Dim intArrayPosition As Integer 'Position in Deduction collection
        Dim intEAD As Integer 'Position in Employee ADeduction collection
        Dim blnOK As Boolean
        Dim lngCounter As Integer 'Counter
        Dim objPayDeductions As New clsPayAdditionDeductions
        On Error GoTo ErrorHandler

        ' Loads the additions/deductions saved with pay vlngPKPay. If the load fails, nothing is
        ' changed and True is still returned.
        blnOK = gobjCYRITO.TorteTecSelectEntityByFK("PayAdditionDeduction", "Pay", vlngPKPay, objPayDeductions, "")


        'For all pay deductions in previous collection (Balance brought forward pay deductions)

        If blnOK Then

            For lngCounter = 1 To objPayDeductions.Count
                For intArrayPosition = 1 To rcolPayDeductions.Count

                    ' Saved, current and employee entries are matched by FKAdditionDeduction in
                    ' three nested loops, and only employee records with a positive LoanAmount are
                    ' adjusted.
                    If objPayDeductions.Item(lngCounter).FKAdditionDeduction = rcolPayDeductions.Item(intArrayPosition).FKAdditionDeduction Then
                        For intEAD = 1 To rcolEmployeeAdditionDeductions.Count

                            If rcolPayDeductions.Item(intArrayPosition).FKAdditionDeduction = rcolEmployeeAdditionDeductions.Item(intEAD).FKAdditionDeduction And (rcolEmployeeAdditionDeductions.Item(intEAD).LoanAmount) > 0 Then

                                With rcolEmployeeAdditionDeductions.Item(intEAD)
                                    ' The saved pay's Amount is taken off the brought-forward
                                    ' deduction, for example 300.00 - 50.00 = 250.00, and passed
                                    ' through the currency format before it is stored.
                                    .BFLoanDeduction = (FormatString((.BFLoanDeduction) - (objPayDeductions.Item(lngCounter).Amount), mstr_CURRENCY_FORMAT))
                                    ' The balance is the loan less the saved pay's brought-forward
                                    ' deduction, for example 1000.00 - 250.00 = 750.00. When that
                                    ' deduction equals the whole loan, the balance is stored as 0.
                                    .BFLoanAmount = FormatString(.LoanAmount - (objPayDeductions.Item(lngCounter).BFLoanDeduction), mstr_CURRENCY_FORMAT)
                                    If objPayDeductions.Item(lngCounter).BFLoanDeduction = .LoanAmount Then
                                        .BFLoanAmount = 0
                                    End If
                                End With

                                ' The current pay deduction gets the same subtraction. Its
                                ' balance, however, uses its own adjusted deduction: loan 1000.00
                                ' with 300.00 - 50.00 = 250.00 gives 750.00, and a deduction equal
                                ' to the loan stores 0.
                                With rcolPayDeductions.Item(intArrayPosition)
                                    .BFLoanDeduction = (FormatString((.BFLoanDeduction) - (objPayDeductions.Item(lngCounter).Amount), mstr_CURRENCY_FORMAT))
                                    .BFLoanAmount = FormatString(rcolEmployeeAdditionDeductions.Item(intEAD).LoanAmount - .BFLoanDeduction, mstr_CURRENCY_FORMAT)
                                    If .BFLoanDeduction = rcolEmployeeAdditionDeductions.Item(intEAD).LoanAmount Then
                                        .BFLoanAmount = 0
                                    End If
                                End With
                            End If

                        Next intEAD

                    End If

                Next intArrayPosition

            Next lngCounter

        End If

        Return True

        Exit Function

ErrorHandler:
        With Err()
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmMain.AdjustEmpAddDed"
            End If
            .Raise((Err.Number), (.Source), (Err.Description))
        End With

    End Function

    ''' <summary>
    ''' AEO records are adjusted only when the current employee has at least one pay and the last
    ''' status is currently paid or previous year paid. Otherwise both collections are left
    ''' unchanged, and True is returned either way.
    ''' </summary>
    Public Function AdjustEmpAEO(ByRef rcolEmployeeAEOs As clsEmployeeAEOs, ByRef rcolPayAEOs As clsPayAEOs) As Boolean
        Dim objPays As New clsPays
        Dim lngPreviousPayCounter As Integer
        Dim blnOK As Boolean
        On Error GoTo ErrorHandler

        ' The result of the pay lookup is not checked; the Count test on objPays alone decides
        ' whether any adjustment follows.
        blnOK = gobjCYRITO.TorteTecSelectPayForEmployee(gobjGlobalData.CurrentEmployee.PKEmployee, objPays)
        If objPays.Count > 0 Then
            If gobjGlobalData.CurrentEmployee.LastPayStatus = PayStatusInt.PayStatusCurrentlyPaid Or gobjGlobalData.CurrentEmployee.LastPayStatus = PayStatusInt.PayStatusPreviousYearPaid Then
                Me.AdjustAEOByPreviousPay(rcolEmployeeAEOs, rcolPayAEOs, objPays)
            End If
        End If

        Return True

        Exit Function

ErrorHandler:
        With Err()
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmMain.AdjustEmpAEO"
            End If
            .Raise((Err.Number), (.Source), (Err.Description))
        End With

    End Function
    'return values
    Public Function AdjustAEOByEndOfYearPayAEO(ByVal vobjEmployeeAEO As clsEmployeeAEO, _
                                            ByRef rcolEndOfYearPayAEOs As clsEndOfYearPayAEOs, _
                                            ByVal vlngPayFreqMultiplier As Integer, _
                                            ByVal vdblLoanDeduction As Double, _
                                            ByRef rdblProtectedEarnings As Double, _
                                            ByRef rdblDeduction As Double, _
                                            ByVal vdblProtectedEarn As Double) As Boolean

        On Error GoTo ErrorHandler

        Dim blnError As Boolean = False

        ' Only the last end-of-year record (index Count) is used, so the collection must hold at
        ' least one. Protected earnings add its CFPERAmount, for example 100.00 + 20.00 = 120.00,
        ' and the deduction adds CFDeficitAmount in the same way.
        rdblProtectedEarnings = FormatString(vdblProtectedEarn + rcolEndOfYearPayAEOs.Item(rcolEndOfYearPayAEOs.Count).CFPERAmount, mstr_CURRENCY_FORMAT)
        rdblDeduction = FormatString(vdblLoanDeduction + rcolEndOfYearPayAEOs.Item(rcolEndOfYearPayAEOs.Count).CFDeficitAmount, mstr_CURRENCY_FORMAT)

        ' The results come back through the ByRef arguments, and the return value is False on
        ' success; failures are raised again, not returned.
        Return blnError

        Exit Function

ErrorHandler:
        With Err()
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmMain.AdjustAEOByEndOfYearPayAEO"
            End If
            .Raise((Err.Number), (.Source), (Err.Description))
        End With

    End Function

End Class
