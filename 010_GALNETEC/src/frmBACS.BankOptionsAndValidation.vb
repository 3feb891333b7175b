' Drives the BACS form's bank and payment-option choices and checks what the user types. Each bank
' option button, once checked, calls EnableControls to rearrange the form, and SetDefaultEnabling
' gives the hidden-by-default starting layout. KeyPress handlers filter each keystroke through
' ValidAlphaNumeric, ValidDigit or the NatWest Bankline ad hoc rule, and cancel the key when the
' result is 0. Validating handlers either pad numeric fields to four characters or, for the
' processing date, keep focus in the field until it passes the date rules. Older handlers re-raise
' errors to their caller, while newer ones show a warning and carry on.
Option Strict Off
Option Explicit On
Imports Microsoft.VisualBasic.Compatibility
Partial Friend Class frmBACS
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Resets the bank-specific extras to hidden, clears the remitters caption and puts the
    ''' beneficiary label and box at fixed coordinates, so a later EnableControls call starts from
    ''' one known layout.
    ''' </summary>
    Private Sub SetDefaultEnabling()
        fraPaymentType.Visible = False
        txtTemplateRef.Visible = False
        lblTemplateRef.Visible = False
        lblBeneficiary.Location = New System.Drawing.Point(454, 144)
        txtBeneficiary.Location = New System.Drawing.Point(598, 144)
        chkIncludeSUN.Visible = False
        txtPaymentReference.Visible = False
        lblPaymentReference.Visible = False
        lblRemitters.Text = ""
        grpPayType.Visible = False

    End Sub

    Private Sub radBankofScotland_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radBankofScotland.CheckedChanged
        ' Any error jumps to LabelError, which tags it with this handler's name and raises it
        ' again, so it still reaches the caller.
        On Error GoTo LabelError
        ' CheckedChanged fires for the button gaining the check and for the one losing it, so the
        ' layout is rebuilt only once, for the newly checked bank.
        If (sender.Checked) Then
            EnableControls()
        End If

        Exit Sub
LabelError:
        With Err()
            ' Only errors whose Source is the bare project name, in any case, get their Source
            ' changed to this handler, which makes the raised error easier to trace; other sources
            ' pass through unchanged.
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmBacs.radBankofScotland_CheckedChanged"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With
    End Sub

    Private Sub frmBACS_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Closing the form by any route sets the shared abort flag, so code outside the form can
        ' tell the BACS run was abandoned.
        gobjGlobalData.AbortBacs = True
    End Sub

    Private Sub mecProcessing_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mecProcessing.TextChanged
        ' Selects the mask text from position 0 after every change.
        SelectMaskedEditText(mecProcessing, 0)
    End Sub

    Private Sub mecProcessing_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles mecProcessing.Validating
        ' Starts from the incoming Cancel value, so a cancel set earlier is never cleared here.
        Dim Cancel As Boolean = eventArgs.Cancel
        If Not ValidatemecProcessing() Then
            ' Cancelling Validating keeps focus in the date box until the date passes every rule
            ' in ValidatemecProcessing.
            Cancel = True
        End If
        eventArgs.Cancel = Cancel
    End Sub

    Private Sub optBACS_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optBACS.CheckedChanged
        If eventSender.Checked Then
            ' optBACS is a control array, and only the button that became checked goes on to
            ' rebuild the layout.
            Dim Index As Short = optBACS.GetIndex(eventSender)
            On Error GoTo LabelError
            EnableControls()

            Exit Sub
LabelError:
            With Err()
                If UCase(.Source) = "GALNETEC" Then
                    .Source = "frmBacs.optBACS_Click"
                End If
                .Raise(Err.Number, .Source, Err.Description)
            End With
        End If
    End Sub
    ''' <summary>
    ''' Returns False after showing a message and reselecting the text for the first rule broken,
    ''' and True otherwise. Rules are tested in order: empty mask, not a date, before today, more
    ''' than four weeks ahead, and, for CrownLine only, not more than two days ahead.
    ''' </summary>
    Private Function ValidatemecProcessing() As Boolean
        On Error GoTo LabelError
        Dim Today As Date
        Dim IsValid As Boolean
        Today = DateAndTime.Today
        IsValid = True
        Select Case mecProcessing.Text
            ' DateEmpty supplies the text of an untouched mask, so a blank date is caught before
            ' IsDate is tried.
            Case DateEmpty()
                DisplayValidationMessage("You must enter a processing date")
                SelectMaskedEditText(mecProcessing, 0)
                IsValid = False
            Case Else
                If Not IsDate(mecProcessing.Text) Then
                    DisplayValidationMessage("Invalid " & "Date")
                    SelectMaskedEditText(mecProcessing, 0)
                    IsValid = False
                    'Based on business rules the latest a Bacs file can be generated is no more that
                    'Two days before the processing date but it can be at anytime in the past according after the BACSTEL date
                ElseIf CDate2Julian(Today) > CDate2Julian(CDate(mecProcessing.Text)) Then
                    DisplayValidationMessage("The date cannot be in the past.")
                    SelectMaskedEditText(mecProcessing, 0)
                    IsValid = False

                ElseIf CDate2Julian(CDate(mecProcessing.Text)) > CDate2Julian(DateAdd(DateInterval.WeekOfYear, 4, Now)) Then
                    DisplayValidationMessage("You must enter a date no more than 28 days in the future.")
                    SelectMaskedEditText(mecProcessing, 0)
                    IsValid = False
                ElseIf CDate2Julian(CDate(mecProcessing.Text)) <= CDate2Julian(DateAdd(DateInterval.Day, 2, Now)) Then
                    If optBACSCrownLine.Checked = True Then
                        DisplayValidationMessage("You must enter a date more than 2 days into the future.")
                        SelectMaskedEditText(mecProcessing, 0)
                        IsValid = False
                    End If
                End If
        End Select
        ValidatemecProcessing = IsValid
        Exit Function

