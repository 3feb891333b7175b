' Checks employee, pay and configuration records before they are used, collecting problems rather
' than stopping at the first one. The employee and configuration checks add entries to a
' clsQTACErrors collection, each with a property name, a message and a critical or warning
' importance. The pay check adds plain strings to a Collection instead. The employee check reads
' the payroll status, NI code and pension scheme type lookup tables and the employee's deductions.
' It then calls the pay frequency helpers to check the last tax period. Each routine returns True
' only when its error collection ends up empty, and any runtime error is raised again with the
' routine's name as its source.
Option Strict Off
Option Explicit On


Imports System
Imports Microsoft.VisualBasic
Imports VB = Microsoft.VisualBasic
Imports System.ComponentModel
Imports GALNETECDA
Imports ADODB
Imports GalneRen.CalculationOBJ
Imports GalneRen
Imports GalneRen.Tax.Enums
Imports GalneRen.Pension.Enums




Partial Public Class clsQTACBL


#Region "clsQTACError and clsQTACErrors validations"
    ''' <summary>
    ''' Runs every employee check in turn without stopping early, so one call reports all problems
    ''' together. The result is True only if rcolErrors is empty at the end, so entries already in a
    ''' collection the caller passes in also make it return False. vlngMainFKLUPensionSchemeType is
    ''' the key of the pension scheme type used for the NI code compatibility check.
    ''' </summary>
    Public Function TorteTecValidateEmployee(vobjEmployee As clsEmployee,
                                          ByRef rcolErrors As clsQTACErrors,
                                          ByVal vlngMainFKLUPensionSchemeType As Integer) As Boolean

        Dim lngLeftPayrollStatus As Integer
        Dim lngDueToLeavePayrollStatus As Integer
        Dim lngDeceasedPayrollStatus As Integer

        Dim blnMWRRate As Boolean

        Dim blnSuccess As Boolean
        Dim blnNIMaths As Boolean
        Dim blnOutstandingAdditionDeductions As Boolean

        Dim colEmployeeAdditionsAndDeductions As clsEmployeeAdditionDeductions
        Dim colNICodes As clsLUNICodes
        Dim colEmployeeAdditionDeduction As clsEmployeeAdditionDeduction
        Dim colPayrollStatus As clsLUPayrollStatuss
        Dim colPensionSchemeType As clsLUPensionSchemeTypes
        Dim enmCurrentPayFrequency As GalneRen.Payroll.Enums.PayFrequency
        Dim objNICode As clsLUNICode
        Dim objPayrollStatus As clsLUPayrollStatus
        Dim objPensionSchemeType As clsLUPensionSchemeType
        Dim objError As clsQTACError
        Dim blnReturn As Boolean
        Dim strErrorMsg As String = ""
        Dim strNICode As String
        Dim strLUPensionSchemeType_Description As String = ""
        Dim strErrorMessage As String
        strNICode = ""
        strErrorMessage = ""

        On Error GoTo Err_Handler
        ' A caller may pass Nothing; a fresh collection is created and handed back through the
        ' ByRef argument so later Add calls have a target.
        If rcolErrors Is Nothing Then
            rcolErrors = New clsQTACErrors
        End If

        With vobjEmployee

            If Trim(.Surname) = "" Then
                strErrorMsg = "Surname must be provided"
                ' Add returns the new entry, and its property name, description and importance are
                ' filled in straight after. The same pattern is used for every failure below.
                objError = rcolErrors.Add("")
                With objError
                    .ErrorPropertyName = "Surname"
                    .ErrorDescription = strErrorMsg
                    .ErrorImportance = clsQTACError.qgErrorImportanceEnum.qgErrorImportanceCritical
                End With
            End If

            ' Subcontractors may have no forename, but every other employee must have one.
            If Trim(.Forenames) = "" And Not .Subcontractor Then
                strErrorMsg = "Forename must be provided"
                objError = rcolErrors.Add("")
                With objError
                    .ErrorPropertyName = "Forenames"
                    .ErrorDescription = strErrorMsg
                    .ErrorImportance = clsQTACError.qgErrorImportanceEnum.qgErrorImportanceCritical
                End With
            End If

            ' 01/01/1800 is the value these records use for "no date", so a pending tax code that
            ' still carries it has no effective date.
            If .NewTaxCode.Length > 0 And .NewTaxCodeEffectiveDate = CDate("01/01/1800") Then
                objError = rcolErrors.Add("")
                With objError
                    .ErrorPropertyName = "Effective date for new Tax Code"
                    .ErrorDescription = "You must enter an effective date for new tax code."
                    .ErrorImportance = clsQTACError.qgErrorImportanceEnum.qgErrorImportanceCritical
                End With
            End If

            ' The name rule is passed in as a shared setting, so the characters allowed in
            ' forenames and surnames are set outside this routine.
            If Not ValidateName(Trim(.Forenames), gstr_FORENAME_VALIDATION) Then
                strErrorMsg = "Forename contains an invalid character"
                objError = rcolErrors.Add("")
                With objError
                    .ErrorPropertyName = "Forenames"
                    .ErrorDescription = strErrorMsg
                    .ErrorImportance = clsQTACError.qgErrorImportanceEnum.qgErrorImportanceCritical
                End With
            End If

            If Not ValidateName(Trim(.Surname), gstr_SURNAME_VALIDATION) Then
                strErrorMsg = "Surname contains an invalid character"
                objError = rcolErrors.Add("")
                With objError
                    .ErrorPropertyName = "Surname"
                    .ErrorDescription = strErrorMsg
                    .ErrorImportance = clsQTACError.qgErrorImportanceEnum.qgErrorImportanceCritical
                End With
            End If

            If Trim(.CurTaxCode) = "" Then
                strErrorMsg = "Tax Code must be provided"
                objError = rcolErrors.Add("")
                With objError
                    .ErrorPropertyName = "CurTaxCode"
                    .ErrorDescription = strErrorMsg
                    .ErrorImportance = clsQTACError.qgErrorImportanceEnum.qgErrorImportanceCritical
                End With
            End If

            ' Address1 is tested before trimming, because a trimmed value could never start with a
            ' space.
            If Left(.Address1, 1) = " " Then
                strErrorMsg = "First character of Address can not be a space."
                objError = rcolErrors.Add("")
                With objError
                    .ErrorPropertyName = "EmployeeAddress"
                    .ErrorDescription = strErrorMsg
                    .ErrorImportance = clsQTACError.qgErrorImportanceEnum.qgErrorImportanceCritical
                End With
            End If

            If Trim(.Address1) & Trim(.Address2) & Trim(.Address3) & Trim(.Address4) <> "" Then
                If Trim(.Address1) = "" Then
                    strErrorMsg = "Employee address Line 1 must be entered if there is an address."
                    objError = rcolErrors.Add("")
                    With objError
                        .ErrorPropertyName = "EmployeeAddress"
                        .ErrorDescription = strErrorMsg
                        .ErrorImportance = clsQTACError.qgErrorImportanceEnum.qgErrorImportanceCritical
                    End With
                End If
            End If

            If Trim(.Address1) = "" And Trim(.Address2) = "" And Trim(.NINumber) = "" Then
                strErrorMsg = "Employee address Line 1 and 2 should be entered."
                objError = rcolErrors.Add("")
                With objError
                    .ErrorPropertyName = "EmployeeAddress"
                    .ErrorDescription = strErrorMsg
                    .ErrorImportance = clsQTACError.qgErrorImportanceEnum.qgErrorImportanceWarning
                End With
            End If

            If Trim(.Postcode) <> "" And Trim(.Address1) = "" Then
                strErrorMsg = "Employee address Line 1 must be entered if there is a postcode."
                objError = rcolErrors.Add("")
                With objError
                    .ErrorPropertyName = "EmployeeAddress"
                    .ErrorDescription = strErrorMsg
                    .ErrorImportance = clsQTACError.qgErrorImportanceEnum.qgErrorImportanceCritical
                End With
            End If

            ' The 1800 "no date" value passes this test, so a missing date of birth is reported by
            ' the later warning instead.
            If .DOB >= Now() Then
                strErrorMsg = "Date of Birth must be today or earlier."
                objError = rcolErrors.Add("")
                With objError
                    .ErrorPropertyName = "dob"
                    .ErrorDescription = strErrorMsg
                    .ErrorImportance = clsQTACError.qgErrorImportanceEnum.qgErrorImportanceCritical
                End With
            End If


            colPayrollStatus = New clsLUPayrollStatuss
            ' Statuses are found by their text rather than by fixed keys, so the keys can differ
            ' between databases.
            blnSuccess = TorteTecSelectEntitiesLookup("LUPayrollStatus", TorteTecFieldSelectionEnum.FullTable, colPayrollStatus, False, False)

            ' Find the Payroll statuses that define a leaver
            For Each objPayrollStatus In colPayrollStatus.CollectionObj
                ' If one of the three status names is missing from the table, its variable stays
                ' 0. An employee whose status key is 0 would then be treated as having that
                ' status.
                If UCase(objPayrollStatus.PayrollStatus) = "LEFT" Then
                    lngLeftPayrollStatus = objPayrollStatus.PKLUPayrollStatus
                ElseIf UCase(objPayrollStatus.PayrollStatus) = "DUE TO LEAVE" Then
                    lngDueToLeavePayrollStatus = objPayrollStatus.PKLUPayrollStatus
                ElseIf UCase(objPayrollStatus.PayrollStatus) = "DECEASED" Then
                    lngDeceasedPayrollStatus = objPayrollStatus.PKLUPayrollStatus
                End If
            Next objPayrollStatus

            ' The left, due to leave and deceased statuses each need a real leave date. A status
            ' that matches none of them skips these three checks.
            If .FKLUPayrollStatus = lngLeftPayrollStatus And .LeaveDate = #1/1/1800# Then
                strErrorMsg = "If the employee has left then the date left must be entered"
                objError = rcolErrors.Add("")
                With objError
                    .ErrorPropertyName = "LeaveDate"
                    .ErrorDescription = strErrorMsg
                    .ErrorImportance = clsQTACError.qgErrorImportanceEnum.qgErrorImportanceCritical
                End With
            End If

            If .FKLUPayrollStatus = lngDueToLeavePayrollStatus And .LeaveDate = #1/1/1800# Then
                strErrorMsg = "If the employee is due to leave then the date left must be entered"
                objError = rcolErrors.Add("")
                With objError
                    .ErrorPropertyName = "LeaveDate"
                    .ErrorDescription = strErrorMsg
                    .ErrorImportance = clsQTACError.qgErrorImportanceEnum.qgErrorImportanceCritical
                End With
            End If

            If .FKLUPayrollStatus = lngDeceasedPayrollStatus And .LeaveDate = #1/1/1800# Then
                strErrorMsg = "If the employee is Deceased then the date left must be entered"
                objError = rcolErrors.Add("")
                With objError
                    .ErrorPropertyName = "LeaveDate"
                    .ErrorDescription = strErrorMsg
                    .ErrorImportance = clsQTACError.qgErrorImportanceEnum.qgErrorImportanceCritical
                End With
            End If

            colNICodes = New clsLUNICodes
            ' Collection of NICodes used for validations.
            blnSuccess = TorteTecSelectEntitiesLookup("LUNICode", TorteTecFieldSelectionEnum.FullTable, colNICodes, False, False)

            ' Find the NI Code being used by the employee
            blnMWRRate = False

            For Each objNICode In colNICodes.CollectionObj

                ' Left of the literal returns its first character, so this test looks for the
                ' letter B anywhere in the employee's NI code letter.
                If .FKLUNICode = objNICode.PKLUNICode And InStr(objNICode.NICode, Left("B|E|G -", 1)) > 0 Then
                    blnMWRRate = True
                    Exit For
                End If
            Next objNICode

            ' Check to see that the NICode is compatible with
            ' the employees gender and marital status
            If blnMWRRate Then
                ' The reduced rate letter is rejected if the employee is male or if the marital
                ' status is anything other than married.
                If .Gender = TorteTecGenderEnum.qgGenderMale Or .MaritalStatus <> TorteTecMaritalStatusEnum.qgMaritalMarried Then
                    strErrorMsg = "Gender and/or Marital Status incompatible with Married Woman's Reduced rate NI Contribution letter"
                    objError = rcolErrors.Add("")
                    With objError
                        .ErrorPropertyName = "FKLUNICode"
                        .ErrorDescription = strErrorMsg
                        .ErrorImportance = clsQTACError.qgErrorImportanceEnum.qgErrorImportanceCritical
                    End With
                End If
            End If

            'Validate for removed TN NI number.
            If Left(Trim(.NINumber), 2) = "TN" Then
                ' Any NI number whose trimmed text starts with TN is critical; other prefixes are
                ' not checked here.
                strErrorMsg = "Temporary NI Numbers are no longer valid." & vbNewLine &
                              "If the NI Number is unknown please leave as blank and complete form CA6855 NI Number Trace to obtain it." &
                              vbNewLine &
                              "Please contact your tax office for further details."
                objError = rcolErrors.Add("")
                With objError
                    .ErrorPropertyName = "NINumber"
                    .ErrorDescription = strErrorMsg
                    .ErrorImportance = clsQTACError.qgErrorImportanceEnum.qgErrorImportanceCritical
                End With
            End If

            ' Date of Birth, warning if not supplied
            If CDate(Trim(.DOB)) = #1/1/1800# And Not .Subcontractor Then
                strErrorMsg = "Date of Birth  should be provided"
                objError = rcolErrors.Add("")
                With objError
                    .ErrorPropertyName = "DOB"
                    .ErrorDescription = strErrorMsg
                    .ErrorImportance = clsQTACError.qgErrorImportanceEnum.qgErrorImportanceWarning
                End With
            End If

            ' Date Joined, warning if not supplied
            If CDate(Trim(.JoinDate)) = #1/1/1800# And Not .Subcontractor Then
                strErrorMsg = "Date of joining must be entered before printing employee tax and NI reports"
                objError = rcolErrors.Add("")
                With objError
                    .ErrorPropertyName = "JoinDate"
                    .ErrorDescription = strErrorMsg
                    .ErrorImportance = clsQTACError.qgErrorImportanceEnum.qgErrorImportanceWarning
                End With
            End If


            colPensionSchemeType = New clsLUPensionSchemeTypes
            ' The pension scheme type lookup is read so that the first character of the chosen
            ' scheme's description can be matched against scheme codes.
            blnSuccess = TorteTecSelectEntitiesLookup("LUPensionSchemeType", TorteTecFieldSelectionEnum.FullTable _
                                                   , colPensionSchemeType, False, False)

            blnNIMaths = False

            For Each objPensionSchemeType In colPensionSchemeType.CollectionObj
                If objPensionSchemeType.PKLUPensionSchemeType = vlngMainFKLUPensionSchemeType Then
                    ' Only the first character of the description is kept. If the key is not in
                    ' the table the description stays empty.
                    strLUPensionSchemeType_Description = Left(objPensionSchemeType.Description, 1)
                    Exit For
                End If
            Next objPensionSchemeType

            If InStr(1, strLUPensionSchemeType_Description, "A|B|C|D|E|F|G|S") > 0 Then
                blnNIMaths = True
            End If


            ' Check that the NICode is compatible with the
            ' employees pension scheme.
            If blnNIMaths Then

                For Each objNICode In colNICodes.CollectionObj

                    If .FKLUNICode = objNICode.PKLUNICode Then

                        ' The first letter of the employee's NI code is what the scheme rules
                        ' below compare against. If no NI code matches, it stays as before.
                        strNICode = Left(objNICode.NICode, 1)

                        Exit For
                    End If
                Next objNICode

                Select Case strLUPensionSchemeType_Description
                    Case "A"
                        ' COSR Pension
                        If InStr(1, "C|D|E", strNICode) = 0 Then _
                            strErrorMsg = "NI code must be C,D,E in respect of COSR pension contributions"

                    Case "B"
                        ' COSR Pension
                        If InStr(1, "A|B|C", strNICode) = 0 Then _
                            strErrorMsg = "NI code must be A,B,C in respect of COSR pension contributions"

                    Case "C", "D", "E"
                        If InStr(1, "F|G|S", strNICode) = 0 Then _
                            strErrorMsg = "NI code must be F,G,S in respect of COMP pension contributions"

                End Select
                ' This entry is added whenever the scheme branch runs, as a warning, carrying
                ' whatever text strErrorMsg holds at that point.
                objError = rcolErrors.Add("")
                With objError
                    .ErrorPropertyName = "FKLUPensionSchemeType"
                    .ErrorDescription = strErrorMsg
                    .ErrorImportance = clsQTACError.qgErrorImportanceEnum.qgErrorImportanceWarning
                End With

            End If

            ' Check that the NICode is compatible with the
            ' age of the employee.
            If Date.FromOADate(Now.ToOADate - .DOB.ToOADate) < Date.FromOADate(16 * 365) Then
                For Each objNICode In colNICodes.CollectionObj

                    If .FKLUNICode = objNICode.PKLUNICode Then

                        strNICode = Left(objNICode.NICode, 1)

                        Exit For
                    End If
                Next objNICode

                ' An NI code that was not found leaves strNICode empty, which is not X, so it also
                ' raises the warning for an under 16 employee.
                If strNICode <> "X" Then

                    strErrorMsg = "NI Code should be X if the employee is under 16 years old"
                    objError = rcolErrors.Add("")
                    With objError
                        .ErrorPropertyName = "FKLUNICode"
                        .ErrorDescription = strErrorMsg
                        .ErrorImportance = clsQTACError.qgErrorImportanceEnum.qgErrorImportanceWarning
                    End With

                End If

            End If

            'Validate payroll status if there is an out standing loan.
            blnOutstandingAdditionDeductions = False

            colEmployeeAdditionsAndDeductions = New clsEmployeeAdditionDeductions
            ' The employee's additions and deductions are loaded by the employee key so that any
            ' brought forward loan balance can be found.
            blnSuccess = TorteTecSelectEmployeeDeductions(.PKEmployee, colEmployeeAdditionsAndDeductions)

            For Each colEmployeeAdditionDeduction In colEmployeeAdditionsAndDeductions.CollectionObj
                ' One entry with a positive brought forward loan amount is enough. Zero or
                ' negative amounts do not count as outstanding.
                If colEmployeeAdditionDeduction.BFLoanAmount > 0 Then
                    blnOutstandingAdditionDeductions = True
                    Exit For
                End If
            Next colEmployeeAdditionDeduction

            ' Warns only when the employee is leaving, has left or is deceased and still has a
            ' balance. Active employees with loans pass.
            If (.FKLUPayrollStatus = lngLeftPayrollStatus Or .FKLUPayrollStatus = lngDeceasedPayrollStatus Or .FKLUPayrollStatus = lngDueToLeavePayrollStatus) And blnOutstandingAdditionDeductions Then
                strErrorMsg = "Employee has an outstanding decrementing balance"
                objError = rcolErrors.Add("")
                With objError
                    .ErrorPropertyName = "FKDeduction"
                    .ErrorDescription = strErrorMsg
                    .ErrorImportance = clsQTACError.qgErrorImportanceEnum.qgErrorImportanceWarning
                End With
            End If

            ' Check the holiday allowancs ere not exceeded
            If .HolsTaken > .HolsAllowance Then
                strErrorMsg = "Holidays taken exceed Holiday allowance"
                objError = rcolErrors.Add("")
                With objError
                    .ErrorPropertyName = "HolsTaken"
                    .ErrorDescription = strErrorMsg
                    .ErrorImportance = clsQTACError.qgErrorImportanceEnum.qgErrorImportanceWarning
                End With
            End If

            ' NIO2 , If NI number is not supplied, display a warning.
            If Trim(.NINumber) = "" And Not .Subcontractor Then
                strErrorMsg = "NI number should be provided"
                objError = rcolErrors.Add("")
                With objError
                    .ErrorPropertyName = "NINumber"
                    .ErrorDescription = strErrorMsg
                    .ErrorImportance = clsQTACError.qgErrorImportanceEnum.qgErrorImportanceWarning
                End With
            End If

            ' Applies only to saved employees, whose key is above 0, that have a last tax period.
            ' The stored pay frequency key is first turned into the enum that the range check
            ' expects.
            If .PKEmployee > 0 And .LastTaxWM > 0 Then

                enmCurrentPayFrequency = TALMEVIKGetPayFrequencyEnumFromPKLUPayFrequency(.FKLUPayFrequency)

                ' The helper fills strErrorMessage with the exact range text, and that text
                ' becomes this entry's description.
                If Not TorteTecValidatePayFrequencyForPeriodRange(enmCurrentPayFrequency, .LastTaxWM, strErrorMessage) Then
                    strErrorMsg = strErrorMessage
                    objError = rcolErrors.Add("")
                    With objError
                        .ErrorPropertyName = "Pay Frequency"
                        .ErrorDescription = strErrorMsg
                        .ErrorImportance = clsQTACError.qgErrorImportanceEnum.qgErrorImportanceCritical
                    End With
                End If
            End If

            If .IRPRNumber.Trim() = "" Then
                strErrorMsg = "Payroll ID is blank"
                objError = rcolErrors.Add("")
                With objError
                    .ErrorPropertyName = "Payroll ID"
                    .ErrorDescription = strErrorMsg
                    .ErrorImportance = clsQTACError.qgErrorImportanceEnum.qgErrorImportanceWarning
                End With
            End If

        End With

        ' Warnings count as well, so a record with only warnings still returns False. Callers must
        ' read each entry's importance to tell blocking problems from advisory ones.
        If rcolErrors.Count > 0 Then
            blnReturn = False
        Else
            blnReturn = True
        End If

        Return blnReturn

