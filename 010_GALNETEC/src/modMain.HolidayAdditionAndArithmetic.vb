' Supports the current company's payroll work in five areas: creating and detecting the
' holiday-pay addition record, deleting employees' brought-forward records, mapping a pay
' frequency to a multiplier, clearing every employee and company lock along with the tax bill
' flag, and running a two-operand calculator typed into a text box. The calculator keeps its
' pending operand and operator in module-level fields. ArithmeticCalcSetup fills those fields
' through SetArithmeticDefaults, and ArithmeticCalculation (reached by "=" or through
' CheckForArithmeticCalc) consumes and resets them. All data access goes through gobjCYRITO, and
' the company and user in use come from gobjGlobalData. Option Strict Off lets text and numbers
' convert implicitly, which the calculator depends on.
Option Strict Off
Option Explicit On

Imports GalneRen.Generic.Constants
Imports CYRITO
Imports QPAYE1819
Imports TelreNia
Imports IXVENOR
Imports VALDEVEL
Imports TelvaLia
Imports BackupAndRestore
Imports Microsoft.Office.Interop.Outlook
Imports GovGateway
Imports System.Xml.Serialization
Imports PdfSharp
Imports PdfSharp.Drawing
Imports PdfSharp.Pdf

Imports BriteLix
Imports System.Configuration.Install
Imports GarveRio
Imports System.Security.Cryptography
Imports System.ServiceProcess
Imports System.Security.Principal
Imports BraneLia

Partial Module modMain

    'these variable have to be module level

    ''' <summary>
    ''' Builds one holiday-pay addition for the current company and inserts it. The flags depend on
    ''' the company calculation type, and for the non-accrual row also on whether the employee is a
    ''' subcontractor and whether the company allows holiday accrual release. Errors are re-raised to
    ''' the caller rather than shown here.
    ''' </summary>
    Public Function InsertHolidayAddition(Optional ByVal vblnSubcontractor As Boolean = False) As Boolean

        On Error GoTo ErrorHandler

        Dim objAddition As clsAdditionDeduction
        Dim objGeneralLedgers As clsGeneralLedgers
        Dim lngGLPK As Integer

        objAddition = New clsAdditionDeduction
        objAddition.FKCompany = gobjGlobalData.CurrentCompany.PKCompany
        objGeneralLedgers = New clsGeneralLedgers
        SelectGLRecords(objGeneralLedgers)

        ' lngGLPK receives the general ledger key first and the department key second. Each value
        ' is copied into the addition before the next lookup overwrites it, so these two pairs
        ' must stay in this order.
        gobjCYRITO.TorteTecSelectPrimaryKeyNone("GeneralLedger", gobjGlobalData.CurrentCompany.PKCompany, lngGLPK)
        objAddition.FKGeneralLedger = lngGLPK
        gobjCYRITO.TorteTecSelectPrimaryKeyNone("Department", gobjGlobalData.CurrentCompany.PKCompany, lngGLPK)
        objAddition.FKDepartment = lngGLPK

        ' Calculation type 2 builds the accrual row. It feeds holiday pay and holiday credits, but
        ' stays out of tax, NIC, pension and earnings bases, cannot be modified, and is flagged
        ' UmbrellaExp. Unlike the other branch, it gets no ShortDesc.
        If gobjGlobalData.CurrentCompany.CalculationType = 2 Then 'Accrue over Period
            objAddition.Description = "Accrued Holiday Pay"
            objAddition.Addition = True
            objAddition.Tax = False
            objAddition.NIC = False
            objAddition.Pension = False
            objAddition.QualifyingEarnings = False
            objAddition.AttachableEarnings = False
            objAddition.HolidayPay = True
            objAddition.HolidayCredits = True
            objAddition.Holiday = False
            objAddition.GrossUp = False
            objAddition.Multiplier = 0
            objAddition.OptionalRate = 0
            objAddition.ReducingBalance = False
            objAddition.Modifiable = False
            objAddition.Display = False
            objAddition.PayslipPriority = 0
            objAddition.LockedBy = ""
            objAddition.LockedDate = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
            objAddition.CreationDate = Now
            objAddition.ModificationDate = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
            objAddition.UmbrellaExp = True


        Else
            ' For a subcontractor this row becomes "Retention Released" and is kept out of NIC and
            ' pension below. Tax, qualifying earnings and attachable earnings stay on in both
            ' cases, and the ShortDesc is "Q004" either way.
            If vblnSubcontractor Then
                objAddition.Description = "Retention Released"
            Else
                objAddition.Description = "Accrued Holiday Paid"
            End If
            objAddition.ShortDesc = "Q004"
            objAddition.Addition = True
            objAddition.Tax = True
            If vblnSubcontractor Then
                objAddition.NIC = False
            Else
                objAddition.NIC = True
            End If
            If vblnSubcontractor Then
                objAddition.Pension = False
            Else
                objAddition.Pension = True
            End If
            objAddition.QualifyingEarnings = True
            objAddition.AttachableEarnings = True

            ' When the company allows holiday accrual release, HolidayPay stays False.
            ' CheckForHolidayAddition therefore does not count this row as a holiday addition.
            If gobjGlobalData.CurrentCompany.AllowHolAccRelease Then
                objAddition.HolidayPay = False
            Else
                objAddition.HolidayPay = True
            End If
            objAddition.HolidayCredits = False
            objAddition.Holiday = False
            objAddition.GrossUp = False
            objAddition.Multiplier = 0
            objAddition.OptionalRate = 0
            objAddition.ReducingBalance = False
            objAddition.Modifiable = True
            objAddition.Display = False
            objAddition.PayslipPriority = 0
            objAddition.LockedBy = ""
            objAddition.LockedDate = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
            objAddition.CreationDate = Now
            objAddition.ModificationDate = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
        End If

        ' The return value is the insert's own Boolean result. An error raised by the insert goes
        ' to the handler below instead.
        InsertHolidayAddition = gobjCYRITO.TorteTecInsertEntity("additiondeduction", objAddition, -1)

        objAddition = Nothing

        Exit Function

