' Copies per-company and per-pension-fund records from the source datasets (DORVAVO rows read
' through BRASAVEL classes) into the target datasets (IXVENOR rows written through VALRAVAN
' classes). Each Process function follows the same path: check the table with
' clsMetaData.GetTable, read the source rows by their parent key, build a target row, reset its
' primary key to -1, point it at the target parent and remap foreign keys through the Identify…
' helpers, then insert it and log the first BLL message when the insert reports any. The Boolean
' result starts True and turns False on a failed read, a missing related record or a reported
' insert problem. Runtime errors are not turned into False; each handler renames the error source
' and raises it again to the caller. CopyCompanyContactToPerson creates at most one target person
' from a company contact and then links it to the Benefits and Lookups contact types the target
' company still lacks.
Partial Module modProcessing

#Region "CompanyModule"

#Region "Pension Fund and Family Tables"
    ''' <summary>
    ''' Copies every NEST contribution schedule row of the source company to the target company,
    ''' remapping its payment source and beneficiary keys to their target equivalents. Returns True
    ''' when nothing needed copying or every insert went through, and False when the source read
    ''' failed or any insert produced messages.
    ''' </summary>
    Function ProcessNESTContributionSchedule(ByVal vlngSourcePKCompany As Integer, ByVal vlngTargetPKCompany As Integer) As Boolean

        Dim rdrSource As DORVAVO.Datasets.Standard.dstNESTContributionSchedule.tblNESTContributionScheduleRow
        Dim rdrTarget As IXVENOR.Datasets.Standard.dstNESTContributionSchedule.tblNESTContributionScheduleRow
        Dim tblSource As DORVAVO.Datasets.Standard.dstNESTContributionSchedule.tblNESTContributionScheduleDataTable
        Dim tblTarget As New IXVENOR.Datasets.Standard.dstNESTContributionSchedule.tblNESTContributionScheduleDataTable
        Dim lngTargetPKNESTContributionSchedule As Integer
        Dim rdrDummy As DataTable
        Dim colMessages As List(Of VALRAVAN.clsBLLMessage)
        Dim strFieldValues() As String
        Dim objMetaData As VALRAVAN.clsMetaData
        Dim objSource As New BRASAVEL.clsNESTContributionSchedule
        Dim objTarget As New VALRAVAN.clsNESTContributionSchedule
        Dim lngTargetFKPaymentSource As Integer
        Dim lngTargetFKBeneficiary As Integer
        colMessages = New List(Of VALRAVAN.clsBLLMessage)

        ' The result is optimistic: only the failure branches below set it to False, so an empty
        ' source table still returns True.
        ProcessNESTContributionSchedule = True

        Dim blnOK As Boolean = False
        objMetaData = New VALRAVAN.clsMetaData
        rdrDummy = New DataTable

        On Error GoTo ProcessNESTContributionSchedule_Error
        ' When GetTable reports False the whole copy is skipped and the function still returns
        ' True, with tblSource left as Nothing.
        If objMetaData.GetTable(rdrDummy, "tblNESTContributionSchedule") Then
            tblSource = New DORVAVO.Datasets.Standard.dstNESTContributionSchedule.tblNESTContributionScheduleDataTable
            ' A False from the read means the source rows could not be selected, which is reported
            ' as False; a successful read with zero rows is not a failure.
            If objSource.GetRowsByFKCompany(vlngSourcePKCompany, tblSource) Then
                If tblSource.Count > 0 Then
                    ' Runs once per call, only when there is at least one row to copy, and before
                    ' any IdentifyTargetPaymentSourcePK call made inside the loop.
                    SelectSourcePaymentSource(vlngSourcePKCompany, gobjGlobalData.SourcePaymentSources)

                    For Each rdrSource In tblSource.Rows
                        ' NewRow only gives a detached row shaped like the target table; it is
                        ' never added to tblTarget, and the row itself is handed to InsertRow
                        ' below.
                        rdrTarget = DirectCast(tblTarget.NewRow, IXVENOR.Datasets.Standard.dstNESTContributionSchedule.tblNESTContributionScheduleRow)
                        ' Copies the column values by table name first, so the key columns set
                        ' right after this call override whatever was copied into them.
                        objMetaData.CopyTableObjectValues("tblNESTContributionSchedule", rdrSource, rdrTarget)

                        'Change values on the new column
                        rdrTarget.lngPKNESTContributionSchedule = -1
                        ' With the primary key at -1, the row carries no source identity and is
                        ' attached to the target company instead of the source one.
                        rdrTarget.lngFKCompany = vlngTargetPKCompany


                        ' The source payment-source key is translated in the context of the target
                        ' company; the helper returns the target key through
                        ' lngTargetFKPaymentSource, which is then written to the row.
                        Call IdentifyTargetPaymentSourcePK(rdrSource.lngFKPaymentSource, lngTargetFKPaymentSource, vlngTargetPKCompany)
                        rdrTarget.lngFKPaymentSource = lngTargetFKPaymentSource

                        ' Beneficiary keys are translated without a company argument, unlike
                        ' payment sources.
                        Call IdentifyTargetBeneficiaryPK(rdrSource.lngFKBeneficiary, lngTargetFKBeneficiary)
                        rdrTarget.lngFKBeneficiary = lngTargetFKBeneficiary

                        'Insert a row into the target database
                        Call objTarget.InsertRow(rdrTarget, lngTargetPKNESTContributionSchedule, colMessages)
                        ' Any messages in the shared list mark the whole call as failed and log
                        ' only the first description with the source company key; the loop carries
                        ' on with the next row.
                        If colMessages.Count > 0 Then
                            'Write the message to the log file
                            Call WriteToFile("NESTContributionSchedule Insert failed " & colMessages.Item(0).MessageDescription, False, "[ for Source lngPKCompany = " & vlngSourcePKCompany & "]")
                            ProcessNESTContributionSchedule = False
                        End If

                    Next  'For each Company
                End If
            Else
                'Error has occured on the Select
                ProcessNESTContributionSchedule = False
            End If
            ' Disposal happens only inside the GetTable branch, because tblSource is only created
            ' there.
            tblSource.Dispose()
            tblTarget.Dispose()


        End If

        tblSource = Nothing
        rdrTarget = Nothing
        rdrSource = Nothing

        Exit Function

