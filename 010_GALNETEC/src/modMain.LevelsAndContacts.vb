' Helper routines for the pay screens: they remove temporary pay and employee records, copy pay NI
' entries into new records, resolve division, department and location names, work out a pay
' frequency and pay rate for the current employee, write an error log and map enum values to text.
' Most work goes through gobjCYRITO entity calls (select, insert, delete, select-latest) and reads
' or writes shared state in gobjGlobalData, chiefly CurrentEmployee, CurrentCompany and
' CurrentUser. Several routines reach the open frmMain or frmFBI through Application.OpenForms by
' name, so those forms must be open when they are called. New keys are recovered by reading back
' the latest row of the same entity straight after an insert. Errors are tagged with the modMain
' routine name and raised again to the caller, except in DoesCompanyExist, which shows them and in
' WriteErrorLog, which shows them in a message box.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic

Imports CYRITO

Partial Module modMain


    ''' <summary>
    ''' Deletes the temporary Pay record keyed by vlngPKPay and, outside QPay mode with no dirty
    ''' assistant record, the temporary Employee keyed by vlngPKEmployee. Each delete borrows an
    ''' existing shared object as the carrier, setting its key only for the call. The result is that
    ''' of the last delete run, and False when vblnCreateTempPayRecord is False.
    ''' </summary>
    Public Function DeleteTempRecords(ByVal vlngPKPay As Integer, ByRef rlngPKPayAddition() As Integer, ByRef rlngPKPayDeduction() As Integer, ByRef rlngPKPayPension() As Integer, _
        ByVal vblnCreateTempPayRecord As Boolean, ByVal vlngPKEmployee As Integer, ByRef rlngPKPayNI() As Integer) As Boolean

        ' Any runtime error jumps to PROC_ERR, which renames an error whose source is GALNETEC to
        ' this routine and raises it again to the caller; the other routines here follow the same
        ' pattern.
        On Error GoTo PROC_ERR

        Dim objForms As System.Windows.Forms.FormCollection
        Dim objSearchfrmMain As frmMain
        Dim lngPKPay As Integer

        objForms = System.Windows.Forms.Application.OpenForms

        ' Looks up the open form named frmMain; its Pay object is used below, so the form must be
        ' open or the first member access raises.
        objSearchfrmMain = objForms.Item("frmMain")

        'get rid of deletions

        DeleteTempRecords = False

        If vblnCreateTempPayRecord Then
            ' Saves the form's own pay key so its Pay object can point at the temporary record for
            ' the delete and then be put back.
            lngPKPay = objSearchfrmMain.Pay.PKPay
            objSearchfrmMain.Pay.PKPay = vlngPKPay
            DeleteTempRecords = gobjCYRITO.TorteTecDeleteEntity("Pay", objSearchfrmMain.Pay)
            ' Restores the key right after the delete so the form keeps its own pay record.
            objSearchfrmMain.Pay.PKPay = lngPKPay
            ' The temporary employee goes only outside QPay mode and when the assistant record has
            ' no unsaved changes; otherwise only the Pay record is deleted.
            If gobjGlobalData.CurrentUser.QPayMode = False And gobjGlobalData.AssistantRecordDirty = False Then
                gobjGlobalData.CurrentEmployee.PKEmployee = vlngPKEmployee
                DeleteTempRecords = gobjCYRITO.TorteTecDeleteEntity("Employee", gobjGlobalData.CurrentEmployee)
                ' -1 marks that no current employee is loaded after the delete.
                gobjGlobalData.CurrentEmployee.PKEmployee = -1
            End If
            ' Links the form's pay to the current employee key, which is -1 if the employee branch
            ' just ran.
            objSearchfrmMain.Pay.FKEmployee = gobjGlobalData.CurrentEmployee.PKEmployee
        End If

        objSearchfrmMain = Nothing

PROC_EXIT:

        Exit Function

