' Keeps the payroll screens in step with the user's chosen section and company, and looks up or
' creates two fixed pay items for the current company. SetNewCurrentSection saves the new section
' on the user and refills the main form's company combo. It then picks a company, hands it to
' SetSectionCompany to refresh the tree, the pay frequency and the colour cues, and rebuilds the
' MDI caption through the bureau or specialist caption routine, chosen by registration PIN group.
' The caption routines read the section, set the shared title and write it back to the variant
' record. The Check and Insert pairs work on the "Already Paid" deduction and the "Second Payment"
' addition of gobjGlobalData.CurrentCompany, so a company must be current before they run.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports CYRITO
Imports ADODB
Imports GALNETECDAL
Imports GalneRen.Generic
Imports System.Windows.Forms.Control
Imports Microsoft.Office.Interop

Partial Module modMain

    ''' <summary>
    ''' Loads the contact by key and, when it is found, writes its company name into
    ''' rstrDescription. When it is not found, the description keeps the value the caller passed in.
    ''' The function returns True unless an error is raised, so the result does not tell whether the
    ''' contact existed.
    ''' </summary>
    Public Function SetContactDescription(ByVal vlngContact As Integer, ByRef rstrDescription As String) As Boolean

        On Error GoTo PROC_ERR

        Dim lclsContacts As New CYRITO.clsContacts

        ' Item is 1-based here, and only the first matching contact is used.
        If gobjCYRITO.TorteTecSelectEntity("Contact", vlngContact, lclsContacts) Then
            rstrDescription = lclsContacts.Item(1).CompanyName
        End If

        SetContactDescription = True

PROC_EXIT:
        Exit Function

PROC_ERR:
        With Err
            ' Only errors whose source is the generic "GALNETEC" get this routine's name. Errors
            ' from deeper layers keep their own source, and the error number is always preserved.
            If UCase(.Source) = "GALNETEC" Then
                .Source = "modMain.SetContactDescription"
            End If

            .Raise(Err.Number, .Source, Err.Description)
        End With
    End Function
    ''' <summary>
    ''' Builds the MDI caption from a title picked by CurrentVariant.VariantType, the current
    ''' section text and, when a company is loaded, its client number. It then stores the title on
    ''' the variant record. VariantType 0 and any value not listed get the same title; for example 2
    ''' selects its own title, while 7 falls to Case Else.
    ''' </summary>
    Public Function SetApplicationCaptionForBureau() As Boolean

        Dim lblnUpdated As Boolean
        On Error GoTo PROC_ERR
        ' Stays empty if the section lookup fails, so the caption then holds only the title and,
        ' if a company is loaded, the client number.
        Dim lstrSectionDetails As String = ""
        Dim lclsSection As New CYRITO.clsSections

        If gobjCYRITO.TorteTecSelectEntity("Section", gobjGlobalData.CurrentUser.FKCurrentSection, lclsSection) Then
            ' The leading space lets this join straight onto the title. For example, Section 3
            ' with description "Wages" gives " Section 3 - Wages".
            lstrSectionDetails = " Section " & lclsSection.Item(1).Section & " - " & lclsSection.Item(1).Description
        End If
        ' The two message boxes appear only when a folder with this name sits beside the
        ' executable. Each one is modal and stops the routine until it is dismissed.
        If System.IO.Directory.Exists(My.Application.Info.DirectoryPath & "\TALMEVIK DEV MSG") Then
            VB.MsgBox("Pin Number check5")
        End If
        Select Case gobjGlobalData.CurrentVariant.VariantType
            Case 0
                gobjGlobalData.ApplicationTitle = "TALMEVIK Payroll Bureau 2018-2019"
            Case 1
                gobjGlobalData.ApplicationTitle = "Commercial Payroll 2018-2019"
            Case 2
                gobjGlobalData.ApplicationTitle = "Galralia Payroll Bureau 2018-2019"
            Case 3
                gobjGlobalData.ApplicationTitle = "Pastel Payroll Bureau 2018-2019"
            Case Else
                gobjGlobalData.ApplicationTitle = "TALMEVIK Payroll Bureau 2018-2019"
        End Select
        If System.IO.Directory.Exists(My.Application.Info.DirectoryPath & "\TALMEVIK DEV MSG") Then
            VB.MsgBox("Pin Number check6")
        End If
        ' The section text must be stored globally before the caption is built, because the
        ' caption reads it back from gobjGlobalData.
        gobjGlobalData.Section = lstrSectionDetails
        gobjGlobalData.CurrentVariant.ApplicationTitle = gobjGlobalData.ApplicationTitle
        ' CurrentCompany is Nothing until a company is chosen, and this test avoids reading
        ' ClientNumber through a null reference.
        If gobjGlobalData.CurrentCompany Is Nothing Then
            frmMDI.Text = gobjGlobalData.CurrentVariant.ApplicationTitle & " " & gobjGlobalData.Section
        Else
            frmMDI.Text = gobjGlobalData.CurrentVariant.ApplicationTitle & " " & gobjGlobalData.Section & " " & gobjGlobalData.CurrentCompany.ClientNumber
        End If

        ' Writing the variant back makes the stored record carry the same title that the caption
        ' now shows.
        lblnUpdated = gobjCYRITO.TorteTecUpdateEntity("variant", gobjGlobalData.CurrentVariant)
        SetApplicationCaptionForBureau = True

