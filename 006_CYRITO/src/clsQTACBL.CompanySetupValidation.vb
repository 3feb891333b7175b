' Validation rules for company setup records: additions and deductions, the company itself,
' divisions, departments, locations, bank sort code lookups, P38A records and postcode format.
' Each entity validator takes the record and a caller-owned error collection by reference. It
' appends one clsQTACError per failed rule, holding the property name, a message and an
' importance, and returns False whenever the collection holds any error at the end, including
' errors that were already there before the call. Uniqueness checks go through
' TorteTecIsUniqueEntityDescription with an entity-type string, and the company tax district is
' read through TorteTecSelectEntity. Runtime errors are re-raised to the caller with Source
' rewritten to the method name, so errors already appended stay in the collection.
Option Strict Off
Option Explicit On

Imports ADODB
Imports GALNETECDA
Imports GalneRen
Imports Microsoft.VisualBasic.FileIO.FileSystem
Imports System.IO
Imports CYRITO.modCoreUtilities
Imports CYRITO.modTALMEVIKUtilities
Imports CYRITO.modPaths
Imports CYRITO.modCodeSpecific

Partial Public Class clsQTACBL

    '************************************************************************
    'BUREAU DESCRIPTIONS
    '************************************************************************
    'The following MSTR constants, which are related to table entities, act
    'as aliases for records in some of the reference tables, e.g. AEType.

    Public Function TorteTecValidateAdditionDeduction(ByVal vobjAdditionDeduction As clsAdditionDeduction, ByRef rcolErrors As clsQTACErrors) As Boolean

        ' objError is reused for every rule; each failed rule fills in the item returned by
        ' rcolErrors.Add before moving on, and every rule is checked, so one call can add several
        ' errors.
        Dim objError As clsQTACError
        Dim blnReturn As Boolean
        Dim strError As String

        ' Any runtime error, for example from the uniqueness lookup, jumps to ProcError, which
        ' re-raises it, so the caller sees an exception rather than a False result.
        On Error GoTo ProcError

        With vobjAdditionDeduction
            'TALMEVIK error check
            If .Description = "" Then
                objError = rcolErrors.Add("")
                With objError
                    ' The full variable name is needed here because inside the nested With
                    ' objError a leading dot refers to the error, not to the addition or
                    ' deduction.
                    If vobjAdditionDeduction.Addition = True Then
                        strError = "Addition Description must be entered"
                        .ErrorPropertyName = "AdditionDescription"
                    Else
                        strError = "Deduction Description must be entered"
                        .ErrorPropertyName = "DeductionDescription"
                    End If
                    .ErrorDescription = strError
                    .ErrorImportance = clsQTACError.qgErrorImportanceEnum.qgErrorImportanceCritical
                End With
            Else
                ' Uniqueness is only checked once a description exists, and the entity-type string
                ' passed follows the Addition flag, so the same record is checked as "Addition" or
                ' as "Deduction", never both.
                If .Addition Then
                    If TorteTecIsUniqueEntityDescription("Addition", vobjAdditionDeduction) = False Then
                        strError = "Addition Description must be unique"
                        objError = rcolErrors.Add("")
                        With objError
                            .ErrorPropertyName = "AdditionDescription"
                            .ErrorDescription = strError
                            .ErrorImportance = clsQTACError.qgErrorImportanceEnum.qgErrorImportanceCritical
                        End With
                    End If
                Else
                    If TorteTecIsUniqueEntityDescription("Deduction", vobjAdditionDeduction) = False Then
                        strError = "Deduction Description must be unique"
                        objError = rcolErrors.Add("")
                        With objError
                            .ErrorPropertyName = "DeductionDescription"
                            .ErrorDescription = strError
                            .ErrorImportance = clsQTACError.qgErrorImportanceEnum.qgErrorImportanceCritical
                        End With
                    End If
                End If
            End If

            'If Gross up is selected then both Tax and NI must be selected
            If .GrossUp = True Then
                ' Fires if either Tax or NIC is off, but only one error is added; with both off
                ' the error names Tax, and it names NIC only when Tax is on and NIC is off.
                If Not .Tax = True Or Not .NIC = True Then
                    objError = rcolErrors.Add("")
                    With objError
                        If vobjAdditionDeduction.Tax = False Then
                            .ErrorPropertyName = "Tax"
                        Else
                            .ErrorPropertyName = "NIC"
                        End If
                        strError = "If Gross up has been selected then both Tax and NI must also be selected"
                        .ErrorDescription = strError
                        .ErrorImportance = clsQTACError.qgErrorImportanceEnum.qgErrorImportanceCritical
                    End With
                End If
            End If

            'Ensure that due to the field cardinalities/foreign key restrictions,
            'if a rate is specified, that a rate factor must be specified too
            If Not .OptionalRate = 0 And .Multiplier = 0 And .Addition = True Then
                objError = rcolErrors.Add("")
                With objError
                    strError = "A Rate Factor must be entered when a Rate has been specified"
                    .ErrorDescription = strError
                    .ErrorImportance = clsQTACError.qgErrorImportanceEnum.qgErrorImportanceCritical
                    ' The error is attached to AdditionDescription rather than to a rate field, so
                    ' a form will highlight the description.
                    .ErrorPropertyName = "AdditionDescription"
                End With
            End If

            'PayslipPriority check
            If .PayslipPriority = -1 Then
                objError = rcolErrors.Add("")
                With objError
                    .ErrorPropertyName = "PayslipPriority"
                    strError = "Payslip Priority must be entered"
                    .ErrorDescription = strError
                    .ErrorImportance = clsQTACError.qgErrorImportanceEnum.qgErrorImportanceCritical
                End With
            End If

            'System check
            If UCase(.Description) = UCase(mstr_BUREAU_DESC_HOLIDAY_PAY) And .Holiday = False And .Addition = True Then
                objError = rcolErrors.Add("")
                With objError
                    .ErrorPropertyName = "AdditionDescription"
                    strError = "Holiday is a reserved word for additions"
                    .ErrorDescription = strError
                    .ErrorImportance = clsQTACError.qgErrorImportanceEnum.qgErrorImportanceCritical
                End With
            End If

        End With

        ' Count covers the whole collection, so an error left in rcolErrors by an earlier call
        ' also makes this return False.
        If rcolErrors.Count > 0 Then
            TorteTecValidateAdditionDeduction = False
        Else
            TorteTecValidateAdditionDeduction = True
        End If

        Exit Function