PROC_ERR:
        If UCase(Err.Source) = "GALNETEC" Then
            Err.Source = "modMain.DeleteTempRecords"
        End If
        Err.Raise(Err.Number, Err.Source, Err.Description)
        Resume PROC_EXIT

    End Function

    ''' <summary>
    ''' Returns True if any of the employee's deductions is a loan not yet fully taken, that is
    ''' LoanAmount above zero and BFLoanDeduction still below it; e.g. LoanAmount 500 with
    ''' BFLoanDeduction 300 counts, while BFLoanDeduction 500 does not. Deductions with LoanAmount
    ''' of 0 or less are never treated as loans.
    ''' </summary>
    Public Function OutstandingLoans(ByVal vlngPKEmployee As Integer) As Boolean

        On Error GoTo PROC_ERR

        Dim objEmployeeDeductions As New clsEmployeeAdditionDeductions
        Dim objEmployeeDeduction As clsEmployeeAdditionDeduction

        Dim blnRetVal As Boolean

        ' The loop runs over whatever the select loaded; with no deductions the result stays
        ' False.
        blnRetVal = gobjCYRITO.TorteTecSelectEmployeeDeductions(vlngPKEmployee, objEmployeeDeductions)

        OutstandingLoans = False

        For Each objEmployeeDeduction In objEmployeeDeductions.CollectionObj

            With objEmployeeDeduction

                If .LoanAmount > 0 Then

                    If .BFLoanDeduction < .LoanAmount Then
                        OutstandingLoans = True
                        ' The first unpaid loan settles the answer, so the rest are skipped.
                        Exit For
                    End If

                End If

            End With

        Next objEmployeeDeduction

PROC_EXIT:

        Exit Function

PROC_ERR:
        If UCase(Err.Source) = "GALNETEC" Then
            Err.Source = "modMain.OutstandingLoans"
        End If
        Err.Raise(Err.Number, Err.Source, Err.Description)
        Resume PROC_EXIT

    End Function


    ''' <summary>
    ''' Reloads gobjGlobalData.CurrentEmployee by its own key so other code sees fresh values.
    ''' Returns the select's result, or False when no current employee is set; if the select finds
    ''' no row the existing object is kept.
    ''' </summary>
    Public Function UpdateCurrentEmployee() As Boolean

        On Error GoTo PROC_ERR

        Dim colEmployees As clsEmployees

        Dim blnReturn As Boolean

        If gobjGlobalData.CurrentEmployee Is Nothing = False Then

            colEmployees = New clsEmployees

            blnReturn = gobjCYRITO.TorteTecSelectEntity("Employee", gobjGlobalData.CurrentEmployee.PKEmployee, colEmployees)

            If colEmployees.Count > 0 Then
                ' The collection is 1-based and only the first row is used.
                gobjGlobalData.CurrentEmployee = colEmployees.Item(CInt(1))
            End If

        Else
            blnReturn = False
        End If
        colEmployees = Nothing
        UpdateCurrentEmployee = blnReturn

PROC_EXIT:

        Exit Function

PROC_ERR:
        If UCase(Err.Source) = "GALNETEC" Then
            Err.Source = "modMain.UpdateCurrentEmployee"
        End If
        Err.Raise(Err.Number, Err.Source, Err.Description)
        Resume PROC_EXIT

    End Function

    ''' <summary>
    ''' Inserts one PayNI row per NI entry held on frmMain, linked to vlngPKPay, and records each
    ''' new key in rlngPKPayNI in the same order. Returns True when every insert succeeds or there
    ''' is nothing to insert; a failed insert returns False at once, leaving earlier rows inserted
    ''' and the array partly filled.
    ''' </summary>
    Public Function CreateTempPayNIRecord(ByVal vlngPKPay As Integer, ByRef rlngPKPayNI() As Integer) As Boolean

        On Error GoTo PROC_ERR

        Dim objSearchfrmMain As frmMain

        Dim objForms As System.Windows.Forms.FormCollection

        Dim colPayNIs As clsPayNIs
        Dim lngPayNI As Integer
        Dim objPayNI As clsPayNI


        objForms = System.Windows.Forms.Application.OpenForms

        objSearchfrmMain = objForms.Item("frmMain")

        CreateTempPayNIRecord = False

        If objSearchfrmMain.PayNIs.Count > 0 Then

            ' ReDim to Count gives indexes 0 to Count, one more slot than entries; e.g. three
            ' entries give four slots, of which 0, 1 and 2 are filled and the last stays 0.
            ReDim rlngPKPayNI(objSearchfrmMain.PayNIs.Count)

            For Each objPayNI In objSearchfrmMain.PayNIs.CollectionObj

                ' The form's own PayNI objects are changed here, so they keep pointing at
                ' vlngPKPay after the call.
                objPayNI.FKPay = vlngPKPay

                If Not gobjCYRITO.TorteTecInsertEntity("PayNI", objPayNI, -1) Then
                    Exit Function

                End If

                ' A fresh collection each pass makes Item(1) the row just read.
                colPayNIs = New clsPayNIs

                ' The insert does not hand back the new key, so the latest PayNI row is read back;
                ' this relies on the row just inserted being the latest one.
                If gobjCYRITO.TorteTecSelectEntityLatest("PayNI", clsQTACBL.TorteTecFieldSelectionEnum.qgFieldsAll, colPayNIs) = True Then
                    rlngPKPayNI(lngPayNI) = colPayNIs.Item(CInt(1)).PKPayNI
                End If

                ' The index advances even if the read-back fails, keeping slots aligned with the
                ' form's entries.
                lngPayNI = lngPayNI + 1

            Next

        End If

        objSearchfrmMain = Nothing

        CreateTempPayNIRecord = True

PROC_EXIT:

        Exit Function

PROC_ERR:
        ' Here the source is matched against the assembly name rather than GALNETEC before it is
        ' re-tagged.
        If Err.Source = My.Application.Info.AssemblyName Then
            Err.Source = "modMain.CreateTempPayNIRecord"
        End If
        Err.Raise(Err.Number, Err.Source, Err.Description)
        Resume PROC_EXIT

    End Function


    ''' <summary>
    ''' Returns the display name of the division, department or location whose key is vlngPKLevel,
    ''' taken from the first row of a key select. Any other level, or a select that returns False,
    ''' gives an empty string, which ReturnLevelValue treats as not found.
    ''' </summary>
    Public Function ReturnLevelDescription(ByVal vlngLevel As qgDisplayLevelsEnum, ByVal vlngPKLevel As Integer) As String

        On Error GoTo PROC_ERR

        Dim enmDepartments As clsDepartments
        Dim enmDivisions As clsDivisions
        Dim enmLocations As clsLocations

        Dim strDescription As String = ""

        Select Case vlngLevel
            Case qgDisplayLevelsEnum.qgDisplayLevelDivision
                enmDivisions = New clsDivisions

                If gobjCYRITO.TorteTecSelectEntity("Division", vlngPKLevel, enmDivisions) Then
                    strDescription = enmDivisions.Item(CInt(1)).DivisionName
                End If

            Case qgDisplayLevelsEnum.qgDisplayLevelDepartment
                enmDepartments = New clsDepartments

                If gobjCYRITO.TorteTecSelectEntity("Department", vlngPKLevel, enmDepartments) Then
                    strDescription = enmDepartments.Item(CInt(1)).DepartmentName
                End If

            Case qgDisplayLevelsEnum.qgDisplayLevelLocation
                enmLocations = New clsLocations

                If gobjCYRITO.TorteTecSelectEntity("Location", vlngPKLevel, enmLocations) Then
                    strDescription = enmLocations.Item(CInt(1)).LocationName
                End If


        End Select

        enmDivisions = Nothing
        enmDepartments = Nothing
        enmLocations = Nothing

        ReturnLevelDescription = strDescription


