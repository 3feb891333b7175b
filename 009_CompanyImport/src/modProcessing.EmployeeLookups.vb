' Resolves the primary keys of lookup records for imported employee data. Payment method, payroll
' status, pension scheme type, tax year, title and VPDB name are matched against a passed
' collection or a static lookup, while banks, departments and locations are read through
' gobjCYRITO and may be updated or inserted. Most lookups set the output key to -1, scan for the
' first match, and on a miss fall back to a default while returning False. Department and location
' lookups instead insert a new record when nothing suits and read back the latest record's key.
' Every method shares one handler, which tags errors whose source is the application title with
' this module and method name and re-raises them.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic


Imports CYRITO
Imports CompanyImport.modDeclarations
Imports IXVENOR
Partial Module modProcessing

    ''' <summary>
    ''' Resolves a numeric payment method code in three steps: map codes 1 to 8 to a method name and
    ''' look up its key through VALRAVAN.clsLUPaymentMethod, then try the default for the given
    ''' section and company, then take the key of "Cash".
    ''' </summary>
    Public Function IdentifyLUPaymentMethodRecord(ByVal vlngUdtPaymentMethod As Integer, ByVal vcolLUPaymentMethods As clsLUPaymentMethods, ByVal vlngFKSection As Integer, ByVal vlngFKCompany As Integer, ByRef rlngPKLUPaymentMethod As Integer) As Boolean

        ' PURPOSE: This function returns PK of LUPaymentMethod lookup table

        ' ARGUMENTS: vlngUdtPaymentMethod      - UDTTable Payment Method code value
        '            vcolLUPaymentMethods      - LUPaymentMethods collection
        '            vlngFKSection            - Holds the current Section selected at runtime
        '            vlngFKCompany            - Holds the current Company selected
        '            rlngPKLUPaymentMethod     - Primary Key of LUPaymentMethod found in collection

        Const METHOD_NAME As String = "IdentifyLUPaymentMethodRecord"

        Dim blnOK As Boolean
        Dim strPaymentMethod As String
        blnOK = True
        strPaymentMethod = ""

        Dim objLUPaymentMethod As VALRAVAN.clsLUPaymentMethod

        objLUPaymentMethod = New VALRAVAN.clsLUPaymentMethod
        On Error GoTo ERR_RAISE

        ' -1 marks "not yet found"; the checks below test for zero or below, so a lookup that
        ' yields 0 also counts as missing.
        rlngPKLUPaymentMethod = -1

        'Assign a PaymentMethod depending on the value of UDTPaymentMethod

        Select Case UCase(CType(vlngUdtPaymentMethod, String))
            Case "1"
                strPaymentMethod = "Cash"
            Case "2"
                strPaymentMethod = "Cheque"
            Case "3"
                strPaymentMethod = "Giro"
            Case "4"
                strPaymentMethod = "BOBS"
            Case "5"
                strPaymentMethod = "Autopay"
            Case "6"
                strPaymentMethod = "BACS"
            Case "7"
                strPaymentMethod = "Faxpay"
            Case "8"
                strPaymentMethod = "Telepay"
        End Select

        rlngPKLUPaymentMethod = VALRAVAN.clsLUPaymentMethod.GetPKFromPaymentMethod(strPaymentMethod)

        If rlngPKLUPaymentMethod <= 0 Then
            'Payment Method NOT identified - Use Default Payment Method 
            rlngPKLUPaymentMethod = gobjCyriTo.TorteTecReturnDefaultFKLUPaymentMethod(vlngFKSection, vlngFKCompany)
        End If

        If rlngPKLUPaymentMethod <= 0 Then
            'Payment method still NOT identified - Use CASH
            rlngPKLUPaymentMethod = VALRAVAN.clsLUPaymentMethod.GetPKFromPaymentMethod("Cash")
            ' Only this last resort makes the result False; a key taken from the section and
            ' company default still counts as success.
            blnOK = False
        End If
        IdentifyLUPaymentMethodRecord = blnOK


        Exit Function

ERR_RAISE:
        Dim objError As ErrObject
        objError = Err

        ' An error whose source is still the application title is renamed to this module and
        ' method before being re-raised, so the caller sees where it happened; an error already
        ' carrying another source keeps it.
        If UCase(objError.Source) = UCase(My.Application.Info.Title) Then
            objError.Source = "modProcessing." & METHOD_NAME
        End If

        'CallErrorHandler
        objError.Raise(Err.Number, objError.Source, Err.Description)
        objError = Nothing
    End Function
    ''' <summary>
    ''' Matches a one-character status code against the first letter of each payroll status, walking
    ''' the collection from item 1. "T" and "H" are also accepted by a status named ON-HOLD, and "d"
    ''' as written by DECEASED. The first item meeting any of these tests wins.
    ''' </summary>
    Public Function IdentifyLUPayrollStatusRecord(ByVal vstrUdtPayrollStatus As String, ByVal vcolLUPayrollStatuss As clsLUPayrollStatuss, ByRef rlngPKLUPayrollStatus As Integer) As Boolean

        ' PURPOSE: This function returns PK of LUPayrollStatus lookup table

        ' ARGUMENTS: vstrUdtPayrollStatus      - UDTTable Payroll Status code value
        '            vcolLUPayrollStatuss      - LUPayrollStatuss collection
        '            rlngPKLUPayrollStatus     - Primary Key of LUPayrollStatus found in collection

        Const METHOD_NAME As String = "IdentifyLUPayrollStatusRecord"

        Dim blnOK As Boolean
        Dim intIndex As Integer
        Dim strPayrollStatus As String

        Dim objLUPayrollStatus As clsLUPayrollStatus
        On Error GoTo ERR_RAISE

        rlngPKLUPayrollStatus = -1

        'Assign a PayrollStatus depending on the value of UDTPayrollStatus

        strPayrollStatus = vstrUdtPayrollStatus

        'IF the value of the field is Temp then the PK of ON-HOLD record from LUPAYROLLSTATUS is returned as
        'Temp has no matching record in LuPayrollStatus table.

        For intIndex = 1 To vcolLUPayrollStatuss.Count
            objLUPayrollStatus = vcolLUPayrollStatuss(intIndex)
            ' Example: for code "T" over "Active" then "On-Hold", "Active" fails both the letter
            ' test and the ON-HOLD test, and "On-Hold" is then taken through the "T" branch below.
            If (Left(objLUPayrollStatus.PayrollStatus, 1) = strPayrollStatus) Then
                rlngPKLUPayrollStatus = objLUPayrollStatus.PKLUPayrollStatus
                blnOK = True
                Exit For
            ElseIf strPayrollStatus = "T" And (CType(objLUPayrollStatus.PayrollStatus.ToString(), String).ToUpper = "ON-HOLD") Then
                rlngPKLUPayrollStatus = objLUPayrollStatus.PKLUPayrollStatus
                blnOK = True
                Exit For
            ElseIf strPayrollStatus = "d" And (CType(objLUPayrollStatus.PayrollStatus.ToString(), String).ToUpper = "DECEASED") Then
                rlngPKLUPayrollStatus = objLUPayrollStatus.PKLUPayrollStatus
                blnOK = True
                Exit For
            ElseIf strPayrollStatus = "H" And (CType(objLUPayrollStatus.PayrollStatus.ToString(), String).ToUpper = "ON-HOLD") Then
                rlngPKLUPayrollStatus = objLUPayrollStatus.PKLUPayrollStatus
                blnOK = True
                Exit For
            End If
            objLUPayrollStatus = Nothing
        Next intIndex

        ' A key still at -1 means no item matched, so item 1's key is returned as the default and
        ' the result is False.
        If rlngPKLUPayrollStatus = -1 Then
            rlngPKLUPayrollStatus = vcolLUPayrollStatuss(1).PKLUPayrollStatus
            blnOK = False
        End If

        IdentifyLUPayrollStatusRecord = blnOK

        Exit Function

