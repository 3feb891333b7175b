' Closes the current employee's latest pay period and makes the follow-on updates that closing
' requires, alongside helpers that pick pay records and the calculation type.
' CloseEmployeePayPeriod loads the employee's pays and uses GetLatestPayPeriodObject to pick the
' newest pay whose status is not 4. It stores that pay in the form-level mObjPay field and, only
' when the employee's last pay status is 2, moves the pay to status 3. It then saves pension, AEO,
' holiday and leaver changes on gobjGlobalData.CurrentEmployee. Most save steps overwrite the
' Boolean result, so the value returned reflects the last step that assigned it. Each routine uses
' On Error GoTo and re-raises errors, renaming the source when it is GALNETEC.
Imports GALNETEC.modEnums
Imports CYRITO
Imports CYRITO.modCollections
Imports GALNETEC.frmMDI
Imports GalneRen.Pensions
Imports GalneRen.Generic.Constants
Imports IXVENOR
Imports IXVENOR.Datasets.Extended

Partial Friend Class frmMain
    Inherits Form

    ''' <summary>
    ''' Blanks the pay's ID unless its PayStatus is 1 or 2. A Nothing reference is ignored.
    ''' </summary>
    Public Sub ClearID(ByRef objPay As clsPay)
        If objPay IsNot Nothing Then
            If Not objPay.PayStatus = 1 And Not objPay.PayStatus = 2 Then
                objPay.ID = ""
            End If
        End If
    End Sub

    ''' <summary>
    ''' Offers the PensionSync download dialog only when IsEmployeeInPensionSyncAPIEnabledScheme
    ''' returns True. That call also fills lvwEmployeeAuto, whose first row supplies the beneficiary
    ''' type used to choose the destination.
    ''' </summary>
    Private Sub RetrieveWorkerChangesFromPensionSync()
        Dim CalcClass As New VALRAVAN.clsEmployeePensionFund
        Dim lvwEmployeeAuto As dstxEmployeeAutoEnrolmentPension.vwEmployeeAutoEnrolmentPensionByEmployeeDataTable

        lvwEmployeeAuto = New dstxEmployeeAutoEnrolmentPension.vwEmployeeAutoEnrolmentPensionByEmployeeDataTable

        If CalcClass.IsEmployeeInPensionSyncAPIEnabledScheme(gobjGlobalData.CurrentEmployee.PKEmployee, lvwEmployeeAuto) Then
            Dim eResult As Integer = MessageBox.Show("Pension member updates have not been retrieved for over 7 days. Would you like to download updates from PensionSync now?", "Retrieve Employee Membership Updates", MessageBoxButtons.YesNo)

            ' DialogResult.Yes and vbYes share the value 6, so this Integer comparison matches a
            ' Yes click.
            If eResult = vbYes Then
                Dim lfrmRetrievePensionSyncUpdates As New frmRetrievePensionSyncUpdates

                Dim lEnumConversion = New GalneRen.Pensions.EnumConversion.clsEnumConversion

                Dim lPensionDestination = New Enums.PensionSyncDestination
                ' Row 0 is read without a count check, so this relies on the scheme check having
                ' filled at least one row.
                lEnumConversion.GetPensionSyncEnumFromDestination(lvwEmployeeAuto(0).strBeneficiaryType, lPensionDestination)

                lfrmRetrievePensionSyncUpdates.PensionSyncDestination = lPensionDestination

                ' ShowDialog is modal, so this routine returns only after the download dialog is
                ' closed.
                lfrmRetrievePensionSyncUpdates.ShowDialog()
            End If
        End If
    End Sub

    'CLOSE THE CURRENT PAY PERIOD FOR THE EMPLOYEE
    Public Function CloseEmployeePayPeriod(Optional ByVal vblnDisplayErrorMessages As Boolean = True) As Boolean
        Dim lblnUpdated As Boolean
        Dim ldtmPayDate As Date
        Dim ldtmLeaveStartDate As Date
        Dim ldtmPensionEndDate As Date
        Dim lintPayrollStatusID As Integer
        ' This flag stays True and is what UpdateEmployeeObject receives. vblnDisplayErrorMessages
        ' only gates the information messages in the other Case branches.
        Dim lblnDisplayMessages As Boolean = True

        On Error GoTo ErrHnd

        CalculationMode = qgCalculationModeEnum.qgCalculationModeClose
        Calculated = False
        HasBeenCalculated = False
        EmployeeLoaded = False

        Dim lcolEmployeePensionFunds As clsEmployeePensionFunds
        Dim lcolLUPayFrequencys As clsLUPayFrequencys
        Dim lcolLUPayrollStatuss As clsLUPayrollStatuss
        Dim lcolPayAEOs As clsPayAEOs
        Dim lcolPays As New clsPays

        ' The select's success becomes the first result. If it fails, nothing below runs and False
        ' is returned. If it succeeds with no pays, nothing runs and True is returned.
        CloseEmployeePayPeriod = gobjCYRITO.TorteTecSelectPayForEmployee(gobjGlobalData.CurrentEmployee.PKEmployee, lcolPays)

        Dim ldblCFDeficitAmount As Double
        Dim lintCount As Integer

        If lcolPays.Count > 0 And CloseEmployeePayPeriod Then
            mObjPay = GetLatestPayPeriodObject(lcolPays)

            ' Select Case True runs the first branch whose expression is True. The last branch
            ' lists the literal True, so any LastPayStatus other than 2, 3, 1 or 8 ends there.
            Select Case True
                Case gobjGlobalData.CurrentEmployee.LastPayStatus = 2
                    ' The pay record moves from 2 to 3 first. The employee's LastPayStatus is
                    ' changed to match only after that pay update succeeds.
                    mObjPay.PayStatus = 3
                    CloseEmployeePayPeriod = gobjCYRITO.TorteTecUpdateEntity("Pay", mObjPay)

                    If CloseEmployeePayPeriod Then
                        gobjGlobalData.CurrentEmployee.LastPayStatus = 3

                        ' Opt-in and opt-out dates are compared as Julian numbers, and one of them
                        ' is reset depending on ActiveAEPension. Example: an opt-in later than the
                        ' opt-out with an active AE pension resets the opt-out to the default
                        ' setting.
                        If CDate2Julian(gobjGlobalData.CurrentEmployee.OptInEnrolment) > CDate2Julian(gobjGlobalData.CurrentEmployee.JobholderOptOut) And gobjGlobalData.CurrentEmployee.ActiveAEPension Then
                            gobjGlobalData.CurrentEmployee.JobholderOptOut = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
                        End If

                        If CDate2Julian(gobjGlobalData.CurrentEmployee.OptInEnrolment) < CDate2Julian(gobjGlobalData.CurrentEmployee.JobholderOptOut) And Not gobjGlobalData.CurrentEmployee.ActiveAEPension Then
                            gobjGlobalData.CurrentEmployee.OptInEnrolment = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
                        End If

                        lcolEmployeePensionFunds = New clsEmployeePensionFunds
                        ' Only the first fund flagged AEPension is looked at, because the Exit For
                        ' leaves whether or not its end date was cleared. Its end date is kept for
                        ' the opt-in check after the loop.
                        If gobjCYRITO.TorteTecSelectEntityByFK("EmployeePensionFund", "Employee", gobjGlobalData.CurrentEmployee.PKEmployee, lcolEmployeePensionFunds, "") Then
                            For Each lobjEmployeePensionFund As clsEmployeePensionFund In lcolEmployeePensionFunds.CollectionObj
                                If lobjEmployeePensionFund.AEPension Then
                                    ldtmPensionEndDate = lobjEmployeePensionFund.PensionEndDate
                                    If CDate2Julian(gobjGlobalData.CurrentEmployee.OptInEnrolment) > CDate2Julian(ldtmPensionEndDate) And gobjGlobalData.CurrentEmployee.ActiveAEPension Then
                                        lobjEmployeePensionFund.PensionEndDate = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
                                        ' A failure here is not acted on directly, because the
                                        ' Employee save below overwrites the result either way.
                                        CloseEmployeePayPeriod = gobjCYRITO.TorteTecUpdateEntity("EmployeePensionFund", lobjEmployeePensionFund)
                                    End If
                                    Exit For
                                End If
                            Next
                        End If

                        ' If no AE fund was found, ldtmPensionEndDate still holds the Date
                        ' default, and that is the value compared here.
                        If CDate2Julian(gobjGlobalData.CurrentEmployee.OptInEnrolment) < CDate2Julian(ldtmPensionEndDate) And Not gobjGlobalData.CurrentEmployee.ActiveAEPension Then
                            gobjGlobalData.CurrentEmployee.OptInEnrolment = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
                        End If

                        gobjGlobalData.CurrentEmployee.FPSSubmitted = False

                        ' Each Employee save in this routine first moves a portal row status of 1
                        ' to 2. Other values are left unchanged.
                        If gobjGlobalData.CurrentEmployee.enmPortalRowStatus = 1 Then
                            gobjGlobalData.CurrentEmployee.enmPortalRowStatus = 2
                        End If

                        ' This save alone decides whether the rest of the status-2 work runs.
                        If gobjCYRITO.TorteTecUpdateEntity("Employee", gobjGlobalData.CurrentEmployee) Then
                            CloseEmployeePayPeriod = True
                        Else
                            CloseEmployeePayPeriod = False
                        End If
                    End If

                    If CloseEmployeePayPeriod Then
                        ' The result of UpdateEmployeeObject gates the tree refresh, the AEO
                        ' processing and the holiday roll-forward below. It does not gate the
                        ' leaver check further down.
                        CloseEmployeePayPeriod = UpdateEmployeeObject(lblnDisplayMessages, lblnUpdated)

                        If CloseEmployeePayPeriod Then
                            ' Bulk runs skip rebuilding the tree view.
                            If Not gobjGlobalData.BulkProcess Then
                                PopulateTreeView(gobjGlobalData.CurrentCompany.CompanyName)
                            End If

                            mcolEmployeeAEOs = New clsEmployeeAEOs
                            If gobjCYRITO.TorteTecSelectEntityByFK("EmployeeAEO", "Employee", gobjGlobalData.CurrentEmployee.PKEmployee, mcolEmployeeAEOs, "") Then
                                For Each lobjEmployeeAEO As clsEmployeeAEO In mcolEmployeeAEOs.CollectionObj
                                    With lobjEmployeeAEO
                                        ldblCFDeficitAmount = 0
                                        lcolPayAEOs = New clsPayAEOs
                                        If gobjCYRITO.TorteTecSelectEntityByFK("PayAEO", "EmployeeAEO", lobjEmployeeAEO.PKEmployeeAEO, lcolPayAEOs, "") Then
                                            ' The deficit comes from the last item in the
                                            ' collection, indexed 1 to Count. With no PayAEO rows
                                            ' it stays 0.
                                            ldblCFDeficitAmount = lcolPayAEOs.Item(lcolPayAEOs.Count).CFDeficitAmount
                                        End If

                                        ' An order is marked finished only with no brought-forward
                                        ' loan, a positive loan, not already finished, a zero
                                        ' carried deficit, and a pay date on or after RBStartDate.
                                        ' Example: LoanAmount 500, BFLoanAmount 0, deficit 0 and
                                        ' PayDate equal to RBStartDate set PaymentsFinished.
                                        If .BFLoanAmount = 0 And .LoanAmount > 0 And Not .PaymentsFinished And ldblCFDeficitAmount = 0 Then
                                            If Not mObjPay.PayDate < .RBStartDate Then
                                                .PaymentsFinished = True
                                                CloseEmployeePayPeriod = gobjCYRITO.TorteTecUpdateEntity("EmployeeAEO", lobjEmployeeAEO)
                                            End If
                                        End If
                                    End With

                                    ' Runs for every order, whether or not it was just marked
                                    ' finished, using the closed pay's date.
                                    CheckAEOFinishDate(lobjEmployeeAEO, mObjPay.PayDate)
                                Next
                            End If

                            With gobjGlobalData.CurrentEmployee
                                .HolDaysChanged = False
                                .HolCreditsChanged = False
                                ' Carried-forward holiday credit values become the brought-forward
                                ' values, and the change flags are cleared.
                                .BFHolidayCreditsTaken = .CFHolidayCreditsTaken
                                .BFHolidayCreditsAdjustment = .CFHolidayCreditsAdjustment
                            End With

                            If gobjGlobalData.CurrentEmployee.enmPortalRowStatus = 1 Then
                                gobjGlobalData.CurrentEmployee.enmPortalRowStatus = 2
                            End If

                            ' The result of this save replaces any AEO update result from the loop
                            ' above.
                            CloseEmployeePayPeriod = gobjCYRITO.TorteTecUpdateEntity("Employee", gobjGlobalData.CurrentEmployee)
                        End If

                        ' Pays are reloaded after the saves above. This block runs whenever the
                        ' Employee save succeeded, even if UpdateEmployeeObject or the later saves
                        ' failed.
                        lcolPays = New clsPays
                        If gobjCYRITO.TorteTecSelectPayForEmployee(gobjGlobalData.CurrentEmployee.PKEmployee, lcolPays) Then
                            ' Walks backwards from the last pay and handles only the first one
                            ' whose status is not 4. The Exit For leaves after it whether or not
                            ' the lookups succeed.
                            For lintCount = lcolPays.Count To 1 Step -1
                                If Not lcolPays.Item(lintCount).PayStatus = 4 Then
                                    lcolLUPayFrequencys = New clsLUPayFrequencys
                                    If gobjCYRITO.TorteTecSelectEntity("LUPayFrequency", lcolPays.Item(lintCount).FKLUPayFrequency, lcolLUPayFrequencys) Then
                                        ' RetrieveLeaveStartDate fills ldtmLeaveStartDate from the
                                        ' pay's PayWM and the frequency name. The date argument is
                                        ' turned into a number by CDate2Julian and back into a
                                        ' Date by Date.FromOADate.
                                        RetrieveLeaveStartDate(ldtmLeaveStartDate, lcolPays.Item(lintCount).PayWM, lcolLUPayFrequencys.Item(1).PayFrequency, Date.FromOADate(CDate2Julian(ldtmPayDate)))

                                        ' A leave date on or before the computed start date,
                                        ' together with a current status of "Due to Leave",
                                        ' switches the employee to the ID of the "Left" record.
                                        ' That ID is found among the loaded LUPayrollStatus rows.
                                        If Not gobjGlobalData.CurrentEmployee.LeaveDate > ldtmLeaveStartDate Then
                                            lcolLUPayrollStatuss = New clsLUPayrollStatuss
                                            If gobjCYRITO.TorteTecSelectEntity("LUPayrollStatus", gobjGlobalData.CurrentEmployee.FKLUPayrollStatus, lcolLUPayrollStatuss) Then
                                                If lcolLUPayrollStatuss.Item(1).PayrollStatus = "Due to Leave" Then
                                                    SelectLUPayrollStatusRecords(lcolLUPayrollStatuss)
                                                    IdentifyLUPayrollStatusRecord("Left", lcolLUPayrollStatuss, lintPayrollStatusID)
                                                    gobjGlobalData.CurrentEmployee.FKLUPayrollStatus = lintPayrollStatusID

                                                    If gobjGlobalData.CurrentEmployee.enmPortalRowStatus = 1 Then
                                                        gobjGlobalData.CurrentEmployee.enmPortalRowStatus = 2
                                                    End If

                                                    ' This save's result is not captured, so it does not
                                                    ' change the return value.
                                                    gobjCYRITO.TorteTecUpdateEntity("Employee", gobjGlobalData.CurrentEmployee)
                                                End If
                                            End If
                                        End If
                                    End If
                                    Exit For
                                End If
                            Next lintCount
                        End If
                    End If

                ' This branch and the two below only show messages. They leave the result as the
                ' True returned by the first select.
                Case gobjGlobalData.CurrentEmployee.LastPayStatus = 3
                    If vblnDisplayErrorMessages Then
                        DisplayInformationMessage("Employee pay record has already been closed for this pay period.")
                    End If

                Case gobjGlobalData.CurrentEmployee.LastPayStatus = 1, gobjGlobalData.CurrentEmployee.LastPayStatus = 8
                    If vblnDisplayErrorMessages Then
                        DisplayInformationMessage("The pay period can not be closed because the employee has not been paid" & vbCrLf & vbCrLf & " Please use the Open and Pay facility.")
                    End If

                Case gobjGlobalData.CurrentEmployee.LastPayStatus = 5, True, True
                    If vblnDisplayErrorMessages Then
                        DisplayInformationMessage("Employee requires re-calculation before closing.")
                    End If
            End Select
        End If

        lcolPays = Nothing

        Exit Function
