Imports QTAC1718BLEOY

Partial Module modProcessing

    Public Sub WritePensionUpliftCommentFile(ByVal vstrCompanyName As String)

        Dim pstrNotUplifted As String = ""
        Try
            ''only write a comment if uplifts were done
            If WritePensionUpliftComment() = True Then

                ' The hint is added only when some contributions were not uplifted.
                If gobjGlobalData.EmployeePensionsNotUplifted > 0 Then pstrNotUplifted = " You can uplift AE pension contributions in next years software in menu Auto Enrolment > Uplift AE Percentages."

                WriteToCommentsFile("AE pension contribution uplift.",
                                    False,
                                    vstrCompanyName & " had " & gobjGlobalData.EmployeePensionsUplifted &
                                    " employee AE Pension contributions uplifted and " &
                                    gobjGlobalData.EmployeePensionsNotUplifted & " not uplifted." & pstrNotUplifted)

            End If

        Catch pobjException As System.Exception
            Throw
        End Try

    End Sub

    Public Function WritePensionUpliftComment() As Boolean

        Dim pblnResult As Boolean = False

        Try

            ' Both a nonzero AERateUpliftState and at least one count above zero are needed, so a
            ' run with uplifts switched on but no employees affected writes nothing.
            If gobjGlobalData.AERateUpliftState <> 0 Then 'only write if a comment if uplifts were done

                If gobjGlobalData.EmployeePensionsUplifted > 0 Or
                   gobjGlobalData.EmployeePensionsNotUplifted > 0 Then
                    pblnResult = True
                End If
            End If
            WritePensionUpliftComment = pblnResult

        Catch pobjException As System.Exception
            Throw
        End Try

    End Function
    'Processing Process specific

    Public Function ProcessBankAccount(ByRef rlngSourceBankAccount As Integer, ByRef rlngTargetBankAccount As Integer) As Boolean

        Dim plngTargetLUBank As Integer
        Dim pobjBankAccounts As clsBankAccounts
        Dim pobjLUBank As clsLUBanks
        Dim pobjNewBankAccount As New CYRITO.clsBankAccount
        Dim pobjNewLUBank As New CYRITO.clsLUBank
        Dim pobjBankAccount As clsBankAccount

        On Error GoTo ErrHandler

        pobjBankAccounts = New QTAC1718BLEOY.clsBankAccounts

        ' A failed select returns False and leaves rlngTargetBankAccount unchanged. Each later
        ' step overwrites the result, so True at the end reflects the final bank account insert.
        ProcessBankAccount = gobjQTACBLSource.TorteTecSelectEntity("BankAccount", rlngSourceBankAccount, pobjBankAccounts)

        If ProcessBankAccount = True Then

            pobjBankAccount = pobjBankAccounts.Item(1)

            'big assumption here
            pobjLUBank = New QTAC1718BLEOY.clsLUBanks

            'this is a conditional insert by document as data is diverse and difficult to join
            If gobjQTACBLSource.TorteTecSelectEntity("LUBank", pobjBankAccounts.Item(1).FKLUBank, pobjLUBank) = True Then

                CopySourceToTargetLUBank(pobjLUBank.Item(1), pobjNewLUBank)

                ' A bank already present in the target is reused by key instead of being inserted
                ' again.
                If IsLUBankRecordUnique(pobjNewLUBank) = True Then

                    ProcessBankAccount = gobjQTACBLTarget.TorteTecInsertEntity("LUBank", pobjNewLUBank, plngTargetLUBank)

                    WriteToFile("Insert Look up Bank ", ProcessBankAccount, "[" & pobjNewLUBank.BankSortCode & "]")
                Else

                    'each search string is unique and identifying
                    plngTargetLUBank = pobjNewLUBank.PKLUBank
                End If

                'copy source to target 
                CopySourceToTargetBankAccount(pobjBankAccount, pobjNewBankAccount)

                'reassigning foreign keys 
                pobjNewBankAccount.FKLUBank = plngTargetLUBank

                'Target write
                ProcessBankAccount = InsertBankAccountRecord(pobjNewBankAccount)
                ' This is read only after InsertBankAccountRecord, so the caller gets the key held
                ' on the new account once it has been written.
                rlngTargetBankAccount = pobjNewBankAccount.PKBankAccount

                pobjNewBankAccount = Nothing
                pobjBankAccount = Nothing
            Else

                ' This branch is reached when the lookup bank is not found in the source, so
                ' pobjNewLUBank is used without any source values copied into it.
                pobjBankAccount = pobjBankAccounts.Item(1)

                If IsLUBankRecordUnique(pobjNewLUBank) = True Then

                    ProcessBankAccount = gobjQTACBLTarget.TorteTecInsertEntity("LUBank", pobjNewLUBank, plngTargetLUBank)

                    WriteToFile("Insert Look up Bank ", ProcessBankAccount, "[" & pobjNewLUBank.BankSortCode & "]")
                Else

                    'each search string is unique and identifying
                    plngTargetLUBank = pobjNewLUBank.PKLUBank
                End If
                'copy source to target 
                CopySourceToTargetBankAccount(pobjBankAccount, pobjNewBankAccount)

                'reassigning foreign keys 
                pobjNewBankAccount.FKLUBank = plngTargetLUBank

                'Target write
                ProcessBankAccount = InsertBankAccountRecord(pobjNewBankAccount)
                rlngTargetBankAccount = pobjNewBankAccount.PKBankAccount

            End If
        End If

        pobjBankAccounts = Nothing

        Exit Function