ErrorHandler:
        With Err()
            ' A Source is replaced by the routine name only when it equals "GALNETEC" after
            ' upper-casing; a source set deeper down is kept. The error is then raised again, so
            ' the caller must handle it, and no message is shown here.
            If UCase$(.Source) = "GALNETEC" Then .Source = "modMain.InsertHolidayAddition"
            .Raise(.Number, .Source, .Description)
        End With

    End Function

    Public Function CheckForHolidayAddition() As Boolean

        Dim objAddition As clsAdditionDeduction
        Dim objAdditions As clsAdditionDeductions

        On Error GoTo ErrorHandler

        ' The result is False when the selection fails or when no addition for the current company
        ' has HolidayPay set. The loop does not stop at the first match, so the result only says
        ' whether any row matched.
        CheckForHolidayAddition = False

        objAdditions = New clsAdditionDeductions

        If gobjCYRITO.TorteTecSelectAdditionsForCompany(gobjGlobalData.CurrentCompany.PKCompany, objAdditions) Then

            For Each objAddition In objAdditions.CollectionObj

                If objAddition.HolidayPay Then
                    CheckForHolidayAddition = True
                End If

            Next

        End If

        Exit Function

ErrorHandler:
        With Err()
            If UCase$(.Source) = "GALNETEC" Then .Source = "modMain.CheckForHolidayAddition"
            ' As in InsertHolidayAddition, the error is re-raised to the caller rather than
            ' displayed.
            .Raise(.Number, .Source, .Description)
        End With

    End Function

    Public Function ClearEmpBFValues() As Boolean

        Dim blnResult As Boolean
        Dim objEmployees As New clsEmployeesForCompanys
        Dim objEmployee As clsEmployeesForCompany
        Dim strMessage As String

        On Error GoTo ErrorHandler

        Cursor.Current = Cursors.WaitCursor

        ' Selects every worker type for the current company in the current user's QPay mode,
        ' sorted by staff name. No search or display-level filter is applied.
        blnResult = gobjCYRITO.TorteTecSelectEmployeesForCompany(gobjGlobalData.CurrentCompany.PKCompany, gobjGlobalData.CurrentUser.QPayMode, objEmployees, 0,
                                                                   clsQTACBL.TorteTecSortEmployeeField.qgSortStaffName, True,
                                                                   clsQTACBL.TorteTecSearchField.qgSearchFieldNone, clsQTACBL.TorteTecSearchComparison.qgSearchComparisonNone, "",
                                                                   clsQTACBL.qgDisplayLevelsEnum.qgDisplayLevelNone, -1,
                                                                   clsQTACBL.qgDisplayLevelsEnum.qgDisplayLevelNone, -1,
                                                                   clsQTACBL.qgDisplayLevelsEnum.qgDisplayLevelNone, -1,
                                                                   clsQTACBL.qgDisplayLevelsEnum.qgDisplayLevelNone, 0,
                                                                   clsQTACBL.enmEmployeeTypeSelection.enmAllWorkers)

        For Each objEmployee In objEmployees.CollectionObj
            ' For each employee, EmployeeBFNI rows are deleted before EmployeeBF rows. Both are
            ' matched by the employee's primary key through the "Employee" foreign key.
            gobjCYRITO.TorteTecDeleteEntityByFK("EmployeeBFNI", "Employee", objEmployee.PKEmployee)

            gobjCYRITO.TorteTecDeleteEntityByFK("EmployeeBF", "Employee", objEmployee.PKEmployee)

        Next

        Cursor.Current = Cursors.Arrow
        strMessage = "All Employee BF records for Company " & gobjGlobalData.CurrentCompany.CompanyName & " have been deleted."
        DisplayInformationMessage(strMessage)
        ClearEmpBFValues = True
        Exit Function