ProcessNESTContributionSchedule_Error:

        ' Errors whose source is the application title are relabelled with the module and function
        ' name so the log shows where they arose; errors from other sources keep their own source.
        If UCase(Err.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
            Err.Source = "modProcessing.ProcessNESTContributionSchedule"
        End If

        ' Re-raising hands the error to the caller instead of returning False, so callers see
        ' runtime failures as exceptions.
        Err.Raise(Err.Number, Err.Source, Err.Description)


    End Function
    ''' <summary>
    ''' Copies the credential links of one source pension fund to the target pension fund, remapping
    ''' each credential key and recording the source link's key on the new row. Returns False if the
    ''' source read fails or any insert reports messages.
    ''' </summary>
    Function ProcessPensionFundtoCredential(ByVal vlngSourcePKPensionFund As Integer, ByVal vlngTargetPKPensionFund As Integer) As Boolean

        Dim rdrSource As DORVAVO.Datasets.Standard.dstPensionFundtoCredential.tblPensionFundtoCredentialRow
        Dim rdrTarget As IXVENOR.Datasets.Standard.dstPensionFundtoCredential.tblPensionFundtoCredentialRow
        Dim tblSource As DORVAVO.Datasets.Standard.dstPensionFundtoCredential.tblPensionFundtoCredentialDataTable
        Dim tblTarget As New IXVENOR.Datasets.Standard.dstPensionFundtoCredential.tblPensionFundtoCredentialDataTable
        Dim lngTargetPKPensionFundtoCredential As Integer
        Dim rdrDummy As DataTable
        Dim colMessages As List(Of VALRAVAN.clsBLLMessage)
        Dim strFieldValues() As String
        Dim objMetaData As VALRAVAN.clsMetaData
        Dim objSource As New BRASAVEL.clsPensionFundtoCredential
        Dim objTarget As New VALRAVAN.clsPensionFundtoCredential
        Dim tblSourceCredential As New DORVAVO.Datasets.Standard.dstCredential.tblCredentialDataTable
        Dim tblTargetCredential As New IXVENOR.Datasets.Standard.dstCredential.tblCredentialDataTable
        Dim lngTargetFKCredential As Integer
        colMessages = New List(Of VALRAVAN.clsBLLMessage)

        ProcessPensionFundtoCredential = True

        Dim blnOK As Boolean = False
        rdrDummy = New DataTable
        objMetaData = New VALRAVAN.clsMetaData

        On Error GoTo ProcessPensionFundtoCredential_Error
        If objMetaData.GetTable(rdrDummy, "tblPensionFundtoCredential") Then
            tblSource = New DORVAVO.Datasets.Standard.dstPensionFundtoCredential.tblPensionFundtoCredentialDataTable
            If objSource.GetRowsByFKPensionFund(vlngSourcePKPensionFund, tblSource) Then
                If tblSource.Count > 0 Then
                    ' The source and target credential tables are loaded only when there is at
                    ' least one link to copy.
                    SelectSourceCredentialRecords(tblSourceCredential)
                    Call SelectTargetCredentialRecords(tblTargetCredential)
                    For Each rdrSource In tblSource.Rows
                        ' No CopyTableObjectValues call is made here, so the new row holds only
                        ' the columns set below plus whatever defaults NewRow supplies.
                        rdrTarget = DirectCast(tblTarget.NewRow, IXVENOR.Datasets.Standard.dstPensionFundtoCredential.tblPensionFundtoCredentialRow)

                        'Change values on the new column
                        rdrTarget.lngPKPensionFundtoCredential = -1
                        rdrTarget.lngFKPensionFund = vlngTargetPKPensionFund
                        ' The new link stores the source link's primary key, so each target row
                        ' can be traced back to the row it came from.
                        rdrTarget.lngFKPensionFundtoCredentialPreviousYear = rdrSource.lngPKPensionFundtoCredential

                        ' The source credential key is translated to the target credential key
                        ' before it is written to the row.
                        Call IdentifyTargetCredentialPK(rdrSource.lngFKCredential, lngTargetFKCredential)
                        rdrTarget.lngFKCredential = lngTargetFKCredential

                        'Insert a row into the target database
                        Call objTarget.InsertRow(rdrTarget, lngTargetPKPensionFundtoCredential, colMessages)
                        ' Logs with the source pension fund key, and the loop continues after a
                        ' failed insert.
                        If colMessages.Count > 0 Then
                            'Write the message to the log file
                            Call WriteToFile("Credential Company Insert failed " & colMessages.Item(0).MessageDescription, False, "[ for Source vlngSourcePKPensionFund = " & vlngSourcePKPensionFund & "]")
                            ProcessPensionFundtoCredential = False
                        End If

                    Next  'For each Company
                End If
            Else
                'Error has occured on the Select
                ProcessPensionFundtoCredential = False
            End If
            tblSource.Dispose()
            tblTarget.Dispose()


        End If

        tblSource = Nothing
        rdrTarget = Nothing
        rdrSource = Nothing

        Exit Function

ProcessPensionFundtoCredential_Error:

        ' Same relabel-and-raise handling as the other functions in this module.
        If UCase(Err.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
            Err.Source = "modProcessing.ProcessPensionFundtoCredential"
        End If

        Err.Raise(Err.Number, Err.Source, Err.Description)


    End Function
    ''' <summary>
    ''' Copies the beneficiary credential rows of the source company to the target company,
    ''' remapping both the credential and the beneficiary keys. The result turns False on a failed
    ''' read or on any insert that reports messages.
    ''' </summary>
    Function ProcessCompanyBeneficaryCredential(ByVal vlngSourcePKCompany As Integer, ByVal vlngTargetPKCompany As Integer, ByVal vblnAlreadyMigrated As Boolean) As Boolean

        Dim rdrSource As DORVAVO.Datasets.Standard.dstCompanyBeneficaryCredential.tblCompanyBeneficaryCredentialRow
        Dim rdrTarget As IXVENOR.Datasets.Standard.dstCompanyBeneficaryCredential.tblCompanyBeneficaryCredentialRow
        Dim tblSource As DORVAVO.Datasets.Standard.dstCompanyBeneficaryCredential.tblCompanyBeneficaryCredentialDataTable
        Dim tblTarget As New IXVENOR.Datasets.Standard.dstCompanyBeneficaryCredential.tblCompanyBeneficaryCredentialDataTable
        Dim lngTargetPKCompanyBeneficaryCredential As Integer
        Dim rdrDummy As DataTable
        Dim colMessages As List(Of VALRAVAN.clsBLLMessage)
        Dim strFieldValues() As String
        Dim objMetaData As VALRAVAN.clsMetaData
        Dim objSource As New BRASAVEL.clsCompanyBeneficaryCredential
        Dim objTarget As New VALRAVAN.clsCompanyBeneficaryCredential
        Dim tblSourceCredential As New DORVAVO.Datasets.Standard.dstCredential.tblCredentialDataTable
        Dim tblTargetCredential As New IXVENOR.Datasets.Standard.dstCredential.tblCredentialDataTable
        Dim lngTargetFKCredential As Integer
        Dim lngTargetFKBeneficiary As Integer
        colMessages = New List(Of VALRAVAN.clsBLLMessage)

        ProcessCompanyBeneficaryCredential = True

        Dim blnOK As Boolean = False
        rdrDummy = New DataTable
        Dim objMetaData1819 As New VALRAVAN.clsMetaData

        On Error GoTo ProcessCompanyBeneficaryCredential_Error
        ' objMetaData1819 plays the same gating role as objMetaData elsewhere; a False here skips
        ' the copy and leaves the result True.
        If objMetaData1819.GetTable(rdrDummy, "tblCompanyBeneficaryCredential") Then
            tblSource = New DORVAVO.Datasets.Standard.dstCompanyBeneficaryCredential.tblCompanyBeneficaryCredentialDataTable
            If objSource.GetRowsByFKCompany(vlngSourcePKCompany, tblSource) Then
                If tblSource.Count > 0 Then
                    SelectSourceCredentialRecords(tblSourceCredential)
                    Call SelectTargetCredentialRecords(tblTargetCredential)
                    For Each rdrSource In tblSource.Rows
                        rdrTarget = DirectCast(tblTarget.NewRow, IXVENOR.Datasets.Standard.dstCompanyBeneficaryCredential.tblCompanyBeneficaryCredentialRow)

                        'Change values on the new column
                        rdrTarget.lngPKCompanyBeneficaryCredential = -1
                        rdrTarget.lngFKCompany = vlngTargetPKCompany
                        ' Keeps the source row's key on the new row as its previous-year
                        ' reference.
                        rdrTarget.lngFKCompanyBeneficaryCredentialPreviousYear = rdrSource.lngPKCompanyBeneficaryCredential

                        ' The credential and beneficiary keys are each translated separately, and
                        ' both helpers return their result through the second argument.
                        Call IdentifyTargetCredentialPK(rdrSource.lngFKCredential, lngTargetFKCredential)
                        rdrTarget.lngFKCredential = lngTargetFKCredential

                        Call IdentifyTargetBeneficiaryPK(rdrSource.lngFKBeneficiary, lngTargetFKBeneficiary)
                        rdrTarget.lngFKBeneficiary = lngTargetFKBeneficiary

                        'Insert a row into the target database
                        Call objTarget.InsertRow(rdrTarget, lngTargetPKCompanyBeneficaryCredential, colMessages)
                        ' The log text names the source company key rather than the row, so all
                        ' failures for one company share the same context.
                        If colMessages.Count > 0 Then
                            'Write the message to the log file
                            Call WriteToFile("Credential Company Insert failed " & colMessages.Item(0).MessageDescription, False, "[ for Source lngPKCompany = " & vlngSourcePKCompany & "]")
                            ProcessCompanyBeneficaryCredential = False
                        End If

                    Next  'For each Company
                End If
            Else
                'Error has occured on the Select
                ProcessCompanyBeneficaryCredential = False
            End If
            tblSource.Dispose()
            tblTarget.Dispose()


        End If

        tblSource = Nothing
        rdrTarget = Nothing
        rdrSource = Nothing

        Exit Function

ProcessCompanyBeneficaryCredential_Error:

        If UCase(Err.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
            Err.Source = "modProcessing.ProcessCompanyBeneficaryCredential"
        End If

        Err.Raise(Err.Number, Err.Source, Err.Description)


    End Function
    ''' <summary>
    ''' For each account link of the source company, reads the linked account and its credential,
    ''' inserts fresh copies of both into the target, and then inserts the link pointing at the new
    ''' account. A missing account or credential is logged, the result is set to False and that link
    ''' is skipped.
    ''' </summary>
    Function ProcessAccountCompany(ByVal vlngSourcePKCompany As Integer, ByVal vlngTargetPKCompany As Integer, ByVal vblnAlreadyMigrated As Boolean) As Boolean

        Dim lngTargetPKCredential As Long
        Dim rdrSource As DORVAVO.Datasets.Standard.dstAccountCompany.tblAccountCompanyRow
        Dim rdrTarget As IXVENOR.Datasets.Standard.dstAccountCompany.tblAccountCompanyRow
        Dim tblSource As DORVAVO.Datasets.Standard.dstAccountCompany.tblAccountCompanyDataTable
        Dim tblTarget As New IXVENOR.Datasets.Standard.dstAccountCompany.tblAccountCompanyDataTable
        Dim lngTargetPKAccountCompany As Integer
        Dim lngTargetFKAccount As Long
        Dim tblAccountsCompany As DORVAVO.Datasets.Extended.dstxSelectAccountsByCompany.spxSelectAccountsByCompanyDataTable
        Dim tblAccount As DORVAVO.Datasets.Standard.dstAccount.tblAccountDataTable
        Dim tblCredential As DORVAVO.Datasets.Standard.dstCredential.tblCredentialDataTable
        Dim rdrDummy As DataTable
        Dim colMessages As List(Of VALRAVAN.clsBLLMessage)
        Dim strFieldValues() As String
        Dim objMetaData As VALRAVAN.clsMetaData
        Dim objSource As New BRASAVEL.clsAccountCompany
        Dim objTarget As New VALRAVAN.clsAccountCompany
        Dim objSourceAccount As New BRASAVEL.clsAccount
        Dim objSourceCredential As New BRASAVEL.clsCredential
        tblAccountsCompany = New DORVAVO.Datasets.Extended.dstxSelectAccountsByCompany.spxSelectAccountsByCompanyDataTable
        tblAccount = New DORVAVO.Datasets.Standard.dstAccount.tblAccountDataTable
        tblCredential = New DORVAVO.Datasets.Standard.dstCredential.tblCredentialDataTable
        colMessages = New List(Of VALRAVAN.clsBLLMessage)

        ProcessAccountCompany = True

        rdrDummy = New DataTable
        Dim objMetaData1819 As New VALRAVAN.clsMetaData
        Dim strBank = ""
        Dim strSortcode = ""
        Dim strAccountNumber = ""

        On Error GoTo ProcessAccountCompany_Error
        ' The gate checks tblAccount rather than the link table, because the accounts and
        ' credentials are what get newly created here.
        If objMetaData1819.GetTable(rdrDummy, "tblAccount") Then
            tblSource = New DORVAVO.Datasets.Standard.dstAccountCompany.tblAccountCompanyDataTable
            If objSource.GetRowsByFKCompany(vlngSourcePKCompany, tblSource) Then
                If tblSource.Count > 0 Then

                    For Each rdrSource In tblSource.Rows
                        rdrTarget = DirectCast(tblTarget.NewRow, IXVENOR.Datasets.Standard.dstAccountCompany.tblAccountCompanyRow)

                        'Change values on the new column
                        rdrTarget.lngPKAccountCompany = -1
                        rdrTarget.lngFKCompany = vlngTargetPKCompany
                        ' Stores the source link key on the new link as its previous-year
                        ' reference.
                        rdrTarget.lngFKAccountCompanyPreviousYear = rdrSource.lngPKAccountCompany

                        'Add Account information
                        If objSourceAccount.GetAccountRow(rdrSource.lngFKAccount, tblAccount) Then
                            'Add Credential information
                            If objSourceCredential.GetCredentialRow(tblAccount.Item(0).lngFKCredential, tblCredential) Then
                                ' The credential is inserted before the account because the
                                ' account insert needs the new credential key. For example, a new
                                ' credential key of 57 is passed to InsertAccountRecord, which
                                ' returns the new account key used for the link.
                                Call InsertCredentialRecord(tblCredential, lngTargetPKCredential)
                                Call InsertAccountRecord(tblAccount, lngTargetPKCredential, lngTargetFKAccount)
                                ' CInt narrows the Long account key; a value above
                                ' Integer.MaxValue would raise an overflow, which goes to the
                                ' error handler and is raised to the caller.
                                rdrTarget.lngFKAccount = CInt(lngTargetFKAccount)

                                'Insert a row into the target database
                                Call objTarget.InsertRow(rdrTarget, lngTargetPKAccountCompany, colMessages)
                                If colMessages.Count > 0 Then
                                    'Write the message to the log file
                                    Call WriteToFile("Account Company Insert failed " & colMessages.Item(0).MessageDescription, False, "[ for Source lngPKCompany = " & vlngSourcePKCompany & "]")
                                    ProcessAccountCompany = False
                                End If

                            Else
                                ' The credential key in the log comes from the first row of the
                                ' account table that was just read.
                                Call WriteToFile("Invalid Account Credential Record.", False, "[ for Source lngPKCredentail = " & tblAccount.Item(0).lngFKCredential & "]")
                                ProcessAccountCompany = False
                            End If

                        Else
                            ' No account row could be read for this link, so neither a credential,
                            ' an account nor a link is created for it.
                            Call WriteToFile("Invalid Account Record.", False, "[ for Source lngPKAccount = " & rdrSource.lngFKAccount & "]")
                            ProcessAccountCompany = False
                        End If
                    Next  'For each Company
                End If
            Else
                'Error has occured on the Select
                ProcessAccountCompany = False
            End If
            ' The source table is disposed only inside the gate where it was created, while the
            ' tables created at the top are disposed unconditionally below.
            tblSource.Dispose()
        End If
        tblTarget.Dispose()
        tblAccountsCompany.Dispose()
        tblAccount.Dispose()

        tblSource = Nothing
        rdrTarget = Nothing
        rdrSource = Nothing

        Exit Function

ProcessAccountCompany_Error:

        If UCase(Err.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
            Err.Source = "modProcessing.ProcessAccountCompany"
        End If

        Err.Raise(Err.Number, Err.Source, Err.Description)


    End Function

    ''' <summary>
    ''' Ensures the target company has a person for its Benefits and Lookups contact types by
    ''' turning the source company contact into a new target person when needed. A person is created
    ''' only when at least one type is missing, the contact's name matches no existing target
    ''' person, and the contact has both an email and a telephone number. The missing contact types
    ''' are then linked to that new person.
    ''' </summary>
    Public Function CopyCompanyContactToPerson(ByVal vlngSourcePKCompany As Integer, ByVal vlngTargetPKCompany As Integer, ByVal vlngSourceFKContact As Integer,
                                               ByVal vobjCompany As CYRITO.clsCompany) As Boolean

        Dim objTable As DataTable
        Dim objMetaData As VALRAVAN.clsMetaData
        Dim objSource As New BRASAVEL.clsContact
        Dim objTarget As New VALRAVAN.clsContact
        Dim tblSource As DORVAVO.Datasets.Standard.dstContact.tblContactDataTable
        Dim tblTarget As New IXVENOR.Datasets.Standard.dstContact.tblContactDataTable
        Dim rdrSource As DORVAVO.Datasets.Standard.dstContact.tblContactRow
        Dim rdrTarget As IXVENOR.Datasets.Standard.dstContact.tblContactRow
        Dim lngTargetPKContact As Integer
        Dim tblContactType As New IXVENOR.Datasets.Standard.dstContactType.tblContactTypeDataTable
        Dim objContactType As New VALRAVAN.clsContactType
        Dim tblTargetPerson As New IXVENOR.Datasets.Standard.dstPerson.tblPersonDataTable
        Dim objSourcePerson As New BRASAVEL.clsPerson
        Dim objTargetPerson As New VALRAVAN.clsPerson
        Dim rdrTargetPerson As IXVENOR.Datasets.Standard.dstPerson.tblPersonRow
        Dim lngTargetPKPerson As Integer
        Dim lngFKLUTitle As Integer
        Dim colMessages As List(Of VALRAVAN.clsBLLMessage)
        colMessages = New List(Of VALRAVAN.clsBLLMessage)

        CopyCompanyContactToPerson = True

        Dim blnOK As Boolean = False

        objMetaData = New VALRAVAN.clsMetaData
        objTable = New DataTable

        Dim blnContactNameExists As Boolean = False
        Dim blnBenefitContactNameExists As Boolean = False
        Dim blnLMContactNameExists As Boolean = False
        Dim blnContactEmail As Boolean = False
        Dim blnContactTelephone As Boolean = False

        On Error GoTo CopyCompanyContactToPerson_Error
        ' If this gate fails, both existence flags stay False, so the contact copy below is still
        ' attempted.
        If objMetaData.GetTable(objTable, "tblPerson") Then
            tblTargetPerson = New IXVENOR.Datasets.Standard.dstPerson.tblPersonDataTable
            ' A fresh person table is used for each contact-type query, so rows from the Benefits
            ' query do not count toward the Lookups check.
            If objTargetPerson.GetPersonForCompanyByContactType(GalneRen.Generic.Enums.ContactType.Benefits, vlngTargetPKCompany, tblTargetPerson) Then
                If tblTargetPerson.Rows.Count > 0 Then
                    blnBenefitContactNameExists = True
                End If
            End If

            tblTargetPerson = New IXVENOR.Datasets.Standard.dstPerson.tblPersonDataTable
            ' Lookups uses the same test as Benefits: any returned row means a person of that type
            ' already exists.
            If objTargetPerson.GetPersonForCompanyByContactType(GalneRen.Generic.Enums.ContactType.Lookups, vlngTargetPKCompany, tblTargetPerson) Then
                If tblTargetPerson.Rows.Count > 0 Then
                    blnLMContactNameExists = True
                End If
            End If
        End If

        'We only look at copying contact information if either the NEST and/or LM person does not exist
        If blnBenefitContactNameExists = False Or blnLMContactNameExists = False Then

            ' Reached when either type is missing. For example, with Benefits present and Lookups
            ' absent, a newly inserted person later gets only the Lookups type.
            If objMetaData.GetTable(objTable, "tblContact") Then
                tblSource = New DORVAVO.Datasets.Standard.dstContact.tblContactDataTable
                If objSource.GetContactRow(vlngSourceFKContact, tblSource) Then
                    If tblSource.Count > 0 Then

                        'Get the values for contact telephone and email
                        If tblSource.Item(0).strEmail.Length > 0 Then blnContactEmail = True
                        ' Both flags test for non-empty strings, and both must be True before a
                        ' person is created.
                        If tblSource.Item(0).strTelephoneNumber.Length > 0 Then blnContactTelephone = True

                        If objMetaData.GetTable(objTable, "tblPerson") Then
                            tblTargetPerson = New IXVENOR.Datasets.Standard.dstPerson.tblPersonDataTable
                            ' Loads every person of the target company so the contact's name can
                            ' be compared against all of them, not only the contact-typed ones.
                            If objTargetPerson.GetRowsByFKCompany(vlngTargetPKCompany, tblTargetPerson) Then
                                If tblTargetPerson.Count > 0 Then
                                    For Each rdrTargetPerson In tblTargetPerson.Rows
                                        ' A match needs both the surname and the forename equal to
                                        ' the source contact's; the first match stops the search.
                                        If rdrTargetPerson.strSurname = tblSource.Item(0).strSurname And rdrTargetPerson.strForenames = tblSource.Item(0).strForename Then
                                            blnContactNameExists = True
                                            Exit For
                                        End If
                                    Next
                                End If
                            End If
                        End If

                        'Records for Source Company do not match contact data
                        If blnContactNameExists = False And blnContactEmail = True And blnContactTelephone = True Then

                            ' The new row takes its schema from the company person table loaded
                            ' above and is passed to InsertRow without being added to that table.
                            rdrTargetPerson = DirectCast(tblTargetPerson.NewRow, IXVENOR.Datasets.Standard.dstPerson.tblPersonRow)
                            ' Blanks the email and phone columns first, so any that are not
                            ' assigned below hold empty strings.
                            Call ClearTargetPersonFields(rdrTargetPerson)

                            rdrTargetPerson.lngPKPerson = -1
                            rdrTargetPerson.lngFKCompany = vlngTargetPKCompany

                            ' The title key is translated to its target lookup value before it is
                            ' stored.
                            Call IdentifyTargetLUTitlePK(tblSource.Item(0).lngFKLUTitle, lngFKLUTitle)
                            rdrTargetPerson.lngFKLUTitle = lngFKLUTitle

                            rdrTargetPerson.strSurname = tblSource.Item(0).strSurname
                            rdrTargetPerson.strForenames = tblSource.Item(0).strForename
                            ' The address is taken from the company object passed in, not from the
                            ' contact.
                            rdrTargetPerson.strAddress1 = vobjCompany.Address1
                            rdrTargetPerson.strAddress2 = vobjCompany.Address2
                            rdrTargetPerson.strAddress3 = vobjCompany.Address3
                            rdrTargetPerson.strAddress4 = vobjCompany.Address4
                            rdrTargetPerson.strPostCode = vobjCompany.Postcode
                            rdrTargetPerson.strCountry = vobjCompany.Country
                            ' A number flagged as mobile fills both the telephone and mobile
                            ' columns; otherwise the mobile column keeps the empty string set by
                            ' ClearTargetPersonFields.
                            If tblSource.Item(0).blnTelephoneMobile = True Then
                                rdrTargetPerson.strTelephoneNumber = tblSource.Item(0).strTelephoneNumber
                                rdrTargetPerson.strMobileNumber = tblSource.Item(0).strTelephoneNumber
                            Else
                                rdrTargetPerson.strTelephoneNumber = tblSource.Item(0).strTelephoneNumber
                            End If
                            ' Here the email is always non-empty, because the surrounding branch
                            ' already requires blnContactEmail.
                            If tblSource.Item(0).strEmail.Length > 0 Then rdrTargetPerson.strWorkEmailAddress = tblSource.Item(0).strEmail

                            'Insert a new person record with the contact details
                            Call objTargetPerson.InsertRow(rdrTargetPerson, lngTargetPKPerson, colMessages)
                            ' On a reported failure lngTargetPKPerson can remain 0, which also
                            ' skips the contact-type step below.
                            If colMessages.Count > 0 Then
                                'Write the message to the log file
                                Call WriteToFile("Person Insert failed " & colMessages.Item(0).MessageDescription, False, "[ for Source lngPKCompany = " & vlngSourcePKCompany & "]")
                                CopyCompanyContactToPerson = False
                            End If
                        End If
                    End If
                    tblSource.Dispose()
                Else
                    ' Failing to read the source contact is reported as False, while a successful
                    ' read with no rows is not.
                    CopyCompanyContactToPerson = False
                End If
            End If

            'Create the contact type records that do not exist
            If lngTargetPKPerson > 0 And objMetaData.GetTable(objTable, "tblContactType") Then
                ' Because VB's And evaluates both operands, GetTable runs even when no person was
                ' inserted; contact types are added only when a new person key was returned. So
                ' when the contact's name already exists, no type is linked, even a missing one.
                If blnBenefitContactNameExists = False Then
                    Call InsertContactType(lngTargetPKPerson, GalneRen.Generic.Enums.ContactType.Benefits)
                End If

                If blnLMContactNameExists = False Then
                    Call InsertContactType(lngTargetPKPerson, GalneRen.Generic.Enums.ContactType.Lookups)
                End If
            End If
        End If
        ' These tables are disposed whether or not any copy took place, since they are all created
        ' when declared.
        tblTarget.Dispose()
        tblContactType.Dispose()
        tblTargetPerson.Dispose()

        tblSource = Nothing
        rdrTarget = Nothing
        rdrSource = Nothing

        Exit Function

CopyCompanyContactToPerson_Error:

        If UCase(Err.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
            Err.Source = "modProcessing.CopyCompanyContactToPerson"
        End If

        Err.Raise(Err.Number, Err.Source, Err.Description)


    End Function

    ''' <summary>
    ''' Blanks the work and home email, telephone and mobile columns of a new person row, so that
    ''' columns the caller leaves unassigned hold empty strings instead of the values NewRow left in
    ''' them. Returns True unless an error is raised.
    ''' </summary>
    Public Function ClearTargetPersonFields(ByRef rdrPersonTarget As IXVENOR.Datasets.Standard.dstPerson.tblPersonRow) As Boolean

        ClearTargetPersonFields = True

        On Error GoTo ClearTargetPersonFields_Error

        ' The row is changed in place, and the caller goes on to fill the same row.
        rdrPersonTarget.strWorkEmailAddress = ""
        rdrPersonTarget.strHomeEmailAddress = ""
        rdrPersonTarget.strTelephoneNumber = ""
        rdrPersonTarget.strMobileNumber = ""

        Exit Function

ClearTargetPersonFields_Error:

        ' Same relabel-and-raise handling as the other functions, so errors here surface from the
        ' calling copy function.
        If UCase(Err.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
            Err.Source = "modProcessing.ClearTargetPersonFields"
        End If

        Err.Raise(Err.Number, Err.Source, Err.Description)


    End Function
#End Region

#End Region

End Module