ErrHandler:
        ' Only an error whose source is still the application title is relabelled with this
        ' method's name. A more specific source from a deeper call is kept when the error is
        ' raised again.
        If UCase(Err.Source) = UCase(gobjGlobalData.ApplicationTitle) Then Err.Source = "modProcessing.ProcessBankAccount"
        Err.Raise(Err.Number, Err.Source, Err.Description)

    End Function

    Public Function ProcessCompanyTaxDistrict(ByRef robjCompany As clsCompany) As Boolean

        Dim pobjTaxDistrict As clsTaxDistricts
        Dim pobjTaxDistricts As clsTaxDistricts
        Dim pobjNewTaxDistrict As New CYRITO.clsTaxDistrict

        Dim pobjTaxDistrictsTarget As CYRITO.clsTaxDistricts

        On Error GoTo ErrHandler

        pobjTaxDistricts = New QTAC1718BLEOY.clsTaxDistricts

        If gobjQTACBLSource.TorteTecSelectEntity("TaxDistrict", robjCompany.FKTaxDistrict, pobjTaxDistricts) = True Then

            'copy source to target 
            pobjNewTaxDistrict.TaxDistrict = pobjTaxDistricts.Item(1).TaxDistrict
            pobjNewTaxDistrict.Description = pobjTaxDistricts.Item(1).Description
            ' The new district is linked to its old-year row by storing the source primary key.
            pobjNewTaxDistrict.FKTaxDistrictPreviousYear = pobjTaxDistricts.Item(1).PKTaxDistrict
        End If


        ' This runs even when the source select fails, in which case the new district has no
        ' copied fields.
        If IsTaxDistrictRecordUnique(pobjNewTaxDistrict) = True Then
            'reassigning foreign keys
            'It is obvious that there is no foreign keys as reference pk is not required in the target class 
            'as this is simple class with no foreign keys

            'Target write
            ProcessCompanyTaxDistrict = InsertTaxDistrictRecord(pobjNewTaxDistrict)
            WriteToFile("Insert Tax District ", ProcessCompanyTaxDistrict, "[" & pobjNewTaxDistrict.TaxDistrict & "]")

            pobjTaxDistrictsTarget = New CYRITO.clsTaxDistricts

            ' After the insert, the newest tax district by primary key is read back to learn the
            ' new key, so this relies on the inserted row being the latest. The function's result
            ' becomes this read's result, not the insert's.
            ProcessCompanyTaxDistrict = gobjQTACBLTarget.TorteTecSelectEntityLatest("TaxDistrict", _
                                                                  CYRITO.clsQTACBL.TorteTecFieldSelectionEnum.PrimaryKey, _
                                                                  pobjTaxDistrictsTarget)
            robjCompany.FKTaxDistrict = pobjTaxDistrictsTarget.Item(1).PKTaxDistrict
        Else
            ' When the district already exists, the company takes the key held on
            ' pobjNewTaxDistrict instead of a newly inserted one.
            robjCompany.FKTaxDistrict = pobjNewTaxDistrict.PKTaxDistrict
        End If

        pobjNewTaxDistrict = Nothing
        pobjTaxDistrict = Nothing

        Exit Function

