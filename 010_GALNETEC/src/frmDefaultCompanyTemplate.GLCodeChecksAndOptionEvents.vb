' Holds the GL Code format checks, the pay-date and tax-month helpers, the lookup loading and the
' change tracking for the default company template form. Each entry in lstGLCodeFormat holds a
' category name padded to 11 characters, a tab, and that category's digit length. All lengths
' together must fit a 16-digit budget. ValidateCompanyGLCode runs ValidateCategoryLength first and
' then either rejects a missing Company code or zero-pads the entered one through
' PadCompanyGLCode. Each method with an error trap re-raises to its caller, and the control event
' handlers only set Dirty, most of them only once Populated is set.
Partial Class frmDefaultCompanyTemplate

    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns False and warns the user when the entered length is missing or is larger than the
    ''' digits left once the other categories' lengths are subtracted. Both boxes blank passes.
    ''' </summary>
    Private Function ValidateCategoryLength() As Boolean
        On Error GoTo ErrorTrap
        ' Validate the entered category length

        Dim vintPos As Integer
        Dim strCode As String
        Dim vintPos2 As Integer
        Dim vblnResult As Boolean
        Dim vblnAppend As Boolean
        Dim vstrString As String
        Dim vintLengthRequired As Integer
        Dim vintLengthRemaining As Integer
        Dim vintCurrentCategoryLength As Integer
        Dim vstrCategory As String = ""
        Dim vintLoop As Integer

        vblnResult = True
        ' 16 is the whole GL Code digit budget, so an empty format list leaves every digit free
        ' for this category.
        vintLengthRemaining = 16
        If (Me.txtCategoryLength.Text <> vbNullString) Then
            If (lstGLCodeFormat.Items.Count > 0) Then
                '  Ascertain the space remaining for category - need to reduce by length of
                '  all other categories
                For vintLoop = 0 To (lstGLCodeFormat.Items.Count - 1)
                    ' Splits the entry at its tab: text to the left is the padded category name,
                    ' and text to the right is its length. CInt raises an error on a non-numeric
                    ' length, which goes to ErrorTrap.
                    strCode = GetItemStringNET(lstGLCodeFormat, vintLoop)
                    vintPos2 = InStr(1, strCode, vbTab)

                    If (vintPos2 > 0) Then
                        vstrCategory = LeftString(strCode, vintPos2 - 1)
                        vintCurrentCategoryLength = CInt(Mid(strCode, vintPos2 + 1))
                    End If

                    ' Entries whose name contains the category being edited are left out of the
                    ' total, so re-sizing an existing category does not count its old length
                    ' against itself. Example: with Company 5 and Department 4 in the list and
                    ' Department being edited, only 5 is added.
                    If (InStr(1, vstrCategory, Trim(Me.txtCategory.Text)) = 0) Then
                        vintLengthRequired = vintLengthRequired + vintCurrentCategoryLength
                    End If
                Next vintLoop
                ' Continuing the example, 16 - 5 = 11 digits remain, so a Department length of 12
                ' is rejected and 11 is accepted.
                vintLengthRemaining = 16 - vintLengthRequired
            End If

            ' A non-numeric length raises a conversion error here, which is re-raised to the
            ' caller rather than shown as a warning.
            If CInt(Me.txtCategoryLength.Text) > vintLengthRemaining Then
                DisplayWarningMessage("The " & Trim(Me.txtCategory.Text) & " length can not be more than " & CStr(vintLengthRemaining) & " digit" & IIf(vintLengthRemaining = 1, ".", "s.") & vbNewLine & vbNewLine & "Note: The maximum number of digits allowed for the" & " entire GL Code format is " & 16 & " digits.")
                vblnResult = False
            End If
        Else
            ' A category named without any length fails validation. When both boxes are blank, the
            ' result stays True.
            If (Me.txtCategory.Text <> vbNullString) Then
                DisplayWarningMessage("A length for " & Trim(Me.txtCategory.Text) & " must be entered.")
                vblnResult = False
            End If
        End If