PROC_EXIT:

        Exit Function

PROC_ERR:
        If UCase(Err.Source) = "GALNETEC" Then
            Err.Source = "modMain.ReturnLevelDescription"
        End If
        Err.Raise(Err.Number, Err.Source, Err.Description)
        Resume PROC_EXIT

    End Function

    ''' <summary>
    ''' Fills the department, division and location names from up to three field/value pairs by
    ''' passing each pair to ReturnLevelValue. Each pair sets only the string for the level it
    ''' names, so a level named by no pair keeps the caller's value and a level named twice ends
    ''' with the later pair's result. Returns True unless an error is raised.
    ''' </summary>
    Public Function ReturnDeptDivLoc(ByVal vlngWhereLevel1Field As Integer, ByVal vlngWhereLevel1Value As Integer, _
                                ByVal vlngWhereLevel2Field As Integer, ByVal vlngWhereLevel2Value As Integer, _
                                ByVal vlngWhereLevel3Field As Integer, ByVal vlngWhereLevel3Value As Integer, _
                                ByRef rstrDepartment As String, ByRef rstrDivision As String, ByRef rstrLocation As String) As Boolean


        On Error GoTo PROC_ERR

        ReturnLevelValue(vlngWhereLevel1Field, vlngWhereLevel1Value, rstrDepartment, rstrDivision, rstrLocation)

        ReturnLevelValue(vlngWhereLevel2Field, vlngWhereLevel2Value, rstrDepartment, rstrDivision, rstrLocation)

        ReturnLevelValue(vlngWhereLevel3Field, vlngWhereLevel3Value, rstrDepartment, rstrDivision, rstrLocation)

        ReturnDeptDivLoc = True

