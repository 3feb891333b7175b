Option Strict Off
Option Explicit On


Imports DORVAVO.Datasets
Imports IXVENOR.Datasets
Imports QTAC1718BLEOY
Imports CYRITO

Imports GalneRen

Imports ADODB
Imports Microsoft.VisualBasic.Compatibility



Partial Module modProcessing

    ''' <summary>
    ''' Finds the current-year section that was carried over from source section vlngSourcePKSection
    ''' and has the same name. Returns True with its key in rlngTargetPKSection, or False with -1
    ''' when no linked row matches. Errors are raised again, not turned into a False result.
    ''' </summary>
    Public Function IdentifyTargetSectionPK(ByVal vlngSourcePKSection As Integer, ByRef rlngTargetPKSection As Integer) As Boolean

        'Purpose: To identify the corresponding pk for the target section.

        Dim objSection As VALRAVAN.clsSection
        Dim rowSection As IXVENOR.Datasets.Standard.dstSection.tblSectionRow
        Dim tblSection As IXVENOR.Datasets.Standard.dstSection.tblSectionDataTable

        objSection = New VALRAVAN.clsSection
        tblSection = New IXVENOR.Datasets.Standard.dstSection.tblSectionDataTable

        IdentifyTargetSectionPK = False

        On Error GoTo ErrLabel

        ' This is set after On Error, so a call that finds nothing returns -1 rather than whatever
        ' value the caller passed in.
        rlngTargetPKSection = -1

        If objSection.GetRowsByFKSectionPreviousYear(vlngSourcePKSection, tblSection) = True Then
            For Each rowSection In tblSection
                ' Several current-year rows can carry the same previous-year key. Only a row whose
                ' name equals the source section's name is taken, and the first such row wins. The
                ' source name is looked up again on every pass of the loop.
                If rowSection.strSection = BRASAVEL.clsSection.GetSectionNameForPK(vlngSourcePKSection) Then
                    'The name matches so we have the record for the target section PK
                    rlngTargetPKSection = rowSection.lngPKSection

                    'Make a record that we have used an existing record in the target from the import
                    WriteToFile("Identify Target Section Previous Year Key", True, _
                        "[" & vlngSourcePKSection & "]")

                    IdentifyTargetSectionPK = True
                    Exit For
                End If
            Next
        End If

        ' Reached only on the normal path, because an error jumps to ErrLabel before this point.
        tblSection.Dispose()
        tblSection = Nothing

        Exit Function

ErrLabel:
        With Err
            ' Only errors whose Source is still the application title, compared
            ' case-insensitively, are given this routine's name. Errors already tagged deeper down
            ' keep their origin. The error is always raised again, so the caller has to handle it.
            If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
                .Source = "modProcessing.IdentifyTargetSectionPK"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function

    ''' <summary>
    ''' Matches on the employee, not on a name. Of the current-year rows linked to the source
    ''' record, the one belonging to vlngTargetPKEmployee is chosen, so the employee's current-year
    ''' key must already be known. Returns False and -1 when no linked row belongs to that employee.
    ''' </summary>
    Public Function IdentifyTargetEmployeeAEOPK(ByVal vlngSourcePKEmployeeAEO As Integer, ByRef rlngTargetPKEmployeeAEO As Integer, _
        ByVal vlngTargetPKEmployee As Integer) As Boolean

        'Purpose: To identify the corresponding pk for the target employeeAEO.

        Dim objEmployeeAEO As VALRAVAN.clsEmployeeAEO
        Dim rowEmployeeAEO As IXVENOR.Datasets.Standard.dstEmployeeAEO.tblEmployeeAEORow
        Dim tblEmployeeAEO As IXVENOR.Datasets.Standard.dstEmployeeAEO.tblEmployeeAEODataTable

        objEmployeeAEO = New VALRAVAN.clsEmployeeAEO
        tblEmployeeAEO = New IXVENOR.Datasets.Standard.dstEmployeeAEO.tblEmployeeAEODataTable

        IdentifyTargetEmployeeAEOPK = False

        On Error GoTo ErrLabel

        ' Reset before the lookup so that False always comes with -1.
        rlngTargetPKEmployeeAEO = -1

        If objEmployeeAEO.GetRowsByFKEmployeeAEOPreviousYear(vlngSourcePKEmployeeAEO, tblEmployeeAEO) = True Then
            For Each rowEmployeeAEO In tblEmployeeAEO
                If rowEmployeeAEO.lngFKEmployee = vlngTargetPKEmployee Then
                    'The employee matches so we have the record for the target employee AEO PK
                    rlngTargetPKEmployeeAEO = rowEmployeeAEO.lngPKEmployeeAEO
                    IdentifyTargetEmployeeAEOPK = True

                    'Make a record that we have used an existing record in the target from the import
                    WriteToFile("Identify Target Employee AEO Previous Year Key", True, _
                        "[" & vlngSourcePKEmployeeAEO & "]")

                    Exit For
                End If
            Next
        End If

        tblEmployeeAEO.Dispose()
        tblEmployeeAEO = Nothing

        Exit Function

