' Sets up the application-wide session state and a few main-module actions, working on the shared
' gobjGlobalData object through the gobjCYRITO data layer. Start-up goes through ShowMainForm,
' which fills gobjGlobalData via InitialiseGlobalDataClass, reloads the configuration, may query
' RTI submission status once a day, then runs the MDI message loop. DeleteEmployee,
' IsProductRegistered and SetApplicationVariant read and write the same global state. IsPINValid
' checks a 16-character PIN against a weighted check total whose weights and letter table depend
' on the tax year. Errors are re-raised with the routine name as their source.
Imports CYRITO.clsQTACBL
Imports GalneRen
Imports GalneRen.PL
Imports System.Windows.Forms
Imports System.UnauthorizedAccessException
Imports Microsoft.Office.Interop
Imports GALNETEC.modDeclarations
Imports TelreNia
Partial Module modMain


    ''' <summary>
    ''' Fills gobjGlobalData in a fixed order, because later steps read earlier results. The order
    ''' is: latest tax year, user, the user's company (falling back to the first company), employee
    ''' (falling back to the company's first employee), pay frequency keys, the user-company link,
    ''' FBI registration, then the NIC threshold flag. A company or employee that cannot be loaded
    ''' becomes a placeholder with key -1.
    ''' </summary>
    Public Function InitialiseGlobalDataClass() As Boolean


        Dim objUser As New clsUser
        Dim objCompanys As clsCompanys
        Dim objEmployees As clsEmployees
        Dim objEmployeesForCompanys As clsEmployeesForCompanys
        Dim objLUPayFrequencys As clsLUPayFrequencys
        Dim objLUTaxYears As clsLUTaxYears
        Dim objUserCompanys As clsUserCompanys
        Dim objUsers As clsUsers
        Dim objCompany As clsCompany
        Dim objEmployee As clsEmployee
        Dim objLUPayFrequency As clsLUPayFrequency
        Dim objPAYE As QPAYE1819.PAYEX
        Dim objUserCompany As clsUserCompany
        Dim bolRetVal As Boolean

        With gobjGlobalData

            gobjGlobalData.RTILiveURL = "https://transaction-engine.tax.service.gov.uk/submission"
            ' The configured UI style is used only for the Microbiz feature set; every other
            ' feature set gets style 0.
            If gobjGlobalData.CurrentConfiguration.EnumFeatureSet = modEnums.QFeatureSetEnum.qfsMicrobiz Then
                .UIStyle = CInt(gobjGlobalData.CurrentConfiguration.enmUIStyle)
            Else
                .UIStyle = 0
            End If


            objLUTaxYears = New clsLUTaxYears
            ' Only the first row of the latest-tax-year selection is used; these collections are
            ' indexed from 1. The first four characters of TaxYear are used for the PAYE object
            ' further down.
            bolRetVal = gobjCYRITO.TorteTecSelectEntityLatest("LUTaxYear", modEnums.qgFieldSelectEnum.qgLongDescriptionFields, objLUTaxYears)
            If bolRetVal Then
                .TaxYear = objLUTaxYears(1).TaxYear
                .PKLUTaxYear = objLUTaxYears(1).PKLUTaxYear
            End If


            objUsers = New clsUsers
            ' The user is reloaded by the key of the user already held in gobjGlobalData. If this
            ' load fails, objUser stays the empty clsUser created above, and that empty object
            ' still replaces CurrentUser later.
            bolRetVal = gobjCYRITO.TorteTecSelectEntity("User", gobjGlobalData.CurrentUser.PKUser, objUsers)
            If bolRetVal Then

                objUser = objUsers(1)

                ' A user with no company (key below 1) is given the first company that
                ' TorteTecSelectCompanies returns. The change is made only to the in-memory user,
                ' which becomes CurrentUser below.
                If objUser.FKCompany < 1 Then
                    objCompanys = New clsCompanys
                    If gobjCYRITO.TorteTecSelectCompanies(objCompanys) Then
                        objUser.FKCompany = objCompanys(1).PKCompany
                    End If
                End If

                objCompanys = New clsCompanys
                bolRetVal = gobjCYRITO.TorteTecSelectEntity("Company", objUser.FKCompany, objCompanys)
                If bolRetVal Then
                    objCompany = New clsCompany
                    objCompany = objCompanys(1)
                    .CurrentCompany = objCompany
                    objCompany = Nothing
                Else
                    ' The placeholder company has key -1, so CurrentCompany is never left null
                    ' here; later steps test for -1 to skip company-specific lookups.
                    .CurrentCompany = New clsCompany
                    .CurrentCompany.PKCompany = -1
                End If

                ' Employee key -1 means none has been chosen, so the company's first employee for
                ' the user's pay mode is taken. QPayMode here still comes from the previous
                ' CurrentUser, which is only replaced further down. If the company has no
                ' employees, the key stays -1.
                If objUser.FKEmployee = -1 Then
                    objEmployeesForCompanys = New clsEmployeesForCompanys

                    bolRetVal = gobjCYRITO.TorteTecSelectEmployeesForCompany(objUser.FKCompany, gobjGlobalData.CurrentUser.QPayMode, objEmployeesForCompanys)

                    If bolRetVal Then
                        If objEmployeesForCompanys.Count > 0 Then
                            objUser.FKEmployee = objEmployeesForCompanys(1).PKEmployee
                        End If
                    End If
                End If
                objEmployees = New clsEmployees
                bolRetVal = gobjCYRITO.TorteTecSelectEntity("Employee", objUser.FKEmployee, objEmployees)
                If bolRetVal Then
                    objEmployee = New clsEmployee
                    objEmployee = objEmployees(1)
                    .CurrentEmployee = objEmployee
                Else
                    ' The placeholder employee has key -1, which later selects monthly as the
                    ' session pay frequency.
                    .CurrentEmployee = New clsEmployee
                    .CurrentEmployee.PKEmployee = -1
                End If


                objEmployees = New clsEmployees
                ' EmployeeCount is taken straight from the data layer call; the collection created
                ' on the line above is not used for it.
                gobjGlobalData.EmployeeCount = gobjCYRITO.TorteTecSelectEmployeeWorkers()

                ' Stored window state codes 0, 1 and 2 map to normal, minimised and maximised; any
                ' other value leaves the MDI form as it is.
                If objUser.RestoreWindowState Then
                    'SDM 04/02/2011 TFS8380 - Set Window to last used size
                    Select Case objUser.MDIWindowState
                        Case 0
                            frmMDI.WindowState = FormWindowState.Normal
                        Case 1
                            frmMDI.WindowState = FormWindowState.Minimized
                        Case 2
                            frmMDI.WindowState = FormWindowState.Maximized
                    End Select
                End If
                'SDM 28/07/00 SR5337
                If gobjGlobalData.CurrentEmployee.PKEmployee <> -1 Then
                    ' A real employee's own pay frequency is used; with the -1 placeholder the
                    ' session defaults to monthly.
                    gobjGlobalData.PayFrequency = ReturnPayFrequency(gobjGlobalData.CurrentEmployee.PKEmployee)
                Else
                    gobjGlobalData.PayFrequency = qgPayFrequencyEnum.qgPayFrequencyMonthly
                End If
                'SDM 29/11/07 IHV109
            End If
            objLUPayFrequencys = New clsLUPayFrequencys
            ' Lookup rows are mapped to the global primary-key fields by their exact description
            ' text. A row with any other text is ignored, and a field whose text is not found
            ' keeps its previous value.
            If gobjCYRITO.TorteTecSelectEntities("LUPayFrequency", modEnums.qgFieldSelectEnum.qgLongDescriptionFields, objLUPayFrequencys) Then
                For Each objLUPayFrequency In objLUPayFrequencys.CollectionObj
                    Select Case objLUPayFrequency.PayFrequency
                        Case "Monthly"
                            gobjGlobalData.PayFrequencyMonthlyPK = objLUPayFrequency.PKLUPayFrequency
                        Case "Weekly"
                            gobjGlobalData.PayFrequencyWeeklyPK = objLUPayFrequency.PKLUPayFrequency
                        Case "2-weekly"
                            gobjGlobalData.PayFrequency2WeeklyPK = objLUPayFrequency.PKLUPayFrequency
                        Case "4-weekly"
                            gobjGlobalData.PayFrequency4WeeklyPK = objLUPayFrequency.PKLUPayFrequency
                        Case "Quarterly"
                            gobjGlobalData.PayFrequencyQuarterlyPK = objLUPayFrequency.PKLUPayFrequency
                        Case "Half-Yearly"
                            gobjGlobalData.PayFrequencyHalfYearlyPK = objLUPayFrequency.PKLUPayFrequency
                        Case "Annual"
                            gobjGlobalData.PayFrequencyAnnualPK = objLUPayFrequency.PKLUPayFrequency
                    End Select
                Next
            End If

            ' CurrentUser is replaced only at this point, after the earlier steps have read the
            ' previous object's key and pay mode.
            .CurrentUser = objUser
            objUserCompanys = New clsUserCompanys
            ' The user-company link is looked up only for a real company. With the -1 placeholder,
            ' CurrentUserCompany is left unchanged.
            If Not gobjGlobalData.CurrentCompany Is Nothing Then
                If gobjGlobalData.CurrentCompany.PKCompany <> -1 Then
                    objUserCompanys = New clsUserCompanys
                    If gobjCYRITO.TorteTecSelectUserCompanysForUserandCompany(gobjGlobalData.CurrentUser.PKUser, gobjGlobalData.CurrentCompany.PKCompany, objUserCompanys) Then
                        objUserCompany = objUserCompanys(1)
                        .CurrentUserCompany = objUserCompany
                    End If
                Else
                    'WGR IHV475 With no Company Set - there are No Users
                End If
            End If

            ' True when at least one FBIRegistration row exists.
            If gobjCYRITO.TorteTecSelectEntityCount("FBIRegistration") > 0 Then
                .FBIRegistered = True
            Else
                .FBIRegistered = False
            End If

            '' MAH 28/10/2012 - IHV 1569 Cater for possible null reference exception
            If Not gobjGlobalData.CurrentCompany Is Nothing Then
                If gobjGlobalData.CurrentCompany.MAMUTCompanyDatabaseID > 0 Then
                    ' MamutGBA is cleared before the connect attempt, which receives it as its
                    ' last argument. This stops a connection object from an earlier company from
                    ' staying in place.
                    gobjGlobalData.MamutGBA = Nothing
                    If ConnectToMAMUTDatabase(gobjGlobalData.CurrentConfiguration.MAMUTServerName, gobjGlobalData.CurrentConfiguration.MAMUTInstanceName, gobjGlobalData.CurrentConfiguration.MAMUTSystemDatabaseID, gobjGlobalData.CurrentCompany.MAMUTCompanyDatabaseID, gobjGlobalData.MamutGBA) Then
                    End If
                End If
            End If


            '' we can initialise global variables here, as they do not require an object
            '' this includes NIC constants

            objPAYE = New QPAYE1819.PAYEX

            ' For example, a tax year of "2018-2019" gives 2018 as the PAYE tax year.
            objPAYE.TaxYear = CShort(CInt(.TaxYear.Substring(0, 4)))

            objPAYE.PAYErr = Short.MaxValue

            objPAYE.NIC() ' PRSC47 - Calls to NIC function were executed in constructor of Payex class, so removed constructor. Calls to NIC were therefore not being executed and needed to be called here manually.
            ' This flag is read only after NIC() has run on the object for the session's tax year.
            .STGreaterThanPT = objPAYE.NISecondaryThresholdGreaterThanPrimaryThreshold
        End With

        objLUTaxYears = Nothing
        objCompanys = Nothing
        objCompany = Nothing
        objEmployees = Nothing
        objEmployee = Nothing
        objUsers = Nothing
        objUser = Nothing
    End Function


    ''' <summary>
    ''' Loads the Variant record named by the configuration's FKVariant into CurrentVariant and
    ''' returns whether that lookup succeeded. On failure, CurrentVariant is left untouched.
    ''' </summary>
    Public Function SetApplicationVariant() As Boolean

        'SDM 14/02/00

        Dim objVariant As clsVariant
        Dim objVariants As clsVariants
        Dim intFKVariant As Integer
        Dim bolRetVal As Boolean

        intFKVariant = gobjGlobalData.CurrentConfiguration.FKVariant
        objVariants = New clsVariants

        bolRetVal = gobjCYRITO.TorteTecSelectEntity("Variant", intFKVariant, objVariants)

        If bolRetVal Then
            With gobjGlobalData
                objVariant = New clsVariant
                objVariant = objVariants(1)
                .CurrentVariant = objVariant
                ' CompanyClientCode is only ever set to True here, never cleared.
                If gobjGlobalData.CurrentConfiguration.ClientCodeSet Then
                    .CompanyClientCode = True
                End If

            End With
        End If

        objVariants = Nothing

        Return bolRetVal

    End Function

    ''' <summary>
    ''' Deletes the current employee after the user confirms. In pay mode, it first removes the
    ''' employee's TempBatchInput rows and PersonalRep, each behind its own prompt, then opens the
    ''' frmEmployeeDelete dialog. Outside pay mode, it deletes the Employee entity directly. The
    ''' result is that of the last delete call made in this routine, or False when none was made or
    ''' the user cancelled.
    ''' </summary>
    Public Function DeleteEmployee() As Boolean

        Dim objPersonalReps As clsPersonalReps
        Dim objTempBatchInputs As clsTempBatchInputs
        Dim objTempBatchInput As clsTempBatchInput
        Dim blnRetVal As Boolean
        Dim blnConfirmed As Boolean
        Dim strMessage As String
        Dim strFullname As String
        Dim strErrorMessage As String
        Dim returnValue As Integer
        Dim objactiveForm As frmEmployeeDelete

        On Error GoTo ErrLabel

        ' frmMain must be open, because its tree view is rebuilt after a deletion.
        Dim SaveDelMain As frmMain = CType(Application.OpenForms("frmMain"), frmMain)

        blnConfirmed = False

        If Not (gobjGlobalData.CurrentEmployee Is Nothing) Then
            ' Blank forenames give just the surname; otherwise the name reads "Surname,
            ' Forenames".
            If gobjGlobalData.CurrentEmployee.Forenames = "" Then
                strFullname = gobjGlobalData.CurrentEmployee.Surname
            Else
                strFullname = gobjGlobalData.CurrentEmployee.Surname & ", " & gobjGlobalData.CurrentEmployee.Forenames
            End If

            If gobjGlobalData.CurrentUser.QPayMode Then
                'SDM 09/02/04 - Employee is in PayMode - We are going to cascade Delete
                'If remaining structure
                'If Pension Scheme Only remains as Child - There should be no problem
                ' If Pensions on Payroll exist - we will also delete the pensions on 
                'payroll reference to the employee
                strMessage = "If you delete this employee record, All their payroll" & vbCrLf & _
                             "data for this tax year will be permanently removed." & vbCrLf & vbCrLf & _
                             "Are you sure you want to delete " & strFullname & " ?"
                strErrorMessage = "Employee deletion cancelled by user request"

                returnValue = Microsoft.VisualBasic.MsgBox(strMessage, MsgBoxStyle.ApplicationModal + MsgBoxStyle.YesNo + MsgBoxStyle.Question)
                If returnValue = MsgBoxResult.Yes Then

                    objTempBatchInputs = New clsTempBatchInputs
                    If gobjCYRITO.TorteTecSelectEntityByFK("TempBatchInput", "Employee", gobjGlobalData.CurrentEmployee.PKEmployee, objTempBatchInputs) = True Then
                        ' thre is some Batch Input Data that will be lost - Warn User
                        strMessage = "This Employee has related Bureau Batch Input data " & vbCrLf & _
                                     "which will be lost. " & vbCrLf & vbCrLf & _
                                     "Are you sure you want to delete " & strFullname & " ?"
                        returnValue = Microsoft.VisualBasic.MsgBox(strMessage, MsgBoxStyle.ApplicationModal + MsgBoxStyle.YesNo + MsgBoxStyle.Question)
                        If returnValue = MsgBoxResult.Yes Then
                            blnConfirmed = True
                            ' Each batch input row is deleted by a separate call, and only the
                            ' last call's result is kept.
                            For Each objTempBatchInput In objTempBatchInputs.CollectionObj
                                blnRetVal = gobjCYRITO.TorteTecDeleteEntity("TempBatchInput", objTempBatchInput)
                            Next
                        Else
                            DisplayInformationMessage(strErrorMessage)
                            Exit Function
                        End If
                    End If
                    objPersonalReps = New clsPersonalReps
                    If gobjCYRITO.TorteTecSelectEntityByFK("PersonalRep", "Employee", gobjGlobalData.CurrentEmployee.PKEmployee, objPersonalReps) Then
                        ' thre is a Personal Rep that will be lost - Warn User
                        strMessage = "This Employee has a Personal Representative." & vbCrLf & _
                                         "which will be lost. " & vbCrLf & vbCrLf & _
                                         "Are you sure you want to delete " & strFullname & " ?"
                        returnValue = Microsoft.VisualBasic.MsgBox(strMessage, MsgBoxStyle.ApplicationModal + MsgBoxStyle.YesNo + MsgBoxStyle.Question)
                        If returnValue = MsgBoxResult.Yes Then
                            ' Only the first PersonalRep row is deleted.
                            blnRetVal = gobjCYRITO.TorteTecDeleteEntity("PersonalRep", objPersonalReps(1))
                        Else
                            ' If the user declines at this prompt, any batch input rows removed
                            ' above stay deleted.
                            DisplayInformationMessage(strErrorMessage)
                            Exit Function
                        End If
                    End If

                    objactiveForm = New frmEmployeeDelete

                    With objactiveForm

                        ' The dialog is modal, so the tree refresh below runs only after it has
                        ' closed.
                        .ShowDialog()

                    End With

                    objactiveForm = Nothing

                    PrepForDeleteEmp()

                    SaveDelMain.PopulateTreeView(gobjGlobalData.CurrentCompany.CompanyName)


                Else
                    DisplayInformationMessage(strErrorMessage)
                End If
            Else
                strMessage = "Are you sure you want to delete " & strFullname
                returnValue = Microsoft.VisualBasic.MsgBox(strMessage, MsgBoxStyle.ApplicationModal + MsgBoxStyle.YesNo + MsgBoxStyle.Question)

                If returnValue = MsgBoxResult.Yes Then
                    'SDM 09/02/04 SR7300
                    blnRetVal = gobjCYRITO.TorteTecDeleteEntity("Employee", gobjGlobalData.CurrentEmployee)

                    If blnRetVal = False Then
                        DisplayWarningMessage("Employee deletion failed")
                    Else
                        PrepForDeleteEmp()
                        SaveDelMain.PopulateTreeView(gobjGlobalData.CurrentCompany.CompanyName)
                        ' The main form is reset through its reset button once the tree has been
                        ' rebuilt.
                        SaveDelMain.cmdReset.PerformClick()
                    End If

                End If

            End If

        Else
            DisplayInformationMessage("An employee has not been selected")
        End If

        DeleteEmployee = blnRetVal
        SaveDelMain = Nothing

        Exit Function
ErrLabel:
        ' The source is renamed only when it still names this assembly (compared in upper case),
        ' so errors from other components keep their own source. The number and description are
        ' re-raised unchanged.
        If UCase(Err.Source) = "GALNETEC" Then Err.Source = "modMain.DeleteEmployee"
        Err.Raise(Err.Number, Err.Source, Err.Description)

    End Function

    ''' <summary>
    ''' When any registration exists, returns True, passes the first Registration row back through
    ''' vobjRegistration and also caches it in RegistrationDetails. Otherwise returns False and
    ''' leaves the argument as it was passed.
    ''' </summary>
    Public Function IsProductRegistered(ByRef vobjRegistration As clsRegistration) As Boolean

        On Error GoTo ErrLabel

        Dim objRegistrations As clsRegistrations

        IsProductRegistered = False
        objRegistrations = New clsRegistrations

        If gobjCYRITO.TorteTecSelectEntities("Registration", qgFieldSelectEnum.qgLongDescriptionFields, objRegistrations) Then

            vobjRegistration = objRegistrations(1)
            IsProductRegistered = True
            'KR 01/07/2002
            gobjGlobalData.RegistrationDetails = vobjRegistration

        End If

        Exit Function

ErrLabel:
        If UCase(Err.Source) = "GALNETEC" Then Err.Source = "modMain.IsProductRegistered"
        Err.Raise(Err.Number, Err.Source, Err.Description)


    End Function

    ''' <summary>
    ''' Checks a 16-character PIN laid out as: numbers in characters 1-6, 9-12 and 15-16, and check
    ''' characters in 7-8 and 13-14. A weighted total of the numeric parts is turned into four
    ''' characters through a ten-entry table, and these must equal the PIN's check characters. The
    ''' weights and the table change with the tax year, and any failed step gives False.
    ''' </summary>
    Public Function IsPINValid(ByVal vstrPINNumber As String) As Boolean

        Dim mintnextposc_str As Integer
        Dim mintintinfo7_str As Integer
        Dim mintintinfo7_abbreviation As String
        Dim mintintinfo1 As Integer
        Dim mintintinfo2 As Integer
        Dim mintveryold_str As Integer
        Dim mintintinfo4 As Integer
        Dim mintcheck_total As Integer
        Dim mintintinfo3_str As Integer
        Dim strCODE1719_abbreviation As String = ""
        Dim mstrcheck_second6_str As String
        Dim blnIsValid As Boolean

        On Error GoTo ErrLabel
        blnIsValid = True

        Dim arrACC(10) As String
        ' This is a string comparison; it orders correctly because tax year texts begin with a
        ' four-digit year.
        If gobjGlobalData.TaxYear >= "2006-2007" Then
            arrACC(0) = "F"
            arrACC(1) = "X"
            arrACC(2) = "P"
            arrACC(3) = "H"
            arrACC(4) = "A"
            arrACC(5) = "D"
            arrACC(6) = "L"
            arrACC(7) = "T"
            arrACC(8) = "B"
            arrACC(9) = "K"
            mintintinfo7_str = 3
            mintintinfo4 = 4
            mintintinfo1 = 6
        Else
            mintintinfo7_str = 4
            mintintinfo4 = 3
            mintintinfo1 = 7
            arrACC(0) = "F"
            arrACC(1) = "M"
            arrACC(2) = "L"
            arrACC(3) = "J"
            arrACC(4) = "D"
            arrACC(5) = "A"
            arrACC(6) = "C"
            arrACC(7) = "Y"
            arrACC(8) = "X"
            arrACC(9) = "Q"
        End If
        ' A wrong length marks the PIN invalid, but checking carries on; the function still
        ' returns False at the end.
        If Len(vstrPINNumber) <> 16 Then
            blnIsValid = False
        End If

        ' Characters 9-12 must form a number whose first digit is 8 or 9; non-numeric text gives 0
        ' and fails.
        mintintinfo3_str = CInt(Val(Mid(vstrPINNumber, 9, 4)))
        If CDbl(Left(CStr(mintintinfo3_str), 1)) <> 9 And CDbl(Left(CStr(mintintinfo3_str), 1)) <> 8 Then
            blnIsValid = False
            Exit Function
        End If

        'AEW IHV244 QTAC1718 ??/04/09 Paye reference too high
        If mintintinfo3_str = 9700 Then
            blnIsValid = False
            Exit Function
        End If

        'ACC 28/06/2000 - Changed the Y2K fix to handle
        '007 changes.
        mintveryold_str = CInt(Val(Left(vstrPINNumber, 6)))
        mintintinfo2 = CInt(Val(Right(vstrPINNumber, 2)))
        mintintinfo7_abbreviation = UCase(Mid(vstrPINNumber, 7, 2) & Mid(vstrPINNumber, 13, 2))

        ' Example with the 2006-2007 weights: first six characters 100000, characters 9-12 9000
        ' and the last two 10 give 100000*3 + 9000*4 + 10*6 + 100*100 + 0*10 = 346060.
        mintcheck_total = _
            CInt(mintveryold_str * mintintinfo7_str + _
                    mintintinfo3_str * mintintinfo4 + _
                    mintintinfo2 * mintintinfo1 + _
                    Val(Left(vstrPINNumber, 3)) * 100 + _
                    Val(Mid(vstrPINNumber, 4, 3)) * 10)

        ' At least six digits are needed so that the four positions picked below all fall on
        ' digits.
        If Len(LTrim(Str(mintcheck_total))) < 6 Then
            blnIsValid = False
            Exit Function
        End If


        ' Str puts a leading space before a non-negative number, so positions are counted from its
        ' end. For 346060, Str gives " 346060" (length 7), and positions 4, 6, 3 and 5 give
        ' "6640".
        mstrcheck_second6_str = _
            (Mid$(Str(mintcheck_total), Len(Str(mintcheck_total)) - 3, 1) & _
                Mid$(Str(mintcheck_total), Len(Str(mintcheck_total)) - 1, 1) & _
                Mid$(Str(mintcheck_total), Len(Str(mintcheck_total)) - 4, 1) & _
                Mid$(Str(mintcheck_total), Len(Str(mintcheck_total)) - 2, 1))

        ' Each picked digit indexes the table; with the 2006-2007 table, "6640" becomes "LLAF".
        ' This is then compared with characters 7-8 and 13-14 in upper case.
        For mintnextposc_str = 1 To 4
            strCODE1719_abbreviation = _
                strCODE1719_abbreviation & _
                arrACC(CInt(Val(Mid(mstrcheck_second6_str, mintnextposc_str, 1))))
        Next

        If strCODE1719_abbreviation <> mintintinfo7_abbreviation Then
            blnIsValid = False
            Exit Function
        End If

        Return blnIsValid

ErrLabel:
        If UCase(Err.Source) = "GALNETEC" Then Err.Source = "modMain.IsPINValid"
        Err.Raise(Err.Number, Err.Source, Err.Description)
    End Function

    ''' <summary>
    ''' Runs session start-up and then the main window. Global data is loaded first, and the
    ''' configuration is reread from the database before the RTI check uses it.
    ''' </summary>
    Public Sub ShowMainForm()


        Dim colUserLevel As New Collection

        Dim strOwner As String = ""
        Dim strSchema As String = ""
        Dim intRetVal As Integer = 0
        Dim blnRetVal As Boolean
        Dim returnValue As Integer

        On Error GoTo ErrLabel

        Call InitialiseGlobalDataClass()

        gobjCYRITO.TorteTecSelectConfiguration(gobjGlobalData.CurrentConfiguration)


        ' RTI submission status is queried only when the user has not disabled it and RTI is
        ' enabled. It runs at most once per calendar day, and the stored date is saved before the
        ' query runs.
        If gobjGlobalData.CurrentUser.DisableQuerySub OrElse Not gobjGlobalData.CurrentConfiguration.RTIEnabled Then
            returnValue = 0
        Else
            returnValue = 1
        End If

        If returnValue = 1 Then

            If gobjGlobalData.CurrentConfiguration.RTIQuerySubmissionsDate <> Today Then
                gobjGlobalData.CurrentConfiguration.RTIQuerySubmissionsDate = Today
                blnRetVal = gobjCYRITO.TorteTecUpdateConfiguration(gobjGlobalData.CurrentConfiguration, clsQTACBL.enmConfigurationUpdateFields.configupdateRTIQuerySubmissionsDate, intRetVal)
                QuerySubmisssionStatusForAllCompanies()
            End If

        End If

        ' Show the main MDI form.
        System.Windows.Forms.Application.Run(frmMDI)

        ' Application.Run above blocks until the MDI form closes, so this line and the
        ' transfer-file warning run only after the main window has gone.
        Application.DoEvents()

        WarningIfTransferFileExists()

        Exit Sub
ErrLabel:
        If UCase(Err.Source) = "GALNETEC" Then Err.Source = "modMain.ShowMainForm"

        Err.Raise(Err.Number, Err.Source, Err.Description)

    End Sub


End Module