' Reached only through On Error, because the normal path returns above. If the error source is the
' application's title, it is replaced with this routine's name. The error is then raised again
' with the same number and description.
Err_Handler:
        If UCase(Err.Source) = UCase(My.Application.Info.Title) Then
            Err.Source = "clsQTACBL.TorteTecValidateEmployee"
        End If
        ' Pass the error back up to the UI.
        Err.Raise(Err.Number, Err.Source, Err.Description)

    End Function
    ''' <summary>
    ''' Checks that a period number fits the pay frequency: 1 to 12 for monthly, quarterly and
    ''' annual, 1 to 53 weekly, 2 to 54 two weekly and 4 to 56 four weekly. Any other frequency
    ''' returns True with an empty message. For example, a two weekly period of 1 fails and 54
    ''' passes.
    ''' </summary>
    Public Function TorteTecValidatePayFrequencyForPeriodRange(ByVal enmPayFrequency As GalneRen.Payroll.Enums.PayFrequency,
                                                            ByVal intPeriod As Integer,
                                                            ByRef rstrErrorMsg As String) As Boolean

        Dim blnReturn As Boolean = True

        On Error GoTo Err_Handler

        ' The message is cleared first, so a caller reusing the variable never sees text left from
        ' an earlier failure when the result is True.
        rstrErrorMsg = ""

        Select Case enmPayFrequency

            ' Monthly, quarterly and yearly frequencies all share the 1 to 12 range.
            Case GalneRen.Payroll.Enums.PayFrequency.PayFrequencyMonthly,
                 GalneRen.Payroll.Enums.PayFrequency.PayFrequencyQuarterly,
                 GalneRen.Payroll.Enums.PayFrequency.PayFrequencyAnnually

                If intPeriod < 1 Or intPeriod > 12 Then
                    rstrErrorMsg = "Pay period is incompatible with pay frequency. " & "Monthly pay period must be between 1 and 12"
                    blnReturn = False
                End If

            Case GalneRen.Payroll.Enums.PayFrequency.PayFrequencyWeekly
                If intPeriod < 1 Or intPeriod > 53 Then
                    rstrErrorMsg = "Pay period is incompatible with pay frequency. " & "Weekly pay period must be between 1 and 53"
                    blnReturn = False
                End If

            Case GalneRen.Payroll.Enums.PayFrequency.PayFrequency2Weekly
                If intPeriod < 2 Or intPeriod > 54 Then
                    rstrErrorMsg = "Pay period is incompatible with pay frequency. " & "Two weekly pay period must be between 2 and 54"
                    blnReturn = False
                End If

            Case GalneRen.Payroll.Enums.PayFrequency.PayFrequency4Weekly
                If intPeriod < 4 Or intPeriod > 56 Then
                    rstrErrorMsg = "Pay period is incompatible with pay frequency. " & "Four weekly pay period must be between 4 and 56"
                    blnReturn = False
                End If

        End Select

        Return blnReturn