PROC_EXIT:
        Exit Function

PROC_ERR:
        With Err
            If UCase(.Source) = "GALNETEC" Then
                .Source = "modMain.SetApplicationCaptionForBureau"
            End If

            .Raise(Err.Number, .Source, Err.Description)
        End With
    End Function

    ''' <summary>
    ''' Follows the same steps as the bureau routine, but both branches of the Select give the same
    ''' title, so VariantType does not change the result.
    ''' </summary>
    Public Function SetApplicationCaptionForSpecialist() As Boolean

        Dim lblnUpdated As Boolean
        On Error GoTo PROC_ERR
        Dim lstrSectionDetails As String = ""
        Dim lclsSection As New CYRITO.clsSections

        If gobjCYRITO.TorteTecSelectEntity("Section", gobjGlobalData.CurrentUser.FKCurrentSection, lclsSection) Then
            lstrSectionDetails = " Section " & lclsSection.Item(1).Section & " - " & lclsSection.Item(1).Description
        End If

        Select Case gobjGlobalData.CurrentVariant.VariantType
            Case 0
                gobjGlobalData.ApplicationTitle = "TALMEVIK Payroll Specialist 2018-2019"
            Case Else
                gobjGlobalData.ApplicationTitle = "TALMEVIK Payroll Specialist 2018-2019"
        End Select
        gobjGlobalData.Section = lstrSectionDetails
        gobjGlobalData.CurrentVariant.ApplicationTitle = gobjGlobalData.ApplicationTitle
        If gobjGlobalData.CurrentCompany Is Nothing Then
            frmMDI.Text = gobjGlobalData.CurrentVariant.ApplicationTitle & " " & gobjGlobalData.Section
        Else
            frmMDI.Text = gobjGlobalData.CurrentVariant.ApplicationTitle & " " & gobjGlobalData.Section & " " & gobjGlobalData.CurrentCompany.ClientNumber
        End If

        lblnUpdated = gobjCYRITO.TorteTecUpdateEntity("variant", gobjGlobalData.CurrentVariant)
        SetApplicationCaptionForSpecialist = True

PROC_EXIT:
        Exit Function

