' Builds a pay-level addition or deduction record from an employee's standing addition or
' deduction, for use in the main form's pay processing. The rate is worked out from the employee's
' rate, the definition's optional rate or the current employee's pay rate, scaled by the
' definition's multiplier. Hour-based items get Amount as rate times hours, and flat items copy
' the value straight into Amount.
Option Explicit On
Imports System.Data.SqlClient
Imports Microsoft.Office.Interop
Imports CYRITO
Imports GalneRen.clsGenericNarrative
Imports Microsoft.Reporting.WinForms
Imports GALNETEC.frmEnterReportParameters
Imports GALNETEC.Common
Imports GalneRen.clsGlobalData

Partial Friend Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills robjPayAddition in place and returns the result of the definition lookup. rstrMsg is
    ''' not touched here.
    ''' </summary>
    Private Function CopyEmpAdditionToPayAddition(ByRef robjPayAddition As clsPayAdditionDeduction, ByVal vobjEmployeeAddition As clsEmployeeAdditionDeduction, ByRef rstrMsg As String) As Boolean

        On Error GoTo ErrLabel

        'objects
        Dim objAdditionDeduction As clsAdditionDeductions

        CopyEmpAdditionToPayAddition = True

        With robjPayAddition
            ' Minus one on both keys marks a record that is not yet stored and not yet linked to a
            ' pay.
            .PKPayAdditionDeduction = -1
            .FKPay = -1
            .FKAdditionDeduction = vobjEmployeeAddition.FKAdditionDeduction
            .FKBankAccount = vobjEmployeeAddition.FKBankAccount
            .FKLUPaymentMethod = vobjEmployeeAddition.FKLUPaymentMethod

            'Get the addition/deduction object to get the multiplier
            objAdditionDeduction = New clsAdditionDeductions
            ' The lookup's outcome replaces the True set earlier, so a failed lookup makes the
            ' function return False while copying still goes on.
            CopyEmpAdditionToPayAddition = gobjCYRITO.TorteTecSelectEntity("AdditionDeduction", CInt(.FKAdditionDeduction), objAdditionDeduction)

            .Hours = vobjEmployeeAddition.Hours

            ' For hour-based items, Value holds the number of hours, not money.
            If .Hours Then

                .NumberOfHours = vobjEmployeeAddition.Value
                ' Every Item(1) reference assumes the lookup filled at least one definition.
                If objAdditionDeduction.Item(1).Var And vobjEmployeeAddition.Rate <> 0 Then
                    If objAdditionDeduction.Item(1).OptionalRate = 0 And vobjEmployeeAddition.Rate = 0 Then
                        .Rate = FormatString(FormatString(gobjGlobalData.CurrentEmployee.PayRate, "###################0.0000") * objAdditionDeduction.Item(1).Multiplier, "###################0.0000")
                        .OriginalRateForVar = FormatString(gobjGlobalData.CurrentEmployee.PayRate, "###################0.0000")
                    Else
                        ' A multiplier of zero or less means the employee's rate is used unscaled
                        ' rather than zeroed.
                        If objAdditionDeduction.Item(1).Multiplier > 0 Then
                            .Rate = FormatString(FormatString(vobjEmployeeAddition.Rate, "###################0.0000") * objAdditionDeduction.Item(1).Multiplier, "###################0.0000")
                            .OriginalRateForVar = FormatString(vobjEmployeeAddition.Rate, "###################0.0000")
                        Else
                            .Rate = FormatString(vobjEmployeeAddition.Rate, "###################0.0000")
                            .OriginalRateForVar = FormatString(vobjEmployeeAddition.Rate, "###################0.0000")
                        End If
                    End If

                Else
                    ' A positive optional rate on the definition wins over the current employee's
                    ' pay rate. Either one is scaled by the multiplier. For example, a pay rate of
                    ' 10 with a multiplier of 1.5 gives 15.0000.
                    If objAdditionDeduction.Item(1).OptionalRate > 0 Then
                        .Rate = FormatString(FormatString(objAdditionDeduction.Item(1).OptionalRate, "###################0.0000") * objAdditionDeduction.Item(1).Multiplier, "###################0.0000")
                        If objAdditionDeduction.Item(1).Var Then
                            .OriginalRateForVar = FormatString(objAdditionDeduction.Item(1).OptionalRate, "###################0.0000")
                        End If
                    Else
                        .Rate = FormatString(FormatString(gobjGlobalData.CurrentEmployee.PayRate, "###################0.0000") * objAdditionDeduction.Item(1).Multiplier, "###################0.0000")
                        ' OriginalRateForVar keeps the unscaled base, and is only set for items
                        ' flagged Var.
                        If objAdditionDeduction.Item(1).Var Then
                            .OriginalRateForVar = FormatString(gobjGlobalData.CurrentEmployee.PayRate, "###################0.0000")
                        End If
                    End If
                End If

                .Amount = FormatString(.Rate * .NumberOfHours, mstr_CURRENCY_FORMAT)

                ' This overrides the line above. The rate is cut to four decimals before it is
                ' multiplied by the hours, so 15.0000 times 8 hours gives 120 in the currency
                ' format.
                .Amount = Format(Format(.Rate, "###################0.0000") * .NumberOfHours, mstr_CURRENCY_FORMAT)

            Else
                ' Flat items carry no hours or rate, so Value is used directly as the amount.
                .NumberOfHours = 0
                .Rate = 0
                .Amount = vobjEmployeeAddition.Value
            End If

            .GrossedUpAmount = 0
            .BFLoanAmount = vobjEmployeeAddition.BFLoanAmount
            .BFLoanDeduction = FormatString(vobjEmployeeAddition.BFLoanDeduction, mstr_CURRENCY_FORMAT)
            .CISDedn = vobjEmployeeAddition.CISDedn
            .PayandBillRef = vobjEmployeeAddition.PayandBillRef

            .UmbrellaExp = vobjEmployeeAddition.UmbrellaExp

            ' A ledger key of minus one on the employee item means none is set, so the
            ' definition's ledger is used.
            If vobjEmployeeAddition.FKGeneralLedger = -1 Then
                .FKGeneralLedger = objAdditionDeduction.Item(1).FKGeneralLedger
            Else
                .FKGeneralLedger = vobjEmployeeAddition.FKGeneralLedger
            End If
            .FKDepartment = vobjEmployeeAddition.FKDepartment
        End With
        Exit Function

ErrLabel:
        With Err
            ' Only a source still equal to "GALNETEC" is renamed, so a source set deeper down is
            ' kept. The error is always re-raised.
            If UCase(.Source) = "GALNETEC" Then .Source = "frmMain.CopyEmpAdditionToPayAddition"
            .Raise(Err.Number, .Source, Err.Description)
        End With
    End Function

End Class