ErrLabel:
        With Err
            If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
                .Source = "modProcessing.IdentifyTargetEmployeeAEOPK"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function

    ''' <summary>
    ''' Matches on surname and forename. The names come from the source-year contact, not from the
    ''' current-year row.
    ''' </summary>
    Public Function IdentifyTargetContactPK(ByVal vlngSourcePKContact As Integer, ByRef rlngTargetPKContact As Integer) As Boolean

        'Purpose: To identify the corresponding pk for the target contact.

        Dim objContact As VALRAVAN.clsContact
        Dim rowContact As IXVENOR.Datasets.Standard.dstContact.tblContactRow
        Dim tblContact As IXVENOR.Datasets.Standard.dstContact.tblContactDataTable

        Dim objContact1718 As BRASAVEL.clsContact
        Dim tblContact1718 As DORVAVO.Datasets.Standard.dstContact.tblContactDataTable

        Dim strSurname As String
        Dim strForename As String

        objContact = New VALRAVAN.clsContact
        tblContact = New IXVENOR.Datasets.Standard.dstContact.tblContactDataTable

        objContact1718 = New BRASAVEL.clsContact
        tblContact1718 = New DORVAVO.Datasets.Standard.dstContact.tblContactDataTable

        IdentifyTargetContactPK = False
        strSurname = ""
        strForename = ""

        On Error GoTo ErrLabel

        rlngTargetPKContact = -1

        ' The names are read from the source year before the current-year rows are fetched. A
        ' contact renamed in the current year no longer matches, and the function returns False.
        objContact1718.GetContactSurnameAndForename(vlngSourcePKContact, strSurname, strForename)

        If objContact.GetRowsByFKContactPreviousYear(vlngSourcePKContact, tblContact) = True Then
            For Each rowContact In tblContact
                ' Surname and forename must both match. The first matching row wins.
                If rowContact.strSurname = strSurname And rowContact.strForename = strForename Then
                    'The name matches so we have the record for the target contact PK
                    rlngTargetPKContact = rowContact.lngPKContact
                    IdentifyTargetContactPK = True

                    'Make a record that we have used an existing record in the target from the import
                    WriteToFile("Identify Target Contact Previous Year Key", True, _
                        "[" & vlngSourcePKContact & "]")

                    Exit For
                End If
            Next
        End If

        tblContact.Dispose()
        tblContact = Nothing

        Exit Function

