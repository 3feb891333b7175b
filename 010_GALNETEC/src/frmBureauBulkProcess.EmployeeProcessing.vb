' Runs the per-employee steps of a bulk pay run from a partial form class, reaching the open main
' form through Application.OpenForms by the mstr_MODULE_NAME key and using its pay collections and
' second-payment counter. PrepareNewEmployee clears that form's state and loads the employee, and
' sometimes the employee's company, into gobjGlobalData; ProcessEmployee then checks the demo
' expiry, validates and pays that employee, and saves any changed standard hours or salary. The
' Copy functions build unsaved pay addition and deduction records from templates, with
' CheckPayHistoryRate as a rate fallback for salaried staff. Every method except the two
' second-payment helpers re-raises errors through an On Error handler that renames a "GALNETEC"
' source.
Option Strict Off
Option Explicit On

Partial Friend Class frmBureauBulkProcess
    Inherits System.Windows.Forms.Form



    ''' <summary>
    ''' Empties the eleven pay-item collections on the main form so that items from the previous
    ''' employee don't carry into the next one.
    ''' </summary>
    Private Function ClearfrmMainCollections() As Boolean

        On Error GoTo ProcErr

        Dim objForm As Form
        Dim objMain As frmMain
        Dim colObjForms As FormCollection

        colObjForms = Application.OpenForms

        ' FormCollection.Item returns Nothing when no open form has this name, so the first Clear
        ' call would then raise and go to ProcErr.
        objMain = CType(colObjForms.Item(mstr_MODULE_NAME), frmMain)

        ' The result is set before the clears, and any failure is re-raised rather than returned,
        ' so the caller never gets False from this function.
        ClearfrmMainCollections = True

        objMain.PayNIs.Clear()
        objMain.PayAdditions.Clear()
        objMain.PayDeductions.Clear()
        objMain.PayPensionFunds.Clear()
        objMain.PayHolidays.Clear()
        objMain.PayAEOs.Clear()
        objMain.PayAbsences.Clear()
        objMain.PaySAPs.Clear()
        objMain.PaySicks.Clear()
        objMain.PaySMPs.Clear()
        objMain.PaySPPs.Clear()

        objMain = Nothing

        Exit Function

ProcErr:
        ' The UCase comparison makes the check case-insensitive. Only a "GALNETEC" source is
        ' replaced, with a method-qualified name, so the caller can see where the error came from;
        ' any other source passes through unchanged. The same pattern is used in every On Error
        ' handler below.
        Dim objError As ErrObject = Err
        If UCase(objError.Source) = "GALNETEC" Then
            objError.Source = "frmMain.ClearfrmMainCollections"
        End If
        objError.Raise(Err.Number, objError.Source, Err.Description)
        objError = Nothing

    End Function

    ''' <summary>
    ''' Loads the employee by primary key into a new collection and makes its first item the current
    ''' employee. The return value is the result of the last select that ran.
    ''' </summary>
    Private Function SetCurrentEmployee(ByVal vlngPKEmployee As Integer) As Boolean

        On Error GoTo ProcErr

        Dim objCompanys As CYRITO.clsCompanys

        Dim objEmployees As New CYRITO.clsEmployees


        SetCurrentEmployee = True

        SetCurrentEmployee = gobjCYRITO.TorteTecSelectEntity("Employee", vlngPKEmployee, objEmployees)

        gobjGlobalData.CurrentEmployee = objEmployees.Item(1)

        ' When the configuration allows searching all companies and the employee belongs to
        ' another company, the current company is switched to that company. Later steps, such as
        ' the anomaly records in ClosePayPeriod, then use the matching company name and client
        ' number.
        If gobjGlobalData.CurrentConfiguration.SearchAllCompaniesForEmployee And
                gobjGlobalData.CurrentEmployee.FKCompany <> gobjGlobalData.CurrentCompany.PKCompany Then
            objCompanys = New CYRITO.clsCompanys
            SetCurrentEmployee = gobjCYRITO.TorteTecSelectEntity("Company", CInt(gobjGlobalData.CurrentEmployee.FKCompany), objCompanys)
            gobjGlobalData.CurrentCompany = objCompanys.Item(1)
        End If

        Exit Function