' If an error occurs, deletions already made for earlier employees remain. The error is shown and
' the function returns False.
ErrorHandler:
        With Err()
            If UCase$(.Source) = "GALNETEC" Then .Source = "modMain.ClearEmpBFValues"
            DisplayErrorMessage(Err)
        End With

    End Function

    Public Function ReturnPayFrequencyMultiplier(ByVal vlngPayFreq As Integer, ByRef rlngPayFreqMultiplier As Integer) As Boolean

        Dim objLuPayFrequency As clsLUPayFrequency
        Dim objLuPayFrequencys As clsLUPayFrequencys
        Dim strPayFreq As String

        On Error GoTo ErrorHandler

        objLuPayFrequencys = New clsLUPayFrequencys

        ' The pay frequency key selects LUPayFrequency rows, and only the first item is read.
        ' Multipliers count weeks for the weekly-based names and months for the rest, which is why
        ' "Weekly" and "Monthly" both give 1; for example "4-weekly" gives 4 and "Quarterly" gives
        ' 3.
        If gobjCYRITO.TorteTecSelectEntity("LUPayFrequency", vlngPayFreq, objLuPayFrequencys) Then
            objLuPayFrequency = objLuPayFrequencys(1)
            strPayFreq = objLuPayFrequency.PayFrequency
            ' Names must match these literals exactly. An unmatched name or a failed lookup leaves
            ' rlngPayFreqMultiplier as the caller passed it, yet the function still returns True.
            If strPayFreq = "Weekly" Then
                rlngPayFreqMultiplier = 1
            ElseIf strPayFreq = "2-weekly" Then
                rlngPayFreqMultiplier = 2
            ElseIf strPayFreq = "4-weekly" Then
                rlngPayFreqMultiplier = 4
            ElseIf strPayFreq = "Monthly" Then
                rlngPayFreqMultiplier = 1
            ElseIf strPayFreq = "Quarterly" Then
                rlngPayFreqMultiplier = 3
            ElseIf strPayFreq = "Half-Yearly" Then
                rlngPayFreqMultiplier = 6
            ElseIf strPayFreq = "Annual" Then
                rlngPayFreqMultiplier = 12
            End If

        End If

        ReturnPayFrequencyMultiplier = True

        Exit Function