ErrHandler:
        If UCase(Err.Source) = UCase(gobjGlobalData.ApplicationTitle) Then Err.Source = "modProcessing.ProcessCompanyTaxDistrict"
        Err.Raise(Err.Number, Err.Source, Err.Description)

    End Function

    Public Function ProcessCompanyContact(ByRef robjCompany As clsCompany) As Boolean

        Dim pintPKTargetLUTitle As Integer
        Dim plngPKTargetPriceList As Long

        Dim pobjContacts As clsContacts
        Dim pobjNewContact As New CYRITO.clsContact

        On Error GoTo ErrHandler

        pobjContacts = New QTAC1718BLEOY.clsContacts

        ProcessCompanyContact = gobjQTACBLSource.TorteTecSelectEntity("Contact", robjCompany.FKContact, pobjContacts)

        ' With no source contact this block is skipped, but the insert below still runs with a
        ' contact holding only the values a new object starts with.
        If pobjContacts.Count > 0 Then

            'compound key relationship
            'THE ALWAYS REALLY IS A LOOK UP
            IdentifyTargetLUTitlePK(pobjContacts.Item(1).FKLUTitle, pintPKTargetLUTitle)

            'copy source to target 
            CopySourceToTargetContact(pobjContacts.Item(1), pobjNewContact)

            'reassigning foreign keys
            pobjNewContact.FKLUTitle = pintPKTargetLUTitle

            ' When the price list cannot be matched, FKPriceList keeps whatever value the copy
            ' gave it.
            If IdentifyTargetPriceListPK(pobjContacts.Item(1).FKPriceList, plngPKTargetPriceList) = True Then

                pobjNewContact.FKPriceList = plngPKTargetPriceList
            End If
        End If
        'Target write
        ProcessCompanyContact = InsertContactRecord(pobjNewContact)
        ' The company keeps its old-year contact key unless the insert succeeded.
        If ProcessCompanyContact = True Then robjCompany.FKContact = pobjNewContact.PKContact

        pobjNewContact = Nothing
        pobjContacts = Nothing

        Exit Function

ErrHandler:
        If UCase(Err.Source) = UCase(gobjGlobalData.ApplicationTitle) Then Err.Source = "modProcessing.ProcessCompanyContact"
        Err.Raise(Err.Number, Err.Source, Err.Description)

    End Function

    Public Function ProcessCompanyContactBureau(ByRef robjCompany As clsCompany) As Boolean

        Dim pobjContacts As clsContacts
        Dim pobjNewContact As New CYRITO.clsContact

        Dim plngPKTargetContact As Long
        Dim pintPKTargetLUTitle As Integer

        On Error GoTo ErrHandler

        ' A key of zero or less skips all work. The function then returns False and the company is
        ' unchanged.
        If robjCompany.FKContactBureau > 0 Then

            pobjContacts = New QTAC1718BLEOY.clsContacts

            ProcessCompanyContactBureau = gobjQTACBLSource.TorteTecSelectEntity("Contact", robjCompany.FKContactBureau, pobjContacts)

            ' An existing target contact for this source key is reused. Only when none is found is
            ' the contact copied through ProcessContact.
            If Not IdentifyTargetContactPK(robjCompany.FKContactBureau, plngPKTargetContact) Then

                Call ProcessContact(robjCompany.FKContactBureau, plngPKTargetContact)
            End If

            'still none ? create
            If plngPKTargetContact > 0 Then

                robjCompany.FKContactBureau = plngPKTargetContact

                ' Bureau account links are copied only for contacts flagged as bureaus.
                If pobjContacts.Item(1).Bureau = True Then

                    Call ProcessAccountBureau(pobjContacts.Item(1).PKContact, plngPKTargetContact)
                End If
            Else

                'compound key relationship
                'THE ALWAYS REALLY IS A LOOK UP
                If ProcessCompanyContactBureau = True Then

                    ' This is reached only when no target key was found even after ProcessContact,
                    ' so the contact is copied and inserted here directly.
                    IdentifyTargetLUTitlePK(pobjContacts.Item(1).FKLUTitle, pintPKTargetLUTitle)

                    'copy source to target 
                    CopySourceToTargetContact(pobjContacts.Item(1), pobjNewContact)

                    'reassigning foreign keys
                    pobjNewContact.FKLUTitle = pintPKTargetLUTitle

                    'Target write
                    ProcessCompanyContactBureau = InsertContactRecord(pobjNewContact)
                    If ProcessCompanyContactBureau = True Then robjCompany.FKContactBureau = pobjNewContact.PKContact

                    pobjNewContact = Nothing
                End If
            End If

            pobjContacts = Nothing
        End If

        Exit Function

