' Applies one bulk-batch input row to the pay being built on the main form, covering holiday
' hours, holiday pay credits, and additions or deductions. Each routine finds the main form among
' the open forms and writes into its Pay, PayHolidays, PayAdditions or PayDeductions collections,
' reading the current employee and company from gobjGlobalData, so both must be set before a call.
' ProcessAddDed resolves an addition or deduction, merges it into an existing pay line through
' PayAdditionDeductionAlreadyExists or adds a new one, and logs an anomaly when an hourly addition
' cannot be priced. SetHolidayHours depends on a company addition described "Holiday Hours", which
' AddHolidayHoursAddition creates when it is missing. Business failures return False with a
' message, and runtime errors are raised again to the caller.
Option Strict Off
Option Explicit On

Imports GalneRen.Generic.Constants
Imports CYRITO
Partial Friend Class frmBureauBulkProcess
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Form modes, taking the default values 0 and 1.
    ''' </summary>
    Private Enum qgFormStateEnum
        qgFormStateDefault
        qgFormStateModification
    End Enum

    ''' <summary>
    ''' Pay image states numbered from 1, so the following members are 2, 3 and 4.
    ''' </summary>
    Private Enum qgImagePayStatus
        qgPayImageStatusUnprocessed = 1
        qgPayImageStatusOpenandNotPaid
        qgPayImageStatusOpenandPaid
        qgPayImageStatusClosed
    End Enum


    ''' <summary>
    ''' Books holiday hours taken from the row's Amount, not its Hours, against the employee's
    ''' allowance. Unlike SetHolidayHours, it also updates the employee's running HolsTaken and
    ''' reports the change through rblnEmployeeDirty.
    ''' </summary>
    Private Function SetHolidayHoursPay(ByVal vobjTempBatchInput As clsTempBatchInput, ByRef rstrMsg As String, ByRef rblnEmployeeDirty As Boolean) As Boolean


        On Error GoTo ErrLabel

        Dim frm As frmMain
        Dim frms As FormCollection
        Dim lobjPayHoliday As clsPayHoliday
        Dim lobjTempBatchInput As clsTempBatchInput

        frms = Application.OpenForms()
        ' Looks up the main form by the name in mstr_MODULE_NAME; every later frm access depends
        ' on that form being open. Option Strict Off allows the implicit cast to frmMain.
        frm = frms.Item(mstr_MODULE_NAME)

        ' Starts as success, and each rejection below overwrites it with False and sets rstrMsg.
        SetHolidayHoursPay = True
        lobjTempBatchInput = vobjTempBatchInput

        If gobjGlobalData.CurrentEmployee.HolidayHours Then
            ' For example, with 30 taken, an allowance of 40 and Amount 8, the total is 38 and the
            ' row is accepted. With Amount 12, the total is 42 and the row is rejected.
            If gobjGlobalData.CurrentEmployee.HolsTaken + lobjTempBatchInput.Amount > gobjGlobalData.CurrentEmployee.HolsAllowance Then
                rstrMsg = "Holiday hours taken exceeds holiday allowance."
                SetHolidayHoursPay = False
            Else
                lobjPayHoliday = frm.PayHolidays.Add("")

                lobjPayHoliday.HolidayHours = True
                ' Adds to whatever HolidayTaken the new entry starts with, rather than assigning
                ' it.
                lobjPayHoliday.HolidayTaken = lobjPayHoliday.HolidayTaken + lobjTempBatchInput.Amount
                lobjPayHoliday.EndDate = frm.Pay.PayDate
                lobjPayHoliday.StartDate = frm.Pay.PayDate
                lobjPayHoliday.HolsAllowance = gobjGlobalData.CurrentEmployee.HolsAllowance
                lobjPayHoliday.BFHolidayTaken = gobjGlobalData.CurrentEmployee.HolsTaken
                ' The pay records brought-forward and carried-forward totals; in the accepted
                ' example these are 30 and 38.
                frm.Pay.BFHolsTaken = gobjGlobalData.CurrentEmployee.HolsTaken
                frm.Pay.CFHolsTaken = gobjGlobalData.CurrentEmployee.HolsTaken + lobjTempBatchInput.Amount
                frm.Pay.HolAllowance = gobjGlobalData.CurrentEmployee.HolsAllowance
                gobjGlobalData.CurrentEmployee.HolDaysChanged = True
                ' Updating the in-memory employee means a later row for the same employee is
                ' checked against the new total. The caller learns that the employee needs saving
                ' through rblnEmployeeDirty.
                gobjGlobalData.CurrentEmployee.HolsTaken = gobjGlobalData.CurrentEmployee.HolsTaken + lobjTempBatchInput.Amount
                rblnEmployeeDirty = True

            End If
        Else
            rstrMsg = "Employee Holiday Hours are not set up."
            SetHolidayHoursPay = False
        End If

CleanUp:

        lobjTempBatchInput = Nothing

ExitProc:
        frm = Nothing
        Exit Function

ErrLabel:

        If UCase(Err.Source) = "GALNETEC" Then
            Err.Source = "frmMain.SetHolidayHours"
        End If
        Err.Raise(Err.Number, Err.Source, Err.Description)
        GoTo CleanUp


    End Function

    ''' <summary>
    ''' Books holiday hours from the row's Hours. It pays them through the company's "Holiday Hours"
    ''' addition, adding the hours to an existing pay line for it or creating a new line, and then
    ''' records a holiday entry. The employee's HolsTaken is left unchanged and rblnEmployeeDirty is
    ''' never set.
    ''' </summary>
    Private Function SetHolidayHours(ByVal vobjTempBatchInput As clsTempBatchInput, ByRef rstrMsg As String, ByRef rblnEmployeeDirty As Boolean) As Boolean

        On Error GoTo ErrLabel

        Dim frm As frmMain
        Dim frms As FormCollection
        Dim llngHoliDayID As Integer
        Dim lobjHolsAddDeds As clsAdditionDeductions
        Dim lobjHolsAddDed As clsAdditionDeduction
        Dim lobjPayAddDed As clsPayAdditionDeduction
        Dim lobjPayHoliday As clsPayHoliday
        Dim lobjTempBatchInput As clsTempBatchInput
        Dim llngPKTemp As Integer
        Dim lblnFound As Boolean
        Dim lblnOK As Boolean
        Dim lblnAdditionExists As Boolean
        Dim lblnSelected As Boolean
        Dim lstrMsg As String
        Dim lintloop As Integer
        Dim ldblRate As Double

        frms = Application.OpenForms()
        frm = frms.Item(mstr_MODULE_NAME)
        lblnOK = True
        lblnAdditionExists = False
        lobjTempBatchInput = vobjTempBatchInput

        If gobjGlobalData.CurrentEmployee.HolidayHours Then

            If gobjGlobalData.CurrentEmployee.HolsTaken + lobjTempBatchInput.Hours > gobjGlobalData.CurrentEmployee.HolsAllowance Then
                rstrMsg = "Holiday hours taken exceeds holiday allowance."
                lblnOK = False
            Else
                lobjHolsAddDeds = New clsAdditionDeductions

                ' The returned flag is not tested. An empty result simply leads to the not-found
                ' branch below.
                lblnSelected = gobjCYRITO.TorteTecSelectAdditionsForCompany(gobjGlobalData.CurrentCompany.PKCompany, lobjHolsAddDeds)

                For lintloop = 1 To lobjHolsAddDeds.Count
                    ' The match is on exact description text, which must equal the Description
                    ' that AddHolidayHoursAddition gives the record it creates.
                    If lobjHolsAddDeds.Item(lintloop).Description = "Holiday Hours" Then
                        llngHoliDayID = lobjHolsAddDeds.Item(lintloop).PKAdditionDeduction
                        lblnFound = True
                        Exit For
                    End If
                Next

                If lblnFound Then
                    ' When the pay already has a line for this addition, only its hours grow. No
                    ' rate or amount is recalculated here.
                    For Each lobjPayAddDed In frm.PayAdditions.CollectionObj
                        If lobjPayAddDed.FKAdditionDeduction = llngHoliDayID Then
                            lobjPayAddDed.NumberOfHours = lobjPayAddDed.NumberOfHours + vobjTempBatchInput.Hours
                            lblnAdditionExists = True
                            Exit For
                        End If

                    Next
                    If Not lblnAdditionExists Then
                        lobjPayAddDed = frm.PayAdditions.Add("")
                        ' After Exit For, lintloop still indexes the matching "Holiday Hours"
                        ' record, so that record is the one copied into the new pay line.
                        If Not CopyAdditionToPayAddition(lobjPayAddDed, lobjHolsAddDeds.Item(lintloop), lobjTempBatchInput.Hours, lobjTempBatchInput.Amount, rstrMsg, ldblRate, lobjTempBatchInput.VarName) Then
                            ' Keeps any message CopyAdditionToPayAddition produced and supplies a
                            ' generic one only when it gave none.
                            If Len(rstrMsg) = 0 Then
                                rstrMsg = "Holiday Hours Addition not set up correctly"
                            End If
                            lblnOK = False
                        End If



                    End If
                Else
                    ' Creates the missing addition so later rows can find it. The current row is
                    ' still reported as failed.
                    AddHolidayHoursAddition()
                    rstrMsg = "Holiday Hours Addition not set up correctly"
                    lblnOK = False
                End If

                ' The holiday entry is written only when the addition part succeeded, so a failed
                ' row leaves no holiday record.
                If lblnOK Then

                    lobjPayHoliday = frm.PayHolidays.Add("")
                    lobjPayHoliday.HolidayHours = True
                    lobjPayHoliday.HolidayTaken = lobjTempBatchInput.Hours
                    lobjPayHoliday.EndDate = frm.Pay.PayDate
                    lobjPayHoliday.StartDate = frm.Pay.PayDate
                    lobjPayHoliday.HolsAllowance = gobjGlobalData.CurrentEmployee.HolsAllowance
                    lobjPayHoliday.BFHolidayTaken = gobjGlobalData.CurrentEmployee.HolsTaken
                    frm.Pay.BFHolsTaken = gobjGlobalData.CurrentEmployee.HolsTaken
                    frm.Pay.CFHolsTaken = gobjGlobalData.CurrentEmployee.HolsTaken + lobjTempBatchInput.Hours
                    frm.Pay.HolAllowance = gobjGlobalData.CurrentEmployee.HolsAllowance
                End If

            End If

        Else
            rstrMsg = "Employee Holiday Hours are not set up."
            lblnOK = False
        End If

CleanUp:
        lobjTempBatchInput = Nothing
        ' The result is assigned here, on the path that normal completion falls through to.
        SetHolidayHours = lblnOK

ExitProc:
        frm = Nothing
        Exit Function

ErrLabel:

        ' Errors raised with source GALNETEC are relabelled with a procedure name. All errors are
        ' then passed on to the caller.
        If UCase(Err.Source) = "GALNETEC" Then
            Err.Source = "frmMain.SetHolidayHours"
        End If
        Err.Raise(Err.Number, Err.Source, Err.Description)
        GoTo CleanUp


    End Function

    ''' <summary>
    ''' Records holiday pay credits taken from the row's Amount. Under the company's accrual-release
    ''' setting, it only updates the existing first holiday entry. Otherwise it checks the credits,
    ''' rebuilds the holiday collection, and stores opening balances and the credits accrued this
    ''' period.
    ''' </summary>
    Private Function SetHolidayPay(ByVal vobjTempBatchInput As clsTempBatchInput, ByRef rstrMsg As String, ByVal vdblAccruedHPay As Double) As Boolean

        On Error GoTo ErrLabel

        Dim frm As frmMain
        Dim frms As FormCollection
        Dim lobjPayHoliday As clsPayHoliday
        Dim lobjTempBatchInput As clsTempBatchInput

        frms = Application.OpenForms()
        frm = frms.Item(mstr_MODULE_NAME)
        lobjTempBatchInput = vobjTempBatchInput

        If gobjGlobalData.CurrentCompany.AllowHolAccRelease Then
            ' When no holiday entry exists yet, nothing is recorded and the function still returns
            ' True.
            If frm.PayHolidays.Count > 0 Then
                frm.PayHolidays.Item(1).HolidayPayCreditsTaken = lobjTempBatchInput.Amount
            Else

            End If

        Else


            ' Both sides are rounded to two places, half away from zero, before comparing. For
            ' example, 100.004 taken plus 50 gives 150.00, which against 140 accrued plus 10
            ' adjustment (150.00) is not greater, so the row passes.
            If Math.Round(gobjGlobalData.CurrentEmployee.BFHolidayCreditsTaken + lobjTempBatchInput.Amount, 2, MidpointRounding.AwayFromZero) > Math.Round(gobjGlobalData.CurrentEmployee.CFHolidayCreditsAccrued + gobjGlobalData.CurrentEmployee.CFHolidayCreditsAdjustment, 2, MidpointRounding.AwayFromZero) Then
                rstrMsg = "Holiday Credits Taken exceeded Holiday Pay Credits Accrued."
                SetHolidayPay = False
                ' Exit Function skips CleanUp, so these rejections keep the False result instead
                ' of being overwritten with True.
                Exit Function
            End If
            If gobjGlobalData.CurrentEmployee.HolidayGPPer <= 0 Then
                rstrMsg = "There is no holiday credits as percentage of gross pay set up."
                SetHolidayPay = False
                Exit Function
            End If

            ' Replaces the whole collection, so holiday entries added earlier for this pay are
            ' dropped and the new entry becomes Item(1).
            frm.PayHolidays = Nothing
            frm.PayHolidays = New clsPayHolidays


            lobjPayHoliday = frm.PayHolidays.Add("")
            lobjPayHoliday.HolidayPayCreditsTaken = lobjTempBatchInput.Amount
            lobjPayHoliday.HolidayGPPer = gobjGlobalData.CurrentEmployee.HolidayGPPer
            ' With the employee loaded, the opening balances are the employee's brought-forward
            ' figures; otherwise the carried-forward figures are used as the opening balances.
            If frm.EmployeeLoaded Then
                lobjPayHoliday.BFHolidayPayCreditsAccrued = gobjGlobalData.CurrentEmployee.BFHolidayCreditsAccrued
                lobjPayHoliday.BFHolidayPayCreditsTaken = gobjGlobalData.CurrentEmployee.BFHolidayCreditsTaken
                lobjPayHoliday.BFHolCreditsAdjustment = gobjGlobalData.CurrentEmployee.BFHolidayCreditsAdjustment
            Else
                lobjPayHoliday.BFHolidayPayCreditsTaken = gobjGlobalData.CurrentEmployee.CFHolidayCreditsTaken
                lobjPayHoliday.BFHolidayPayCreditsAccrued = gobjGlobalData.CurrentEmployee.CFHolidayCreditsAccrued
                lobjPayHoliday.BFHolCreditsAdjustment = gobjGlobalData.CurrentEmployee.CFHolidayCreditsAdjustment
            End If
            lobjPayHoliday.HolidayPayCreditsAccruedThisPeriod = vdblAccruedHPay
        End If

CleanUp:
        lobjTempBatchInput = Nothing
        ' Any run that reaches CleanUp returns True, including the accrual-release path.
        SetHolidayPay = True

ExitProc:
        frm = Nothing
        Exit Function

ErrLabel:

        If UCase(Err.Source) = "GALNETEC" Then
            Err.Source = "frmMain.SetHolidayPay"
        End If
        Err.Raise(Err.Number, Err.Source, Err.Description)
        GoTo CleanUp

    End Function


    ''' <summary>
    ''' Looks for a pay line of the given addition or deduction and, when one is found, merges the
    ''' new hours or amount into it. A True result tells the caller not to add another line. For
    ''' variable items, a line matches only when the rate and VarName also match, so each distinct
    ''' rate or name gets its own line.
    ''' </summary>
    Private Function PayAdditionDeductionAlreadyExists(ByVal vobjAddDed As clsAdditionDeduction, ByVal vdblHours As Double, ByVal vdblAmount As Double, ByVal vblnAddition As Boolean, ByRef rstrMsg As String, ByVal vdblRate As Double, ByVal vstrVarName As String) As Boolean

        On Error GoTo ErrLabel

        Dim lblnFound As Boolean
        Dim lobjPayAddDeds As clsPayAdditionDeductions
        Dim lobjPayAddDed As clsPayAdditionDeduction
        Dim lstrAdditionDeduction As String
        Dim frm As frmMain
        Dim frms As FormCollection

        frms = Application.OpenForms()
        frm = frms.Item(mstr_MODULE_NAME)

        lblnFound = False

        lobjPayAddDeds = New clsPayAdditionDeductions

        If vblnAddition Then
            ' Works on the form's live collection, so the edits below change the pay directly.
            lobjPayAddDeds = frm.PayAdditions
            lstrAdditionDeduction = "Addition"
        Else
            lobjPayAddDeds = frm.PayDeductions
            lstrAdditionDeduction = "Deduction"
        End If

        For Each lobjPayAddDed In lobjPayAddDeds.CollectionObj
            If lobjPayAddDed.FKAdditionDeduction = vobjAddDed.PKAdditionDeduction Then
                'note exists already.
                If vobjAddDed.Var And lobjPayAddDed.Rate = vdblRate And lobjPayAddDed.VarName = vstrVarName Then 'VARIABLES
                    lblnFound = True
                ElseIf vobjAddDed.Var Then
                    ' A variable item whose rate or name differs keeps the search going. If
                    ' nothing else matches, the result stays False.
                    lblnFound = False
                    Continue For
                Else
                    lblnFound = True
                End If
                With lobjPayAddDed
                    If vblnAddition Then
                        ' An addition counts as hourly when it has a multiplier or an optional
                        ' rate. Otherwise it is treated as an amount-only (mixed) line.
                        If vobjAddDed.Multiplier > 0 Or vobjAddDed.OptionalRate > 0 Then
                            .Hours = True
                        Else
                            .Hours = False
                        End If
                        If .Hours Then
                            .NumberOfHours = vdblHours + .NumberOfHours
                            If vobjAddDed.Var Then 'Variable
                                ' Formatting with four decimals and converting back, which Option
                                ' Strict Off allows, rounds the stored rate. The amount is rounded
                                ' to two decimals the same way.
                                .Rate = FormatString(vdblRate, "###################0.0000")
                                .Amount = FormatString(.Rate * .NumberOfHours, "################0.00")
                                .VarName = vstrVarName
                            Else
                                'calulate a rate if optional
                                If vobjAddDed.OptionalRate > 0 Then
                                    ' For example, an optional rate of 12 with multiplier 1.5
                                    ' gives a rate of 18.0000. With 4 existing hours plus 3 new,
                                    ' the amount is 18 × 7 = 126.00.
                                    .Rate = FormatString(vobjAddDed.OptionalRate * vobjAddDed.Multiplier, "###################0.0000")
                                Else
                                    .Rate = FormatString(gobjGlobalData.CurrentEmployee.PayRate * vobjAddDed.Multiplier, "###################0.0000")
                                End If
                                If .Rate > 0 Then
                                    .Rate = FormatString(.Rate, "###################0.0000")
                                    .Amount = FormatString(.Rate * .NumberOfHours, "################0.00")
                                Else
                                    ' The line still counts as found, so the caller relies on this
                                    ' message to raise an anomaly.
                                    rstrMsg = lstrAdditionDeduction & " " & vobjAddDed.Description & " must have a rate"
                                End If
                            End If
                        Else
                            'Mixed addition, keep tey rate as 0
                            .NumberOfHours = 0
                            .Rate = 0
                            .Amount = .Amount + vdblAmount
                        End If
                    Else
                        ' Deductions only accumulate the amount; their hours and rate are left
                        ' unchanged.
                        .Amount = .Amount + vdblAmount
                    End If
                End With
                Exit For
            End If
        Next

ExitProc:
        ' The result is set on the path that normal completion falls through to, before the
        ' references are released.
        PayAdditionDeductionAlreadyExists = lblnFound

CleanUp:

        lobjPayAddDed = Nothing
        lobjPayAddDeds = Nothing

ExitProc_NoCleanUp:
        frm = Nothing
        Exit Function


ErrLabel:

        If UCase(Err.Source) = "GALNETEC" Then
            Err.Source = "frmMain.PayAdditionDeductionAlreadyExists"
        End If
        Err.Raise(Err.Number, Err.Source, Err.Description)
        GoTo CleanUp

    End Function

    ''' <summary>
    ''' Applies one addition or deduction row to the current pay, returning False when it could not
    ''' be applied. For additions, any problem is counted in rlngAnomaliesCount and written to the
    ''' anomaly report.
    ''' </summary>
    Private Function ProcessAddDed(ByVal vobjTempBatchInput As clsTempBatchInput, ByRef rlngAnomaliesCount As Integer) As Boolean

        On Error GoTo ErrLabel

        Dim lblnHourlyAnomaly As Boolean
        Dim lblnOK As Boolean
        Dim llngPKAddDed As Integer
        Dim lobjAddDeds As clsAdditionDeductions
        Dim lobjTempBatchInput As clsTempBatchInput
        Dim lstrMsg As String
        Dim lobjPayHistory As clsPayHistory
        Dim lobjPayHistorys As clsPayHistorys
        Dim lobjAddDed As clsAdditionDeduction
        Dim lobjPayAddDed As clsPayAdditionDeduction
        Dim rateAtPeriod As Double
        Dim lintLatestPostToday As Integer
        Dim lobjAddDeds_ShortCode As clsAdditionDeductions
        Dim lblnFound As Boolean
        Dim lobjPayDeduction As clsPayAdditionDeduction
        Dim lintCount As Integer
        Dim frm As frmMain
        Dim frms As FormCollection
        Dim countday As Integer
        Dim rateAtPeriodDayly As Double

        frms = Application.OpenForms()
        frm = frms.Item(mstr_MODULE_NAME)

        lblnHourlyAnomaly = False
        lstrMsg = ""
        lblnOK = True

        lobjTempBatchInput = vobjTempBatchInput

        ' A short code, when present, takes priority. The first company addition or deduction with
        ' that ShortDesc replaces the row's FKAdditionDeduction, and without a match the existing
        ' key is kept.
        If vobjTempBatchInput.ShortCode.Length > 0 Then
            lobjAddDeds_ShortCode = New clsAdditionDeductions
            If gobjCYRITO.TorteTecSelectEntityByFK("AdditionDeduction", "Company", gobjGlobalData.CurrentCompany.PKCompany, lobjAddDeds_ShortCode, "") Then
                For Each lobjAddDed In lobjAddDeds_ShortCode.CollectionObj
                    If lobjAddDed.ShortDesc = vobjTempBatchInput.ShortCode Then
                        lobjTempBatchInput.FKAdditionDeduction = lobjAddDed.PKAdditionDeduction
                        Exit For
                    End If
                Next
            End If
        End If

        lobjAddDeds = New clsAdditionDeductions

        ' When this lookup returns False, nothing is added and the function still returns True.
        If gobjCYRITO.TorteTecSelectEntity("AdditionDeduction", lobjTempBatchInput.FKAdditionDeduction, lobjAddDeds) Then
            ' A blank or single-space Value means no batch rate. Other text goes through CDbl,
            ' which raises on non-numeric input and sends control to ErrLabel.
            If Len(lobjTempBatchInput.Value) = 0 Or lobjTempBatchInput.Value = " " Then
                rateAtPeriod = 0
            Else
                rateAtPeriod = CDbl(lobjTempBatchInput.Value)
            End If

            If lobjAddDeds.Item(1).Addition Then

                If Not PayAdditionDeductionAlreadyExists(lobjAddDeds.Item(1), lobjTempBatchInput.Hours, lobjTempBatchInput.Amount, lobjAddDeds.Item(1).Addition, lstrMsg, rateAtPeriod, lobjTempBatchInput.VarName) Then

                    lobjPayHistorys = New clsPayHistorys

                    If gobjCYRITO.TorteTecSelectPayHistoryByEmployee(lobjPayHistorys, gobjGlobalData.CurrentEmployee.PKEmployee) Then

                        ' Picks the employee's current pay-history record, and its pay rate
                        ' becomes the hourly rate used for the check below.
                        lintLatestPostToday = ReturnCurrentPayRatePK(gobjGlobalData.CurrentEmployee.PKEmployee, lobjPayHistorys, lintCount, False, "")
                        For Each lobjPayHistory In lobjPayHistorys.CollectionObj
                            If lobjPayHistory.PKPayHistory = lintLatestPostToday Then
                                If lobjPayHistory.PayRate = 0 Then
                                    rateAtPeriodDayly = 0
                                Else
                                    rateAtPeriodDayly = lobjPayHistory.PayRate
                                End If
                            End If
                        Next
                        ' When no current record was identified but history exists, the first
                        ' history record's rate is used as a fallback.
                        If lintLatestPostToday = 0 And lobjPayHistorys.Count > 0 And rateAtPeriodDayly = 0 Then
                            rateAtPeriodDayly = lobjPayHistorys.Item(1).PayRate
                        End If
                    End If

                    ' An hourly row cannot be priced without either the employee's rate or the
                    ' addition's optional rate, so it is reported rather than added. The batch
                    ' rate in rateAtPeriod is not part of this test.
                    If lobjTempBatchInput.Hours > 0 And rateAtPeriodDayly = 0 And lobjAddDeds.Item(1).OptionalRate = 0 Then
                        lstrMsg = "Employee has no rate per hour and an hourly addition is included in the batch."
                        lblnHourlyAnomaly = True
                        lblnOK = False
                    Else

                        lobjPayAddDed = frm.PayAdditions.Add("")
                        If Not CopyAdditionToPayAddition(lobjPayAddDed, lobjAddDeds.Item(1), lobjTempBatchInput.Hours, lobjTempBatchInput.Amount, lstrMsg, rateAtPeriod, lobjTempBatchInput.VarName) Then
                            lblnHourlyAnomaly = True
                            lblnOK = False
                        End If
                    End If
                Else
                    ' The existing line was merged, but a message, such as the missing-rate one,
                    ' still makes the row an anomaly.
                    If Len(lstrMsg) > 0 Then
                        lblnHourlyAnomaly = True
                        lblnOK = False
                    End If
                End If

                ' Only additions reach this step; deduction problems are neither counted nor
                ' reported.
                If lblnHourlyAnomaly Then
                    rlngAnomaliesCount = rlngAnomaliesCount + 1
                    InsertReportPayAnomalyRecord(gobjGlobalData.CurrentEmployee.Surname & ", " & gobjGlobalData.CurrentEmployee.Forenames, gobjGlobalData.CurrentEmployee.StaffNo, lstrMsg, gobjGlobalData.CurrentCompany.CompanyName, gobjGlobalData.CurrentCompany.ClientNumber, "")
                End If

            Else 'Deduction

                If Not PayAdditionDeductionAlreadyExists(lobjAddDeds.Item(1), lobjTempBatchInput.Hours, lobjTempBatchInput.Amount, lobjAddDeds.Item(1).Addition, lstrMsg, rateAtPeriod, lobjTempBatchInput.VarName) Then

                    lobjPayDeduction = frm.PayDeductions.Add("")
                    ' The deduction result is the copy routine's result. A message from the merge
                    ' path is not checked for deductions.
                    lblnOK = CopyDeductionToPayDeduction(lobjPayDeduction, lobjAddDeds.Item(1), lobjTempBatchInput.Hours, lobjTempBatchInput.Amount)

                End If

            End If

        End If