ErrorHandler:
        With Err()
            If UCase$(.Source) = "GALNETEC" Then .Source = "modMain.ReturnPayFrequencyMultiplier"
            DisplayErrorMessage(Err)
        End With

    End Function

    Public Function UnlockAllRecords() As Boolean
        Dim blnResult As Boolean
        Dim objEmployee As clsEmployee
        Dim objEmployees As clsEmployees
        Dim objCompany As clsCompany
        Dim objCompanys As clsCompanys
        Dim objUser As clsUser
        Dim objUsers As clsUsers
        Dim objConfiguration As clsConfiguration
        Dim objConfigurations As clsConfigurations
        Dim intUsersLoggedOn As Integer
        Dim frmProgress As frmVPProgress
        Dim lngTaxYear As Integer = 0

        On Error GoTo ErrorHandler

        objEmployee = New clsEmployee
        objEmployees = New clsEmployees
        objCompany = New clsCompany
        objCompanys = New clsCompanys
        objUser = New clsUser
        objUsers = New clsUsers
        objConfigurations = New clsConfigurations
        objConfiguration = New clsConfiguration

        intUsersLoggedOn = 0
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        'Check that other users are not logged in
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        blnResult = gobjCYRITO.TorteTecSelectEntities("User", clsQTACBL.TorteTecFieldSelectionEnum.qgFieldsAll, objUsers, Nothing, clsQTACBL.TorteTecSortOrderEnum.qgAscending)

        ' Every user flagged LoggedOn is counted. A count of one is allowed through; two or more
        ' stop the routine with a warning before anything is changed, and it returns False.
        For Each objUser In objUsers.CollectionObj
            With objUser
                If .LoggedOn Then
                    intUsersLoggedOn = intUsersLoggedOn + 1
                End If
            End With
        Next
        If intUsersLoggedOn > 1 Then
            DisplayWarningMessage("Users are logged in, please instruct them to log off and try again")
            Exit Function
        End If

        blnResult = gobjCYRITO.TorteTecSelectCompanies(objCompanys)

        blnResult = gobjCYRITO.TorteTecSelectEntities("Employee", clsQTACBL.TorteTecFieldSelectionEnum.qgFieldsAll, objEmployees, Nothing, clsQTACBL.TorteTecSortOrderEnum.qgAscending)

        'update a Progress Bar...
        frmProgress = New frmVPProgress
        With frmProgress
            .Text = "Unlocking Records"
            ' The progress bar is hidden, so the form acts only as a message. DoEvents lets it
            ' paint before the loops below keep the UI thread busy.
            .prgVP.Visible = False
            .Label1.Text = "Unlocking Records"
            .Height = TwipsPerPixelYNET(1000)
            .Show()
        End With

        System.Windows.Forms.Application.DoEvents()
        For Each objEmployee In objEmployees.CollectionObj
            With objEmployee
                ' Only locked employees are updated and audited. A portal row status of 1 is moved
                ' to 2 as part of the same update, and other status values are kept.
                If .Locked Then
                    .Locked = False
                    .LockedBy = ""
                    .LockedDate = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
                    If objEmployee.enmPortalRowStatus = 1 Then
                        objEmployee.enmPortalRowStatus = 2
                    End If
                    ' A failed update sets blnResult to False, but the loop carries on and the
                    ' audit record is still written for that employee.
                    If Not gobjCYRITO.TorteTecUpdateEntity("Employee", objEmployee) Then
                        blnResult = False
                    End If
                    InsertAuditRecord(-1, .PKEmployee, "Employee Locked", True, False, gobjGlobalData.CurrentUser.UserName, False)
                End If
            End With
        Next

        For Each objCompany In objCompanys.CollectionObj
            With objCompany
                ' Companies follow the same unlock-and-audit pattern. The audit uses the company
                ' key and -1 in place of an employee key.
                If .Locked Then
                    .Locked = False
                    .LockedBy = ""
                    .LockedDate = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
                    If Not gobjCYRITO.TorteTecUpdateEntity("Company", objCompany) Then
                        blnResult = False
                    End If
                    InsertAuditRecord(.PKCompany, -1, "Company Locked", True, False, gobjGlobalData.CurrentUser.UserName, False)
                End If
            End With
        Next
        'reset the Tax Bill In Progress flag
        gobjCYRITO.TorteTecSelectEntities("Configuration", clsQTACBL.TorteTecFieldSelectionEnum.qgFieldsAll, objConfigurations, Nothing, clsQTACBL.TorteTecSortOrderEnum.qgAscending)
        ' Only the first configuration row is used. Its TaxBillInProgress flag is cleared, and
        ' only that field is written, with a tax year of 0.
        objConfiguration = objConfigurations(1)
        objConfiguration.TaxBillInProgress = False
        ' blnResult is reassigned here, so the value returned is the result of this configuration
        ' update.
        blnResult = gobjCYRITO.TorteTecUpdateConfiguration(objConfiguration, clsQTACBL.enmConfigurationUpdateFields.TaxBillInProgress, lngTaxYear)

        'force hidden global to reflect latest changes
        If Not gobjGlobalData.CurrentConfiguration Is Nothing Then
            ' The global configuration is replaced only when one is already loaded, so later reads
            ' of the flag through gobjGlobalData see False.
            gobjGlobalData.CurrentConfiguration = objConfiguration
        End If

        'Audit Tax Bill in Progress
        InsertAuditRecord(-1, -1, "Quarterly Tax Bill In Progress", True, False, gobjGlobalData.CurrentUser.UserName, False)
        frmProgress.Hide()
        frmProgress = Nothing

        Return blnResult