PROC_EXIT:

        Exit Function

PROC_ERR:
        If UCase(Err.Source) = "GALNETEC" Then
            Err.Source = "modMain.ReturnDeptDivLoc"
        End If
        Err.Raise(Err.Number, Err.Source, Err.Description)
        Resume PROC_EXIT

    End Function

    ''' <summary>
    ''' Looks up the name for one level and writes it to the matching ByRef string, leaving the
    ''' other two alone. An empty name with a key above zero becomes "(None)", while a key of 0 or
    ''' less stays empty; e.g. department key 7 with no match gives "(None)", key 0 gives "". A
    ''' field value outside the three levels changes nothing.
    ''' </summary>
    Public Function ReturnLevelValue(ByVal vlngWhereLevelField As Integer, ByVal vlngWhereLevelValue As Integer, _
    ByRef rstrDepartment As String, ByRef rstrDivision As String, ByRef rstrLocation As String) As Boolean

        On Error GoTo PROC_ERR

        Select Case vlngWhereLevelField
            Case qgDisplayLevelsEnum.qgDisplayLevelDepartment
                rstrDepartment = ReturnLevelDescription(qgDisplayLevelsEnum.qgDisplayLevelDepartment, vlngWhereLevelValue)
                If rstrDepartment = vbNullString And vlngWhereLevelValue > 0 Then
                    rstrDepartment = "(None)"
                End If
            Case qgDisplayLevelsEnum.qgDisplayLevelDivision
                rstrDivision = ReturnLevelDescription(qgDisplayLevelsEnum.qgDisplayLevelDivision, vlngWhereLevelValue)
                If rstrDivision = vbNullString And vlngWhereLevelValue > 0 Then
                    rstrDivision = "(None)"
                End If
            Case qgDisplayLevelsEnum.qgDisplayLevelLocation
                rstrLocation = ReturnLevelDescription(qgDisplayLevelsEnum.qgDisplayLevelLocation, vlngWhereLevelValue)
                If rstrLocation = vbNullString And vlngWhereLevelValue > 0 Then
                    rstrLocation = "(None)"
                End If
        End Select


        ReturnLevelValue = True

PROC_EXIT:

        Exit Function