ErrHnd:
        With Err()
            ' Errors raised under the "GALNETEC" source are re-raised with this method's name so
            ' callers can see where they came from; other sources pass through unchanged.
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmMain.CloseEmployeePayPeriod"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With
    End Function

    'RETRIEVE LATEST PAY PERIOD OBJECT FOR EMPLOYEE
    Public Function GetLatestPayPeriodObject(ByVal vcolPays As clsPays) As clsPay
        On Error GoTo ErrHnd
        Dim lblnFound As Boolean = True
        Dim llngCount As Integer

        ' Scans from the highest index down and stops at the first pay whose PayStatus is not 4.
        ' lblnFound stays True only when every pay has status 4 or the collection is empty, and
        ' then Nothing is returned. Example: statuses 3, 2, 4 at indexes 1 to 3 give index 2.
        For llngCount = vcolPays.Count To 1 Step -1

            With vcolPays.Item(llngCount)
                If Not .PayStatus = 4 Then
                    lblnFound = False
                    Exit For
                End If
            End With
        Next llngCount

        If lblnFound Then
            Return Nothing
        Else
            Dim lobjPay As New clsPay
            ' llngCount still holds the index where the loop exited.
            lobjPay = vcolPays.Item(llngCount)
            Return lobjPay
        End If

        Exit Function