ProcErr:
        Dim objError As ErrObject = Err
        If UCase(objError.Source) = "GALNETEC" Then
            objError.Source = "frmMain.SetCurrentEmployee"
        End If
        objError.Raise(Err.Number, objError.Source, Err.Description)
        objError = Nothing

    End Function
    ''' <summary>
    ''' Fills a pay deduction from its template. The -1 values are placeholders for the record's own
    ''' key and its pay, the bank account is the blank one, and the payment method is the record
    ''' found by the "N/A" code. The record is never hourly, and its amount is the one passed in.
    ''' </summary>
    Private Function CopyDeductionToPayDeduction(ByRef robjPayDeduction As CYRITO.clsPayAdditionDeduction, _
                                                 ByVal vobjDeduction As CYRITO.clsAdditionDeduction, _
                                                 ByVal vdblHours As Double, _
                                                 ByVal vdblAmount As Double) As Boolean

        On Error GoTo ProcErr

        Dim lngFKAdditionDeduction As Integer
        Dim lngFKBankAccount As Integer
        Dim lngFKLUPaymentMethod As Integer
        Dim objLUPayMethod As CYRITO.clsLUPaymentMethods

        CopyDeductionToPayDeduction = True

        With robjPayDeduction
            .PKPayAdditionDeduction = -1
            .FKPay = -1
            .FKAdditionDeduction = vobjDeduction.PKAdditionDeduction
            Call ReturnBlankFKBankAccount(lngFKBankAccount)
            .FKBankAccount = lngFKBankAccount
            objLUPayMethod = New CYRITO.clsLUPaymentMethods
            Call SelectLUPaymentMethodRecords(objLUPayMethod)
            Call IdentifyLUPaymentMethodRecord("N/A", objLUPayMethod, lngFKLUPaymentMethod)
            .FKLUPaymentMethod = lngFKLUPaymentMethod
            .Hours = False
            .NumberOfHours = 0
            .Rate = 0
            .Amount = vdblAmount
            .GrossedUpAmount = 0
            .BFLoanAmount = 0
            .BFLoanDeduction = 0
            ' The department is looked up from the template key, cast to Integer for the call and
            ' then to Long for the property.
            .FKDepartment = CLng(VALRAVAN.clsAdditionDeduction.GetFKDepartment(CInt(vobjDeduction.PKAdditionDeduction)))

        End With

        Exit Function

ProcErr:
        Dim objError As ErrObject = Err
        If UCase(objError.Source) = "GALNETEC" Then
            objError.Source = "frmMain.CopyDeductionToPayDeduction"
        End If
        objError.Raise(Err.Number, objError.Source, Err.Description)
        objError = Nothing

    End Function
    ''' <summary>
    ''' Fills a pay addition from its template. It is hourly when the template has a multiplier or
    ''' an optional rate; otherwise it is a flat amount. Every rate is rounded to four places
    ''' through FormatString and CDbl, and every amount to two places.
    ''' </summary>
    Private Function CopyAdditionToPayAddition(ByRef robjPayAddition As CYRITO.clsPayAdditionDeduction, _
                                               ByVal vobjAddition As CYRITO.clsAdditionDeduction, _
                                               ByVal vdblHours As Double, _
                                               ByVal vdblAmount As Double, _
                                               ByRef rstrMsg As String, _
                                               ByVal vdblRate As Double, _
                                               ByVal strVarName As String) As Boolean
        On Error GoTo ProcErr

        Dim lngFKAdditionDeduction As Integer
        Dim lngFKBankAccount As Integer
        Dim lngFKLUPaymentMethod As Integer
        Dim objLUPayMethod As CYRITO.clsLUPaymentMethods
        Dim dblRate As Double

        CopyAdditionToPayAddition = True

        With robjPayAddition
            .PKPayAdditionDeduction = -1
            .FKPay = -1
            .FKAdditionDeduction = vobjAddition.PKAdditionDeduction
            Call ReturnBlankFKBankAccount(lngFKBankAccount)
            .FKBankAccount = lngFKBankAccount
            objLUPayMethod = New CYRITO.clsLUPaymentMethods
            Call SelectLUPaymentMethodRecords(objLUPayMethod)
            Call IdentifyLUPaymentMethodRecord("N/A", objLUPayMethod, lngFKLUPaymentMethod)
            .FKLUPaymentMethod = lngFKLUPaymentMethod
            ' Set hours if paying an hourly rate
            If vobjAddition.Multiplier > 0 Or vobjAddition.OptionalRate > 0 Then
                .Hours = True
            Else
                .Hours = False
            End If

            'IF there is an hours value set then rate = Value 
            If .Hours Then
                .NumberOfHours = vdblHours
                'Allow a variable addition to be overwritten by the user
                If vobjAddition.Var And vdblRate <> 0 Then
                    .Rate = CDbl(FormatString(CStr(vdblRate), "###################0.0000"))
                    .Amount = CDbl(FormatString(CStr(.Rate * .NumberOfHours), "################0.00"))
                    .VarName = strVarName
                    .OriginalRateForVar = CDbl(FormatString(CStr(.Rate), "###################0.0000"))
                Else

                    ' When no override applies, the rate is chosen in this order: optional rate
                    ' times multiplier, then for salaried staff their PayRate, then the
                    ' pay-history rate, then Salary divided by StdHours. Hourly staff use their
                    ' PayRate. Each choice is multiplied by the template's multiplier.
                    If vobjAddition.OptionalRate > 0 Then
                        .Rate = CDbl(FormatString(CStr(vobjAddition.OptionalRate * vobjAddition.Multiplier), "###################0.0000"))
                        If vobjAddition.Var Then
                            .OriginalRateForVar = CDbl(FormatString(CStr(vobjAddition.OptionalRate), "###################0.0000"))
                        End If
                    Else
                        If gobjGlobalData.CurrentEmployee.Salaried Then
                            'The employee's rate in a salaried PP run is not the same as in the employee record
                            If gobjGlobalData.CurrentEmployee.PayRate > 0 Then
                                .Rate = CDbl(FormatString(CStr(gobjGlobalData.CurrentEmployee.PayRate * vobjAddition.Multiplier), "###################0.0000"))
                                If vobjAddition.Var Then
                                    .OriginalRateForVar = CDbl(FormatString(CStr(gobjGlobalData.CurrentEmployee.PayRate), "###################0.0000"))
                                End If
                            Else
                                If CheckPayHistoryRate(dblRate, CInt(gobjGlobalData.CurrentEmployee.PKEmployee)) Then
                                    .Rate = CDbl(FormatString(CStr(dblRate * vobjAddition.Multiplier), "###################0.0000"))
                                    If vobjAddition.Var Then
                                        .OriginalRateForVar = CDbl(FormatString(CStr(dblRate), "###################0.0000"))
                                    End If
                                Else
                                    ' This writes the derived rate back onto the global employee.
                                    ' For example, Salary 2000 and StdHours 160 give PayRate 12.5,
                                    ' and a multiplier of 2 then gives Rate 25.0000.
                                    gobjGlobalData.CurrentEmployee.PayRate = gobjGlobalData.CurrentEmployee.Salary / gobjGlobalData.CurrentEmployee.StdHours
                                    .Rate = CDbl(FormatString(CStr(gobjGlobalData.CurrentEmployee.PayRate * vobjAddition.Multiplier), "###################0.0000"))
                                    If vobjAddition.Var Then
                                        .OriginalRateForVar = CDbl(FormatString(CStr(gobjGlobalData.CurrentEmployee.PayRate), "###################0.0000"))
                                    End If
                                End If
                            End If

                        Else
                            ' For example, an hourly employee with PayRate 10 and a multiplier of
                            ' 1.5 gets Rate 15.0000; with 8 hours the amount below becomes 120.00.
                            .Rate = CDbl(FormatString(CStr(gobjGlobalData.CurrentEmployee.PayRate * vobjAddition.Multiplier), "###################0.0000"))
                            If vobjAddition.Var Then
                                .OriginalRateForVar = CDbl(FormatString(CStr(gobjGlobalData.CurrentEmployee.PayRate), "###################0.0000"))
                            End If
                        End If
                    End If
                    .Rate = CDbl(FormatString(CStr(.Rate), "###################0.0000"))
                    If vobjAddition.Var Then
                        .OriginalRateForVar = CDbl(FormatString(CStr(.OriginalRateForVar), "###################0.0000"))
                    End If

                    ' The amount uses the rounded rate, so it can differ slightly from an amount
                    ' computed with the unrounded rate.
                    .Amount = CDbl(FormatString(CStr(.Rate * .NumberOfHours), "################0.00"))
                End If
            Else
                ' A flat addition keeps hours and rate at zero and takes the caller's amount as it
                ' is.
                .NumberOfHours = 0
                .Rate = 0
                .Amount = vdblAmount
            End If
            .GrossedUpAmount = 0
            .BFLoanAmount = 0
            .BFLoanDeduction = 0
        End With

        Exit Function