ErrHandler:
        If UCase(Err.Source) = UCase(gobjGlobalData.ApplicationTitle) Then Err.Source = "modProcessing.ProcessCompanyContact"
        Err.Raise(Err.Number, Err.Source, Err.Description)

    End Function

    Public Function BuildCompanyIndex() As Boolean

        On Error GoTo ErrHandler

        ' This always returns True; nothing is built.
        BuildCompanyIndex = True

        Exit Function

ErrHandler:
        If UCase(Err.Source) = UCase(gobjGlobalData.ApplicationTitle) Then Err.Source = "modProcessing.BuildCompanyIndex"
        Err.Raise(Err.Number, Err.Source, Err.Description)

    End Function

    Public Function ProcessDefaultUserManagement() As Boolean

        Dim pblnResultTarget As Boolean

        Dim pobjDefaultUserManagements As clsDefaultUserManagements
        Dim pobjDefaultUserManagementsTarget As CYRITO.clsDefaultUserManagements

        Dim pobjNewDefaultUserManagement As New CYRITO.clsDefaultUserManagement


        On Error GoTo ErrHandler

        pobjDefaultUserManagements = New QTAC1718BLEOY.clsDefaultUserManagements

        ' Only the first source row is copied.
        ProcessDefaultUserManagement = gobjQTACBLSource.TorteTecSelectEntities("DefaultUserManagement",
                                                          QTAC1718BLEOY.clsQTACBL.TorteTecFieldSelectionEnum.All,
                                                          pobjDefaultUserManagements)


        pobjDefaultUserManagementsTarget = New CYRITO.clsDefaultUserManagements

        pblnResultTarget = gobjQTACBLTarget.TorteTecSelectEntities("DefaultUserManagement",
                                                                CYRITO.clsQTACBL.TorteTecFieldSelectionEnum.All,
                                                                pobjDefaultUserManagementsTarget)

        If ProcessDefaultUserManagement = True Then


            'copy source to target         
            CopySourceToTargetDefaultUserManagement(pobjDefaultUserManagements.Item(1), pobjNewDefaultUserManagement)

            ' An existing target row wins: nothing is written, and the function keeps the source
            ' select's result.
            If pblnResultTarget = True Then
            Else

                'Target write
                ProcessDefaultUserManagement = InsertDefaultUserManagementRecord(pobjNewDefaultUserManagement)
            End If

            pobjNewDefaultUserManagement = Nothing
        End If

        pobjDefaultUserManagements = Nothing

        Exit Function