PROC_ERR:
        If UCase(Err.Source) = "GALNETEC" Then
            Err.Source = "modMain.ReturnLevelValue"
        End If
        Err.Raise(Err.Number, Err.Source, Err.Description)
        Resume PROC_EXIT

    End Function

    ''' <summary>
    ''' Returns the pay frequency shared by the company's employees under the given level filters,
    ''' using the value ReturnPayFrequency gives for the first employee. Returns -1 if any
    ''' employee's frequency description differs from the first one's, and 0 if the select fails or
    ''' finds no one. As a side output, vlngFKLUPayFreq receives the lookup key whose PayFrequency
    ''' text matches the first employee's description, keeping its incoming value (1 by default)
    ''' when none matches.
    ''' </summary>
    Public Function ReturnLevelPayFrequency(ByVal vlngWhereLevel1Field As qgDisplayLevelsEnum, ByVal vlngWhereLevel1Value As Integer, _
                                ByVal vlngWhereLevel2Field As qgDisplayLevelsEnum, ByVal vlngWhereLevel2Value As Integer, _
                                ByVal vlngWhereLevel3Field As qgDisplayLevelsEnum, ByVal vlngWhereLevel3Value As Integer, _
                                ByVal vlngPKCompany As Integer, _
                                Optional ByVal vlngFKSection As Integer = 0, Optional ByRef vlngFKLUPayFreq As Long = 1) As Integer

        ' only call this function when there are more than 1 pay frequency defined for the level/company in the Company to Do List

        On Error GoTo PROC_ERR

        Dim enmEmployeeSortField As CYRITO.clsQTACBL.TorteTecSortEmployeeField

        Dim blnReturn As Boolean = False

        Dim objEmployees As New clsEmployeesForCompanys

        Dim enmLUPayFrequencys As clsLUPayFrequencys
        Dim lngLUPayFrequency As Integer
        Dim objEmployee As clsEmployeesForCompany
        Dim lngFrequency As Integer
        Dim strFrequency As String
        Dim blnIncludeLeavers As Boolean


        ' Picks the employee sort order from the company flags; the first true case wins and, if
        ' none holds, the sort field keeps its default value. E.g. SortByStaffName on with
        ' SortByCurrentTaxPeriod off gives qgSortStaffName.
        Select Case True
            Case gobjGlobalData.CurrentCompany.SortByStaffNumber = True And gobjGlobalData.CurrentCompany.SortByCurrentTaxPeriod = False
                enmEmployeeSortField = CYRITO.clsQTACBL.TorteTecSortEmployeeField.qgSortStaffNumber
            Case gobjGlobalData.CurrentCompany.SortByStaffName = True And gobjGlobalData.CurrentCompany.SortByCurrentTaxPeriod = False
                enmEmployeeSortField = CYRITO.clsQTACBL.TorteTecSortEmployeeField.qgSortStaffName
            Case gobjGlobalData.CurrentCompany.SortByCurrentTaxPeriod = True And gobjGlobalData.CurrentCompany.SortByStaffNumber = True
                enmEmployeeSortField = CYRITO.clsQTACBL.TorteTecSortEmployeeField.qgSortTaxPeriodPlusStaffNumber
            Case gobjGlobalData.CurrentCompany.SortByCurrentTaxPeriod = True And gobjGlobalData.CurrentCompany.SortByStaffName = True
                enmEmployeeSortField = CYRITO.clsQTACBL.TorteTecSortEmployeeField.qgSortTaxPeriodPlusStaffName
        End Select

        blnIncludeLeavers = gobjGlobalData.CurrentCompany.IncludeLeavers

        ' Every kind of worker is selected. Leavers are included according to the
        ' company setting.
        blnReturn = gobjCYRITO.TorteTecSelectEmployeesForCompany(gobjGlobalData.CurrentCompany.PKCompany, gobjGlobalData.CurrentUser.QPayMode, _
            objEmployees, gobjGlobalData.CurrentUser.PKUser, enmEmployeeSortField, blnIncludeLeavers, _
            CType(-1, CYRITO.clsQTACBL.TorteTecSearchField), CType(-1, CYRITO.clsQTACBL.TorteTecSearchComparison), "", vlngWhereLevel1Field, vlngWhereLevel1Value, vlngWhereLevel2Field, vlngWhereLevel2Value, _
            vlngWhereLevel3Field, vlngWhereLevel3Value, 0, vlngFKSection, clsQTACBL.enmEmployeeTypeSelection.enmAllWorkers)

        'at lowest level of hierarchy so all employee's pay frequency should be the same so check the 1st 
        If blnReturn = True And objEmployees.Count > 0 Then

            ' This value is the one returned unless a mismatch below replaces it with -1.
            lngFrequency = ReturnPayFrequency(objEmployees.Item(CInt(1)).PKEmployee, "")
            strFrequency = objEmployees.Item(CInt(1)).PayFrequencyDescription

            enmLUPayFrequencys = New clsLUPayFrequencys

            ' Maps the description text to a lookup key; if several rows share the text, the last
            ' one wins.
            If gobjCYRITO.TorteTecSelectEntitiesLookup("LUPayFrequency", clsQTACBL.TorteTecFieldSelectionEnum.qgFieldsAll, enmLUPayFrequencys, False, False) Then

                ' The lookup collection is 1-based, hence the loop from 1 to Count.
                For lngLUPayFrequency = 1 To enmLUPayFrequencys.Count
                    If strFrequency = enmLUPayFrequencys.Item(CInt(lngLUPayFrequency)).PayFrequency Then
                        vlngFKLUPayFreq = enmLUPayFrequencys.Item(CInt(lngLUPayFrequency)).PKLUPayFrequency
                    End If
                Next

            End If

            ' One employee with a different description turns the result to -1; the loop carries
            ' on but the result stays -1.
            For Each objEmployee In objEmployees.CollectionObj
                If strFrequency <> objEmployee.PayFrequencyDescription Then
                    lngFrequency = -1

                End If

            Next objEmployee

        End If

        ReturnLevelPayFrequency = lngFrequency

PROC_EXIT:

        Exit Function