ErrLabel:
        With Err
            If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
                .Source = "modProcessing.IdentifyTargetContactPK"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function

    ''' <summary>
    ''' Creates a new current-year contact from source contact vlnSourcePKContact and returns its
    ''' new key. When the source record cannot be selected, it returns False and leaves
    ''' rlngTargetPKContact unchanged, unlike the Identify functions, which reset it to -1.
    ''' </summary>
    Public Function ProcessContact(ByVal vlnSourcePKContact As Integer, ByRef rlngTargetPKContact As Integer) As Boolean
        'Purpose: To copy the record details from the source to the target database

        Dim objContact As QTAC1718BLEOY.clsContacts
        Dim objBureauContactTarget As CYRITO.clsContact
        Dim lngLUTitleID As Integer
        Dim lngTargetPKContact As Integer

        ProcessContact = False

        On Error GoTo ErrLabel

        objBureauContactTarget = New CYRITO.clsContact

        objContact = New QTAC1718BLEOY.clsContacts

        ' Only the first entity of the selected collection, Item(1), is copied. The title key is
        ' remapped to its current-year value and assigned after the field copy, so the remapped
        ' key is the one saved whatever the copy put there.
        If gobjQTACBLSource.TorteTecSelectEntity("Contact", vlnSourcePKContact, objContact) = True Then

            'get the corresponding targets foreign key pks
            Call IdentifyTargetLUTitlePK(CInt(objContact.Item(1).FKLUTitle), lngLUTitleID)

            'Copy field details from source to target database
            Call CopySourceToTargetContact(objContact.Item(1), objBureauContactTarget)

            'link to the rows in the target database
            objBureauContactTarget.FKLUTitle = lngLUTitleID

            'Save the record in the target database
            InsertContactRecord(objBureauContactTarget)
            ' The new key is read from the object after InsertContactRecord. CInt raises an error
            ' if the value cannot be converted to Integer, and that error goes to ErrLabel.
            lngTargetPKContact = CInt(objBureauContactTarget.PKContact)
            rlngTargetPKContact = lngTargetPKContact

            ProcessContact = True
        End If

        objBureauContactTarget = Nothing
        objContact = Nothing

        Exit Function

ErrLabel:

        With Err
            If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
                .Source = "modProcessing.ProcessBureauContact"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With


    End Function


    ''' <summary>
    ''' Same flow as ProcessContact, but no lookup keys are remapped, so the district is copied as
    ''' it stands. If the source record cannot be selected, it returns False and leaves
    ''' rlngTargetPKTaxDistrict unchanged.
    ''' </summary>
    Public Function ProcessTaxDistrict(ByVal vlnSourcePKTaxDistrict As Integer, ByRef rlngTargetPKTaxDistrict As Integer) As Boolean
        'Purpose: To copy the record details from the source to the target database

        Dim objTaxDistrict As QTAC1718BLEOY.clsTaxDistricts
        Dim objBureauTaxDistrictTarget As CYRITO.clsTaxDistrict
        Dim lngTargetPKTaxDistrict As Integer


        ProcessTaxDistrict = False

        On Error GoTo ErrLabel

        objBureauTaxDistrictTarget = New CYRITO.clsTaxDistrict

        objTaxDistrict = New QTAC1718BLEOY.clsTaxDistricts

        If gobjQTACBLSource.TorteTecSelectEntity("TaxDistrict", vlnSourcePKTaxDistrict, objTaxDistrict) = True Then

            'Copy field details from source to target database
            Call CopySourceToTargetTaxDistrict(objTaxDistrict.Item(1), objBureauTaxDistrictTarget)

            'Save the record in the target database
            InsertTaxDistrictRecord(objBureauTaxDistrictTarget)
            ' The new key is taken from the object after InsertTaxDistrictRecord, as in
            ' ProcessContact.
            lngTargetPKTaxDistrict = CInt(objBureauTaxDistrictTarget.PKTaxDistrict)
            rlngTargetPKTaxDistrict = lngTargetPKTaxDistrict

            ProcessTaxDistrict = True
        End If

        objBureauTaxDistrictTarget = Nothing
        objTaxDistrict = Nothing

        Exit Function