ErrHandler:
        If UCase(Err.Source) = UCase(gobjGlobalData.ApplicationTitle) Then Err.Source = "modProcessing.ProcessDefaultUserManagement"
        Err.Raise(Err.Number, Err.Source, Err.Description)

    End Function

    Public Function ProcessFBIRegistration() As Boolean

        Dim pblnResultTarget As Boolean

        Dim plngContact As Integer

        Dim pobjFBIRegistrations As clsFBIRegistrations
        Dim pobjFBIRegistrationsTarget As CYRITO.clsFBIRegistrations

        Dim pobjNewFBIRegistration As New CYRITO.clsFBIRegistration

        On Error GoTo ErrHandler

        pobjFBIRegistrations = New QTAC1718BLEOY.clsFBIRegistrations

        ProcessFBIRegistration = gobjQTACBLSource.TorteTecSelectEntities("FBIRegistration",
                                                          QTAC1718BLEOY.clsQTACBL.TorteTecFieldSelectionEnum.All,
                                                          pobjFBIRegistrations)

        pobjFBIRegistrationsTarget = New CYRITO.clsFBIRegistrations

        pblnResultTarget = gobjQTACBLTarget.TorteTecSelectEntities("FBIRegistration",
                                                                CYRITO.clsQTACBL.TorteTecFieldSelectionEnum.All,
                                                                pobjFBIRegistrationsTarget)

        ' A registration is copied only into a target that has none, from a source that has one,
        ' and only the first source row is used.
        If pblnResultTarget = False And ProcessFBIRegistration = True Then

            'In my opinion this contact processing would be ideal in a generic function 
            'Should be re thinked 
            'need to resolve, assume a contact would always be through, as it can't be derived though a reference 
            'mapping  - NB quick look up will show the insert if not found - no need to do a lookup to identify 
            If IdentifyTargetContactPK(pobjFBIRegistrations.Item(1).FKContact, plngContact) = False Then

                ProcessContact(pobjFBIRegistrations.Item(1).FKContact, plngContact)

            End If
            'copy source to target 
            CopySourceToTargetFBIRegistration(pobjFBIRegistrations.Item(1), pobjNewFBIRegistration)

            'Target write
            pobjNewFBIRegistration.FKContact = CInt(plngContact)

            ' pblnResultTarget is always False inside this block, so the insert always runs.
            If pblnResultTarget = True Then
            Else

                'Target write
                ProcessFBIRegistration = InsertFBIRegistrationRecord(pobjNewFBIRegistration)
            End If

            pobjNewFBIRegistration = Nothing

        End If
        pobjFBIRegistrations = Nothing


        Exit Function