PROC_ERR:
        With Err
            If UCase(.Source) = "GALNETEC" Then
                .Source = "modMain.SetApplicationCaptionForSpecialist"
            End If

            .Raise(Err.Number, .Source, Err.Description)
        End With
    End Function
    ''' <summary>
    ''' Moves the user to a new section and selects a company in it. Passing -99 skips all the work
    ''' and returns True. With vblnSetToCurrentCompany set, the company already in CurrentCompany is
    ''' reloaded, so it must not be Nothing; otherwise the first entry of the refilled combo is
    ''' taken. frmMain must be open, because its controls are reached through Application.OpenForms.
    ''' </summary>
    Public Function SetNewCurrentSection(ByVal vlngPKSection As Integer,
                                         Optional ByVal vblnSetToCurrentCompany As Boolean = False) As Boolean

        Dim lclsCompanys As clsCompanys
        Dim lcomcboCompanys As New ComboBox
        Dim lcomDataItem As DataItem
        Dim llngPKCompany As Long

        On Error GoTo PROC_ERR

        ' -99 is the sentinel for "no section change".
        If vlngPKSection <> -99 Then
            gobjGlobalData.CurrentUser.FKCurrentSection = vlngPKSection
            If gobjCYRITO.TorteTecUpdateEntity("User", gobjGlobalData.CurrentUser) Then
                'I can't save the user record as it needs changing when i alter the application title!
                'So i will update the current section every time I select a section
            End If

            lclsCompanys = New clsCompanys
            With CType(Application.OpenForms.Item("frmMain"), frmMain)
                ' A new, empty recordset is passed in and the fill routine repopulates cboCompany.
                ' The recordset is local to this block.
                Dim rst As Recordset = New Recordset
                PopulateCompanyComboFaster(.cboCompany, rst)
            End With
            ' If the refilled combo is empty, no company is looked up and CurrentCompany keeps its
            ' previous value.
            If CType(Application.OpenForms.Item("frmMain"), frmMain).cboCompany.Items.Count > 0 Then
                lclsCompanys = New clsCompanys
                If vblnSetToCurrentCompany Then
                    llngPKCompany = gobjGlobalData.CurrentCompany.PKCompany
                Else
                    ' Selecting index 0 makes the first company current. The combo is then reached
                    ' again through the fraSelection container, and the ID of its DataItem gives
                    ' the company key.
                    CType(Application.OpenForms.Item("frmMain"), frmMain).cboCompany.SelectedIndex = 0
                    lcomcboCompanys = CType(Application.OpenForms.Item("frmMain").Controls.Item("fraSelection").Controls.Item("cboCompany"), ComboBox)
                    lcomDataItem = CType(lcomcboCompanys.Items.Item(lcomcboCompanys.SelectedIndex), DataItem)
                    llngPKCompany = lcomDataItem.ID

                End If

                ' llngPKCompany is a Long, but the lookup takes an Integer. CInt raises an
                ' overflow for keys outside Integer range, and that error goes to PROC_ERR.
                If gobjCYRITO.TorteTecSelectEntity("Company", CInt(llngPKCompany), lclsCompanys) Then
                    gobjGlobalData.CurrentCompany = lclsCompanys.Item(1)
                    ' The client number is shown only when the configuration has client codes
                    ' turned on and the number is not empty; otherwise the company name is shown.
                    If (gobjGlobalData.CurrentConfiguration.ClientCodeSet = True) And lclsCompanys.Item(1).ClientNumber.Length > 0 Then
                        CType(Application.OpenForms.Item("frmMain"), frmMain).txtCompany.Text = lclsCompanys.Item(1).ClientNumber
                    Else
                        CType(Application.OpenForms.Item("frmMain"), frmMain).txtCompany.Text = lclsCompanys.Item(1).CompanyName
                    End If
                End If


            End If
            ' Runs in every non-sentinel case, even when the combo was empty. SetSectionCompany
            ' dereferences the company, so CurrentCompany must be set by this point.
            SetSectionCompany(gobjGlobalData.CurrentCompany)

            ' The PIN group decides which caption routine runs. A group in neither list leaves the
            ' caption as it was.
            Select Case gobjGlobalData.RegistrationDetails.RegistrationPINGroup3
                Case 9699,
                    9666,
                    9605,
                    9601,
                    9625,
                    9650,
                    9610,
                    9014,
                    9054,
                    9104,
                    9254,
                    9504,
                    9694,
                    9016,
                    9056,
                    9106,
                    9256,
                    9506,
                    9696,
                    9606,
                    9604

                    SetApplicationCaptionForBureau()

                Case 9901,
                    9902,
                    9905,
                    9910,
                    9925,
                    9950,
                    9900,
                    9999,
                    9966

                    SetApplicationCaptionForSpecialist()

            End Select
        End If


        ' Returns True both for the sentinel and for a completed switch; failures show up only as
        ' raised errors.
        SetNewCurrentSection = True
        Exit Function