PROC_ERR:
        If UCase(Err.Source) = "GALNETEC" Then
            Err.Source = "modMain.ReturnLevelPayFrequency"
        End If
        Err.Raise(Err.Number, Err.Source, Err.Description)
        Resume PROC_EXIT

    End Function

    ''' <summary>
    ''' Inserts a placeholder Contact carrying only the current employee's title and hands its new
    ''' key back through rlngPKContact. The key is read back as the latest Contact row, and that
    ''' read runs whatever the insert returned, while the Boolean result is the insert's. If the
    ''' read-back fails, rlngPKContact keeps its incoming value.
    ''' </summary>
    Public Function CreateDummyContact(ByRef rlngPKContact As Integer) As Boolean

        On Error GoTo PROC_ERR

        Dim colContacts As clsContacts
        Dim objContact As New CYRITO.clsContact

        Dim blnReturn As Boolean

        ' CurrentEmployee must be set, as its title is read here.
        objContact.FKLUTitle = gobjGlobalData.CurrentEmployee.FKLUTitle

        blnReturn = gobjCYRITO.TorteTecInsertEntity("Contact", objContact, -1)

        colContacts = New clsContacts

        If gobjCYRITO.TorteTecSelectEntityLatest("Contact", clsQTACBL.TorteTecFieldSelectionEnum.qgFieldsAll, colContacts) Then
            rlngPKContact = colContacts.Item(CInt(1)).PKContact
        End If

        objContact = Nothing
        colContacts = Nothing

        CreateDummyContact = blnReturn

PROC_EXIT:

        Exit Function

PROC_ERR:
        If UCase(Err.Source) = "GALNETEC" Then
            Err.Source = "modMain.CreateDummyContact"
        End If
        Err.Raise(Err.Number, Err.Source, Err.Description)
        Resume PROC_EXIT

    End Function

    ''' <summary>
    ''' Asks a new VALRAVAN company object whether any company exists. Unlike the other routines, an
    ''' error here is shown through DisplayErrorMessage rather than raised again, and the function
    ''' then returns False.
    ''' </summary>
    Public Function DoesCompanyExist() As Boolean

        On Error GoTo PROC_ERR

        Dim objCompany As New VALRAVAN.clsCompany

        Return objCompany.CompaniesExist


PROC_EXIT:

        Exit Function

PROC_ERR:

        If UCase(Err.Source) = "GALNETEC" Then

            Err.Source = "modMain.DoesCompanyExist"

        End If

        DisplayErrorMessage(Err)

        Resume PROC_EXIT

    End Function

    ''' <summary>
    ''' Returns the current employee's pay rate as a Double. Non-salaried employees get PayRate
    ''' passed through FormatString with a two-decimal pattern. Salaried employees with standard
    ''' hours above zero get PayRate unchanged when their frequency text is Weekly, 2-weekly,
    ''' 4-weekly or Monthly, and 0 for any other text; with standard hours of 0 or less the result
    ''' is 0.
    ''' </summary>
    Public Function CalculatePayRate(ByVal vlngFKPayFrequency As Integer) As Double

        On Error GoTo PROC_ERR


        Dim blnReturn As Boolean

        Dim enmLUPayFreqs As clsLUPayFrequencys
        Dim strDescription As String

        If gobjGlobalData.CurrentEmployee.Salaried = False Then
            ' FormatString's result is converted implicitly to Double because Option Strict is
            ' Off.
            CalculatePayRate = FormatString(gobjGlobalData.CurrentEmployee.PayRate, "################0.00")

        Else

            If gobjGlobalData.CurrentEmployee.StdHours > 0 Then
                enmLUPayFreqs = New clsLUPayFrequencys

                blnReturn = gobjCYRITO.TorteTecSelectEntity("LUPayFrequency", vlngFKPayFrequency, enmLUPayFreqs)

                strDescription = enmLUPayFreqs.Item(CInt(1)).PayFrequency

                Select Case strDescription

                    ' Frequency descriptions other than these leave the result at its default of
                    ' 0.
                    Case "Weekly", "2-weekly", "4-weekly", "Monthly"
                        CalculatePayRate = gobjGlobalData.CurrentEmployee.PayRate

                End Select

            Else
                ' The string "0.00" is converted implicitly to the Double 0 on return.
                Return "0.00"
            End If

        End If

PROC_EXIT:

        Exit Function