CleanUp:
        lobjTempBatchInput = Nothing

ExitProc:
        frm = Nothing
        ProcessAddDed = lblnOK
        Exit Function

ErrLabel:

        If UCase(Err.Source) = "GALNETEC" Then
            Err.Source = "frmMain.ProcessAddDed"
        End If
        Err.Raise(Err.Number, Err.Source, Err.Description)
        GoTo CleanUp

    End Function

    ''' <summary>
    ''' Creates and stores the company's "Holiday Hours" addition as taxable, NIC-liable, modifiable
    ''' and displayed. The result is True only when validation passes and the insert returns True,
    ''' and False otherwise, including when the ledger lookup returns False.
    ''' </summary>
    Private Function AddHolidayHoursAddition() As Boolean

        On Error GoTo ErrLabel

        Dim lblnOK As Boolean
        Dim llngGeneralLedgerID As Integer
        Dim lobjErrors As clsQTACErrors
        Dim lobjGeneralLedger As clsGeneralLedger
        Dim lobjGenLedgers As clsGeneralLedgers
        Dim lobjAdditionDeduction As clsAdditionDeduction

        lblnOK = False

        lobjGenLedgers = New clsGeneralLedgers

        If gobjCYRITO.TorteTecSelectEntityByFK("GeneralLedger", "Company", gobjGlobalData.CurrentCompany.PKCompany, lobjGenLedgers, "") Then

            For Each lobjGeneralLedger In lobjGenLedgers.CollectionObj

                ' Uses the first general ledger with an empty description. If none has one, the
                ' ledger key stays 0.
                If lobjGeneralLedger.GLDescription = "" Then
                    'Take the 1st one GL Code from general ledger function.
                    llngGeneralLedgerID = lobjGeneralLedger.PKGeneralLedger
                    Exit For
                End If

            Next

            lobjAdditionDeduction = New clsAdditionDeduction
            With lobjAdditionDeduction
                .Description = "Holiday Hours"
                .FKCompany = gobjGlobalData.CurrentCompany.PKCompany
                .FKGeneralLedger = llngGeneralLedgerID
                .Addition = True
                .Tax = True
                .NIC = True
                .Modifiable = True
                .Display = True
                .LockedBy = ""
                .LockedDate = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
                .CreationDate = Now()
                .ModificationDate = Now()

            End With

            lobjErrors = New clsQTACErrors
            If gobjCYRITO.TorteTecValidateAdditionDeduction(lobjAdditionDeduction, lobjErrors) Then
                lblnOK = True
            Else
                ' lblnOK is passed here and tested afterwards, so the insert goes ahead only if it
                ' is True once this call returns.
                DisplayTorteTec2ValidationErrors(lobjErrors, "Insert New", lblnOK, False, False)
            End If

            If lblnOK Then
                AddHolidayHoursAddition = gobjCYRITO.TorteTecInsertEntity("additiondeduction", lobjAdditionDeduction, -1)
            End If

        End If

CleanUp:

        lobjAdditionDeduction = Nothing
        lobjGenLedgers = Nothing

ExitProc:

        Exit Function

ErrLabel:

        If UCase(Err.Source) = "GALNETEC" Then
            Err.Source = "frmMain.SetHolidayHours"
        End If
        Err.Raise(Err.Number, Err.Source, Err.Description)
        GoTo CleanUp

    End Function

    ''' <summary>
    ''' Reports whether the employee's last pay is dated today. The last item of the pay collection
    ''' is compared with Now, both formatted as day/month/year strings, so the time of day is
    ''' ignored.
    ''' </summary>
    Private Function EmployeePaidToday(ByVal vlngPKEmployee As Integer) As Boolean

        On Error GoTo ErrLabel

        Dim lobjPays As clsPays

        lobjPays = New clsPays
        If gobjCYRITO.TorteTecSelectPayForEmployee(vlngPKEmployee, lobjPays) Then
            If FormatString(lobjPays.Item(lobjPays.Count).PayDate, "dd/MM/yyyy") = FormatString(Now, "dd/MM/yyyy") Then
                EmployeePaidToday = True
            Else
                EmployeePaidToday = False
            End If
        Else
            ' When the lookup returns False, the employee is treated as not paid today.
            EmployeePaidToday = False
        End If


ExitProc:
        Exit Function

ErrLabel:
        If UCase(Err.Source) = "GALNETEC" Then
            Err.Source = "frmMain.EmployeePaidToday"
        End If
        Err.Raise(Err.Number, Err.Source, Err.Description)
        GoTo CleanUp


CleanUp:
        lobjPays = Nothing

    End Function

    Private Sub chkAllowNeg_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkAllowNeg.CheckedChanged

    End Sub

End Class