StandardExit:
        ValidateCategoryLength = vblnResult
        Exit Function

ErrorTrap:
        ' An unexpected error has happened
        With Err
            ' Only errors whose Source is the bare project name get this method's name as their
            ' source, so a source already set deeper in the call chain is passed on unchanged.
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmDefaultCompany.ValidateCategoryLength"
            End If
            ' Raising from inside the active handler passes the error to the caller, so the GoTo
            ' below is not reached after a raise.
            .Raise(Err.Number, .Source, Err.Description)
        End With
        GoTo StandardExit
    End Function
    ''' <summary>
    ''' Returns False when the length check fails, or when a Company category is in the format but
    ''' the enabled Company GL Code box is left empty. Otherwise it pads the code to the Company
    ''' length.
    ''' </summary>
    Private Function ValidateCompanyGLCode() As Boolean
        On Error GoTo ErrorTrap
        ' ensure that a company GL Code has been entered if 5,5 is selected
        ' else pad with leading zeroes

        Dim vintTwo As Integer
        Dim vblnResult As Boolean
        Dim vintPosition As Integer
        Dim i As Integer

        vblnResult = True

        If (Me.txtCategoryLength.Text <> vbNullString) Then
            ' The length check only runs when a length has been typed. Its result decides whether
            ' the Company check below is reached.
            vblnResult = ValidateCategoryLength()
        End If


        ' And does not short-circuit here, so every part is evaluated. The Else branch runs
        ' whenever any part is false, including after a failed length check or when a code has
        ' been entered.
        If (vblnResult And lstGLCodeFormat.Items.Count > 0 And txtCompanyGLCode.Enabled = True And txtCompanyGLCode.Text = vbNullString) Then
            ' If GL Code hasn't been entered, then ensure that it hasn't been set up as
            ' a mandatory choice
            For vintTwo = 0 To lstGLCodeFormat.Items.Count - 1
                ' Any entry that contains "Company" anywhere counts as the Company category being
                ' part of the format.
                If InStr(1, GetItemStringNET(lstGLCodeFormat, vintTwo), "Company") > 0 Then
                    DisplayWarningMessage("A Company GL Code and Company Length must be entered when the Company has been defined as " & "part of the GL Code Format.")
                    vblnResult = False
                    Exit For
                End If
            Next vintTwo
        Else
            ' Padding leaves an empty Company code unchanged, because PadCompanyGLCode only acts
            ' on a non-blank box.
            PadCompanyGLCode()
        End If

StandardExit:
        ValidateCompanyGLCode = vblnResult
        Exit Function

ErrorTrap:
        ' An unexpected error has happened
        With Err
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmDefaultCompany.ValidateCompanyGLCode"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With
        GoTo StandardExit
    End Function
    ''' <summary>
    ''' Rewrites a non-blank Company GL Code to exactly the digit length stored on the list's
    ''' Company entry. Shorter codes get leading zeroes, and longer ones are cut down to their
    ''' rightmost digits.
    ''' </summary>
    Public Sub PadCompanyGLCode()
        On Error GoTo ErrorTrap
        Dim vintPosition As Integer
        Dim vintDigitsUsed As Integer
        Dim vstrRequiredString As String
        Dim vintMarker As Integer
        Dim i As Integer
        Dim vstrItem As String

        If (Me.txtCompanyGLCode.Text <> vbNullString) Then

            For i = 0 To (Me.lstGLCodeFormat.Items.Count - 1)
                vstrItem = GetItemStringNET(lstGLCodeFormat, i)
                ' Matches only the entry whose 11-character padded name is exactly Company, unlike
                ' the substring tests used elsewhere in this file.
                If (LeftString(vstrItem, 11) = "Company    ") Then
                    vintMarker = InStr(1, vstrItem, vbTab)
                    If (vintMarker > 0) Then
                        vintDigitsUsed = CInt(Mid(vstrItem, vintMarker + 1))
                    End If
                    ' Prefixing as many zeroes as the length and keeping the rightmost characters
                    ' gives a fixed width. Example: length 5 and code 42 gives 0000042, which
                    ' becomes 00042. Code 1234567 becomes 34567.
                    vstrRequiredString = RightString(New String("0"c, vintDigitsUsed) & Me.txtCompanyGLCode.Text, vintDigitsUsed)
                    Me.txtCompanyGLCode.Text = vstrRequiredString
                    Exit For
                End If
            Next
        End If