Err_Handler:
        If UCase(Err.Source) = UCase(My.Application.Info.Title) Then
            Err.Source = "clsQTACBL.TorteTecValidatePayFrequencyForPeriodRange"
        End If
        ' Pass the error back up to the UI.
        Err.Raise(Err.Number, Err.Source, Err.Description)

    End Function

    Public Function TALMEVIKGetPayFrequencyEnumFromPKLUPayFrequency(lngPKLUPayFrequency As Integer) As GalneRen.Payroll.Enums.PayFrequency
        '   This function takes a LUPayFrequency and casts it into a numeric enumeration
        Dim colPayFrequency As New clsLUPayFrequencys

        'error handler
        On Error GoTo Err_Handler

        ' Loads the single pay frequency row for the given key and reads its enum value from the
        ' first item, since the collection is indexed from 1. If the select returns False, nothing
        ' is assigned, and the function returns the enum's zero value.
        If TorteTecSelectEntity("LUPayFrequency", lngPKLUPayFrequency, colPayFrequency) Then

            TALMEVIKGetPayFrequencyEnumFromPKLUPayFrequency = colPayFrequency(1).enmPayFrequency

        End If
        ' Successful exit point
        Exit Function

Err_Handler:
        If UCase(Err.Source) = UCase(My.Application.Info.Title) Then
            Err.Source = "clsQTACBL.TALMEVIKEmployeePayFrequencyEnum"
        End If
        ' Pass the error back up to the UI.
        Err.Raise(Err.Number, Err.Source, Err.Description)
    End Function

    ''' <summary>
    ''' Only one pay rule exists: a BasicPay of -1 marks it as not provided and adds a plain string
    ''' error. Both collections are created when Nothing and returned ByRef. The result is True only
    ''' when both are empty, so comments the caller passes in also make it return False.
    ''' </summary>
    Public Function TorteTecValidatePay(ByVal vobjPay As clsPay,
                                      ByRef rcolErrors As Collection,
                                      ByRef rcolComments As Collection) As Boolean

        Dim blnReturn As Boolean
        Dim strError As String

        On Error GoTo Err_Handler
        If rcolErrors Is Nothing Then
            rcolErrors = New Collection
        End If
        If rcolComments Is Nothing Then
            rcolComments = New Collection
        End If

        With vobjPay
            If .BasicPay = -1 Then
                strError = "Basic Pay must be provided"
                rcolErrors.Add(strError)
            End If

        End With
        If rcolComments.Count > 0 Or rcolErrors.Count > 0 Then
            blnReturn = False
        Else
            blnReturn = True
        End If

        Return blnReturn

Err_Handler:
        If UCase(Err.Source) = UCase(My.Application.Info.Title) Then
            Err.Source = "clsQTACBL.TorteTecValidatePay"

        End If
        Err.Raise(Err.Number, Err.Source, Err.Description)

    End Function
    ''' <summary>
    ''' The minimum password length must be from 6 to 16 inclusive. For example, 5 and 17 each add
    ''' one critical entry, and 6 or 16 pass. Unlike the employee check, no collection is created
    ''' here, so the caller must pass an existing rcolErrors.
    ''' </summary>
    Public Function TorteTecValidateConfiguration(ByVal vobConfiguration As clsConfiguration,
                                               ByRef rcolErrors As clsQTACErrors) As Boolean

        Dim objError As clsQTACError
        Dim blnReturn As Boolean

        On Error GoTo Err_Handler

        With vobConfiguration
            ' Validate password.
            If .MinimumPasswordLength < 6 Then
                objError = rcolErrors.Add("")
                With objError
                    .ErrorPropertyName = "MinimumPasswordLength"
                    .ErrorDescription = "Minimum password length must be at least 6 characters."
                    .ErrorImportance = clsQTACError.qgErrorImportanceEnum.qgErrorImportanceCritical
                End With
            ElseIf .MinimumPasswordLength > 16 Then
                objError = rcolErrors.Add("")
                With objError
                    .ErrorPropertyName = "MinimumPasswordLength"
                    .ErrorDescription = "Minimum password length can not be more than 16 characters."
                    .ErrorImportance = clsQTACError.qgErrorImportanceEnum.qgErrorImportanceCritical
                End With
            End If

        End With

        ' The result reflects the whole collection, so entries already in rcolErrors before the
        ' call also make this return False.
        If rcolErrors.Count > 0 Then
            blnReturn = False
        Else
            blnReturn = True
        End If

        Return blnReturn

Err_Handler:
        If UCase(Err.Source) = UCase(My.Application.Info.Title) Then
            Err.Source = "clsQTACBL.TorteTecValidateConfiguration"
        End If
        ' Pass the error back up to the UI.
        Err.Raise(Err.Number, Err.Source, Err.Description)

    End Function
#End Region

End Class