ProcErr:
        Dim objError As ErrObject = Err
        If UCase(objError.Source) = "GALNETEC" Then
            objError.Source = "frmMain.CopyAdditionToPayAddition"
        End If
        objError.Raise(Err.Number, objError.Source, Err.Description)
        objError = Nothing

    End Function

    ''' <summary>
    ''' Returns True, and sets rdblRate, only when the pay-history record that
    ''' ReturnCurrentPayRatePK picks is salaried and has a non-zero pay rate. In every other case,
    ''' including a failed history load, it returns False and leaves rdblRate unchanged.
    ''' </summary>
    Private Function CheckPayHistoryRate(ByRef rdblRate As Double, _
                                         ByVal vlngPKEmployee As Integer) As Boolean

        On Error GoTo ProcErr

        Dim lngMaxPayHistory As Integer
        Dim blnSuccess As Boolean
        Dim objMaxPayHistory As CYRITO.clsPayHistory
        Dim objPayHistorys As New CYRITO.clsPayHistorys
        Dim objPayHistory As CYRITO.clsPayHistory
        Dim strErrorMsg As String


        CheckPayHistoryRate = False

        blnSuccess = gobjCYRITO.TorteTecSelectPayHistoryByEmployee(objPayHistorys, vlngPKEmployee)

        If blnSuccess Then
            lngMaxPayHistory = ReturnCurrentPayRatePK(vlngPKEmployee, objPayHistorys, 0, False, "")

            'check to see if the employee is on salary hist
            For Each objPayHistory In objPayHistorys.CollectionObj
                With objPayHistory
                    If .PKPayHistory = lngMaxPayHistory Then
                        If .Salaried Then
                            If .PayRate = 0 Then
                                CheckPayHistoryRate = False
                            Else
                                rdblRate = .PayRate
                                CheckPayHistoryRate = True
                            End If

                        End If
                    End If

                End With
            Next

        End If

        Exit Function

ProcErr:
        Dim objError As ErrObject = Err
        If UCase(objError.Source) = "GALNETEC" Then
            objError.Source = "frmMain.CheckPayHistoryRate"
        End If
        objError.Raise(Err.Number, objError.Source, Err.Description)
        objError = Nothing

    End Function
    ''' <summary>
    ''' Handles the employee's last pay status. Status 2 asks the main form to close the pay period,
    ''' and logs a "locked by another user" anomaly if that fails. Status 3 only logs the closed
    ''' anomaly. Any other status does nothing and returns True.
    ''' </summary>
    Private Function ClosePayPeriod() As Boolean

        On Error GoTo ProcErr

        Dim blnSuccess As Boolean
        Dim objMain As GALNETEC.frmMain
        Dim colObjForms As FormCollection

        colObjForms = Application.OpenForms

        objMain = CType(colObjForms.Item(mstr_MODULE_NAME), frmMain)
        ClosePayPeriod = True
        With gobjGlobalData.CurrentEmployee
            If .LastPayStatus = 2 Then
                If Not objMain.CloseEmployeePayPeriod(False) Then
                    ' When an anomaly is logged, the return value becomes the result of that
                    ' insert rather than the result of the close.
                    ClosePayPeriod = modMain.InsertReportPayAnomalyRecord(.Surname & ", " & .Forenames, .StaffNo, "Record locked by another user", gobjGlobalData.CurrentCompany.CompanyName, gobjGlobalData.CurrentCompany.ClientNumber, "")
                End If
            ElseIf .LastPayStatus = 3 Then
                ClosePayPeriod = modMain.InsertReportPayAnomalyRecord(.Surname & ", " & .Forenames, .StaffNo, mstr_ANOMALY_CLOSED, gobjGlobalData.CurrentCompany.CompanyName, gobjGlobalData.CurrentCompany.ClientNumber, "")
            End If

        End With

        objMain = Nothing

        Exit Function