StandardExit:
        Exit Sub

ErrorTrap:
        ' An unexpected error has happened
        With Err
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmDefaultCompany.PopulateBankAccountControls"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With
        GoTo StandardExit
    End Sub
    ''' <summary>
    ''' Returns False when the trimmed category text appears anywhere in any list entry, so a name
    ''' that is part of an existing one is also treated as a duplicate. An empty list returns True.
    ''' </summary>
    Public Function UniqueGLCodeCategory(ByVal vstrGLCodeCategory) As Boolean
        On Error GoTo ErrorTrap
        ' Check that the category is not already in the format list
        Dim vintLoop As Integer
        Dim vblnResult As Boolean

        vblnResult = True
        For vintLoop = 0 To Me.lstGLCodeFormat.Items.Count - 1
            If (InStr(1, GetItemStringNET(lstGLCodeFormat, vintLoop), Trim(vstrGLCodeCategory)) > 0) Then
                vblnResult = False
                Exit For
            End If
        Next vintLoop

StandardExit:
        UniqueGLCodeCategory = vblnResult
        Exit Function

ErrorTrap:
        ' An unexpected error has happened
        With Err
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmDefaultCompany.UniqueGLCodeCategory"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With
        GoTo StandardExit

    End Function
    ''' <summary>
    ''' Replaces the selected format entry's length with the text in txtCategoryLength and keeps the
    ''' padded 11-character name. With nothing selected, nothing changes. It returns True on every
    ''' normal exit.
    ''' </summary>
    Public Function UpdateGLCodeFormatLength()
        On Error GoTo ErrorTrap
        ' Update the length of the selected GL Code Category in the format ListBox.
        Dim strItem As String

        If (Me.lstGLCodeFormat.SelectedIndex >= 0) Then
            strItem = GetItemStringNET(lstGLCodeFormat, Me.lstGLCodeFormat.SelectedIndex)
            ' The first 11 characters are the padded name, so the rebuilt entry keeps the same
            ' name-tab-length layout that the other methods parse.
            strItem = LeftString(strItem, 11) & vbTab & Me.txtCategoryLength.Text
            Me.lstGLCodeFormat.Text = strItem
            ' Writing back through Items at SelectedIndex replaces the entry in place, so its
            ' position in the format order is kept.
            Me.lstGLCodeFormat.Items(Me.lstGLCodeFormat.SelectedIndex) = strItem
        End If

StandardExit:
        UpdateGLCodeFormatLength = True
        Exit Function

ErrorTrap:
        ' An unexpected error has happened
        With Err
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmDefaultCompany.UpdateGLCodeFormatLength"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With
        GoTo StandardExit
    End Function
    ''' <summary>
    ''' Fills the day number, week-of-month index and weekday index from the monthly payslip date
    ''' text. An empty date resets all three to their first value.
    ''' </summary>
    Private Function PopulateCurrentMonthDetails() As Boolean
        On Error GoTo ErrorTrap

        Dim vblnOK As Boolean

        If (Me.mecMonthPayslipDate.Text = DateEmpty()) Then
            ' The date is empty - make no sense of this
            Me.txtDayNumber.Text = "1"
            Me.cboWeekNumber.SelectedIndex = 0
            Me.cboDay.SelectedIndex = 0
        Else
            ' work out the week number
            Me.txtDayNumber.Text = CStr(CInt(LeftString(Me.mecMonthPayslipDate.Text, 2)))
            ' Week index is (day - 1) \ 7. Example: days 1 to 7 give 0, day 8 gives 1, and day 29
            ' gives 28 \ 7 = 4.
            Me.cboWeekNumber.SelectedIndex = CInt((CDbl(LeftString(Me.mecMonthPayslipDate.Text, 2))) - 1) \ 7

            ' Work out the day of the week
            Me.cboDay.SelectedIndex = Weekday(CDate(Me.mecMonthPayslipDate.Text), vbSunday) - 1
        End If
        vblnOK = True

StandardExit:
        PopulateCurrentMonthDetails = vblnOK
        Exit Function

ErrorTrap:
        ' An unexpected error has happened
        With Err
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmDefaultCompany.PopulateCurrentMonthDetails"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function
    ''' <summary>
    ''' Checks that the end date's month matches the calendar month for the given tax month, and
    ''' shows a validation message naming the required month when it does not.
    ''' </summary>
    Private Function CheckPayPeriodEndDate(ByVal vstrTaxMonth As String, ByVal vstrPayPeriodEndDate As String) As Boolean

        On Error GoTo ErrorTrap

        Dim vblnOK As Boolean
        Dim vstrMessage As String
        Dim vintEndMonth As Integer

        vblnOK = True

        ' Characters 4 and 5 are read as the month, so the end date text must be day/month ordered
        ' with two-digit parts.
        vintEndMonth = CInt(Mid(vstrPayPeriodEndDate, 4, 2))

        ' Tax months 10 to 12 map to calendar months 1 to 3 by subtracting 9, and tax months 1 to
        ' 9 map to 4 to 12 by adding 3. Example: tax month 11 expects month 2, so an end month of
        ' 03 fails.
        If (CDbl(vstrTaxMonth) > 9) Then
            If (CDbl(vstrTaxMonth) - 9 <> CDbl(vintEndMonth)) Then
                vblnOK = False
                ' Only the month name is formatted ("mmmm"), so the day and year built into this
                ' date string only need to make it a valid date.
                vstrMessage = "The pay period end date must be in " & FormatString("01/" & CStr(CDbl(vstrTaxMonth) - 9) & "/" & CStr(CDbl(LeftString("2019-04-05", 4)) - 1), "mmmm")
                DisplayValidationMessage(vstrMessage)
            End If
        Else
            If (CDbl(vstrTaxMonth) + 3 <> CDbl(vintEndMonth)) Then
                vblnOK = False
                vstrMessage = "The pay period end date must be in " & FormatString("01/" & CStr(CDbl(vstrTaxMonth) + 3) & "/" & LeftString("2019-04-05", 4), "mmmm")
                DisplayValidationMessage(vstrMessage)
            End If
        End If

StandardExit:
        CheckPayPeriodEndDate = vblnOK
        Exit Function

ErrorTrap:
        ' An unexpected error has happened
        With Err
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmDefaultCompany.CheckPayPeriodEndDate"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function
    ''' <summary>
    ''' Reloads cboPayMethod from the payment method lookup. Each item keeps the lookup key as text
    ''' together with the display name. A failed lookup leaves the combo untouched and shows an
    ''' information message.
    ''' </summary>
    Private Sub PopulatePaymentMethodCombo()
        On Error GoTo ErrorTrap
        ' Populate the Payment Method Combo
        Dim vobjLUPaymentMethod As CYRITO.clsLUPaymentMethod
        Dim vobjLUPaymentMethods As CYRITO.clsLUPaymentMethods
        Dim vobjCursor As Cursor
        Dim enumLUPaymentMethods As System.Collections.IEnumerator

        ' The current cursor is saved so it can be restored after the wait cursor is shown during
        ' the lookup.
        vobjCursor = Cursor.Current
        Cursor.Current = Cursors.WaitCursor
        vobjLUPaymentMethods = New CYRITO.clsLUPaymentMethods
        ' The combo is only cleared after the lookup succeeds, so a failure keeps whatever items
        ' were already there.
        If (gobjCYRITO.TorteTecSelectEntitiesLookup("LUPaymentMethod", CYRITO.clsQTACBL.TorteTecFieldSelectionEnum.qgFieldsAll, vobjLUPaymentMethods, False, False)) Then
            With Me.cboPayMethod
                .Items.Clear()
                enumLUPaymentMethods = vobjLUPaymentMethods.CollectionObj.GetEnumerator()
                While enumLUPaymentMethods.MoveNext()
                    vobjLUPaymentMethod = CType(enumLUPaymentMethods.Current, CYRITO.clsLUPaymentMethod)
                    ' The key is stored as a string in the DataItem, so a reader of the selection
                    ' has to convert it back to a number.
                    .Items.Add(New DataItem(CStr(vobjLUPaymentMethod.PKLUPaymentMethod), vobjLUPaymentMethod.PaymentMethod))
                End While
                ' The non-generic enumerator type does not implement IDisposable, so the disposal
                ' goes through a type check.
                If TypeOf (enumLUPaymentMethods) Is IDisposable Then
                    CType(enumLUPaymentMethods, IDisposable).Dispose()
                End If
            End With
        Else
            DisplayInformationMessage("Couldn't obtain list of Payment Methods")
        End If

        ' The cursor is restored on both the success path and the failure-message path.
        Cursor.Current = vobjCursor