ProcError:
        With Err
            ' Source is only replaced when it is still the application title, so an error raised
            ' with its own Source deeper down keeps that Source; Raise then throws, so control
            ' does not return from here normally.
            If UCase(.Source) = UCase(My.Application.Info.Title) Then
                .Source = "clsQTACBL.TorteTecValidateAdditionDeduction"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With
        TorteTecValidateAdditionDeduction = blnReturn

    End Function

    ''' <summary>
    ''' Unlike the other validators, this one creates the collection when the caller passes Nothing,
    ''' and because rcolErrors is ByRef the caller receives the new collection.
    ''' </summary>
    Public Function TorteTecValidateCompany(ByVal vobjCompany As clsCompany, ByRef rcolErrors As clsQTACErrors) As Boolean

        Dim objError As clsQTACError
        Dim blnReturn As Boolean
        Dim strError As String
        Dim strTaxDistrict As String = ""
        Dim objTaxDistricts As clsTaxDistricts

        On Error GoTo ProcError

        If rcolErrors Is Nothing Then
            rcolErrors = New clsQTACErrors
        End If

        With vobjCompany

            'Tax District check
            objTaxDistricts = New clsTaxDistricts
            ' The first matching row, at index 1, supplies the district name; if the lookup fails,
            ' strTaxDistrict stays empty and the Tax Reference rule below is skipped.
            If TorteTecSelectEntity("TaxDistrict", .FKTaxDistrict, objTaxDistricts) Then
                strTaxDistrict = objTaxDistricts.Item(1).TaxDistrict
            End If

            'Company name check
            If Trim(.CompanyName) = "" Then
                strError = "Company Name must be provided"
                objError = rcolErrors.Add("")
                With objError
                    .ErrorPropertyName = "CompanyName"
                    .ErrorDescription = strError
                    .ErrorImportance = clsQTACError.qgErrorImportanceEnum.qgErrorImportanceCritical
                End With
            End If

            'Tax Reference check
            If Trim(.TaxRef) = "" And Not Trim(strTaxDistrict) = "" Then
                strError = "Tax Reference must be provided"
                objError = rcolErrors.Add("")
                With objError
                    .ErrorPropertyName = "TaxDistrictRef"
                    .ErrorDescription = strError
                    .ErrorImportance = clsQTACError.qgErrorImportanceEnum.qgErrorImportanceCritical
                End With
            End If

            'StaffNoLength check
            If .StaffNoLength = -1 Then
                strError = "Number of characters in staff number must be provided"
                objError = rcolErrors.Add("")
                With objError
                    .ErrorPropertyName = "StaffNoLength"
                    .ErrorDescription = strError
                    .ErrorImportance = clsQTACError.qgErrorImportanceEnum.qgErrorImportanceCritical
                End With
            End If

            'Rounding check
            If Trim(.Rounding) = "" Then
                strError = "Cash Net Pay Rounding must be provided"
                objError = rcolErrors.Add("")
                With objError
                    .ErrorPropertyName = "Rounding"
                    .ErrorDescription = strError
                    .ErrorImportance = clsQTACError.qgErrorImportanceEnum.qgErrorImportanceCritical
                End With
            End If

            'ECON and ECONSuffix check
            If (Trim(.ECON) = "" And Not Trim(.ECONSuffix) = "") Or (Not Trim(.ECON) = "" And Trim(.ECONSuffix) = "") Then
                objError = rcolErrors.Add("")
                With objError
                    If Trim(vobjCompany.ECON) = "" Then
                        .ErrorPropertyName = "ECON"
                        strError = "An ECON suffix has been defined without an ECON Number"
                    Else
                        .ErrorPropertyName = "ECONSuffix"
                        strError = "An ECON number has been defined without an ECON suffix"
                    End If
                    .ErrorDescription = strError
                    .ErrorImportance = clsQTACError.qgErrorImportanceEnum.qgErrorImportanceCritical
                End With
            Else
                If Not Trim(.ECON) = "" Then
                    ' Only reached with both parts filled; the suffix is passed trimmed but the
                    ' ECON number is passed as stored.
                    If Not ValidateECONSCON(.ECON, Trim(.ECONSuffix), True) Then
                        objError = rcolErrors.Add("")
                        With objError
                            .ErrorPropertyName = "ECONNumber"
                            strError = "The ECON number or ECON suffix is invalid"
                            .ErrorDescription = strError
                            .ErrorImportance = clsQTACError.qgErrorImportanceEnum.qgErrorImportanceCritical
                        End With
                    End If
                End If
            End If

            'Account Office Ref check
            If Len(.AccountOfficeRef) > 0 Then
                If Not ValidateAccountOfficeRef(.AccountOfficeRef) Then
                    objError = rcolErrors.Add("")
                    With objError
                        .ErrorPropertyName = "AccountOfficeRef"
                        strError = "The Account Office Reference is invalid"
                        .ErrorDescription = strError
                        .ErrorImportance = clsQTACError.qgErrorImportanceEnum.qgErrorImportanceCritical
                    End With
                End If
            End If

            'Address child row check
            If Not Trim(.Address1) & Trim(.Address2) & Trim(.Address3) & Trim(.Address4) = "" Then
                If Trim(.Address1) = "" Then
                    strError = "Company address Line 1 must be entered if there is an address"
                    objError = rcolErrors.Add("")
                    With objError
                        .ErrorPropertyName = "Address1"
                        .ErrorDescription = strError
                        .ErrorImportance = clsQTACError.qgErrorImportanceEnum.qgErrorImportanceCritical
                    End With
                End If
            End If

            'Address check
            If Directory.Exists("C:\TALMEVIK Developer") Then
                If Trim(.Address1) & Trim(.Address2) & Trim(.Address3) & Trim(.Address4) = "" Then
                    strError = "Company address must be entered before printing any company reports"
                    objError = rcolErrors.Add("")
                    With objError
                        .ErrorPropertyName = "Address1"
                        .ErrorDescription = strError
                        .ErrorImportance = clsQTACError.qgErrorImportanceEnum.qgErrorImportanceWarning
                    End With
                End If
            End If

        End With

        If rcolErrors.Count > 0 Then
            TorteTecValidateCompany = False
        Else
            TorteTecValidateCompany = True
        End If

        Exit Function