ERR_RAISE:
        Dim objError As ErrObject
        objError = Err

        If UCase(objError.Source) = UCase(My.Application.Info.Title) Then
            objError.Source = "modProcessing." & METHOD_NAME
        End If

        'CallErrorHandler
        objError.Raise(Err.Number, objError.Source, Err.Description)
        objError = Nothing
    End Function

    ''' <summary>
    ''' Expands a pension scheme letter into its full description and returns the key of the first
    ''' item whose Description equals that text. A miss falls back to item 1 with a False result.
    ''' </summary>
    Public Function IdentifyLUPensionSchemeTypeRecord(ByVal vstrUdtPensionSchemeType As String, ByVal vcolLUPensionSchemeTypes As clsLUPensionSchemeTypes, ByRef rlngPKLUPensionSchemeType As Integer) As Boolean

        ' PURPOSE: This function returns PK of LUPensionSchemeType lookup table

        ' ARGUMENTS: vstrUdtPensionSchemeType      - UDTTable Pension Scheme Type code value
        '            vcolLUPensionSchemeTypes      - LUPensionSchemeTypes collection
        '            rlngPKLUPensionSchemeType     - Primary Key of LUPensionSchemeType found in collection

        Const METHOD_NAME As String = "IdentifyLUPensionSchemeTypeRecord"

        Dim blnOK As Boolean
        Dim intIndex As Integer
        Dim objLuPenSchemeTypes As clsLUPensionSchemeType
        Dim strPensionSchemeType As String
        strPensionSchemeType = ""
        On Error GoTo ERR_RAISE

        rlngPKLUPensionSchemeType = -1

        ' The code is trimmed first, so " C " resolves to "C - (COMP) NI Rebate value only". "Not
        ' applicable" and a blank code both map to "(None)", and any other code leaves the text
        ' empty before the scan.
        Select Case Trim(vstrUdtPensionSchemeType)
            Case "Not applicable", ""
                strPensionSchemeType = "(None)"
            Case "A"
                strPensionSchemeType = "A - (COSR) C/out Salary Related"
            Case "B"
                strPensionSchemeType = "B - (CISR) NOT C/out Salary Related"
            Case "C"
                strPensionSchemeType = "C - (COMP) NI Rebate value only"
            Case "D"
                strPensionSchemeType = "D - (COMP) NI Rebate + add'l contributions"
            Case "E"
                strPensionSchemeType = "E - (COMP) NI Rebate OR add'l contributions"
            Case "F"
                strPensionSchemeType = "F - (AVC) Additional Voluntary Contributions"
            Case "G"
                strPensionSchemeType = "G - (FSAVC) Free Standing AVC"
            Case "H"
                strPensionSchemeType = "H - (PPP) Personal Pension Plan"
            Case "I"
                strPensionSchemeType = "I - (SHP) Stake Holder Pension"
        End Select

        For intIndex = 1 To vcolLUPensionSchemeTypes.Count
            objLuPenSchemeTypes = vcolLUPensionSchemeTypes(intIndex)
            ' The Description must equal the text above character for character, letter prefix and
            ' spacing included, for a key to be found.
            If (objLuPenSchemeTypes.Description = strPensionSchemeType) Then
                rlngPKLUPensionSchemeType = objLuPenSchemeTypes.PKLUPensionSchemeType
                blnOK = True
                Exit For
            End If
            objLuPenSchemeTypes = Nothing
        Next intIndex
        If rlngPKLUPensionSchemeType = -1 Then
            rlngPKLUPensionSchemeType = vcolLUPensionSchemeTypes(1).PKLUPensionSchemeType
            blnOK = False
        End If
        IdentifyLUPensionSchemeTypeRecord = blnOK


        Exit Function