PROC_EXIT:
        Exit Function

PROC_ERR:
        With Err
            If UCase(.Source) = "GALNETEC" Then
                .Source = "modMain.SetNewCurrentSection"
            End If

            .Raise(Err.Number, .Source, Err.Description)
        End With
    End Function
    ''' <summary>
    ''' Makes vobjCompany current and refreshes the main form around it: the tree view, the company
    ''' text, the user's link to the company with the menus, the pay frequency combo and the company
    ''' combo colour. If the user has no link to this company, CurrentUserCompany keeps its previous
    ''' value and EnableMenu is not called.
    ''' </summary>
    Private Function SetSectionCompany(ByVal vobjCompany As CYRITO.clsCompany) As Boolean
        Dim lobjUserCompanys As CYRITO.clsUserCompanys
        Dim lobjUserCompany As CYRITO.clsUserCompany

        On Error GoTo PROC_ERR

        With frmMain
            gobjGlobalData.CurrentCompany = vobjCompany
            .PopulateTreeView(vobjCompany.CompanyName)
            If Len(vobjCompany.ClientNumber) > 0 Then
                .txtCompany.Text = vobjCompany.ClientNumber
            Else
                .txtCompany.Text = vobjCompany.CompanyName
            End If

            lobjUserCompanys = New CYRITO.clsUserCompanys
            ' Only the first user-company row is used when more than one matches.
            If gobjCYRITO.TorteTecSelectUserCompanysForUserandCompany(gobjGlobalData.CurrentUser.PKUser, gobjGlobalData.CurrentCompany.PKCompany, lobjUserCompanys) Then
                lobjUserCompany = lobjUserCompanys.Item(1)
                gobjGlobalData.CurrentUserCompany = lobjUserCompany
                frmMDI.EnableMenu()
            End If

            ' Reads the company's pay frequency, then selects the combo row whose item data equals
            ' that value.
            gobjGlobalData.PayFrequency = ReturnCompanyPayFrequency(gobjGlobalData.CurrentCompany.PKCompany)
            frmMDI.cboPayFrequency.SelectedIndex = GetListIndexFromItemDataCbo(frmMDI.cboPayFrequency, gobjGlobalData.PayFrequency)

            If gobjGlobalData.CurrentUser.QPayMode = False Then Reset()

            .Text = "Payroll Processing" & " - " & vobjCompany.CompanyName
            ' Colour priority runs in this order: red when QPay mode is on and the pay periods are
            ' not accepted, then a fixed colour for a parallel run, then the normal window colour.
            ' ColorTranslator turns these OLE colour values into Color values.
            If gobjGlobalData.CurrentCompany.PayPeriodsAccepted = False And gobjGlobalData.CurrentUser.QPayMode = True Then
                .cboCompany.BackColor = ColorTranslator.FromOle(vbRed)
            Else
                If gobjGlobalData.CurrentCompany.ParallelRun = True Then
                    .cboCompany.BackColor = ColorTranslator.FromOle(8438015)
                Else
                    .cboCompany.BackColor = System.Drawing.SystemColors.Window
                End If
            End If

        End With

PROC_EXIT:
        Exit Function