ProcError:
        With Err
            If UCase(.Source) = UCase(My.Application.Info.Title) Then
                .Source = "clsQTACBL.TorteTecValidateCompany"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With
        TorteTecValidateCompany = blnReturn

    End Function

    ''' <summary>
    ''' Lower-cases the input and strips spaces, accepts a blank result, then tries each pattern in
    ''' vrexSyntaxList and returns True if any one matches; when none matches, the function value is
    ''' never assigned and so is False.
    ''' </summary>
    Public Function ValidatePostcode(vstrPostcode As String) As Boolean

        'Purpose        :   Checks to see if the input value is a valid postcode.
        '
        'Method         :   It does not check whether a postcode exists as
        '                   opposed to feasible. For more information about the
        '                   string used in the regular expression, then consult
        '                   the Postcode Address File (p.29) PAF 13-08 9 Feb 2013

        Dim objRegExp As RegularExpressions.Regex
        Dim intErrNo As Integer
        Dim strPostcode As String
        Dim strPCAz As String
        Dim strPCbz As String
        Dim strPCcz As String
        Dim strPCdirz As String
        Dim strPCdz As String
        Dim vrexSyntaxList(6) As Object
        Dim vblnIsMatch As Boolean

        'Note that:
        '- ^ symbol means the beginning of the string
        '- $ symbol means the end of the string
        '- ( ... ) encloses a backreference or capturing group
        '- A lower case {x,y} means the number of times the
        '  preceding character can occur.

        On Error GoTo ProcError

        ' Letter sets allowed at particular positions of a postcode; they are lower case because
        ' the input is lower-cased before matching and the Regex is built without case options.
        strPCAz = "[abcdefghijklmnoprstuwyz]"
        strPCbz = "[abcdefghklmnopqrstuvwxy]"
        strPCcz = "[abcdefghjkpmnrstuvwxy]"
        strPCdirz = "[abehmnprvwxy]"
        strPCdz = "[abdefghjlnpqrstuwxyz]"

        'Outer Code of Postcode
        'AN NaN
        vrexSyntaxList(0) = "^(" & strPCAz & "{1}" & strPCbz & "{0,1}[0-9]{1,2})(" & "[0-9]{1}" & strPCdz & "{2})$"
        'ANA NaN
        vrexSyntaxList(1) = "^(" & strPCAz & "{1}" & "[0-9]{1}" & strPCcz & "{1})(" & "[0-9]{1}" & strPCdz & "{2})$"
        'AANN NaN and AANA NaN
        vrexSyntaxList(2) = "^(" & strPCAz & "{1}" & strPCbz & "{1}" & "[0-9]{1}" & strPCdirz & "{1})(" & "[0-9]{1}" & strPCdz & "{2})$"
        'GIR0AA
        vrexSyntaxList(3) = "^(gir)(0aa)$"

        'BFPO/Returned Mail
        vrexSyntaxList(4) = "^(bfpo)([0-9]{1,4})$"
        ' The escaped slash matches a literal "/", so "bfpo c/o 12" becomes "bfpoc/o12" and
        ' matches with one to three digits.
        vrexSyntaxList(5) = "^(bfpo)(c\/o[0-9]{1,3})$"

        'Non-postcode: CARE PARTICULARS postcode
        vrexSyntaxList(6) = "^([a-z]{4})(1zz)$"

        strPostcode = LCase(vstrPostcode)
        vblnIsMatch = False

        ' Only space characters are removed; a tab or other whitespace stays in the string and
        ' makes every pattern fail.
        strPostcode = Replace(strPostcode, " ", "")
        vblnIsMatch = False

        ' The check runs after spaces are stripped, so an input made only of spaces counts as
        ' blank and is accepted.
        If Trim(strPostcode).Length = 0 Then
            ValidatePostcode = True 'return true because Postcode is optional at the moment
            Exit Function
        End If

        'Attempt to detect a valid pattern
        For intErrNo = 0 To UBound(vrexSyntaxList)
            objRegExp = New RegularExpressions.Regex(vrexSyntaxList(intErrNo))
            If objRegExp.IsMatch(strPostcode) Then vblnIsMatch = True
        Next

        'A single pattern must be matched
        If vblnIsMatch Then
            ValidatePostcode = True
        End If

        Exit Function

ProcError:
        With Err
            ' Unlike the entity validators, Source is compared with the fixed text "GALNETEC"
            ' rather than the application title, and it is renamed to CheckPostcode, not to this
            ' function's name.
            If UCase(.Source) = "GALNETEC" Then
                .Source = "clsQTACBL.CheckPostcode"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With
        ValidatePostcode = vblnIsMatch

    End Function

    ''' <summary>
    ''' The checks are chained: blank name first, then the mstr_NONE_EXPLICIT name, then uniqueness,
    ''' each only when the earlier one passes, so at most one error is added per call.
    ''' </summary>
    Public Function TorteTecValidateDivision(ByVal vobjDivision As clsDivision, ByRef rcolErrors As clsQTACErrors) As Boolean

        Dim objError As clsQTACError
        Dim blnReturn As Boolean
        Dim strError As String

        On Error GoTo ProcError

        With vobjDivision
            ' Trimmed, so a name made only of spaces counts as missing.
            If Trim(.DivisionName) = "" Then
                objError = rcolErrors.Add("")
                With objError
                    strError = "A Division name must be entered"
                    .ErrorPropertyName = "DivisionName"
                    .ErrorDescription = strError
                    .ErrorImportance = clsQTACError.qgErrorImportanceEnum.qgErrorImportanceCritical
                End With
            Else
                'TALMEVIK error check
                If Trim(.DivisionName) = mstr_NONE_EXPLICIT Then
                    strError = "Division name (None) is already in use"
                    objError = rcolErrors.Add("")
                    With objError
                        .ErrorPropertyName = "DivisionName"
                        .ErrorDescription = strError
                        .ErrorImportance = clsQTACError.qgErrorImportanceEnum.qgErrorImportanceCritical
                    End With
                Else
                    ' Uniqueness is only queried once the name is known to be non-blank and not
                    ' the reserved name.
                    If TorteTecIsUniqueEntityDescription("Division", vobjDivision) = False Then
                        strError = "Division name must be unique"
                        objError = rcolErrors.Add("")
                        With objError
                            .ErrorPropertyName = "DivisionName"
                            .ErrorDescription = strError
                            .ErrorImportance = clsQTACError.qgErrorImportanceEnum.qgErrorImportanceCritical
                        End With
                    End If
                End If
            End If

        End With

        If rcolErrors.Count > 0 Then
            TorteTecValidateDivision = False
        Else
            TorteTecValidateDivision = True
        End If

        Exit Function

ProcError:
        With Err
            If UCase(.Source) = UCase(My.Application.Info.Title) Then
                .Source = "clsQTACBL.TorteTecValidateDivision"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With
        TorteTecValidateDivision = blnReturn

    End Function

    ''' <summary>
    ''' The only rule is uniqueness under the "LUBank" entity type; nothing here rejects a blank
    ''' sort code, and the error is attached to BankSortCode.
    ''' </summary>
    Public Function TorteTecValidateLUBank(ByVal vobjLUBank As clsLUBank, ByRef rcolErrors As clsQTACErrors) As Boolean

        Dim objError As clsQTACError
        Dim blnReturn As Boolean
        Dim strError As String

        On Error GoTo ProcError

        ' No member of vobjLUBank is read through this With block; the record is passed whole to
        ' the uniqueness check.
        With vobjLUBank

            'Bank Sort Code name check
            If Not TorteTecIsUniqueEntityDescription("LUBank", vobjLUBank) Then
                strError = "Bank Sort Code already exists."
                objError = rcolErrors.Add("")
                With objError
                    .ErrorPropertyName = "BankSortCode"
                    .ErrorDescription = strError
                    .ErrorImportance = clsQTACError.qgErrorImportanceEnum.qgErrorImportanceCritical
                End With
            End If

        End With

        ' As in the other validators, the result also reflects errors already in rcolErrors before
        ' this call.
        If rcolErrors.Count > 0 Then
            TorteTecValidateLUBank = False
        Else
            TorteTecValidateLUBank = True
        End If

        Exit Function

ProcError:
        With Err
            If UCase(.Source) = UCase(My.Application.Info.Title) Then
                .Source = "clsQTACBL.TorteTecValidateLUBank"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With
        TorteTecValidateLUBank = blnReturn

    End Function


    ''' <summary>
    ''' Five independent required-field checks, so a single call can add up to five errors.
    ''' </summary>
    Public Function TorteTecValidateP38A(ByVal vobjP38A As clsP38A, ByRef rcolErrors As clsQTACErrors) As Boolean

        Dim objError As clsQTACError
        Dim blnReturn As Boolean
        Dim strError As String

        On Error GoTo ProcError

        With vobjP38A
            'Surname check
            If Trim(.Surname) = "" Then
                objError = rcolErrors.Add("")
                With objError
                    strError = "A Surname must be entered"
                    .ErrorPropertyName = "Surname"
                    .ErrorDescription = strError
                    .ErrorImportance = clsQTACError.qgErrorImportanceEnum.qgErrorImportanceCritical
                End With
            End If

            'Forename check
            If Trim(.Forenames) = "" Then
                objError = rcolErrors.Add("")
                With objError
                    strError = "A Forename must be entered"
                    .ErrorPropertyName = "Forename"
                    .ErrorDescription = strError
                    .ErrorImportance = clsQTACError.qgErrorImportanceEnum.qgErrorImportanceCritical
                End With
            End If

            'Employee Home Address check
            If Trim(.Address1) = "" Then
                objError = rcolErrors.Add("")
                With objError
                    strError = "A value in Address line 1 must be entered"
                    ' The error is attached to EmployeeAddress rather than Address1, so a form
                    ' highlights the address as a whole.
                    .ErrorPropertyName = "EmployeeAddress"
                    .ErrorDescription = strError
                    .ErrorImportance = clsQTACError.qgErrorImportanceEnum.qgErrorImportanceCritical
                End With
            End If

            'Worktype check
            If Trim(.WorkType) = "" Then
                objError = rcolErrors.Add("")
                With objError
                    strError = "A Worktype must be entered"
                    .ErrorPropertyName = "Worktype"
                    .ErrorDescription = strError
                    .ErrorImportance = clsQTACError.qgErrorImportanceEnum.qgErrorImportanceCritical
                End With
            End If

            'TotalPay check
            If .TotalPay = 0 Then
                objError = rcolErrors.Add("")
                With objError
                    strError = "A value for Total Pay must be entered"
                    .ErrorPropertyName = "TotalPay"
                    .ErrorDescription = strError
                    .ErrorImportance = clsQTACError.qgErrorImportanceEnum.qgErrorImportanceCritical
                End With
            End If

        End With

        If rcolErrors.Count > 0 Then
            TorteTecValidateP38A = False
        Else
            TorteTecValidateP38A = True
        End If

        Exit Function