StandardExit:
        Exit Sub

ErrorTrap:
        ' An unexpected error has happened
        With Err
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmDefaultCompany.PopulatePaymentMethodCombo"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Sub
    ''' <summary>
    ''' Reloads the tax districts and their combo, then selects the current company's district when
    ''' the combo has items. It returns True on every normal exit, even when either load reports
    ''' failure.
    ''' </summary>
    Public Function RefreshTaxDistricts() As Boolean
        On Error GoTo ErrorTrap

        'populate option buttons from Tax Districts collection
        If Me.PopulateTaxDistricts Then
            If Me.PopulateTaxDistrictCombo = True Then
                ' populate tax district combo
                If (Me.cboTaxDistrict2.Items.Count > 0) Then
                    ' Finds the combo index whose item data equals the company's FKTaxDistrict.
                    ' The selected index comes from whatever that helper returns, so a district
                    ' missing from the combo can leave the combo with no item selected.
                    Me.cboTaxDistrict2.SelectedIndex = GetListIndexFromItemDataCbo(Me.cboTaxDistrict2, CInt(gobjGlobalData.CurrentCompany.FKTaxDistrict))
                    If (Me.cboTaxDistrict2.SelectedIndex <> -1) Then
                    End If
                End If  'fktaxdistrict
            End If 'populate
        End If 'populate Tax Districts

StandardExit:
        RefreshTaxDistricts = True
        Exit Function

ErrorTrap:
        With Err
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmDefaultCompany.RefreshTaxDistricts"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With
        GoTo StandardExit

    End Function
    Private Sub _optSchemeType_2_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _optSchemeType_2.CheckedChanged

    End Sub
    ''' <summary>
    ''' These handlers mark the form changed on every toggle, including toggles made while the form
    ''' is being loaded.
    ''' </summary>
    Private Sub optBasicPayAdjustmentStat_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optBasicPayAdjustmentStat.CheckedChanged
        Dirty = True
    End Sub
    Private Sub optBasicPayAdjustmentPayAsEntered_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optBasicPayAdjustmentPayAsEntered.CheckedChanged
        Dirty = True
    End Sub
    Private Sub optBasicPayAdjustmentNoPay_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optBasicPayAdjustmentNoPay.CheckedChanged
        Dirty = True
    End Sub
    Private Sub mecWeekPayslipDate_MaskInputRejected(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MaskInputRejectedEventArgs) Handles mecWeekPayslipDate.MaskInputRejected

    End Sub
    Private Sub chkThreePartP45_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkThreePartP45.CheckedChanged
        Dirty = True
    End Sub
    Private Sub chkPayEmpNoHours_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkPayEmpNoHours.CheckedChanged
        Dirty = True
    End Sub
    Private Sub chkExcludeOnHold_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkExcludeOnHold.CheckedChanged
        Dirty = True
    End Sub
    Private Sub chkShowEmployersPension_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkShowEmployersPension.CheckedChanged
        Dirty = True
    End Sub
    Private Sub chkEmailPayslip_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkEmailPayslip.CheckedChanged
        Dirty = True
    End Sub
    Private Sub radCSV_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles radCSV.CheckedChanged
        Dirty = True
    End Sub

    Private Sub radXML_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles radXML.CheckedChanged
        Dirty = True
    End Sub


    Private Sub chkSalaried_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        Dirty = True
    End Sub
    Private Sub cboCoCalcMeth_SelectedIndexChanged_1(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboCoCalcMeth.SelectedIndexChanged
        Dirty = True
    End Sub
    Private Sub cboCoPayFreq_SelectedIndexChanged_1(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboCoPayFreq.SelectedIndexChanged
        Dirty = True
    End Sub

    ''' <summary>
    ''' Checking Populated keeps changes made while the form is being filled from marking the form
    ''' changed. Only changes made after loading count as edits.
    ''' </summary>
    Private Sub chkSalaried_CheckedChanged_1(eventSender As Object, eventArgs As EventArgs) Handles chkSalaried.CheckedChanged
        If Populated Then
            Dirty = True
        End If
    End Sub

    Private Sub txtStandardHours_Enter(eventSender As Object, eventArgs As EventArgs) Handles txtStandardHours.Enter
        SelectText(Me.txtStandardHours, 0)
    End Sub


    Private Sub txtStandardHours_KeyPress(eventSender As Object, eventArgs As KeyPressEventArgs) Handles txtStandardHours.KeyPress
        ' ValidDigit returns 0 to reject a key. Marking the event handled then stops the character
        ' from reaching the box. Other results replace the typed character.
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        KeyAscii = ValidDigit(KeyAscii, False, True)
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub txtStandardHours_TextChanged(eventSender As Object, eventArgs As EventArgs) Handles txtStandardHours.TextChanged
        If Populated Then
            Dirty = True
        End If
    End Sub


    Private Sub txtRatePerHour_Enter(eventSender As Object, eventArgs As EventArgs) Handles txtRatePerHour.Enter
        SelectText(Me.txtRatePerHour, 0)
    End Sub

    Private Sub txtRatePerHour_KeyPress(eventSender As Object, eventArgs As KeyPressEventArgs) Handles txtRatePerHour.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        KeyAscii = ValidDigit(KeyAscii, False, True)
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub txtRatePerHour_TextChanged(eventSender As Object, eventArgs As EventArgs) Handles txtRatePerHour.TextChanged
        If Populated Then
            Dirty = True
        End If
    End Sub

    Private Sub Rad16_CheckedChanged(eventSender As Object, eventArgs As EventArgs) Handles Rad16.CheckedChanged
        If Populated Then
            Dirty = True
        End If
    End Sub

    Private Sub rad16to30_CheckedChanged(eventSender As Object, eventArgs As EventArgs) Handles rad16to23.CheckedChanged
        If Populated Then
            Dirty = True
        End If
    End Sub

    Private Sub rad30More_CheckedChanged(eventSender As Object, eventArgs As EventArgs) Handles rad30More.CheckedChanged
        If Populated Then
            Dirty = True
        End If
    End Sub

    Private Sub radOther_CheckedChanged(eventSender As Object, eventArgs As EventArgs) Handles radOther.CheckedChanged
        If Populated Then
            Dirty = True
        End If
    End Sub

    Private Sub chkIrregularPayments_CheckedChanged(eventSender As Object, eventArgs As EventArgs) Handles chkIrregularPayments.CheckedChanged
        If Populated Then
            Dirty = True
        End If
    End Sub

    Private Sub chkHolidayHours_CheckedChanged(eventSender As Object, eventArgs As EventArgs) Handles chkHolidayHours.CheckedChanged
        If Populated Then
            Dirty = True
        End If
    End Sub

    Private Sub txtHolidayAllowance_Enter(eventSender As Object, eventArgs As EventArgs) Handles txtHolidayAllowance.Enter
        SelectText(Me.txtHolidayAllowance, 0)
    End Sub

    Private Sub txtHolidayAllowance_TextChanged(eventSender As Object, eventArgs As EventArgs) Handles txtHolidayAllowance.TextChanged
        If Populated Then
            Dirty = True
        End If
    End Sub

    Private Sub cboNICodeLetter_SelectedIndexChanged(eventSender As Object, eventArgs As EventArgs) Handles cboNICodeLetter.SelectedIndexChanged
        If Populated Then
            Dirty = True
        End If
    End Sub


    Private Sub txtHolidayAllowance_Validating(eventSender As Object, eventArgs As System.ComponentModel.CancelEventArgs) Handles txtHolidayAllowance.Validating
        ' On leaving the box, the text is reformatted through FormatNumber_Renamed with 2, while
        ' the hourly rate below uses 4.
        FormatNumber_Renamed(Me.txtHolidayAllowance, 2)
    End Sub
    Private Sub txtStandardHours_Validating(eventSender As Object, eventArgs As System.ComponentModel.CancelEventArgs) Handles txtStandardHours.Validating
        FormatNumber_Renamed(Me.txtStandardHours, 2)
    End Sub
    Private Sub txtRatePerHour_Validating(eventSender As Object, eventArgs As System.ComponentModel.CancelEventArgs) Handles txtRatePerHour.Validating
        FormatNumber_Renamed(Me.txtRatePerHour, 4)
    End Sub

    Private Sub optFreeOfTaxPaymentsYes_CheckedChanged(eventSender As Object, eventArgs As EventArgs)
        Dirty = True
    End Sub

    Private Sub optFreeOfTaxPaymentsNo_CheckedChanged(eventSender As Object, eventArgs As EventArgs)
        Dirty = True
    End Sub

    Private Sub optExpensesorBenefitsYes_CheckedChanged(eventSender As Object, eventArgs As EventArgs)
        Dirty = True
    End Sub

    Private Sub optExpensesorBenefitsNo_CheckedChanged(eventSender As Object, eventArgs As EventArgs)
        Dirty = True
    End Sub

    Private Sub optP11DDue_CheckedChanged(eventSender As Object, eventArgs As EventArgs)
        Dirty = True
    End Sub

    Private Sub optP11DNotDue_CheckedChanged(eventSender As Object, eventArgs As EventArgs)
        Dirty = True
    End Sub

    Private Sub optEmpOutOfUKYes_CheckedChanged(eventSender As Object, eventArgs As EventArgs)
        Dirty = True
    End Sub
    Private Sub _optEmpOutOfUK_1_CheckedChanged(eventSender As Object, eventArgs As EventArgs)
        Dirty = True
    End Sub

    Private Sub optServicePaymentsNo_CheckedChanged(eventSender As Object, eventArgs As EventArgs)
        Dirty = True
    End Sub
    Private Sub optEmpPaidtoThirdPartyNo_CheckedChanged(eventSender As Object, eventArgs As EventArgs)
        Dirty = True
    End Sub

    Private Sub optEmpPaidtoThirdPartyYes_CheckedChanged(eventSender As Object, eventArgs As EventArgs)
        Dirty = True
    End Sub
End Class