PROC_ERR:
        With Err
            If UCase(.Source) = "GALNETEC" Then
                .Source = "modMain.SetSectionCompany"
            End If

            .Raise(Err.Number, .Source, Err.Description)
        End With
    End Function
    ''' <summary>
    ''' Scans the current company's deductions for one described "Already Paid", ignoring case, and
    ''' returns its key through rlngPKAdditionDeduction. Only the first match counts. When the
    ''' lookup fails or finds nothing, the key is -1 and the result is False.
    ''' </summary>
    Public Function CheckForAlreadyPaidDeduction(ByRef rlngPKAdditionDeduction As Integer) As Boolean

        Dim lclsAdditions As CYRITO.clsAdditionDeductions
        Dim lclsAddition As CYRITO.clsAdditionDeduction

        On Error GoTo PROC_ERR

        CheckForAlreadyPaidDeduction = False
        lclsAdditions = New CYRITO.clsAdditionDeductions
        ' The key is set to -1 before the lookup so that a False result never leaves a stale key
        ' from an earlier call.
        rlngPKAdditionDeduction = -1
        If gobjCYRITO.TorteTecSelectDeductionsForCompany(gobjGlobalData.CurrentCompany.PKCompany, lclsAdditions) Then
            For Each lclsAddition In lclsAdditions.CollectionObj
                ' Upper-casing the description lets the mixed-case "Already Paid" written by
                ' InsertAlreadyPaidDeduction match.
                If UCase(lclsAddition.Description) = "ALREADY PAID" Then
                    rlngPKAdditionDeduction = lclsAddition.PKAdditionDeduction
                    CheckForAlreadyPaidDeduction = True
                    Exit For
                End If
            Next
        End If

PROC_EXIT:
        Exit Function

PROC_ERR:
        With Err
            If UCase(.Source) = "GALNETEC" Then
                .Source = "modMain.CheckForAlreadyPaidDeduction"
            End If

            .Raise(Err.Number, .Source, Err.Description)
        End With
    End Function
    ''' <summary>
    ''' Works like CheckForAlreadyPaidDeduction, but scans the company's additions for "Second
    ''' Payment". It returns that key, or -1 and False when there is no match.
    ''' </summary>
    Public Function CheckForSecondPaymentAddition(ByRef rlngPKAdditionDeduction As Integer) As Boolean

        Dim lclsAdditions As CYRITO.clsAdditionDeductions
        Dim lclsAddition As CYRITO.clsAdditionDeduction

        On Error GoTo PROC_ERR

        CheckForSecondPaymentAddition = False
        lclsAdditions = New CYRITO.clsAdditionDeductions
        rlngPKAdditionDeduction = -1
        If gobjCYRITO.TorteTecSelectAdditionsForCompany(gobjGlobalData.CurrentCompany.PKCompany, lclsAdditions) Then
            For Each lclsAddition In lclsAdditions.CollectionObj
                If UCase(lclsAddition.Description) = "SECOND PAYMENT" Then
                    rlngPKAdditionDeduction = lclsAddition.PKAdditionDeduction
                    CheckForSecondPaymentAddition = True
                    Exit For
                End If
            Next
        End If

PROC_EXIT:
        Exit Function

PROC_ERR:
        With Err
            If UCase(.Source) = "GALNETEC" Then
                .Source = "modMain.CheckForSecondPaymentAddition"
            End If

            .Raise(Err.Number, .Source, Err.Description)
        End With
    End Function
    ''' <summary>
    ''' Creates the company's "Already Paid" deduction with short code Q001. It is not an addition,
    ''' is left out of tax, NIC, pension and holiday handling, and is neither modifiable nor
    ''' displayed. Nothing here checks for an existing record, so callers should run
    ''' CheckForAlreadyPaidDeduction first to avoid a duplicate.
    ''' </summary>
    Public Function InsertAlreadyPaidDeduction() As Boolean

        Dim llngPrimaryKey As Integer

        On Error GoTo PROC_ERR

        Dim lclsAdditionDeduction As New CYRITO.clsAdditionDeduction

        With lclsAdditionDeduction
            .FKCompany = gobjGlobalData.CurrentCompany.PKCompany

            Dim lclsGeneralLedgers As New CYRITO.clsGeneralLedgers
            modLookUps.SelectGLRecords(lclsGeneralLedgers)
            ' llngPrimaryKey is reused. It first receives the key returned for GeneralLedger and
            ' then the key for Department, so each value must be copied into the record before the
            ' next call overwrites it.
            gobjCYRITO.TorteTecSelectPrimaryKeyNone("GeneralLedger", gobjGlobalData.CurrentCompany.PKCompany, llngPrimaryKey)
            .FKGeneralLedger = llngPrimaryKey
            gobjCYRITO.TorteTecSelectPrimaryKeyNone("Department", gobjGlobalData.CurrentCompany.PKCompany, llngPrimaryKey)
            .FKDepartment = llngPrimaryKey
            .Description = "Already Paid"
            .ShortDesc = "Q001"
            .Addition = False
            .Tax = False
            .NIC = False
            .Pension = False
            .HolidayPay = False
            .HolidayCredits = False
            .Holiday = False
            .GrossUp = False
            .Multiplier = 0.0#
            .OptionalRate = 0.0#
            .ReducingBalance = False
            .Modifiable = False
            .Display = False
            .PayslipPriority = 0
            .LockedBy = ""
            ' The lock and modification dates take the library's default column value; only
            ' CreationDate gets the current time.
            .LockedDate = GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
            .CreationDate = Now()
            .ModificationDate = GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING

        End With

        ' The function's result is the Boolean returned by the insert, which is given -1 as its
        ' third argument.
        InsertAlreadyPaidDeduction = gobjCYRITO.TorteTecInsertEntity("additiondeduction", lclsAdditionDeduction, -1)

PROC_EXIT:
        Exit Function

PROC_ERR:
        With Err
            If UCase(.Source) = "GALNETEC" Then
                .Source = "modMain.InsertAlreadyPaidDeduction"
            End If

            .Raise(Err.Number, .Source, Err.Description)
        End With
    End Function
    ''' <summary>
    ''' Works like InsertAlreadyPaidDeduction, but builds the "Second Payment" addition with short
    ''' code Q002. It is subject to tax, NIC and pension and counts as qualifying earnings, and
    ''' CheckForSecondPaymentAddition finds it by its description.
    ''' </summary>
    Public Function InsertSecondPaymentAddition() As Boolean

        Dim llngPrimaryKey As Integer

        On Error GoTo PROC_ERR

        Dim lclsAdditionDeduction As New CYRITO.clsAdditionDeduction

        With lclsAdditionDeduction
            .FKCompany = gobjGlobalData.CurrentCompany.PKCompany

            Dim lclsGeneralLedgers As New CYRITO.clsGeneralLedgers
            modLookUps.SelectGLRecords(lclsGeneralLedgers)
            gobjCYRITO.TorteTecSelectPrimaryKeyNone("GeneralLedger", gobjGlobalData.CurrentCompany.PKCompany, llngPrimaryKey)
            .FKGeneralLedger = llngPrimaryKey
            gobjCYRITO.TorteTecSelectPrimaryKeyNone("Department", gobjGlobalData.CurrentCompany.PKCompany, llngPrimaryKey)
            .FKDepartment = llngPrimaryKey
            .Description = "Second Payment"
            .ShortDesc = "Q002"
            .Addition = True
            .Tax = True
            .NIC = True
            .Pension = True
            ' QualifyingEarnings is set only in this routine; the "Already Paid" record leaves it
            ' at the class default.
            .QualifyingEarnings = True
            .HolidayPay = False
            .HolidayCredits = False
            .Holiday = False
            .GrossUp = False
            .Multiplier = 0.0#
            .OptionalRate = 0.0#
            .ReducingBalance = False
            .Modifiable = False
            .Display = False
            .PayslipPriority = 0
            .LockedBy = ""
            .LockedDate = GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
            .CreationDate = Now()
            .ModificationDate = GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING

        End With

        InsertSecondPaymentAddition = gobjCYRITO.TorteTecInsertEntity("additiondeduction", lclsAdditionDeduction, -1)

PROC_EXIT:
        Exit Function

PROC_ERR:
        With Err
            If UCase(.Source) = "GALNETEC" Then
                .Source = "modMain.InsertSecondPaymentAddition"
            End If

            .Raise(Err.Number, .Source, Err.Description)
        End With
    End Function


End Module