ErrorHandler:

        ' The progress form is also hidden on error. frmProgress is still Nothing if the error
        ' happens before the form is created.
        If Not frmProgress Is Nothing Then
            frmProgress.Hide()
            frmProgress = Nothing
        End If
        With Err()
            If UCase$(.Source) = "GALNETEC" Then .Source = "modMain.UnlockAllRecords"
            DisplayErrorMessage(Err)
        End With

    End Function

    Public Function ArithmeticCalcSetup(ByRef rtxtTextBox As TextBox, ByVal vlngKeyAscii As Integer, ByRef rstrTooltip As String) As Boolean

        On Error GoTo ErrorHandler

        ' vlngKeyAscii is passed by value, so this routine cannot cancel the typed character;
        ' ClearArithmeticText removes an operator left in the box. Any key other than the four
        ' operators or "=" returns False and leaves the pending state alone.
        Select Case vlngKeyAscii
            Case Asc("+")
                mstrArithmeticSymbol = "+"
                ArithmeticCalcSetup = SetArithmeticDefaults(rtxtTextBox, rstrTooltip)
            Case Asc("-")
                mstrArithmeticSymbol = "-"
                ArithmeticCalcSetup = SetArithmeticDefaults(rtxtTextBox, rstrTooltip)
            Case Asc("/")
                mstrArithmeticSymbol = "/"
                ArithmeticCalcSetup = SetArithmeticDefaults(rtxtTextBox, rstrTooltip)
            Case Asc("*")
                mstrArithmeticSymbol = "*"
                ArithmeticCalcSetup = SetArithmeticDefaults(rtxtTextBox, rstrTooltip)
            Case Asc("=")
                ArithmeticCalcSetup = ArithmeticCalculation(rtxtTextBox, rstrTooltip)

            Case Else
                Exit Function

        End Select

        Exit Function

ErrorHandler:
        With Err()
            If UCase$(.Source) = "GALNETEC" Then .Source = "modMain.ArithmeticCalcSetup"
            DisplayErrorMessage(Err)
        End With

    End Function

    Private Function SetArithmeticDefaults(ByRef rtxtTextBox As TextBox, ByRef rstrTooltip As String) As Boolean

        On Error GoTo ErrorHandler

        If IsNumericNet(rtxtTextBox.Text) Then
            ' Option Strict Off converts the text to Double here. Non-numeric text, such as an
            ' empty box, keeps the previous first operand, so pressing a second operator reuses
            ' it.
            mdblFirstPartOfCalc = rtxtTextBox.Text
        End If
        ' Example: text "12" followed by "+" leaves mdblFirstPartOfCalc at 12, the tooltip as "12
        ' +", and an empty box ready for the second operand.
        rstrTooltip = mdblFirstPartOfCalc & " " & mstrArithmeticSymbol
        rtxtTextBox.Text = ""


        SetArithmeticDefaults = True

        Exit Function

ErrorHandler:
        With Err()
            If UCase$(.Source) = "GALNETEC" Then .Source = "modMain.SetArithmeticDefaults"
            DisplayErrorMessage(Err)
        End With

    End Function

    Public Function ArithmeticCalculation(ByRef rtxtTextBox As TextBox, ByRef rstrTooltip As String) As Boolean

        Dim dblAnswer As Double

        On Error GoTo ErrorHandler

        ' Nothing is computed when the box is not numeric. The pending operand and operator are
        ' still cleared below, so the user must start the calculation again.
        If IsNumericNet(rtxtTextBox.Text) Then
            Select Case mstrArithmeticSymbol
                Case "+"
                    ' With a Double on the left, + converts the text and adds numerically rather
                    ' than concatenating. For example, 12 and "3" give 15, the tooltip "12 + 3
                    ' equals 15" and a box showing "15".
                    dblAnswer = mdblFirstPartOfCalc + rtxtTextBox.Text

                    rstrTooltip = mdblFirstPartOfCalc & " + " & rtxtTextBox.Text & " equals " & dblAnswer
                    rtxtTextBox.Text = dblAnswer

                    ArithmeticCalculation = True
                Case "-"
                    dblAnswer = mdblFirstPartOfCalc - rtxtTextBox.Text
                    rstrTooltip = mdblFirstPartOfCalc & " - " & rtxtTextBox.Text & " equals " & dblAnswer
                    rtxtTextBox.Text = dblAnswer

                    ArithmeticCalculation = True
                Case "/"
                    ' Division runs only for a divisor above zero. A zero or negative divisor
                    ' leaves the box unchanged and returns False.
                    If rtxtTextBox.Text > 0 Then
                        dblAnswer = mdblFirstPartOfCalc / rtxtTextBox.Text
                        rstrTooltip = mdblFirstPartOfCalc & " / " & rtxtTextBox.Text & " equals " & dblAnswer
                        rtxtTextBox.Text = dblAnswer

                        ArithmeticCalculation = True
                    End If
                Case "*"
                    dblAnswer = mdblFirstPartOfCalc * rtxtTextBox.Text

                    rstrTooltip = mdblFirstPartOfCalc & " * " & rtxtTextBox.Text & " equals " & dblAnswer
                    rtxtTextBox.Text = dblAnswer

                    ArithmeticCalculation = True
                Case Else
                    ' Reached when no operator is pending, for example when "=" is pressed without
                    ' an earlier operator.
                    ArithmeticCalculation = False
            End Select
        End If

        ' State is reset after every call, whether or not it succeeded. Each calculation is
        ' therefore exactly one operator between two operands, with no chaining of pending
        ' results.
        mdblFirstPartOfCalc = 0
        mstrArithmeticSymbol = ""

        Exit Function