ErrHnd:
        With Err()
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmMain.GetLatestPayPeriodObject"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With
    End Function

    'RETURN CALCULATION TYPE FROM CYRITO FOR NETPAY CALCULATION
    Public Function ReturnCalculationType() As Integer

        On Error GoTo ErrHnd

        Dim lobjDataItem As DataItem
        Dim lintCalculationType As Integer

        ' Bulk runs take the type from the employee record whatever the bureau and system-date
        ' settings are. Interactive runs use the combo's selected item unless QPayMode is on.
        If gobjGlobalData.BureauBulkPay And gobjGlobalData.BulkProcess And gobjGlobalData.CurrentConfiguration.UseSystemDate Then
            lintCalculationType = gobjGlobalData.CurrentEmployee.CalculationType
        Else
            If gobjGlobalData.BulkProcess Then
                lintCalculationType = gobjGlobalData.CurrentEmployee.CalculationType
            Else
                If gobjGlobalData.CurrentEmployee.QPayMode = False Then
                    ' The combo item's ID is converted with CInt, so it must hold a numeric value.
                    lobjDataItem = CType(frmMDI.cboCalcType.Items.Item(frmMDI.cboCalcType.SelectedIndex), DataItem)
                    lintCalculationType = CInt(lobjDataItem.ID)
                Else
                    lintCalculationType = gobjGlobalData.CurrentEmployee.CalculationType
                End If
            End If
        End If

        ' -1 and 0 both yield 0, and 1 to 3 pass through. Any other value falls out of the Select
        ' and the function returns Integer's default of 0. Example: a stored type of 7 returns 0.
        Select Case lintCalculationType
            Case -1, 0
                Return 0

            Case 1
                Return 1

            Case 2
                Return 2

            Case 3
                Return 3

        End Select

        Exit Function