LabelError:
        With Err()
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmBacs.ValidatemecProcessing"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With
    End Function

    Private Sub txtBeneficiary_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtBeneficiary.KeyPress
        ' Every KeyPress filter here follows one pattern: map the key code, write it back into
        ' KeyChar, and mark the key handled when the code became 0 so it never reaches the box.
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        Try
            If radNatwestBanklineAdhoc.Checked = True Then
                ' KeyAscii is a Short passed to a ByRef Integer, so VB copies the value in and
                ' copies the changed value back, and a rejected key still ends up as 0 here.
                ValidateCharacterForNatWestBankLineAdHoc(KeyAscii)
            Else
                KeyAscii = ValidAlphaNumeric(KeyAscii, False, True)
            End If
            eventArgs.KeyChar = Chr(KeyAscii)
            If KeyAscii = 0 Then
                eventArgs.Handled = True
            End If
        Catch ex As Exception
            ' An error while filtering shows a warning instead of stopping input, and the key is
            ' left as typed.
            DisplayWarningMessage("There was a problem validating the character entered with error " & ex.Message)
        End Try
    End Sub
    Private Sub txtCHAPSNarrative_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtCHAPSNarrative.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        KeyAscii = ValidAlphaNumeric(KeyAscii, False, True)
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub
    Private Sub txtRemitters_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtRemitters.KeyPress
        Dim KeyAscii As Short
        Try
            KeyAscii = Asc(eventArgs.KeyChar)
            ' With Apacs18 selected no filter runs, so every key reaches the remitters box
            ' unchanged.
            If optBACSApacs18.Checked = True Then
            ElseIf radNatwestBanklineAdhoc.Checked = True Then
                ValidateCharacterForNatWestBankLineAdHoc(KeyAscii)
            Else
                KeyAscii = ValidAlphaNumeric(KeyAscii, False, True)
            End If
            eventArgs.KeyChar = Chr(KeyAscii)
            If KeyAscii = 0 Then
                eventArgs.Handled = True
            End If
        Catch ex As Exception
            DisplayWarningMessage("There was a problem validating the character entered with error " & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Ampersand, hyphen, full stop and slash (ASCII 38, 45, 46 and 47) are let through unchanged
    ''' for NatWest Bankline ad hoc. Every other key goes through the same ValidAlphaNumeric check
    ''' the other fields use, which may turn it into 0.
    ''' </summary>
    Private Sub ValidateCharacterForNatWestBankLineAdHoc(ByRef KeyAscii As Integer)

        Select Case KeyAscii
            Case 38, 45, 46, 47
            Case Else
                KeyAscii = ValidAlphaNumeric(KeyAscii, False, True)
        End Select

    End Sub

    Private Sub txtSectionNo_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtSectionNo.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        ' Only digits survive, so the Validating step below always pads a digit string.
        KeyAscii = ValidDigit(KeyAscii, False, False)
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub txtSectionNo_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles txtSectionNo.Validating
        Dim Cancel As Boolean = eventArgs.Cancel
        On Error GoTo LabelError

        ' Four zeros go in front before RightString trims the text to four characters, so "7" is
        ' sent as "00007" and comes back as "0007", and an empty box becomes "0000".
        txtSectionNo.Text = RightString("0000" & txtSectionNo.Text, 4)

        Exit Sub
LabelError:
        With Err()
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmBacs.txtSectionNo_Validate"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With
        eventArgs.Cancel = Cancel
    End Sub

    Private Sub txtSequenceNumber_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtSequenceNumber.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        KeyAscii = ValidDigit(KeyAscii, False, False)
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub txtSequenceNumber_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles txtSequenceNumber.Validating
        Dim Cancel As Boolean = eventArgs.Cancel

        On Error GoTo LabelError

        ' Same four-character zero padding as the section number, so "42" becomes "0042".
        txtSequenceNumber.Text = RightString("0000" & txtSequenceNumber.Text, 4)

        Exit Sub
LabelError:
        With Err()
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmBacs.txtSequenceNumber_Validate"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With
        eventArgs.Cancel = Cancel
    End Sub

    Private Sub RadNatWestBankLine_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadNatWestBankLine.CheckedChanged
        On Error GoTo LabelError
        ' Unlike the other bank handlers this does not test Checked, so the layout is rebuilt both
        ' when NatWest Bankline is checked and when it is unchecked.
        EnableControls()
        Exit Sub
LabelError:
        With Err()
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmBacs.RadNatWestBankLine_CheckedChanged"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With
    End Sub

    Private Sub optStandard_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optStandard.CheckedChanged
        ' Standard and Urgent hide the template reference and the beneficiary, which only Bulk
        ' uses. None of these three handlers tests Checked, so they also run for the button losing
        ' its check.
        txtTemplateRef.Visible = False
        lblTemplateRef.Visible = False
        lblBeneficiary.Visible = False
        txtBeneficiary.Visible = False
    End Sub

    Private Sub optUrgent_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optUrgent.CheckedChanged
        txtTemplateRef.Visible = False
        lblTemplateRef.Visible = False
        lblBeneficiary.Visible = False
        txtBeneficiary.Visible = False
    End Sub

    Private Sub optBulk_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optBulk.CheckedChanged
        txtTemplateRef.Visible = True
        lblTemplateRef.Visible = True
        ' Prefills the template reference from the shared report values. For example, a pay
        ' frequency of "Monthly" and a tax period start of "3" give "Payroll Monthly 3".
        txtTemplateRef.Text = "Payroll " & gObjReportValues.PayFrequency & " " & gObjReportValues.TaxPeriodStart
        lblBeneficiary.Visible = True
        txtBeneficiary.Visible = True
    End Sub

    Private Sub txtSubmissionNo_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSubmissionNo.Enter
        ' Entering the submission number selects its text from position 0.
        SelectText(txtSubmissionNo, 0)
    End Sub

    Private Sub txtSubmissionNo_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtSubmissionNo.KeyPress

        Dim KeyAscii As Short = Asc(e.KeyChar)

        ' This call passes True, False as its flags, where the beneficiary, narrative and remitter
        ' boxes pass False, True, so this field accepts a different set of characters.
        KeyAscii = ValidAlphaNumeric(KeyAscii, True, False)
        e.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            e.Handled = True
        End If
    End Sub

    Private Sub txtReference_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtReference.KeyPress


        Dim KeyAscii As Short = Asc(e.KeyChar)

        KeyAscii = ValidAlphaNumeric(KeyAscii, False, False)
        e.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            e.Handled = True
        ElseIf KeyAscii = 13 Then
            e.Handled = True
        End If

    End Sub

    Private Sub RadNab_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadNab.CheckedChanged

    End Sub

    Private Sub radClydesdale_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radClydesdale.CheckedChanged

        On Error GoTo LabelError

        ' Same pattern as the other bank buttons: rebuild the layout only for the button gaining
        ' the check, and re-raise any error with this handler's name.
        If sender.Checked Then
            EnableControls()
        End If

        Exit Sub


LabelError:
        With Err()
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmBacs.radClydesdale_CheckedChanged"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With
    End Sub

    Private Sub txtReference_Validating(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtReference.Validating

    End Sub

    Private Sub radBacsTel_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radBacsTel.CheckedChanged
        ' version 1.3.0 change
        ' Added BacsTel Option
        On Error GoTo LabelError

        ' Same check-then-rebuild step for the BACSTEL option.
        If sender.Checked Then
            EnableControls()
        End If

        Exit Sub
LabelError:
        With Err()
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmBacs.radBacsTel_CheckedChanged"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With
    End Sub

    Private Sub radNorthernBank_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radNorthernBank.CheckedChanged
        ' version 1.3.0 change
        ' Added NorthernBank Option

        On Error GoTo LabelError

        ' Same check-then-rebuild step for the Northern Bank option.
        If sender.Checked Then
            EnableControls()
        End If

        Exit Sub
LabelError:
        With Err()
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmBacs.radBacsTel_CheckedChanged"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With
    End Sub

    Private Sub radLloydsCOL_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radLloydsCOL.CheckedChanged
        ' version 1.6 change
        ' Added LloydsCOL Option

        On Error GoTo LabelError

        ' Same check-then-rebuild step for the Lloyds COL option.
        If sender.Checked Then
            EnableControls()
        End If

        Exit Sub
LabelError:
        With Err()
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmBacs.radLloydsCOL_CheckedChanged"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With
    End Sub

    Private Sub optBACSNatWest_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optBACSNatWest.CheckedChanged

        'Version 1.4.0
        'NatWest Enterprise Bacs

        On Error GoTo LabelError

        ' Same check-then-rebuild step for the NatWest Enterprise option.
        If sender.Checked Then
            EnableControls()
        End If

        Exit Sub
LabelError:
        With Err()
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmBacs.optBACSNatWest_CheckedChanged"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With
    End Sub
    Private Sub radBarclaysInternetBanking_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radBarclaysInternetBanking.CheckedChanged

        ' Newer bank handlers catch the error and show its message instead of re-raising it, so a
        ' failed EnableControls leaves the form open with whatever layout it reached.
        Try
            If sender.Checked Then
                EnableControls()
            End If
        Catch ex As Exception
            DisplayWarningMessage(ex.Message)
        End Try

    End Sub
    Private Sub optSantanderConnect_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optSantanderConnect.CheckedChanged
        Try
            ' Same catch-and-warn handling as the Barclays handler.
            If sender.Checked Then
                EnableControls()
            End If
        Catch ex As Exception
            DisplayWarningMessage(ex.Message)
        End Try
    End Sub
    Private Sub optSEB_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optSEB.CheckedChanged
        Try
            ' Same catch-and-warn handling as the Barclays handler.
            If sender.Checked Then
                EnableControls()
            End If
        Catch ex As Exception
            DisplayWarningMessage(ex.Message)
        End Try
    End Sub
    Private Sub optBACSLloydsCommercialBankingOnline_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optBACSLloydsCommercialBankingOnline.CheckedChanged
        Try

            ' Same catch-and-warn handling as the Barclays handler.
            If sender.Checked Then
                EnableControls()
            End If
        Catch ex As Exception
            DisplayWarningMessage(ex.Message)
        End Try
    End Sub

    Private Sub radNatwestBanklineAdhoc_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radNatwestBanklineAdhoc.CheckedChanged
        Try

            ' Checking this option also changes the key filters, because the beneficiary, remitter
            ' and payment reference handlers test radNatwestBanklineAdhoc on every key.
            If sender.Checked Then
                EnableControls()
            End If
        Catch ex As Exception
            DisplayWarningMessage(ex.Message)
        End Try
    End Sub

    Private Sub txtPaymentReference_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPaymentReference.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)

        Try
            ' The payment reference is filtered only for NatWest Bankline ad hoc. For every other
            ' bank, any key is accepted as typed.
            If radNatwestBanklineAdhoc.Checked = True Then
                ValidateCharacterForNatWestBankLineAdHoc(KeyAscii)
            End If
            e.KeyChar = Chr(KeyAscii)
            If KeyAscii = 0 Then
                e.Handled = True
            End If
        Catch ex As Exception
            DisplayWarningMessage("There was a problem validating the character entered with error " & ex.Message)
        End Try


    End Sub
End Class