ProcError:
        With Err
            If UCase(.Source) = UCase(My.Application.Info.Title) Then
                .Source = "clsQTACBL.TorteTecValidateP38A"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With
        TorteTecValidateP38A = blnReturn

    End Function

    ''' <summary>
    ''' Same rules as TorteTecValidateDivision: a blank name, then the "(None)" alias, then uniqueness.
    ''' </summary>
    Public Function TorteTecValidateDepartment(ByVal vobjDepartment As clsDepartment, ByRef rcolErrors As clsQTACErrors) As Boolean

        Dim objError As clsQTACError
        Dim blnReturn As Boolean
        Dim strError As String

        On Error GoTo ProcError

        With vobjDepartment
            ' Trimmed, so a department name made only of spaces is reported as missing rather than
            ' checked for uniqueness.
            If Trim(.DepartmentName) = "" Then
                objError = rcolErrors.Add("")
                With objError
                    strError = "A Department name must be entered"
                    .ErrorPropertyName = "DepartmentName"
                    .ErrorDescription = strError
                    .ErrorImportance = clsQTACError.qgErrorImportanceEnum.qgErrorImportanceCritical
                End With
            Else
                'TALMEVIK error check
                If Trim(.DepartmentName) = mstr_NONE_EXPLICIT Then
                    strError = "Department name (None) is already in use"
                    objError = rcolErrors.Add("")
                    With objError
                        .ErrorPropertyName = "DepartmentName"
                        .ErrorDescription = strError
                        .ErrorImportance = clsQTACError.qgErrorImportanceEnum.qgErrorImportanceCritical
                    End With
                Else
                    ' The "Department" entity-type string selects which records the description is
                    ' compared against.
                    If TorteTecIsUniqueEntityDescription("Department", vobjDepartment) = False Then
                        strError = "Department name must be unique"
                        objError = rcolErrors.Add("")
                        With objError
                            .ErrorPropertyName = "DepartmentName"
                            .ErrorDescription = strError
                            .ErrorImportance = clsQTACError.qgErrorImportanceEnum.qgErrorImportanceCritical
                        End With
                    End If
                End If
            End If

        End With

        ' False also follows from errors added to rcolErrors by earlier validators in the same
        ' session.
        If rcolErrors.Count > 0 Then
            TorteTecValidateDepartment = False
        Else
            TorteTecValidateDepartment = True
        End If

        Exit Function

ProcError:
        With Err
            If UCase(.Source) = UCase(My.Application.Info.Title) Then
                .Source = "clsQTACBL.TorteTecValidateDepartment"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With
        TorteTecValidateDepartment = blnReturn

    End Function

    ''' <summary>
    ''' Same rules as TorteTecValidateDivision: a blank name, then the "(None)" alias, then uniqueness.
    ''' </summary>
    Public Function TorteTecValidateLocation(ByVal vobjLocation As clsLocation, ByRef rcolErrors As clsQTACErrors) As Boolean

        Dim objError As clsQTACError
        Dim blnReturn As Boolean
        Dim strError As String

        On Error GoTo ProcError

        With vobjLocation
            ' Trimmed, so a location name made only of spaces is reported as missing.
            If Trim(.LocationName) = "" Then
                objError = rcolErrors.Add("")
                With objError
                    strError = "A Location name must be entered"
                    .ErrorPropertyName = "LocationName"
                    .ErrorDescription = strError
                    .ErrorImportance = clsQTACError.qgErrorImportanceEnum.qgErrorImportanceCritical
                End With
            Else
                'TALMEVIK error check
                If Trim(.LocationName) = mstr_NONE_EXPLICIT Then
                    strError = "Location name (None) is already in use"
                    objError = rcolErrors.Add("")
                    With objError
                        .ErrorPropertyName = "LocationName"
                        .ErrorDescription = strError
                        .ErrorImportance = clsQTACError.qgErrorImportanceEnum.qgErrorImportanceCritical
                    End With
                Else
                    ' The "Location" entity-type string selects which records the description is
                    ' compared against.
                    If TorteTecIsUniqueEntityDescription("Location", vobjLocation) = False Then
                        strError = "Location name must be unique"
                        objError = rcolErrors.Add("")
                        With objError
                            .ErrorPropertyName = "LocationName"
                            .ErrorDescription = strError
                            .ErrorImportance = clsQTACError.qgErrorImportanceEnum.qgErrorImportanceCritical
                        End With
                    End If
                End If
            End If

        End With

        ' The result reflects the whole collection, not only the errors this call added.
        If rcolErrors.Count > 0 Then
            TorteTecValidateLocation = False
        Else
            TorteTecValidateLocation = True
        End If

        Exit Function

ProcError:
        With Err
            ' Only a Source equal to the application title is renamed, so errors from deeper calls
            ' keep the Source they were raised with.
            If UCase(.Source) = UCase(My.Application.Info.Title) Then
                .Source = "clsQTACBL.TorteTecValidateLocation"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With
        TorteTecValidateLocation = blnReturn

    End Function

End Class