ErrHandler:
        If UCase(Err.Source) = UCase(gobjGlobalData.ApplicationTitle) Then Err.Source = "modProcessing.ProcessFBIRegistration"
        Err.Raise(Err.Number, Err.Source, Err.Description)

    End Function
    Public Function ProcessDefaultCompany() As Boolean

        Dim pblnResultTarget As Boolean

        Dim pobjDefaultCompanys As clsDefaultCompanys
        Dim pobjDefaultCompanysTarget As CYRITO.clsDefaultCompanys

        Dim plngPKTargetBACSFileFormat As Integer
        Dim plngPKTargetReport As Integer
        Dim plngPKTargetTaxDistrict As Integer
        Dim plngPKTargetLUNICode As Integer
        Dim plngPKTargetContact As Integer
        Dim plngPKTargetLUPayFrequency As Integer
        Dim plngPKTargetLUPaymentMethod As Integer
        Dim pobjNewEmployee As clsEmployee
        Dim pstrNormalHoursWorked As String     'TFS26329
        Dim pobjReports As clsReports           'TFS68618
        Dim pblnReportValid As Boolean          'TFS68618

        Dim pobjDefaultCompanyTarget As New CYRITO.clsDefaultCompany

        pobjReports = New clsReports 'create object so won't fail to delete
        pblnReportValid = False

        On Error GoTo ErrHandler

        pobjDefaultCompanys = New QTAC1718BLEOY.clsDefaultCompanys

        ProcessDefaultCompany = gobjQTACBLSource.TorteTecSelectEntities("DefaultCompany",
                                                          QTAC1718BLEOY.clsQTACBL.TorteTecFieldSelectionEnum.All,
                                                          pobjDefaultCompanys)

        pobjDefaultCompanysTarget = New CYRITO.clsDefaultCompanys

        pblnResultTarget = gobjQTACBLTarget.TorteTecSelectEntities("DefaultCompany",
                                                                CYRITO.clsQTACBL.TorteTecFieldSelectionEnum.All,
                                                                pobjDefaultCompanysTarget)

        If ProcessDefaultCompany = True Then
            'do we need a target check, as it may already exist
            'copy source to target 

            'In my opinion, this contact processing would be ideal in a generic function 
            'Should be re thinked 
            'need to resolve, assume a contact would always be through, as it can't be derived though a reference 
            'mapping  - NB quick look up will show the insert if not found - no need to do a lookup to identify 
            If Not IdentifyTargetContactPK(pobjDefaultCompanys.Item(1).FKContact, plngPKTargetContact) Then

                ProcessContact(pobjDefaultCompanys.Item(1).FKContact, plngPKTargetContact)
            End If

            'NON VOID
            'compound key relationship
            'THE FOLLOWING 5 LOOK UP ARE LOOK UPS IT IS NOT POSSIBLE TO USE GENERIC FIND_LU WILL ALWAYS CREATE
            IdentifyTargetLUPayFrequencyPK(pobjDefaultCompanys.Item(1).FKLUPayFrequency, plngPKTargetLUPayFrequency)
            IdentifyTargetLUBACSFileFormatsPK(pobjDefaultCompanys.Item(1).FKLUBACSFileFormat, plngPKTargetBACSFileFormat)
            IdentifyTargetReportPK(pobjDefaultCompanys.Item(1).FKPayslipReport, plngPKTargetReport)

            'generic lookups are possible here as they are void foreign keywords
            If Not IdentifyTargetTaxDistrictPK(pobjDefaultCompanys.Item(1).FKTaxDistrict,
                                               plngPKTargetTaxDistrict) Then

                ProcessTaxDistrict(pobjDefaultCompanys.Item(1).FKTaxDistrict, plngPKTargetTaxDistrict)
            End If

            'compound key relationship
            pobjNewEmployee = New clsEmployee
            ' The new employee object is passed only to build the identification argument for the
            ' NI code lookup.
            IdentifyTargetLUNICodePK(pobjDefaultCompanys.Item(1).FKLUNICode, plngPKTargetLUNICode,
                                     MakeSourceEmployeeIdentification(pobjNewEmployee))

            'compound key relationship - enum
            IdentifyTargetLUPaymentMethodPK(pobjDefaultCompanys.Item(1).FKLUPaymentMethod, plngPKTargetLUPaymentMethod)

            ' This takes the first DefaultCompany row already in the target database and later
            ' updates it, so the copy overwrites that row rather than adding one. pblnResultTarget
            ' is not consulted before Item(1) is read.
            pobjDefaultCompanyTarget = pobjDefaultCompanysTarget.Item(1)

            'don't need to resolve any look ups :)
            CopySourceToTargetDefaultCompany(pobjDefaultCompanys.Item(1), pobjDefaultCompanyTarget)

            'finally reassigning foreign keys
            'this is an assumption that it is not void and because it has a value the business wants the PYS
            'Certain company types will have expecations that can be caught for enhanced data quality.
            'fields affected - FKContact
            'workaround
            pobjDefaultCompanyTarget.FKLUNICode = plngPKTargetLUNICode
            ' The foreign keys are set after the copy so that the target-year keys found above
            ' replace any old-year keys the copy carried across.
            pobjDefaultCompanyTarget.FKLUPaymentMethod = plngPKTargetLUPaymentMethod

            ' The contact key is only replaced when the target row holds a contact key above zero;
            ' otherwise it is left as it is.
            If pobjDefaultCompanysTarget.Item(1).FKContact > 0 Then

                pobjDefaultCompanyTarget.FKContact = plngPKTargetContact
            End If

            pobjDefaultCompanyTarget.FKLUPayFrequency = plngPKTargetLUPayFrequency
            pobjDefaultCompanyTarget.FKLUBACSFileFormat = plngPKTargetBACSFileFormat
            pobjDefaultCompanyTarget.FKPayslipReport = plngPKTargetReport
            pobjDefaultCompanyTarget.FKTaxDistrict = plngPKTargetTaxDistrict

            'check source data just in case zero length string which it doesn't like, apparently - must be valid on the BL
            pstrNormalHoursWorked = pobjDefaultCompanyTarget.NormalHoursWorked
            ' Only an empty string is replaced. "D" is stored in its place, and any other value
            ' passes through unchanged.
            If pstrNormalHoursWorked = "" Then pobjDefaultCompanyTarget.NormalHoursWorked = "D" 'TFS26329
            '---

            'TFS68618......
            ProcessDefaultCompany = UpdateDefaultCompanyRecord(pobjDefaultCompanyTarget)
            '...TFS68618

            pobjDefaultCompanyTarget = Nothing
        End If

        pobjDefaultCompanys = Nothing

        Exit Function