ErrLabel:

        With Err
            If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
                .Source = "modProcessing.ProcessBureauTaxDistrict"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With


    End Function

    ''' <summary>
    ''' Lookup tables are matched on the previous-year link alone, with no name check. The first
    ''' returned row is taken. This relies on a True result meaning at least one row, because row 0
    ''' is read without a count check.
    ''' </summary>
    Public Function IdentifyTargetLUTitlePK(ByVal vlngSourcePKLUTitle As Integer, ByRef rlngTargetPKLUTitle As Integer) As Boolean
        'I need to identify the corresponding pk for the target LUTitle

        Dim objLUTitle As VALRAVAN.clsLUTitle
        Dim tblLUTitle As IXVENOR.Datasets.Standard.dstLUTitle.tblLUTitleDataTable

        objLUTitle = New VALRAVAN.clsLUTitle
        tblLUTitle = New IXVENOR.Datasets.Standard.dstLUTitle.tblLUTitleDataTable

        IdentifyTargetLUTitlePK = False

        On Error GoTo ErrLabel

        rlngTargetPKLUTitle = -1

        If objLUTitle.GetRowsByFKLUTitlePreviousYear(vlngSourcePKLUTitle, tblLUTitle) = True Then
            'We have the record for the target LUTitle
            rlngTargetPKLUTitle = tblLUTitle(0).lngPKLUTitle
            IdentifyTargetLUTitlePK = True

            'Make a record that we have used an existing record in the target from the import
            WriteToFile("Identify Target LUTitle Previous Year Key", True, _
                "[" & vlngSourcePKLUTitle & "]")
        End If

        tblLUTitle.Dispose()
        tblLUTitle = Nothing


        Exit Function

ErrLabel:
        With Err
            If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
                .Source = "modProcessing.IdentifyTargetLUTitlePK"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function

    ''' <summary>
    ''' Same rule as IdentifyTargetLUTitlePK: the first linked row is taken, with no name check.
    ''' </summary>
    Public Function IdentifyTargetLUAEOPK(ByVal vlngSourcePKLUAEO As Integer, ByRef rlngTargetPKLUAEO As Integer) As Boolean
        'I need to identify the corresponding pk for the target LUAEO

        Dim objLUAEO As VALRAVAN.clsLUAEO
        Dim tblLUAEO As IXVENOR.Datasets.Standard.dstLUAEO.tblLUAEODataTable

        objLUAEO = New VALRAVAN.clsLUAEO
        tblLUAEO = New IXVENOR.Datasets.Standard.dstLUAEO.tblLUAEODataTable

        IdentifyTargetLUAEOPK = False

        On Error GoTo ErrLabel

        rlngTargetPKLUAEO = -1

        If objLUAEO.GetRowsByFKLUAEOPreviousYear(vlngSourcePKLUAEO, tblLUAEO) = True Then
            'We have the record for the target LUAEO
            rlngTargetPKLUAEO = tblLUAEO(0).lngPKLUAEO
            IdentifyTargetLUAEOPK = True

            'Make a record that we have used an existing record in the target from the import
            WriteToFile("Identify Target LU AEO Previous Year Key", True, _
                "[" & vlngSourcePKLUAEO & "]")
        End If

        tblLUAEO.Dispose()
        tblLUAEO = Nothing


        Exit Function

ErrLabel:
        With Err
            If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
                .Source = "modProcessing.IdentifyTargetLUAEOPK "
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function

    ''' <summary>
    ''' Same rule as IdentifyTargetLUTitlePK, but the current-year NI code is also passed to
    ''' ValidateLUNICode for a log note. vstrEmployeeName is used only in that note. Validation runs
    ''' before the key-used entry is logged, so any deferred-rate note appears ahead of it in the
    ''' log.
    ''' </summary>
    Public Function IdentifyTargetLUNICodePK(ByVal vlngSourcePKLUNICode As Integer, ByRef rlngTargetPKLUNICode As Integer, _
        ByVal vstrEmployeeName As String) As Boolean
        'I need to identify the corresponding pk for the target LUNICode

        Dim objLUNICode As VALRAVAN.clsLUNICode
        Dim tblLUNICode As IXVENOR.Datasets.Standard.dstLUNICode.tblLUNICodeDataTable

        objLUNICode = New VALRAVAN.clsLUNICode
        tblLUNICode = New IXVENOR.Datasets.Standard.dstLUNICode.tblLUNICodeDataTable

        IdentifyTargetLUNICodePK = False

        On Error GoTo ErrLabel

        rlngTargetPKLUNICode = -1

        If objLUNICode.GetRowsByFKLUNICodePreviousYear(vlngSourcePKLUNICode, tblLUNICode) = True Then
            'We have the record for the target NI code
            rlngTargetPKLUNICode = tblLUNICode(0).lngPKLUNICode

            'Validate the NICode field and action if necessary
            ValidateLUNICode( _
                rlngTargetPKLUNICode, _
                tblLUNICode(0).strNICode, _
                vstrEmployeeName _
                )

            ' Set only after validation returns. An error raised there leaves the result False.
            IdentifyTargetLUNICodePK = True

            'Make a record that we have used an existing record in the target from the import
            WriteToFile("Identify Target LUNICode Previous Year Key", True, _
                "[" & vlngSourcePKLUNICode & "]")
        End If

        tblLUNICode.Dispose()
        tblLUNICode = Nothing

        Exit Function