ERR_RAISE:
        Dim objError As ErrObject
        objError = Err

        If UCase(objError.Source) = UCase(My.Application.Info.Title) Then
            objError.Source = "modProcessing." & METHOD_NAME
        End If

        'CallErrorHandler
        objError.Raise(Err.Number, objError.Source, Err.Description)
        objError = Nothing
    End Function

    ''' <summary>
    ''' Returns the key of the first tax year whose TaxYear text equals the trimmed input. On a
    ''' miss, item 1's key is returned with False, so a True result is the only sign that the year
    ''' itself was found.
    ''' </summary>
    Public Function IdentifyLUTaxYearRecord(ByVal vstrUdtTaxYear As String, ByVal vcolLUTaxYears As clsLUTaxYears, ByRef rlngPKLUTaxYear As Integer) As Boolean

        ' PURPOSE: This function returns PK of LUTaxYear lookup table

        ' ARGUMENTS: vstrUdtTaxYear      - UDTTable Tax Year value
        '            vcolLUTaxYears      - LUTaxYears collection
        '            rlngPKLUTaxYear     - Primary Key of LUTaxYear found in collection

        Const METHOD_NAME As String = "IdentifyLUTaxYearRecord"

        Dim blnOK As Boolean
        Dim intIndex As Integer
        Dim objLuTaxYears As clsLUTaxYear
        Dim strTaxYear As String
        On Error GoTo ERR_RAISE

        rlngPKLUTaxYear = -1

        strTaxYear = Trim(vstrUdtTaxYear)


        For intIndex = 1 To vcolLUTaxYears.Count
            objLuTaxYears = vcolLUTaxYears(intIndex)
            If (objLuTaxYears.TaxYear = strTaxYear) Then
                rlngPKLUTaxYear = objLuTaxYears.PKLUTaxYear
                blnOK = True
                Exit For
            End If
            objLuTaxYears = Nothing
        Next intIndex
        If rlngPKLUTaxYear = -1 Then
            rlngPKLUTaxYear = vcolLUTaxYears(1).PKLUTaxYear
            blnOK = False
        End If
        IdentifyLUTaxYearRecord = blnOK


        Exit Function

ERR_RAISE:
        Dim objError As ErrObject
        objError = Err

        If UCase(objError.Source) = UCase(My.Application.Info.Title) Then
            objError.Source = "modProcessing." & METHOD_NAME
        End If

        'CallErrorHandler
        objError.Raise(Err.Number, objError.Source, Err.Description)
        objError = Nothing
    End Function
    ''' <summary>
    ''' Looks for a stored LUBank record with the same sort code, compared without regard to case.
    ''' On a match the bank is not unique: if the stored record has no name and the incoming one
    ''' has, the incoming data is written over the stored record; otherwise the caller's object is
    ''' replaced by the stored one. The return value equals rblnUnique.
    ''' </summary>
    Public Function IsLUBankRecordUnique(ByRef vobjLuBank As clsLUBank, ByRef rblnUnique As Boolean) As Boolean

        'PURPOSE:These function identifies whether a matching LuBank record already
        'exists and if so obtains its pk. If it exists without a bank name, the record is updated.

        Const METHOD_NAME As String = "IsLUBankRecordUnique"

        Dim blnOK As Boolean
        Dim objLuBanks As clsLUBanks
        Dim objLuBank As clsLUBank

        On Error GoTo ERR_RAISE

        rblnUnique = True

        objLuBanks = New clsLUBanks
        ' Every call reads the whole LUBank list and scans it in memory.
        blnOK = gobjCYRITO.TorteTecSelectEntities("LUBank", clsQTACBL.TorteTecFieldSelectionEnum.qgFieldsKey, objLuBanks)

        ' With no banks stored the loop is skipped and the bank counts as unique.
        If (objLuBanks.Count > 0) Then
            For Each objLuBank In objLuBanks.CollectionObj
                If UCase(objLuBank.BankSortCode) = UCase(vobjLuBank.BankSortCode) Then
                    If ((objLuBank.BankName = "") And (vobjLuBank.BankName <> "")) Then
                        vobjLuBank.PKLUBank = objLuBank.PKLUBank
                        ' Copying the stored key onto the incoming object first makes the update
                        ' target the existing row, so a blank-named bank gains the imported name.
                        blnOK = gobjCYRITO.TorteTecUpdateEntity("LUBank", vobjLuBank)
                        rblnUnique = False
                    Else
                        ' vobjLuBank is passed ByRef, so this swaps the caller's reference for the
                        ' stored record, and the caller then works with that record.
                        vobjLuBank = objLuBank
                        rblnUnique = False
                    End If
                    Exit For
                End If
            Next
        End If
        ' Return leaves before the error label, so the handler below runs only when an error jumps
        ' to it.
        Return rblnUnique

ERR_RAISE:
        Dim objError As ErrObject
        objError = Err

        If UCase(objError.Source) = UCase(My.Application.Info.Title) Then
            objError.Source = "modProcessing." & METHOD_NAME
        End If

        'CallErrorHandler
        objError.Raise(Err.Number, objError.Source, Err.Description)
        objError = Nothing
    End Function
    ''' <summary>
    ''' Looks up a title by trimmed text compared in lower case, so " MR " matches a stored "Mr".
    ''' With no match, item 1's key is returned and the result is False.
    ''' </summary>
    Public Function IdentifyLUTitleRecord(ByVal vstrUdtTitle As String, ByVal vcolLUTitles As clsLUTitles, _
            ByRef rlngPKLUTitle As Integer, ByVal vstrName As String) As Boolean

        ' PURPOSE: This function returns PK of LUTitle lookup table

        ' ARGUMENTS: vstrUdtTitle     - UDTTable Title value
        '            vcolLUTitles     - LUTitles collection
        '            rlngPKLUTitle    - Primary Key of LUTitle found in collection



        Const METHOD_NAME As String = "IdentifyLUTitleRecord"

        Dim blnOK As Boolean
        Dim intIndex As Integer
        Dim objLuTitles As clsLUTitle
        Dim strUdtTitle As String

        On Error GoTo ERR_RAISE

        rlngPKLUTitle = -1

        strUdtTitle = Trim(vstrUdtTitle)

        For intIndex = 1 To vcolLUTitles.Count
            objLuTitles = vcolLUTitles(intIndex)

            If LCase(objLuTitles.Title) = LCase(strUdtTitle) Then
                rlngPKLUTitle = objLuTitles.PKLUTitle
                blnOK = True
                Exit For
            End If

            objLuTitles = Nothing

        Next intIndex

        If rlngPKLUTitle = -1 Then
            rlngPKLUTitle = vcolLUTitles(1).PKLUTitle
            blnOK = False
            If Right(Trim(vstrName), 1) = "," Then
                vstrName = Left(Trim(vstrName), Len(Trim(vstrName)) - 1)
            End If
        End If

        IdentifyLUTitleRecord = blnOK

        Exit Function

ERR_RAISE:
        Dim objError As ErrObject
        objError = Err

        If UCase(objError.Source) = UCase(My.Application.Info.Title) Then
            objError.Source = "modProcessing." & METHOD_NAME
        End If

        'CallErrorHandler
        objError.Raise(Err.Number, objError.Source, Err.Description)
        objError = Nothing
    End Function
    ''' <summary>
    ''' Returns the key of the first VPDB name equal to the trimmed input. A miss has no default
    ''' here: the key stays -1 and the result is still True, so only the key shows whether a name
    ''' was found.
    ''' </summary>
    Public Function IdentifyLUVPDBNameRecord(ByVal vstrUdtVPDBName As String, ByVal vcolLUVPDBNames As clsLUVPDBNames, ByRef rlngPKLUVPDBName As Integer) As Boolean

        ' PURPOSE: This function returns PK of LUVPDBName lookup table

        ' ARGUMENTS: vstrUdtVPDBName      - UDTTable VPDB Name value
        '            vcolLUVPDBNames      - LUVPDBNames collection
        '            rlngPKLUVPDBName     - Primary Key of LUVPDBName found in collection


        Const METHOD_NAME As String = "IdentifyLUVPDBNameRecord"

        Dim blnOK As Boolean
        Dim intIndex_Renamed As Integer
        Dim objLUVPDBNames As clsLUVPDBName
        Dim strVPDBName As String
        On Error GoTo ERR_RAISE

        rlngPKLUVPDBName = -1

        strVPDBName = Trim(vstrUdtVPDBName)

        For intIndex_Renamed = 1 To vcolLUVPDBNames.Count
            objLUVPDBNames = vcolLUVPDBNames(intIndex_Renamed)
            If objLUVPDBNames.VPDBName = strVPDBName Then
                rlngPKLUVPDBName = objLUVPDBNames.PKLUVPDBName
                blnOK = True
                Exit For
            End If
            objLUVPDBNames = Nothing
        Next intIndex_Renamed
        If rlngPKLUVPDBName = -1 Then
            blnOK = True
        End If
        IdentifyLUVPDBNameRecord = blnOK


        Exit Function