PROC_ERR:
        If UCase(Err.Source) = "GALNETEC" Then
            Err.Source = "modMain.CalculatePayRate"
        End If
        Err.Raise(Err.Number, Err.Source, Err.Description)
        Resume PROC_EXIT

    End Function

    ''' <summary>
    ''' Appends strErrorText to ERRORLOG.TXT in the datafiles folder under the program's directory,
    ''' preceded by an empty line and followed by two lines holding a single space. The StreamWriter
    ''' opens in append mode and creates the file if it is missing, but the folder must already
    ''' exist. Any failure is shown in a message box with the inner exception's text and is not
    ''' raised further.
    ''' </summary>
    Public Function WriteErrorLog(ByVal strErrorText As String, ByVal strSource As String) As Boolean

        Dim strFileName As String

        Try
            strFileName = My.Application.Info.DirectoryPath & "\datafiles\ERRORLOG.TXT"

            Dim writer As New System.IO.StreamWriter(strFileName, True)
            writer.WriteLine()
            writer.WriteLine(strErrorText)
            writer.WriteLine(" ")
            writer.WriteLine(" ")
            writer.Close()

        Catch ex As Exception

            MsgBox(ex.Message.ToString + vbNewLine + If(ex.InnerException Is Nothing, "", ex.InnerException.ToString))

        End Try

    End Function


    Public Function ConvertEnumToString(ByVal vlngENUMType As Integer, ByVal vlngEnumValue As Integer, ByRef rstrReturn As String) As Boolean

        'this function converts an gtsEnum value to a string as required in the HMRC XML files.

        On Error GoTo PROC_ERR

        ' The outer Select picks the enum family and the inner one the member; a pair matched by
        ' no case leaves rstrReturn as passed in while still returning True.
        Select Case vlngENUMType

            Case gtsEnumType.ts

                Select Case vlngEnumValue
                    Case tstype.request
                        rstrReturn = "request"
                    Case tstype.acknowledgement
                        rstrReturn = "acknowledgement"
                    ' The qgerror member is written as plain "error".
                    Case tstype.qgerror
                        rstrReturn = "error"
                    Case tstype.poll
                        rstrReturn = "poll"
                    Case tstype.response
                        rstrReturn = "response"
                End Select

            Case gtsEnumType.[function]

                Select Case vlngEnumValue
                    Case tffunctions.add
                        rstrReturn = "add"
                    Case tffunctions.delete
                        rstrReturn = "delete"
                    Case tffunctions.list
                        rstrReturn = "list"
                    Case tffunctions.read
                        rstrReturn = "read"
                    Case tffunctions.submit
                        rstrReturn = "submit"

                End Select

            Case gtsEnumType.outputformat

                Select Case vlngEnumValue
                    Case gtsOutputFormat.gooHTML
                        rstrReturn = "HTML"
                    Case gtsOutputFormat.gooText
                        rstrReturn = "text"
                    Case gtsOutputFormat.gooXML
                        rstrReturn = "XML"

                End Select

            Case gtsEnumType.truefalse

                Select Case vlngEnumValue
                    Case gtsTrueFalse.YesTrue
                        rstrReturn = "yes"
                    Case gtsTrueFalse.NoFalse
                        rstrReturn = "no"
                End Select

            Case gtsEnumType.workhome

                Select Case vlngEnumValue
                    Case gtsWorkHome.Home
                        rstrReturn = "home"
                    Case gtsWorkHome.Work
                        rstrReturn = "work"
                End Select

            Case gtsEnumType.authentication

                Select Case vlngEnumValue
                    Case gtsAuthentication.Intermediary
                        rstrReturn = "intermediary"
                    Case gtsAuthentication.principal
                        rstrReturn = "principal"
                    Case gtsAuthentication.witness
                        rstrReturn = "witness"
                End Select

            Case gtsEnumType.hashmethod

                Select Case vlngEnumValue
                    Case gtsHashMethod.Clear
                        rstrReturn = "clear"
                    Case gtsHashMethod.MD5
                        rstrReturn = "MD5"
                    Case gtsHashMethod.W3Csigned
                        rstrReturn = "W3Csigned"
                End Select

            Case gtsEnumType.yesno

                Select Case vlngEnumValue
                    Case gtsYesNo.are
                        rstrReturn = "are due"
                    Case gtsYesNo.arenot
                        rstrReturn = "are not due"
                End Select

            Case gtsEnumType.weekmonth

                Select Case vlngEnumValue
                    Case gtsWeekMonth.Week
                        rstrReturn = "week"
                    Case gtsWeekMonth.Month
                        rstrReturn = "month"
                End Select

            ' EnrolStatus values are read as gtsYesNo members and give the same text as the yesno
            ' family.
            Case gtsEnumType.EnrolStatus

                Select Case vlngEnumValue
                    Case gtsYesNo.arenot
                        rstrReturn = "are not due"
                    Case gtsYesNo.are
                        rstrReturn = "are due"
                End Select

        End Select

        ConvertEnumToString = True

PROC_EXIT:

        Exit Function

PROC_ERR:

        ' As in CreateTempPayNIRecord, the source is matched against the assembly name before it
        ' is re-tagged.
        If Err.Source = My.Application.Info.AssemblyName Then
            Err.Source = "modMain.ConvertEnumToString"
        End If
        Err.Raise(Err.Number, Err.Source, Err.Description)
        Resume PROC_EXIT

    End Function

    ''' <summary>
    ''' Copies the entries on the open frmFBI form into robjContact: text boxes are trimmed, check
    ''' boxes become Booleans, and each work check box sets its type to 1 when checked and 0
    ''' otherwise. Returns True when no error is raised.
    ''' </summary>
    Public Function CopyControlsToContactObject(ByRef robjContact As clsContact, ByRef rfrmFBI As System.Windows.Forms.Form) As Boolean

        Dim objDataItem As DataItem
        Dim objForms As System.Windows.Forms.FormCollection
        Dim objfrmFBI As New frmFBI

        On Error GoTo PROC_ERR

        objForms = System.Windows.Forms.Application.OpenForms

        ' Reads from the open form named frmFBI; if none is open, the first control access raises
        ' and goes to PROC_ERR.
        objfrmFBI = objForms.Item("frmFBI")

        With robjContact

            .Email = Trim(objfrmFBI.txtEmail.Text)

            If objfrmFBI.chkEmailPreferred.Checked = True Then
                .EmailPreferred = True
            Else
                .EmailPreferred = False
            End If

            If objfrmFBI.chkEmailWork.Checked = True Then
                .EmailType = 1 'gcWork
            Else
                .EmailType = 0 'gcHome
            End If

            If objfrmFBI.chkFaxMobile.Checked = True Then
                .FaxMobile = True
            Else
                .FaxMobile = False
            End If

            .FaxNumber = Trim(objfrmFBI.txtFax.Text)
            .FaxExtension = Trim(objfrmFBI.txtFaxExtension.Text)

            If objfrmFBI.chkFaxPreferred.Checked = True Then
                .FaxPreferred = True
            Else
                .FaxPreferred = False
            End If

            If objfrmFBI.chkFaxWork.Checked = True Then
                .FaxType = 1 'gcWork
            Else
                .FaxType = 0 'gcHome
            End If

            ' With no title chosen, FKLUTitle keeps whatever the contact already held.
            If objfrmFBI.cboTitle.SelectedIndex <> -1 Then
                ' Combo items are DataItem objects whose ID is the title's lookup key.
                objDataItem = CType(objfrmFBI.cboTitle.Items(objfrmFBI.cboTitle.SelectedIndex), DataItem)
                .FKLUTitle = objDataItem.ID
            End If

            .Forename = Trim(objfrmFBI.txtForename.Text)
            .Surname = Trim(objfrmFBI.txtSurname.Text)
            .TelephoneExtension = Trim(objfrmFBI.txtTelephoneExtension.Text)

            If objfrmFBI.chkTelephoneMobile.Checked = True Then
                .TelephoneMobile = True
            Else
                .TelephoneMobile = False
            End If

            .TelephoneNumber = Trim(objfrmFBI.txtTelephone.Text)

            If objfrmFBI.chkTelephonePreferred.Checked = True Then
                .TelephonePreferred = True
            Else
                .TelephonePreferred = False
            End If

            If objfrmFBI.chkTelephoneWork.Checked = True Then
                .TelephoneType = 1 'gcWork
            Else
                .TelephoneType = 0 'gcHome
            End If

        End With


        CopyControlsToContactObject = True

PROC_EXIT:

        Exit Function

PROC_ERR:
        If UCase(Err.Source) = "GALNETEC" Then
            Err.Source = "modMain.CopyControlsToContactObject"
        End If
        Err.Raise(Err.Number, Err.Source, Err.Description)
        Resume PROC_EXIT

    End Function

End Module