ErrLabel:
        With Err
            If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
                .Source = "modProcessing.IdentifyTargetLUNICodePK"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function

    ''' <summary>
    ''' Only writes a log note. It changes no data, never rejects the code, and does not read
    ''' rlngTargetPKLUNICode.
    ''' </summary>
    Public Sub ValidateLUNICode(ByRef rlngTargetPKLUNICode As Integer, ByVal vstrNICode As String, _
        ByVal strEmployeeName As String)
        'Purpose: At present just identify that the NI code is deferred. No action yet identified
        'However, if the datasets gain a validation facility this will be the place to action the validation

        On Error GoTo ErrLabel

        'Is this a deferred NI code
        If vstrNICode = "J - NOT C/out Deferred Rate" Then  'This is deferred
            'Note the issue
            WriteToFile("", True, "")
            ' Written only when the stored code text equals the deferred-rate wording exactly. Any
            ' change to that wording in the lookup table stops the note.
            WriteToFile("Employee has a deferred NI code", False, "[" & strEmployeeName & "]")
        End If

        Exit Sub

ErrLabel:
        With Err
            If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
                .Source = "modProcessing.ValidateLUNICode"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Sub

    ''' <summary>
    ''' Same rule as IdentifyTargetLUTitlePK: the first linked row is taken, with no name check.
    ''' </summary>
    Public Function IdentifyTargetLUPayrollStatusPK(ByVal vlngSourcePKLUPayrollStatus As Integer, ByRef rlngTargetPKLUPayrollStatus As Integer) As Boolean
        'I need to identify the corresponding pk for the target LUPayrollStatus

        Dim objLUPayrollStatus As VALRAVAN.clsLUPayrollStatus
        Dim tblLUPayrollStatus As IXVENOR.Datasets.Standard.dstLUPayrollStatus.tblLUPayrollStatusDataTable

        objLUPayrollStatus = New VALRAVAN.clsLUPayrollStatus
        tblLUPayrollStatus = New IXVENOR.Datasets.Standard.dstLUPayrollStatus.tblLUPayrollStatusDataTable

        IdentifyTargetLUPayrollStatusPK = False

        On Error GoTo ErrLabel

        rlngTargetPKLUPayrollStatus = -1

        If objLUPayrollStatus.GetRowsByFKLUPayrollStatusPreviousYear(vlngSourcePKLUPayrollStatus, tblLUPayrollStatus) = True Then
            'We have the record for the target LUPayrollStatus
            rlngTargetPKLUPayrollStatus = tblLUPayrollStatus(0).lngPKLUPayrollStatus
            IdentifyTargetLUPayrollStatusPK = True

            'Make a record that we have used an existing record in the target from the import
            WriteToFile("Identify Target LUPayrollStatus Previous Year Key", True, _
                "[" & vlngSourcePKLUPayrollStatus & "]")
        End If

        tblLUPayrollStatus.Dispose()
        tblLUPayrollStatus = Nothing


        Exit Function

ErrLabel:
        With Err
            If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
                .Source = "modProcessing.IdentifyTargetLUPayrollStatusPK"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function

    ''' <summary>
    ''' Same rule as IdentifyTargetLUTitlePK: the first linked row is taken, with no name check.
    ''' </summary>
    Public Function IdentifyTargetLUPaymentMethodPK(ByVal vlngSourcePKLUPaymentMethod As Integer, ByRef rlngTargetPKLUPaymentMethod As Integer) As Boolean
        'I need to identify the corresponding pk for the target LUPaymentMethod

        Dim objLUPaymentMethod As VALRAVAN.clsLUPaymentMethod
        Dim tblLUPaymentMethod As IXVENOR.Datasets.Standard.dstLUPaymentMethod.tblLUPaymentMethodDataTable

        objLUPaymentMethod = New VALRAVAN.clsLUPaymentMethod
        tblLUPaymentMethod = New IXVENOR.Datasets.Standard.dstLUPaymentMethod.tblLUPaymentMethodDataTable

        IdentifyTargetLUPaymentMethodPK = False

        On Error GoTo ErrLabel

        rlngTargetPKLUPaymentMethod = -1

        If objLUPaymentMethod.GetRowsByFKLUPaymentMethodPreviousYear(vlngSourcePKLUPaymentMethod, tblLUPaymentMethod) = True Then
            'We have the record for the target LUPaymentMethod
            rlngTargetPKLUPaymentMethod = tblLUPaymentMethod(0).lngPKLUPaymentMethod
            IdentifyTargetLUPaymentMethodPK = True

            'Make a record that we have used an existing record in the target from the import
            WriteToFile("Identify Target LUPaymentMethod Previous Year Key", True, _
                "[" & vlngSourcePKLUPaymentMethod & "]")
        End If

        tblLUPaymentMethod.Dispose()
        tblLUPaymentMethod = Nothing


        Exit Function