ErrHandler:
        If UCase(Err.Source) = UCase(gobjGlobalData.ApplicationTitle) Then Err.Source = "modProcessing.ProcessDefaultCompany"
        Err.Raise(Err.Number, Err.Source, Err.Description)

    End Function
    Public Function ProcessCompanyPayslipType(ByRef robjCompany As clsCompany) As Boolean

        Dim pintTargetReportNumber As Integer
        Dim pobjReports As clsReports
        Dim pobjReportsTarget As CYRITO.clsReports
        Dim pobjReportTarget As CYRITO.clsReport

        On Error GoTo ErrHandler

        pobjReports = New clsReports '91716

        ProcessCompanyPayslipType = gobjQTACBLSource.TorteTecSelectEntity("Report", robjCompany.FKPayslipReport, pobjReports)

        If ProcessCompanyPayslipType = True Then

            ' If the source report is not found, pintTargetReportNumber stays 0 and matches only a
            ' target report numbered 0.
            pintTargetReportNumber = pobjReports.Item(1).ReportNumber
        End If

        pobjReportsTarget = New CYRITO.clsReports 'BL module BL collection BL classes

        ProcessCompanyPayslipType = gobjQTACBLTarget.TorteTecSelectEntities("Report",
                                                          CYRITO.clsQTACBL.TorteTecFieldSelectionEnum.All,
                                                          pobjReportsTarget)

        ' From here the result is that of the target select, not the source one.
        If ProcessCompanyPayslipType = True Then

            'expecting this to have been run...
            For Each pobjReportTarget In pobjReportsTarget.CollectionObj
                ' Payslip layouts are matched across years by ReportNumber, not by key. With
                ' several matches the last one wins; with none, the company keeps its old-year
                ' key.
                If pobjReportTarget.ReportNumber = pintTargetReportNumber Then

                    robjCompany.FKPayslipReport = pobjReportTarget.PKReport
                End If
            Next pobjReportTarget

            pobjReportTarget = Nothing
        End If

        pobjReportsTarget = Nothing 'TFS68618 garbage collection caters for forget to set to nothing

        Exit Function

ErrHandler:
        If UCase(Err.Source) = UCase(gobjGlobalData.ApplicationTitle) Then Err.Source = "modProcessing.ProcessCompanyPayslipType"
        Err.Raise(Err.Number, Err.Source, Err.Description)

    End Function
    Public Function ProcessCompanyPayFrequency(ByRef robjCompany As clsCompany) As Boolean 'TFS66251

        Dim pintPKLUPayFrequency As Integer
        Dim pstrError As String = ""

        On Error GoTo ErrHandler

        ' The local starts at zero, and the company key is replaced with whatever it holds after
        ' the lookup, whether or not a match was found.
        Call IdentifyTargetLUPayFrequencyPK(robjCompany.FKLUPayFrequency, pintPKLUPayFrequency)

        robjCompany.FKLUPayFrequency = pintPKLUPayFrequency
        ProcessCompanyPayFrequency = True

        Exit Function

ErrHandler:
        If UCase(Err.Source) = UCase(gobjGlobalData.ApplicationTitle) Then Err.Source = "modProcessing.ProcessCompanyPayFrequency"
        Err.Raise(Err.Number, Err.Source, Err.Description)

    End Function
End Module