ErrHnd:
        With Err()
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmMain.ReturnCalculationType"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With
    End Function

    'RETRIEVE PENULTIMATE PAY PERIOD OBJECT FOR EMPLOYEE
    Public Function GetPenultimatePayPeriodObject(ByVal vcolPays As clsPays) As clsPay

        On Error GoTo ErrHnd

        Dim llngLastRecord As Integer
        Dim llngFirstRecord As Integer

        llngLastRecord = 0

        ' Counts pays whose status is not 4, working from the end, and exits on the second one,
        ' which leaves the counter at its index. Example: statuses 3, 4, 3 at indexes 1 to 3 count
        ' index 3, skip 2, and stop at index 1.
        For llngFirstRecord = vcolPays.Count To 1 Step -1

            With vcolPays.Item(llngFirstRecord)
                If Not .PayStatus = 4 Then
                    llngLastRecord = llngLastRecord + 1
                    If llngLastRecord = 2 Then
                        Exit For
                    End If
                End If
            End With
        Next llngFirstRecord

        Dim lobjPay As New clsPay

        ' With fewer than two such pays the loop runs out with the counter at 0, so the first pay
        ' in the collection is returned instead.
        If llngFirstRecord = 0 Then
            llngFirstRecord = 1
        End If

        lobjPay = vcolPays.Item(llngFirstRecord)

        Return lobjPay

        Exit Function
ErrHnd:
        With Err()
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmMain.GetPenultimatePayPeriodObject"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With
    End Function

End Class