ErrLabel:
        With Err
            If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
                .Source = "modProcessing.IdentifyTargetLUPaymentMethodPK"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function

    ''' <summary>
    ''' Same rule as IdentifyTargetLUTitlePK: the first linked row is taken, with no name check.
    ''' </summary>
    Public Function IdentifyTargetLUVPDBNamePK(ByVal vlngSourcePKLUVPDBName As Integer, ByRef rlngTargetPKLUVPDBName As Integer) As Boolean
        'I need to identify the corresponding pk for the target LUVPDBName

        Dim objLUVPDBName As VALRAVAN.clsLUVPDBName
        Dim tblLUVPDBName As IXVENOR.Datasets.Standard.dstLUVPDBName.tblLUVPDBNameDataTable

        objLUVPDBName = New VALRAVAN.clsLUVPDBName
        tblLUVPDBName = New IXVENOR.Datasets.Standard.dstLUVPDBName.tblLUVPDBNameDataTable

        IdentifyTargetLUVPDBNamePK = False

        On Error GoTo ErrLabel

        rlngTargetPKLUVPDBName = -1

        If objLUVPDBName.GetRowsByFKLUVPDBNamePreviousYear(vlngSourcePKLUVPDBName, tblLUVPDBName) = True Then
            'We have the record for the target LUVPDBName
            rlngTargetPKLUVPDBName = tblLUVPDBName(0).lngPKLUVPDBName
            IdentifyTargetLUVPDBNamePK = True

            'Make a record that we have used an existing record in the target from the import
            WriteToFile("Identify Target LUVPDBName Previous Year Key", True, _
                "[" & vlngSourcePKLUVPDBName & "]")
        End If

        tblLUVPDBName.Dispose()
        tblLUVPDBName = Nothing


        Exit Function

ErrLabel:
        With Err
            If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
                .Source = "modProcessing.IdentifyTargetLUVPDBNamePK"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function

    ''' <summary>
    ''' Matches by district name, as IdentifyTargetSectionPK does for sections. The source name is
    ''' looked up again on every pass of the loop, and the first row with an equal name wins.
    ''' </summary>
    Public Function IdentifyTargetTaxDistrictPK(ByVal vlngSourcePKTaxDistrict As Integer, ByRef rlngTargetPKTaxDistrict As Integer) As Boolean

        'Purpose: To identify the corresponding pk for the target Tax district.

        Dim objTaxDistrict As VALRAVAN.clsTaxDistrict
        Dim rowTaxDistrict As IXVENOR.Datasets.Standard.dstTaxDistrict.tblTaxDistrictRow
        Dim tblTaxDistrict As IXVENOR.Datasets.Standard.dstTaxDistrict.tblTaxDistrictDataTable

        objTaxDistrict = New VALRAVAN.clsTaxDistrict
        tblTaxDistrict = New IXVENOR.Datasets.Standard.dstTaxDistrict.tblTaxDistrictDataTable

        IdentifyTargetTaxDistrictPK = False

        On Error GoTo ErrLabel

        rlngTargetPKTaxDistrict = -1

        If objTaxDistrict.GetRowsByFKTaxDistrictPreviousYear(vlngSourcePKTaxDistrict, tblTaxDistrict) = True Then
            For Each rowTaxDistrict In tblTaxDistrict
                If rowTaxDistrict.strTaxDistrict = BRASAVEL.clsTaxDistrict.GetTaxDistrictNameForPK(vlngSourcePKTaxDistrict) Then
                    'The name matches so we have the record for the target TaxDistrict PK
                    rlngTargetPKTaxDistrict = rowTaxDistrict.lngPKTaxDistrict

                    IdentifyTargetTaxDistrictPK = True

                    'Make a record that we have used an existing record in the target from the import
                    WriteToFile("Identify Target TaxDistrict Previous Year Key", True, _
                        "[" & vlngSourcePKTaxDistrict & "]")

                    Exit For
                End If
            Next
        End If

        tblTaxDistrict.Dispose()
        tblTaxDistrict = Nothing

        Exit Function

ErrLabel:
        With Err
            If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
                .Source = "modProcessing.IdentifyTargetTaxDistrictPK"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function

    ''' <summary>
    ''' Matches on report number, not on name. The number is read from the source-year report, then
    ''' compared with each current-year row linked to that report.
    ''' </summary>
    Public Function IdentifyTargetReportPK(ByVal vlngPKSourceReport As Integer, ByRef rlngTargetPKReport As Integer) As Boolean

        'Purpose: To identify the corresponding pk for the target report.

        Dim objReport As VALRAVAN.clsReport
        Dim rowReport As IXVENOR.Datasets.Standard.dstReport.tblReportRow
        Dim tblReport As IXVENOR.Datasets.Standard.dstReport.tblReportDataTable

        Dim objReport1718 As BRASAVEL.clsReport
        Dim lngReportNum As Integer

        objReport = New VALRAVAN.clsReport
        tblReport = New IXVENOR.Datasets.Standard.dstReport.tblReportDataTable

        objReport1718 = New BRASAVEL.clsReport
        lngReportNum = 0

        IdentifyTargetReportPK = False

        On Error GoTo ErrLabel

        rlngTargetPKReport = -1

        ' The returned value of this call is not checked. lngReportNum starts at 0 before it.
        Call objReport1718.GetReportNumberFromReportPK(vlngPKSourceReport, lngReportNum)

        If objReport.GetRowsByFKReportPreviousYear(vlngPKSourceReport, tblReport) = True Then
            For Each rowReport In tblReport
                If rowReport.lngReportNumber = lngReportNum Then
                    'The report number matches so we have the record for the reports PK
                    rlngTargetPKReport = rowReport.lngPKReport

                    ' Only the first row with the same report number is taken, because of the Exit
                    ' For below.
                    IdentifyTargetReportPK = True

                    'Make a record that we have used an existing record in the target from the import
                    WriteToFile("Identify Target report Previous Year Key", True, _
                        "[" & vlngPKSourceReport & "]")

                    Exit For
                End If
            Next
        End If

        tblReport.Dispose()
        tblReport = Nothing

        Exit Function

ErrLabel:
        With Err
            If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
                .Source = "modProcessing.IdentifyTargetReportPK"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function

End Module