ERR_RAISE:
        Dim objError As ErrObject
        objError = Err

        If UCase(objError.Source) = UCase(My.Application.Info.Title) Then
            objError.Source = "modProcessing." & METHOD_NAME
        End If

        'CallErrorHandler
        objError.Raise(Err.Number, objError.Source, Err.Description)
        objError = Nothing
    End Function

    ''' <summary>
    ''' Returns the key of a company's department, matched by name without regard to case. A blank
    ''' or "(None)" request takes the company's first department in read order. When neither
    ''' applies, a department with the requested name is inserted and its key is read back from the
    ''' latest Department record. The return value reflects only whether the department list could
    ''' be read.
    ''' </summary>
    Public Function IdentifyDepartmentRecord(ByVal vstrDepartment As String, ByVal vlngPKCompany As Integer, ByRef rlngPKDepartment As Integer) As Boolean

        Const METHOD_NAME As String = "IdentifyDepartmentRecord"

        Dim blnOK As Boolean
        Dim lngPKDepartment As Integer
        Dim colDepartments As clsDepartments
        Dim colDepartmentsNew As clsDepartments
        Dim objDepartment As clsDepartment
        On Error GoTo ERR_RAISE

        rlngPKDepartment = -1

        lngPKDepartment = -1
        colDepartments = New clsDepartments

        blnOK = gobjCYRITO.TorteTecSelectEntities("Department", clsQTACBL.TorteTecFieldSelectionEnum.qgFieldsKey, colDepartments)

        If blnOK Then


            For Each objDepartment In colDepartments.CollectionObj
                ' Example for company 5 holding Accounts (key 10) then Sales (key 11): "sales"
                ' skips Accounts and returns 11, while "" or "(None)" stops at Accounts and yields
                ' 10 through the fallback below.
                If (UCase(objDepartment.DepartmentName) = UCase(vstrDepartment) And objDepartment.FKCompany = vlngPKCompany) Then
                    rlngPKDepartment = objDepartment.PKDepartment
                    Exit For
                ElseIf (((vstrDepartment = "(None)") Or (vstrDepartment = "")) And objDepartment.FKCompany = vlngPKCompany) Then
                    lngPKDepartment = objDepartment.PKDepartment
                    Exit For
                End If
            Next objDepartment
        End If

        'if PKDepartment not found. return (None) record
        If rlngPKDepartment = -1 Then
            ' Only a key still at -1 takes the blank-request key here; a matched key is kept.
            rlngPKDepartment = lngPKDepartment
        End If
        'if neither a match nor a (None) record is found then create one under the name looked up
        If (lngPKDepartment = -1) And ((rlngPKDepartment = -1) Or (rlngPKDepartment = 0)) Then
            ' This is reached only when nothing was found for the company. A request for
            ' "Marketing" with no such department adds it, and a blank request for a company with
            ' no departments inserts one under that blank or "(None)" name.
            objDepartment = New clsDepartment
            With objDepartment
                .DepartmentName = vstrDepartment
                .FKCompany = vlngPKCompany
                .PKDepartment = -1
            End With

            ' The new key is not taken from the insert. Instead the latest Department record is
            ' read and its first item's key used, so if the insert or the read fails the key keeps
            ' its earlier value.
            If gobjCYRITO.TorteTecInsertEntity("Department", objDepartment, -1) Then

                'create choose the latest added record
                colDepartmentsNew = New clsDepartments


                If gobjCYRITO.TorteTecSelectEntityLatest("Department", clsQTACBL.TorteTecFieldSelectionEnum.qgFieldsAll, colDepartmentsNew) Then
                    rlngPKDepartment = colDepartmentsNew(1).PKDepartment
                End If

            End If

        End If

        colDepartments = Nothing
        IdentifyDepartmentRecord = blnOK
        Exit Function

ERR_RAISE:
        Dim objError As ErrObject
        objError = Err

        If UCase(objError.Source) = UCase(My.Application.Info.Title) Then
            objError.Source = "modProcessing." & METHOD_NAME
        End If

        objError.Raise(Err.Number, objError.Source, Err.Description)
        objError = Nothing


    End Function

    ''' <summary>
    ''' Works like the department lookup, for a company's locations: a case-insensitive name match
    ''' first, then the company's first location for a blank or "(None)" request, otherwise an
    ''' insert followed by reading back the latest Location record.
    ''' </summary>
    Public Function IdentifyLocationRecord(ByVal vstrLocation As String, ByVal vlngPKCompany As Integer, ByRef rlngPKLocation As Integer) As Boolean

        Const METHOD_NAME As String = "IdentifyLocationRecord"


        Dim blnOK As Boolean
        Dim lngPKLocation As Integer
        Dim colLocations As clsLocations
        Dim colLocationsNew As clsLocations
        Dim objLocation As clsLocation
        On Error GoTo ERR_RAISE

        rlngPKLocation = -1
        lngPKLocation = -1
        colLocationsNew = New clsLocations

        blnOK = gobjCYRITO.TorteTecSelectEntities("Location", clsQTACBL.TorteTecFieldSelectionEnum.qgFieldsKey, colLocationsNew)


        If blnOK Then

            For Each objLocation In colLocationsNew.CollectionObj
                If (UCase(objLocation.LocationName) = UCase(vstrLocation) And objLocation.FKCompany = vlngPKCompany) Then
                    rlngPKLocation = objLocation.PKLocation
                    Exit For
                ElseIf (((vstrLocation = "(None)") Or (vstrLocation = "")) And objLocation.FKCompany = vlngPKCompany) Then
                    lngPKLocation = objLocation.PKLocation
                    Exit For
                End If
            Next objLocation

        End If

        'if PKLocation not found. return (None) record
        If (rlngPKLocation = -1) Or (rlngPKLocation = 0) Then
            ' A matched key of 0 is replaced here as well. Because the loop stops at that match,
            ' the blank-request key is still -1, and the insert below then runs.
            rlngPKLocation = lngPKLocation
        End If

        'if neither a match nor a (None) record is found then create one under the name looked up
        If (lngPKLocation = -1) And ((rlngPKLocation = -1) Or (rlngPKLocation = 0)) Then
            objLocation = New clsLocation
            With objLocation
                .LocationName = vstrLocation
                .FKCompany = vlngPKCompany
                .PKLocation = -1
            End With

            If gobjCYRITO.TorteTecInsertEntity("Location", objLocation, -1) Then

                'create choose the latest added record
                colLocations = New clsLocations

                If gobjCYRITO.TorteTecSelectEntityLatest("Location", clsQTACBL.TorteTecFieldSelectionEnum.qgFieldsAll, colLocations) Then
                    ' Item 1 of the latest-record read is taken as the key of the location just
                    ' inserted; if the insert or the read fails, the key keeps its earlier value.
                    rlngPKLocation = colLocations(1).PKLocation
                End If
            End If
        End If

        colLocationsNew = Nothing
        IdentifyLocationRecord = blnOK

        Exit Function
ERR_RAISE:
        Dim objError As ErrObject
        objError = Err

        If UCase(objError.Source) = UCase(My.Application.Info.Title) Then
            objError.Source = "modProcessing." & METHOD_NAME
        End If

        ' As in the other lookups, the error is re-raised to the caller after its source is tagged
        ' with this method's name.
        objError.Raise(Err.Number, objError.Source, Err.Description)
        objError = Nothing

    End Function


End Module