ErrorHandler:
        With Err()
            If UCase$(.Source) = "GALNETEC" Then .Source = "modMain.ArithmeticCalculation"
            DisplayErrorMessage(Err)
        End With

    End Function

    Public Function ClearArithmeticText(ByRef rtxtTextBox As TextBox) As Boolean

        On Error GoTo ErrorHandler

        ' Text that is exactly one operator or "=" is cleared and the function returns True.
        ' Otherwise a single leading "=" is stripped, so "=15" becomes "15", and the function
        ' returns False.
        Select Case rtxtTextBox.Text
            Case "+", "-", "*", "/", "="
                rtxtTextBox.Text = ""
                ClearArithmeticText = True
            Case Else
                If Left$(rtxtTextBox.Text, 1) = "=" Then
                    rtxtTextBox.Text = Right$(rtxtTextBox.Text, Len(rtxtTextBox.Text) - 1)
                End If
        End Select

        Exit Function

ErrorHandler:
        With Err()
            If UCase$(.Source) = "GALNETEC" Then .Source = "modMain.ClearArithmeticText"
            DisplayErrorMessage(Err)
        End With

    End Function

    Public Function CheckForArithmeticCalc(ByRef rtxtTextBox As TextBox, ByRef rstrTooltip As String) As Boolean

        On Error GoTo ErrorHandler

        ' And evaluates every operand, so the numeric comparison of the box sits in a nested If to
        ' run only after IsNumericNet has accepted the text. The calculation runs only when both
        ' stored and typed values are above zero and an operator is pending; a first operand of 0
        ' or a negative first operand never triggers it from here.
        If mdblFirstPartOfCalc > 0 And Len(mstrArithmeticSymbol) > 0 And IsNumericNet(rtxtTextBox.Text) Then
            If rtxtTextBox.Text > 0 Then
                'do calc
                CheckForArithmeticCalc = ArithmeticCalculation(rtxtTextBox, rstrTooltip)
            End If
        End If


        Exit Function

ErrorHandler:
        With Err()
            If UCase$(.Source) = "GALNETEC" Then .Source = "modMain.CheckForArithmeticCalc"
            DisplayErrorMessage(Err)
        End With

    End Function

    Public Function SetGlobalPrinterSettings() As Boolean

        On Error GoTo ErrorHandler

        Exit Function

ErrorHandler:
        With Err()
            If UCase$(.Source) = "GALNETEC" Then .Source = "modMain.SetGlobalPrinterSettings"
            DisplayErrorMessage(Err)
        End With

    End Function

    Public Function SavePrinterSettings(ByVal vstrPrinterName As String, ByVal vlngPaperBin As Integer, ByVal vlngDuplex As Integer, ByVal vlngPaperSize As Integer) As Boolean

        On Error GoTo ErrorHandler


        Exit Function

ErrorHandler:
        With Err()
            If UCase$(.Source) = "GALNETEC" Then .Source = "modMain.SavePrinterSettings"
            DisplayErrorMessage(Err)
        End With

    End Function

    Public Function ResetGlobalPrinter() As Boolean

        On Error GoTo ErrorHandler


        Exit Function

ErrorHandler:
        With Err()
            If UCase$(.Source) = "GALNETEC" Then .Source = "modMain.ResetGlobalPrinter"
            DisplayErrorMessage(Err)
        End With

    End Function

End Module