ProcErr:
        Dim objError As ErrObject = Err
        If UCase(objError.Source) = "GALNETEC" Then
            objError.Source = "frmMain.ClosePayPeriod"
        End If
        objError.Raise(Err.Number, objError.Source, Err.Description)
        objError = Nothing
    End Function

    ''' <summary>
    ''' Process a single employee.
    ''' </summary>
    Private Function ProcessEmployee(ByRef rblnStdHoursChanged As Boolean,
                                     ByVal vdblStdHours As Double,
                                     ByVal vlngPKEmployee As Integer,
                                     ByRef rlngAnomaliesCount As Integer,
                                     ByRef rlngPaidCount As Integer,
                                     ByVal vdblBasicPay As Double,
                                     ByRef rblnBasicPayChanged As Boolean,
                                     ByRef rlngWarningsCount As Integer,
                                     ByRef rblnRunAnomaly As Boolean) As Boolean

        Dim lngNoOfMonths As Integer
        Dim objTodayDate As Date
        Dim lngRecordsAffected As Integer = 0

        On Error GoTo ProcErr

        objTodayDate = Today()

        Dim lngPayFrequency As Integer
        Dim strMsg As String

        ' Maps the pay-frequency code to the number of months in one period, which is passed to
        ' PayEmployee. Codes 1 and 2 give 1, 3 gives 2, 4 gives 4, 5 gives 3, 6 gives 6 and 7
        ' gives 12; any other code leaves the value at 0.
        lngPayFrequency = ReturnPayFrequency(vlngPKEmployee, "")

        Select Case lngPayFrequency
            Case 1, 2
                lngNoOfMonths = 1
            Case 3
                lngNoOfMonths = 2
            Case 4
                lngNoOfMonths = 4
            Case 5
                lngNoOfMonths = 3
            Case 6
                lngNoOfMonths = 6
            Case 7
                lngNoOfMonths = 12
        End Select

        gobjGlobalData.PayFrequency = CType(lngPayFrequency, qgPayFrequencyEnum)

        ' The demo has expired when its end date is earlier than today, compared as Julian day
        ' numbers, or is at or below the default-date marker. The configuration is then reloaded,
        ' the user is told, the end date is set to the default marker and saved, and this employee
        ' is skipped with the save's result as the return value.
        If gobjGlobalData.DemoMode And (CDate2Julian(gobjGlobalData.CurrentConfiguration.DemoEndDate) < CDate2Julian(objTodayDate) _
                                        Or gobjGlobalData.CurrentConfiguration.DemoEndDate <= GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_CHECKING) Then
            gobjCYRITO.TorteTecSelectConfiguration(gobjGlobalData.CurrentConfiguration)

            strMsg = ("Your trial period has now ended. " & vbCrLf & vbCrLf & "In order to continue to use this software you " & vbCrLf & "will need to purchase and enter a registration PIN.")
            Call DisplayInformationMessage(strMsg)
            gobjGlobalData.CurrentConfiguration.DemoEndDate = GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
            ProcessEmployee = gobjCYRITO.TorteTecUpdateConfiguration(gobjGlobalData.CurrentConfiguration, CYRITO.clsQTACBL.enmConfigurationUpdateFields.DemoEndDate, lngRecordsAffected)
            Exit Function
        End If

        'Validates the employee and updates processing type accordingly
        If (ValidateEmployee(rlngAnomaliesCount, gobjGlobalData.PaySelectionTaxWm) = True) And EmpChangesOnly = False Then

            If PayEmployee(gobjGlobalData.PaySelectionTaxWm, rlngPaidCount, rlngAnomaliesCount, lngNoOfMonths, rblnRunAnomaly, rlngWarningsCount) Then
                ProcessEmployee = True
                ' After a successful payment, the employee is also closed when the batch is being
                ' closed or a second payment is pending, and the second-payment flag is then
                ' cleared.
                If CloseBatch Or SecondPayment Then
                    Call CloseEmployee(gobjGlobalData.PaySelectionTaxWm, rlngPaidCount, rlngAnomaliesCount)
                    SecondPayment = False
                End If
            Else
                ProcessEmployee = False
            End If
        End If

        ' The standard-hours and salary updates run whatever the validation or payment outcome
        ' was. Each one overwrites the return value, so the result of the last update replaces the
        ' payment result.
        If rblnStdHoursChanged Then
            gobjGlobalData.CurrentEmployee.StdHours = vdblStdHours
            ProcessEmployee = gobjCYRITO.TorteTecUpdateEntity("Employee", gobjGlobalData.CurrentEmployee)
        End If

        If rblnBasicPayChanged Then
            gobjGlobalData.CurrentEmployee.Salary = vdblBasicPay
            ProcessEmployee = gobjCYRITO.TorteTecUpdateEntity("Employee", gobjGlobalData.CurrentEmployee)
        End If

        Exit Function

ProcErr:

        Dim objError As ErrObject = Err
        If UCase(objError.Source) = "GALNETEC" Then
            objError.Source = "frmMain.ProcessEmployee"
        End If
        objError.Raise(Err.Number, objError.Source, Err.Description)
        objError = Nothing

    End Function

    ''' <summary>
    ''' Returns True only when the main form's SecondPayment counter is positive. The Catch block
    ''' rethrows the original exception unchanged.
    ''' </summary>
    Private Function DoesEmployeeHaveSecondPayment() As Boolean
        Dim objMain As GALNETEC.frmMain
        Dim colObjForms As FormCollection
        Dim blnReturn As Boolean = False

        Try

            colObjForms = Application.OpenForms

            objMain = CType(colObjForms.Item(mstr_MODULE_NAME), frmMain)

            If objMain.SecondPayment > 0 Then
                blnReturn = True
            End If

            Return blnReturn

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Sets the main form's SecondPayment counter back to zero. Any failure, including a missing
    ''' form, is rethrown.
    ''' </summary>
    Private Sub ClearSecondPayment()
        Dim objMain As GALNETEC.frmMain
        Dim colObjForms As FormCollection

        Try
            colObjForms = Application.OpenForms
            objMain = CType(colObjForms.Item(mstr_MODULE_NAME), frmMain)
            objMain.SecondPayment = 0
        Catch ex As Exception
            Throw
        End Try

    End Sub


    ''' <summary>
    ''' Prepares state for the next employee. A key of -1 keeps the current employee and skips
    ''' clearing and reloading. The dirty and changed flags are reset, and ResetCollections runs on
    ''' the main form in every case.
    ''' </summary>
    Private Function PrepareNewEmployee(ByVal vlngPKEmployee As Integer,
                                         ByRef rblnEmployeeDirty As Boolean,
                                         ByRef rblnStdHoursChanged As Boolean,
                                         ByRef rblnBasicPayChanged As Boolean) As Boolean

        On Error GoTo ProcErr

        Dim objMain As GALNETEC.frmMain
        Dim colObjForms As FormCollection

        colObjForms = Application.OpenForms

        objMain = CType(colObjForms.Item(mstr_MODULE_NAME), frmMain)

        If vlngPKEmployee <> -1 Then
            'reset the variables and collections
            Call ClearfrmMainCollections()
            'add the employee record to gobjGlobalData.CurrentEmployee object
            Call SetCurrentEmployee(vlngPKEmployee)
        End If

        rblnEmployeeDirty = False
        rblnStdHoursChanged = False
        rblnBasicPayChanged = False

        objMain.ResetCollections()
        PrepareNewEmployee = True

        objMain = Nothing


        Exit Function

ProcErr:

        Dim objError As ErrObject = Err
        If UCase(objError.Source) = "GALNETEC" Then
            objError.Source = "frmMain.PrepareNewEmployee"
        End If
        objError.Raise(Err.Number, objError.Source, Err.Description)
        objError = Nothing

    End Function


End Class
