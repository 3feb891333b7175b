' Runs the field-level checks for the main form, one control at a time. ValidateControl takes a
' control name, or uses the active control when none is given, and branches on it. It reports
' problems through DisplayValidationMessage or DisplayInformationMessage, returns False, and puts
' the cursor back in the field. Several branches also change other fields or objects once a value
' passes. Pay and tax period fields fill in or round the related period and payslip date. The tax
' period branch rebuilds the pay collection in mcolPayAEOs from the current employee's records.
' All of these branches read the shared settings held in gobjGlobalData.
Imports ADODB
Imports CYRITO
Imports VALRAVAN
Imports TelreNia
Imports GalneRen

Partial Friend Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Constants"

#End Region

#Region "Module-level Variables"

#End Region

#Region "Controls"

#End Region

#Region "Private Subroutines and Functions"

    Private Function ValidateControl(Optional ByVal vstrControlName As String = "") As Boolean

        Dim objECAEOs As clsEmployeeAEOs
        Dim objControl As Control
        Dim datStartDate As Date
        Dim datEndDate As Date
        Dim datPayslipDate As Date
        Dim enuPayFrequency As qgPayFrequencyEnum
        Dim intPayWM As Integer
        Dim intPayWeeks As Integer
        Dim intTaxWM As Integer
        Dim intTaxYear As Integer
        Dim objEmpAEO As CYRITO.clsEmployeeAEO
        Dim objPayAEO As CYRITO.clsPayAEO
        Dim strDate As String
        Dim strErrorMessage As String
        Dim strTaxYear As String
        Dim strControlName As String
        Dim strTaxCode As String

        On Error GoTo ErrLabel

        ' The result starts as True and each branch below only ever sets it to False, so a control
        ' name matching no Case passes validation.
        ValidateControl = True

        ' Only the first four characters of the selected tax year are kept; the payslip date check
        ' compares against this text.
        strTaxYear = LeftString(gobjGlobalData.TaxYear, 4)

        ' With no name passed, the active control decides which check runs; if no control is
        ' active, reading its Name raises an error that goes to the handler below and is raised
        ' again.
        objControl = Me.ActiveControl
        If vstrControlName = "" Then
            strControlName = objControl.Name
        Else
            strControlName = vstrControlName
        End If

        Select Case strControlName

            Case "txtTaxCode", "txtP45CheckTaxCode"

                If strControlName = "txtTaxCode" Then
                    strTaxCode = txtTaxCode.Text
                Else
                    strTaxCode = txtP45CheckTaxCode.Text
                End If

                ' An empty or malformed code is only refused while one of the two tax code boxes
                ' is visible, so hidden boxes never block validation.
                If strTaxCode = "" And (txtTaxCode.Visible Or txtP45CheckTaxCode.Visible) Then
                    DisplayValidationMessage("Tax Code must be entered" & vbNewLine & vbNewLine & _
                                             "(Emergency Tax Code is " & GetTaxCode(gobjGlobalData.TaxYear) & _
                                             " on a Tax Week 1/Month 1 basis)")
                    ValidateControl = False
                ElseIf IsValidTaxCode(strTaxCode) = False And (txtTaxCode.Visible Or txtP45CheckTaxCode.Visible) Then
                    DisplayValidationMessage("Invalid Tax Code")
                    ValidateControl = False
                End If

                ' On failure, the text is selected in whichever of the two boxes supplied the
                ' code, not always the main one.
                If ValidateControl = False Then
                    If strControlName = "txtTaxCode" Then
                        SelectText(txtTaxCode, 0)
                    Else
                        SelectText(txtP45CheckTaxCode, 0)
                    End If
                End If

            Case "mecPayslipDate"

                ' A blank payslip date is refused outright (see the Else branch), unlike the
                ' director start date, which may stay blank.
                If mecPayslipDate.Text <> DateEmpty() Then

                    'convert to yyyy*mm*dd
                    strDate = RightString(mecPayslipDate.Text, 4) & _
                                DateSeparator() & _
                                Mid$(mecPayslipDate.Text, 4, 2) & _
                                DateSeparator() & _
                                LeftString(mecPayslipDate.Text, 2)

                    ' The day/month/year text is reordered to year-month-day before IsDate, so
                    ' characters 1-2, 4-5 and 7-10 of a dd?mm?yyyy entry become yyyy?mm?dd; this
                    ' avoids the text being read the other way round.
                    If IsDate(strDate) = False Then
                        DisplayValidationMessage("Invalid Date")
                        ValidateControl = False
                    ElseIf IsDateWithinTaxYear(strTaxYear, CDate(mecPayslipDate.Text)) = False Then
                        ' The wording depends on the user's mode: "selected" tax year in normal
                        ' mode, "current" tax year in QPay mode.
                        If gobjGlobalData.CurrentUser.QPayMode = False Then
                            DisplayValidationMessage("Payslip Date must be within selected tax year.")
                        Else
                            DisplayValidationMessage("Payslip Date must be within current tax year.")
                        End If
                        ValidateControl = False
                    ElseIf txtPayAtWM.Text <> "" Then
                        If gobjGlobalData.BulkProcess = False Then
                            datPayslipDate = CDate(mecPayslipDate.Text)
                            GetPayWMFromPayslipDate(datPayslipDate, gobjGlobalData.PayFrequency, intPayWM)

                            If (Not Me.Pay Is Nothing) And gobjGlobalData.BulkProcess = True Then
                                intPayWM = CInt(Me.Pay.PayWM)
                            End If
                            txtPayAtWM.Text = intPayWM

                            ' When the configuration uses the system date, the tax period box is
                            ' set to the same period as the pay period box.
                            If gobjGlobalData.CurrentConfiguration.UseSystemDate Then
                                txtTaxAtWM.Text = intPayWM
                            End If

                            enuPayFrequency = gobjGlobalData.PayFrequency
                            ' Only employees in QPay mode must have the payslip date inside the
                            ' derived pay period; the message shows datStartDate and datEndDate as
                            ' they stand after the call.
                            If gobjGlobalData.CurrentEmployee.QPayMode Then
                                If Not IsDateWithinPayPeriod(datPayslipDate, intPayWM, enuPayFrequency, datStartDate, datEndDate) Then
                                    strErrorMessage = "The Payslip date must be within the dates " & _
                                                      datStartDate & " to " & datEndDate & _
                                                      " for pay period " & intPayWM
                                    DisplayInformationMessage(strErrorMessage)
                                    ValidateControl = False
                                End If
                            End If
                        End If
                    End If

                    If ValidateControl = False Then
                        ' Focus is only moved back to the date box when it is enabled, since a
                        ' disabled control cannot take focus.
                        If mecPayslipDate.Enabled = True Then
                            SelectMaskedEditText(mecPayslipDate, 0)
                            mecPayslipDate.Focus()
                        End If
                    End If

                Else

                    strErrorMessage = "You must enter a payslip date."
                    DisplayInformationMessage(strErrorMessage)
                    ValidateControl = False

                End If

            Case "mecDirectorStartDate"

                If mecDirectorStartDate.Text <> DateEmpty() Then

                    'convert to yyyy*mm*dd
                    strDate = RightString(mecDirectorStartDate.Text, 4) & _
                                DateSeparator() & _
                                Mid$(mecDirectorStartDate.Text, 4, 2) & _
                                DateSeparator() & _
                                LeftString(mecDirectorStartDate.Text, 2)

                    If IsDate(strDate) = False Then
                        DisplayValidationMessage("Invalid Date")
                        ValidateControl = False
                    End If

                    If ValidateControl = False Then
                        SelectMaskedEditText(mecDirectorStartDate, 0)
                        mecDirectorStartDate.Focus()
                    End If

                End If

            Case "txtPayAtWM"

                ' Week-based frequencies are checked as week numbers here; every other frequency
                ' falls to the Else branch and is checked as a tax month.
                If gobjGlobalData.PayFrequency = qgPayFrequencyEnum.qgPayFrequencyWeekly Or _
                   gobjGlobalData.PayFrequency = qgPayFrequencyEnum.qgPayFrequency2Weekly Or _
                   gobjGlobalData.PayFrequency = qgPayFrequencyEnum.qgPayFrequency4Weekly Then

                    If txtPayAtWM.Text <> "" Then

                        ' The text is converted to Integer implicitly, so non-numeric text raises
                        ' an error that goes to the handler rather than a validation message.
                        intPayWeeks = txtPayAtWM.Text

                        Select Case gobjGlobalData.PayFrequency

                            Case qgPayFrequencyEnum.qgPayFrequencyWeekly

                                If intPayWeeks < 1 Or intPayWeeks > 53 Then
                                    DisplayValidationMessage("The Pay week must be between 1 and 53")
                                    ValidateControl = False
                                End If

                            Case qgPayFrequencyEnum.qgPayFrequency2Weekly

                                If intPayWeeks < 1 Or intPayWeeks > 54 Then
                                    DisplayValidationMessage("The Pay week must be between 1 and 54")
                                    ValidateControl = False
                                Else
                                    ' Val turns a blank tax box into 0, so a blank or lower tax
                                    ' week is raised to the pay week before rounding.
                                    If Val(txtTaxAtWM.Text) < intPayWeeks Then
                                        txtTaxAtWM.Text = txtPayAtWM.Text
                                    End If
                                    ' Tax weeks are rounded up to an even number, e.g. 7: 7/2 =
                                    ' 3.5 differs from Int(3.5) = 3, so the box becomes 8.
                                    If (CInt(txtTaxAtWM.Text) / 2) <> Int(CInt(txtTaxAtWM.Text) / 2) Then
                                        txtTaxAtWM.Text = CInt(txtTaxAtWM.Text) + 1
                                    End If
                                End If

                                ' The payslip date is reset from the pay week after the range
                                ' check, whether or not that check passed.
                                SetPayslipDateByPayWM(intPayWeeks, qgPayFrequencyEnum.qgPayFrequency2Weekly)

                            Case qgPayFrequencyEnum.qgPayFrequency4Weekly

                                If intPayWeeks < 1 Or intPayWeeks > 56 Then
                                    DisplayValidationMessage("The Pay week must be between 4 and 56")
                                    ValidateControl = False
                                Else
                                    If Val(txtTaxAtWM.Text) < intPayWeeks Then
                                        txtTaxAtWM.Text = txtPayAtWM.Text
                                    End If

                                    ' Tax weeks are rounded up to the next multiple of 4, e.g. 9:
                                    ' Int(9/4) = 2, (2 + 1) * 4 = 12, while 8 is left as it is.
                                    If (CInt(txtTaxAtWM.Text) / 4) <> Int(CInt(txtTaxAtWM.Text) / 4) Then
                                        txtTaxAtWM.Text = ((Int(CInt(txtTaxAtWM.Text) / 4) + 1) * 4)
                                    End If
                                End If

                                SetPayslipDateByPayWM(intPayWeeks, qgPayFrequencyEnum.qgPayFrequency4Weekly)

                        End Select

                    End If
                Else

                    If txtPayAtWM.Text <> "" Then

                        intPayWM = txtPayAtWM.Text

                        'tax months depend on the pay frequency

                        If (intPayWM < 1) Or (intPayWM > mint_RTI_UNPAID) Then
                            DisplayValidationMessage("The Tax month must be between 1 and 12")
                            ValidateControl = False
                        End If

                        Select Case gobjGlobalData.PayFrequency

                            ' Monthly pay accepts any month that passed the range check above.
                            Case qgPayFrequencyEnum.qgPayFrequencyMonthly

                            Case qgPayFrequencyEnum.qgPayFrequencyQuarterly

                                ' The month is padded to two characters and searched in the list,
                                ' e.g. 3 gives " 3" (found) and 12 gives "12" (found), while 1
                                ' gives " 1", which is not found, so InStr returns 0.
                                If InStr(1, " 3| 6| 9|12", RightString(" " & intPayWM, 2)) = 0 Then
                                    DisplayValidationMessage("The Tax month must be 3, 6, 9 or 12")
                                    ValidateControl = False
                                End If

                            Case qgPayFrequencyEnum.qgPayFrequencyHalfYearly

                                If intPayWM <> 6 And intPayWM <> 12 Then
                                    DisplayValidationMessage("The Tax month must be 6 or 12")
                                    ValidateControl = False
                                End If

                            Case qgPayFrequencyEnum.qgPayFrequencyAnnually

                                If intPayWM <> 12 Then
                                    ' The box is reset to mint_RTI_UNPAID before the message, so
                                    ' it no longer holds the refused month.
                                    txtPayAtWM.Text = mint_RTI_UNPAID
                                    DisplayValidationMessage("The Tax month must be 12")
                                    ValidateControl = False
                                End If

                        End Select

                    End If

                End If

                ' Passing values go on to be checked against the employee's last paid period and
                ' to keep the payslip date in step.
                If ValidateControl = False Then
                    SelectText(txtPayAtWM, 0)
                ElseIf txtPayAtWM.Text <> "" Then

                    ' When the entered period is not after the last paid one, it is only allowed
                    ' in two cases: the last pay status is 0, which is then changed to Included,
                    ' or the period equals the last one and that status is not Excluded. For
                    ' example, with last period 5 and status Included, entering 5 passes but
                    ' entering 4 fails.
                    If gobjGlobalData.CurrentEmployee.LastPayWM >= CInt(txtPayAtWM.Text) Then

                        If (gobjGlobalData.CurrentEmployee.LastPayStatus = 0) Then
                            ' 18 Mar 2004 - Bug 918
                            gobjGlobalData.CurrentEmployee.LastPayStatus = qrLastPayStatus.qrLPSIncluded

                        Else

                            If gobjGlobalData.CurrentEmployee.LastPayWM = CInt(txtPayAtWM.Text) And gobjGlobalData.CurrentEmployee.LastPayStatus <> qrLastPayStatus.qrLPSExcluded Then
                                'QNT-1887, do no show message When Payment (inc Current) is selected and Pay Period not specified(set to default 12)
                            Else
                                DisplayValidationMessage("The Pay period must be greater than the last " & _
                                                         "paid period.")
                                ValidateControl = False
                            End If

                        End If

                    End If

                    'set the payslip date if blank
                    If mecPayslipDate.Text = DateEmpty() Then
                        ' A blank payslip date is filled with the pay date for the entered period.
                        datPayslipDate = GetPayDate(CInt(txtPayAtWM.Text))

                        mecPayslipDate.Text = FormatString(datPayslipDate, DateFormat())
                    End If

                    ' A payslip date that falls outside the entered period is replaced with that
                    ' period's pay date, so the date always follows the period.
                    If IsDateWithinPayPeriod(CDate(mecPayslipDate.Text), CInt(txtPayAtWM.Text), gobjGlobalData.PayFrequency, _
                                             datStartDate, datEndDate) = False Then

                        datPayslipDate = GetPayDate(CInt(txtPayAtWM.Text))

                        mecPayslipDate.Text = FormatString(datPayslipDate, DateFormat())
                    End If
                End If

            Case "txtP45CheckTaxWM"

                '20030911 Fault 2001
                If txtP45CheckTaxWM.Text <> "" Then

                    ValidateControl = True

                    intTaxWM = CInt(txtP45CheckTaxWM.Text)
                    intTaxYear = CInt(LeftString(frmMDI.cboTaxYear.Text, 4))

                    ' Only weekly and monthly frequencies limit the P45 tax period; any other
                    ' frequency accepts any number.
                    Select Case gobjGlobalData.PayFrequency

                        Case qgPayFrequencyEnum.qgPayFrequencyWeekly

                            If intTaxWM < 1 Or intTaxWM > 53 Then
                                DisplayValidationMessage("The Tax week must be between 1 and 53")
                                ValidateControl = False
                            End If

                        Case qgPayFrequencyEnum.qgPayFrequencyMonthly

                            If intTaxWM < 1 Or intTaxWM > mint_RTI_UNPAID Then
                                DisplayValidationMessage("The Tax month must be between 1 and 12")
                                ValidateControl = False
                            End If

                    End Select

                    If ValidateControl = False Then
                        SelectText(txtP45CheckTaxWM, 0)
                    End If

                End If

            Case "txtTaxAtWM"

                If gobjGlobalData.PayFrequency = qgPayFrequencyEnum.qgPayFrequencyWeekly Or _
                   gobjGlobalData.PayFrequency = qgPayFrequencyEnum.qgPayFrequency2Weekly Or _
                   gobjGlobalData.PayFrequency = qgPayFrequencyEnum.qgPayFrequency4Weekly Then

                    If txtTaxAtWM.Text <> "" Then

                        intTaxWM = CInt(txtTaxAtWM.Text)

                        ' The weekly tax period check is done by ValidateWeeklyTaxPeriod, and its
                        ' result replaces the default True.
                        ValidateControl = ValidateWeeklyTaxPeriod(intTaxWM, gobjGlobalData.PayFrequency)

                        If ValidateControl = True Then
                            If txtPayAtWM.Text <> "" Then
                                intPayWM = CInt(txtPayAtWM.Text)
                                ' The tax week may equal the pay week but not come before it.
                                If intTaxWM < intPayWM Then
                                    DisplayValidationMessage("The Tax week must be greater than or equal to the pay week")
                                    ValidateControl = False
                                End If
                            End If
                        End If

                        ' A numeric weeks-paid value that differs from mObjPay.NoWksPay is written
                        ' to Me.Pay.NoWksPay even if the tax week failed.
                        If IsNumeric(txtPayWeeks.Text) AndAlso mObjPay.NoWksPay <> CInt(txtPayWeeks.Text) Then
                            Me.Pay.NoWksPay = CInt(txtPayWeeks.Text)
                        End If

                        If IsDate(mecPayslipDate.Text) Then

                            ' The pay collection is rebuilt from scratch each time, so earlier
                            ' entries never carry over. The current employee's records are loaded
                            ' by its key, RemoveAEOs filters them against the payslip date, and
                            ' each remaining record is copied into a new pay item.
                            mcolPayAEOs.Clear()

                            objECAEOs = New clsEmployeeAEOs

                            gobjCYRITO.TorteTecSelectEntityByFK("EmployeeAEO", "Employee", CInt(gobjGlobalData.CurrentEmployee.PKEmployee), objECAEOs, "")
                            RemoveAEOs(objECAEOs, CDate(mecPayslipDate.Text))

                            For Each objEmpAEO In objECAEOs.CollectionObj

                                objPayAEO = mcolPayAEOs.Add("")

                                CopyEmpAEOToPayAEO(objPayAEO, objEmpAEO)
                            Next

                        End If

                    End If
                End If

                If ValidateControl = False Then
                    SelectText(txtTaxAtWM, 0)
                End If

                ' A tax week above 51 disables the multi-period button; nothing in this method
                ' enables it again.
                If txtTaxAtWM.Text <> "" AndAlso txtTaxAtWM.Text > 51 Then
                    cmdMultiPeriod.Enabled = False
                End If

            Case "txtPayWeeks"

                If gobjGlobalData.PayFrequency = qgPayFrequencyEnum.qgPayFrequencyWeekly Or _
                   gobjGlobalData.PayFrequency = qgPayFrequencyEnum.qgPayFrequency2Weekly Or _
                   gobjGlobalData.PayFrequency = qgPayFrequencyEnum.qgPayFrequency4Weekly Then

                    If txtPayWeeks.Text <> "" Then

                        intPayWeeks = CInt(txtPayWeeks.Text)

                        Select Case gobjGlobalData.PayFrequency

                            Case qgPayFrequencyEnum.qgPayFrequencyWeekly

                                If intPayWeeks < 1 Or intPayWeeks > 53 Then
                                    DisplayValidationMessage("The Pay weeks must be between 1 and 53")
                                    ValidateControl = False
                                End If

                            Case qgPayFrequencyEnum.qgPayFrequency2Weekly

                                ' Two-weekly pay weeks must be even, e.g. 6 passes but 7 fails
                                ' because 7/2 = 3.5 differs from Int(3.5) = 3.
                                If intPayWeeks < 2 Or intPayWeeks > 54 Then
                                    DisplayValidationMessage("The Pay weeks must be between 2 and 54")
                                    ValidateControl = False
                                Else
                                    If intPayWeeks / 2 <> Int(intPayWeeks / 2) Then
                                        DisplayValidationMessage("The Pay weeks must be between 2 and 54 in 2 week increments")
                                        ValidateControl = False
                                    End If
                                End If

                            Case qgPayFrequencyEnum.qgPayFrequency4Weekly

                                ' Four-weekly pay weeks must be multiples of 4 between 4 and 56,
                                ' e.g. 8 passes but 10 fails.
                                If intPayWeeks < 4 Or intPayWeeks > 56 Then
                                    DisplayValidationMessage("The Pay weeks must be between 4 and 56")
                                    ValidateControl = False
                                Else
                                    If intPayWeeks / 4 <> Int(intPayWeeks / 4) Then
                                        DisplayValidationMessage("The Pay weeks must be between 4 and 56 in 4 week increments")
                                        ValidateControl = False
                                    End If
                                End If

                        End Select

                    End If

                    If ValidateControl = False Then
                        SelectText(txtPayWeeks, 0)
                    Else
                        ' Only a valid, numeric weeks value is copied to Me.Pay.NoWksPay, and only
                        ' when it differs from the value already held.
                        If IsNumeric(txtPayWeeks.Text) Then
                            If mObjPay.NoWksPay <> CInt(txtPayWeeks.Text) Then
                                If mObjPay.NoWksPay <> intPayWeeks Then
                                    Me.Pay.NoWksPay = CInt(txtPayWeeks.Text)
                                End If
                            End If
                        End If
                    End If

                End If

            ' F, G and S are refused only when CyneTec is selected and the tax year is before 1997.
            ' Val gives 0 for a year text that does not start with digits, and 0 counts as before
            ' 1997.
            Case "cboNICCode"

                '20021213 Fault 1608
                If frmMDI.optCyneTec.Checked And _
                   Val(LeftString(frmMDI.cboTaxYear.Text, 4)) < 1997 And _
                   (cboNICCode.Text = "F" Or cboNICCode.Text = "G" Or _
                    cboNICCode.Text = "S") Then
                    DisplayValidationMessage("COMPS NI codes F, G and S are invalid before 1997")
                    ValidateControl = False
                End If
        End Select

        ' Leaving here keeps a successful run from falling into the error handler below.
        Exit Function

ErrLabel:

        ' Errors raised with Source "GALNETEC", in any case, are relabelled with this method's
        ' name. Other sources are kept. Every error is raised again to the caller, so the function
        ' returns no result in that case.
        With Err()
            If UCase$(.Source) = "GALNETEC" Then
                .Source = "frmMain.ValidateControl"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function

#End Region

End Class
