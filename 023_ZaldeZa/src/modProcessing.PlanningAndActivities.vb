' Copies planning, account-bureau and activity records from a source data set into a target one,
' one table level at a time. Each routine first checks the table with clsMetaData.GetTable. It
' then reads source rows through a BRASAVEL business object, fills a new target row with
' CopyTableObjectValues, rewrites the keys that must point at target records, and inserts the row
' through a VALRAVAN business object. Parent routines hand the new target key down to child
' routines: ProcessPlannedResource calls ProcessPlannedPeriod for each inserted resource, and
' ProcessSectionActivity calls ProcessActivity, which calls ProcessActivityDetail. User and lookup
' keys are translated by the IdentifyTarget helpers, and account-bureau rows first create target
' credential and account records through modTarget. Insert failures are logged with WriteToFile
' and set the Boolean result to False without stopping the loop; runtime errors go to a per-method
' handler that re-raises them.
Imports ADODB
Partial Module modProcessing

    ''' <summary>
    ''' Copies planned resources for every user in gobjGlobalData.SourceUsers, together with their
    ''' planned periods. It does this only when the target table is still empty, so a second run
    ''' after rows exist copies nothing and returns True. The result starts True and becomes False
    ''' after any logged insert failure or any False from ProcessPlannedPeriod. If GetTable returns
    ''' False, nothing is copied and the method still returns True.
    ''' </summary>
    Public Function ProcessPlannedResource() As Boolean

        '###############################################################################################################
        ' Purpose    : Copy tblPlannedResource for every source user when the target has no planned resources yet
        ' Returns    : True/False
        '###############################################################################################################
        Dim lngTargetPKPlannedResource As Integer
        ' Receives the translated target key for the current source user; it is overwritten on
        ' each pass of the user loop.
        Dim lngTargetPKUser As Integer
        Dim blnReturnValue As Boolean
        Dim objSourcePlannedResourceRow As DORVAVO.Datasets.Standard.dstPlannedResource.tblPlannedResourceRow
        Dim objTargetPlannedResourceRow As IXVENOR.Datasets.Standard.dstPlannedResource.tblPlannedResourceRow
        Dim objSourcePlannedResourceDataset As DORVAVO.Datasets.Standard.dstPlannedResource.tblPlannedResourceDataTable
        Dim objTargetPlannedResourceDataset As New IXVENOR.Datasets.Standard.dstPlannedResource.tblPlannedResourceDataTable
        Dim dtbSourceMetaDataTable As DataTable
        Dim ValidationMessages As List(Of VALRAVAN.clsBLLMessage)
        Dim objMetaDataBus As VALRAVAN.clsMetaData

        Dim objPlannedResourceBusSource As New BRASAVEL.clsPlannedResource
        Dim objPlannedResourceBusTarget As New VALRAVAN.clsPlannedResource

        ValidationMessages = New List(Of VALRAVAN.clsBLLMessage)

        blnReturnValue = True

        ' Create a MetaDatabus
        objMetaDataBus = New VALRAVAN.clsMetaData()
        dtbSourceMetaDataTable = New DataTable

        ' The handler is armed only after the business objects and lists exist, so construction
        ' errors are not tagged with this method's name.
        On Error GoTo ProcessPlannedResource_ERROR

        Dim objSourceUser As Object

        ' Select Metadata Columns
        If objMetaDataBus.GetTable(dtbSourceMetaDataTable, "tblPlannedResource") Then

            ' The existing target rows are loaded only so they can be counted. The same table then
            ' serves as the schema source for the new rows created in the loop.
            objTargetPlannedResourceDataset = New IXVENOR.Datasets.Standard.dstPlannedResource.tblPlannedResourceDataTable
            objPlannedResourceBusTarget.GetPlannedResourceRows(objTargetPlannedResourceDataset)

            ' This is the whole-table guard. Any existing target planned resource, even one
            ' belonging to another user, skips the copy for all users.
            If objTargetPlannedResourceDataset.Count = 0 Then
                For Each objSourceUser In gobjGlobalData.SourceUsers.CollectionObj
                    ' Translates the source user key so that copied rows point at the matching
                    ' target user; PKUser is read late-bound because objSourceUser is declared As
                    ' Object.
                    IdentifyTargetUserPK(objSourceUser.PKUser, lngTargetPKUser)

                    ' A fresh source table is created for each user and disposed at the end of
                    ' that user's pass, so rows from one user never carry over to the next.
                    objSourcePlannedResourceDataset = New DORVAVO.Datasets.Standard.dstPlannedResource.tblPlannedResourceDataTable
                    If objPlannedResourceBusSource.GetRowsByFKUser(objSourceUser.PKUser, objSourcePlannedResourceDataset) Then
                        For Each objSourcePlannedResourceRow In objSourcePlannedResourceDataset
                            ' NewRow builds a detached row with the target table's schema; it is
                            ' not added to the table, so the earlier Count stays the only guard.
                            objTargetPlannedResourceRow = objTargetPlannedResourceDataset.NewRow()
                            ' Copies the columns that the metadata lists for tblPlannedResource.
                            ' This also copies the source user key, which the next step
                            ' overwrites.
                            objMetaDataBus.CopyTableObjectValues("tblPlannedResource", objSourcePlannedResourceRow, objTargetPlannedResourceRow)

                            ' This must come after the metadata copy, or the copied source key
                            ' would replace the translated one.
                            objTargetPlannedResourceRow.lngFKUser = lngTargetPKUser

                            ' The key that InsertRow writes into lngTargetPKPlannedResource
                            ' becomes the parent key for the planned periods copied below.
                            objPlannedResourceBusTarget.InsertRow(objTargetPlannedResourceRow, lngTargetPKPlannedResource, ValidationMessages)
                            If ValidationMessages.Count > 0 Then
                                ' Only the first validation message is logged, together with the
                                ' source user key for tracing.
                                WriteToFile("Planned Resource Insert failed " & ValidationMessages.Item(0).MessageDescription _
                                            , False _
                                            , "[ for Source lngFKUser = " & objSourceUser.PKUser & "]")
                                blnReturnValue = False
                            Else
                                ' VB's And does not short-circuit, so ProcessPlannedPeriod runs
                                ' even after an earlier failure. For example, True from the
                                ' periods with blnReturnValue already False still gives False.
                                blnReturnValue = ProcessPlannedPeriod(objSourcePlannedResourceRow.lngPKPlannedResource, lngTargetPKPlannedResource) And blnReturnValue
                            End If ' If ValidationMessages.Count > 0 Then
                        Next
                    End If

                    ' Disposes this user's source table before the next user's table is created.
                    objSourcePlannedResourceDataset.Dispose()
                Next
            End If ' If objTargetPlannedResourceDataset.Count = 0 Then
        End If

        objTargetPlannedResourceDataset.Dispose()
        dtbSourceMetaDataTable.Dispose()

        objSourcePlannedResourceDataset = Nothing
        objTargetPlannedResourceRow = Nothing
        objSourcePlannedResourceRow = Nothing

        Return blnReturnValue

ProcessPlannedResource_ERROR:

        With Err
            ' Errors whose source is the application title are retagged with this method's name.
            ' Errors raised elsewhere keep their own source, and every error is raised again to
            ' the caller.
            If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
                .Source = "modProcessing.ProcessPlannedResource"
            End If
            .Raise(Err.Number, .Source, Err.Description)

        End With ' Err

    End Function 'ProcessPlannedResource

    ''' <summary>
    ''' Copies every scheduled period of one source resource schedule onto the given target
    ''' schedule. A failed fetch gives False. Zero source rows gives True. Each failed insert is
    ''' logged and clears the result while the loop continues with the next row.
    ''' </summary>
    Public Function ProcessScheduledPeriod(ByVal vlngPKResourceScheduleSource As Integer, ByVal vlngPKResourceScheduleTarget As Integer) _
    As Boolean

        '###############################################################################################################
        ' Purpose    : Copy tblScheduledPeriod for the passed resource schedule
        ' Parameters : vlngPKResourceScheduleSource, vlngPKResourceScheduleTarget
        ' Returns    : True/False
        '###############################################################################################################
        Dim lngTargetPKScheduledPeriod As Integer
        Dim blnReturnValue As Boolean
        Dim objSourceScheduledPeriodRow As DORVAVO.Datasets.Standard.dstScheduledPeriod.tblScheduledPeriodRow
        Dim objTargetScheduledPeriodRow As IXVENOR.Datasets.Standard.dstScheduledPeriod.tblScheduledPeriodRow
        Dim objSourceScheduledPeriodDataset As DORVAVO.Datasets.Standard.dstScheduledPeriod.tblScheduledPeriodDataTable
        Dim objTargetScheduledPeriodDataset As New IXVENOR.Datasets.Standard.dstScheduledPeriod.tblScheduledPeriodDataTable
        Dim dtbSourceMetaDataTable As DataTable
        Dim ValidationMessages As List(Of VALRAVAN.clsBLLMessage)
        Dim objMetaDataBus As VALRAVAN.clsMetaData

        Dim objScheduledPeriodBusSource As New BRASAVEL.clsScheduledPeriod
        Dim objScheduledPeriodBusTarget As New VALRAVAN.clsScheduledPeriod

        ValidationMessages = New List(Of VALRAVAN.clsBLLMessage)

        blnReturnValue = True

        ' Create a MetaDatabus
        objMetaDataBus = New VALRAVAN.clsMetaData()
        dtbSourceMetaDataTable = New DataTable

        On Error GoTo ProcessScheduledPeriod_ERROR

        ' Select Metadata Columns
        If objMetaDataBus.GetTable(dtbSourceMetaDataTable, "tblScheduledPeriod") Then

            objTargetScheduledPeriodDataset = New IXVENOR.Datasets.Standard.dstScheduledPeriod.tblScheduledPeriodDataTable
            objSourceScheduledPeriodDataset = New DORVAVO.Datasets.Standard.dstScheduledPeriod.tblScheduledPeriodDataTable

            ' The fetch result and the row count are checked separately: False from
            ' GetRowsByFKResourceSchedule is a failure, while an empty result is treated as
            ' success.
            If objScheduledPeriodBusSource.GetRowsByFKResourceSchedule(vlngPKResourceScheduleSource, objSourceScheduledPeriodDataset) Then
                If objSourceScheduledPeriodDataset.Count > 0 Then
                    For Each objSourceScheduledPeriodRow In objSourceScheduledPeriodDataset
                        objTargetScheduledPeriodRow = objTargetScheduledPeriodDataset.NewRow()
                        ' The metadata copy brings over the source schedule key, which is replaced
                        ' on the next step with the caller's target schedule key.
                        objMetaDataBus.CopyTableObjectValues("tblScheduledPeriod", objSourceScheduledPeriodRow, objTargetScheduledPeriodRow)

                        objTargetScheduledPeriodRow.lngFKResourceSchedule = vlngPKResourceScheduleTarget

                        ' The new key is written into lngTargetScheduledPeriod but not used
                        ' further, because scheduled periods have no child rows copied here.
                        objScheduledPeriodBusTarget.InsertRow(objTargetScheduledPeriodRow, lngTargetPKScheduledPeriod, ValidationMessages)
                        If ValidationMessages.Count > 0 Then
                            WriteToFile("Planned Period Insert Failed " & ValidationMessages.Item(0).MessageDescription _
                                        , False _
                                        , "[ for Source lngFKScheduledPeriod = " & vlngPKResourceScheduleSource & "]")
                            blnReturnValue = False
                        End If ' If ValidationMessages.Count > 0 Then
                    Next
                End If
            Else
                blnReturnValue = False
            End If

            ' The source table exists only inside the GetTable branch, so it is disposed here
            ' rather than with the target table below.
            objSourceScheduledPeriodDataset.Dispose()
        End If

        dtbSourceMetaDataTable.Dispose()
        objTargetScheduledPeriodDataset.Dispose()

        objSourceScheduledPeriodDataset = Nothing
        objTargetScheduledPeriodRow = Nothing
        objSourceScheduledPeriodRow = Nothing

        Return blnReturnValue

ProcessScheduledPeriod_ERROR:

        With Err
            If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
                .Source = "modProcessing.ProcessScheduledPeriod"
            End If
            .Raise(Err.Number, .Source, Err.Description)

        End With ' Err

    End Function 'ProcessScheduledPeriod

    ''' <summary>
    ''' Copies every planned period of one source planned resource under the given target planned
    ''' resource; ProcessPlannedResource calls it once for each resource it inserts successfully. It
    ''' returns True when the source has no periods and False when the fetch fails or any insert
    ''' reports a validation message.
    ''' </summary>
    Public Function ProcessPlannedPeriod(ByVal vlngPKPlannedResourceSource As Integer, ByVal vlngPKPlannedResourceTarget As Integer) _
    As Boolean

        '###############################################################################################################
        ' Purpose    : Copy tblPlannedPeriod for the passed planned resource
        ' Parameters : vlngPKPlannedResourceSource, vlngPKPlannedResourceTarget
        ' Returns    : True/False
        '###############################################################################################################
        Dim lngTargetPKPlannedPeriod As Integer
        Dim blnReturnValue As Boolean
        Dim objSourcePlannedPeriodRow As DORVAVO.Datasets.Standard.dstPlannedPeriod.tblPlannedPeriodRow
        Dim objTargetPlannedPeriodRow As IXVENOR.Datasets.Standard.dstPlannedPeriod.tblPlannedPeriodRow
        Dim objSourcePlannedPeriodDataset As DORVAVO.Datasets.Standard.dstPlannedPeriod.tblPlannedPeriodDataTable
        Dim objTargetPlannedPeriodDataset As New IXVENOR.Datasets.Standard.dstPlannedPeriod.tblPlannedPeriodDataTable
        Dim dtbSourceMetaDataTable As DataTable
        Dim ValidationMessages As List(Of VALRAVAN.clsBLLMessage)
        Dim objMetaDataBus As VALRAVAN.clsMetaData

        Dim objPlannedPeriodBusSource As New BRASAVEL.clsPlannedPeriod
        Dim objPlannedPeriodBusTarget As New VALRAVAN.clsPlannedPeriod

        ValidationMessages = New List(Of VALRAVAN.clsBLLMessage)

        blnReturnValue = True

        ' Create a MetaDatabus
        objMetaDataBus = New VALRAVAN.clsMetaData()
        dtbSourceMetaDataTable = New DataTable

        On Error GoTo ProcessPlannedPeriod_ERROR

        ' Select Metadata Columns
        If objMetaDataBus.GetTable(dtbSourceMetaDataTable, "tblPlannedPeriod") Then

            objTargetPlannedPeriodDataset = New IXVENOR.Datasets.Standard.dstPlannedPeriod.tblPlannedPeriodDataTable
            objSourcePlannedPeriodDataset = New DORVAVO.Datasets.Standard.dstPlannedPeriod.tblPlannedPeriodDataTable

            ' Only periods whose foreign key equals the source planned resource are read, so each
            ' call copies one resource's periods.
            If objPlannedPeriodBusSource.GetRowsByFKPlannedResource(vlngPKPlannedResourceSource, objSourcePlannedPeriodDataset) Then
                If objSourcePlannedPeriodDataset.Count > 0 Then
                    For Each objSourcePlannedPeriodRow In objSourcePlannedPeriodDataset
                        objTargetPlannedPeriodRow = objTargetPlannedPeriodDataset.NewRow()
                        objMetaDataBus.CopyTableObjectValues("tblPlannedPeriod", objSourcePlannedPeriodRow, objTargetPlannedPeriodRow)

                        ' Re-parents the copied period onto the target planned resource created by
                        ' the caller.
                        objTargetPlannedPeriodRow.lngFKPlannedResource = vlngPKPlannedResourceTarget

                        objPlannedPeriodBusTarget.InsertRow(objTargetPlannedPeriodRow, lngTargetPKPlannedPeriod, ValidationMessages)
                        If ValidationMessages.Count > 0 Then
                            ' The log entry names the source planned resource key passed in, which
                            ' ties the failure back to the parent row.
                            WriteToFile("Planned Period Insert Failed " & ValidationMessages.Item(0).MessageDescription _
                                        , False _
                                        , "[ for Source lngFKPlannedPeriod = " & vlngPKPlannedResourceSource & "]")
                            blnReturnValue = False
                        End If ' If ValidationMessages.Count > 0 Then
                    Next
                End If
            Else
                blnReturnValue = False
            End If

            objSourcePlannedPeriodDataset.Dispose()
        End If

        objTargetPlannedPeriodDataset.Dispose()
        dtbSourceMetaDataTable.Dispose()

        objSourcePlannedPeriodDataset = Nothing
        objTargetPlannedPeriodRow = Nothing
        objSourcePlannedPeriodRow = Nothing

        Return blnReturnValue

ProcessPlannedPeriod_ERROR:

        With Err
            If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
                .Source = "modProcessing.ProcessPlannedPeriod"
            End If
            .Raise(Err.Number, .Source, Err.Description)

        End With ' Err

    End Function 'ProcessPlannedPeriod

    ''' <summary>
    ''' Copies each account linked to a source bureau into the target. For every account it inserts
    ''' a target credential, then a target account, then a tblAccountBureau row that links the new
    ''' account to the target bureau. A failed bureau fetch gives False, zero accounts gives True,
    ''' and each logged link-insert failure clears the result without stopping the loop.
    ''' </summary>
    Public Function ProcessAccountBureau(ByVal vlngPKBureauSource As Integer, ByVal vlngPKBureauTarget As Integer) As Boolean
        '###############################################################################################################
        ' Purpose    : Go through all Accounts for Passed Bureua and copy tblAccountBureau section to new account
        ' Parameters : vlngPKBureauSource, vlngPKBureauTarget
        ' Returns    : True/False
        ' NOTES      : Supply -1 PK for each Insert
        '###############################################################################################################
        Dim lngPKAccountBureauTarget As Integer
        ' Receives the result of InsertCredentialRecord and passes it to InsertAccountRecord; it
        ' is a Long even though its name starts with obj.
        Dim objSourceCredentialLookup As Long
        Dim lngTargetPKAccount As Long
        Dim blnReturnValue As Boolean
        Dim objTargetAccountBureauRow As IXVENOR.Datasets.Standard.dstAccountBureau.tblAccountBureauRow
        Dim objTargetDataset As New IXVENOR.Datasets.Standard.dstAccountBureau.tblAccountBureauDataTable

        Dim objSourceDataset As DORVAVO.Datasets.Extended.dstxSelectAccountsByBureau.spxSelectAccountsByBureauDataTable

        Dim objSourceAccountDataset As DORVAVO.Datasets.Standard.dstAccount.tblAccountDataTable
        Dim objSourceCredentialDataset As DORVAVO.Datasets.Standard.dstCredential.tblCredentialDataTable

        Dim dtbSourceMetaDataTable As DataTable
        Dim arrValidationMessages As List(Of VALRAVAN.clsBLLMessage)

        Dim objAccountBureauBus As New VALRAVAN.clsAccountBureau
        arrValidationMessages = New List(Of VALRAVAN.clsBLLMessage)

        blnReturnValue = True

        dtbSourceMetaDataTable = New DataTable

        Dim objAccountBus As BRASAVEL.clsAccount
        Dim objCredentialBus As BRASAVEL.clsCredential

        ' Create a MetaDatabus
        Dim objMetaDataBus As New VALRAVAN.clsMetaData()

        objAccountBus = New BRASAVEL.clsAccount
        objSourceAccountDataset = New DORVAVO.Datasets.Standard.dstAccount.tblAccountDataTable
        objSourceDataset = New DORVAVO.Datasets.Extended.dstxSelectAccountsByBureau.spxSelectAccountsByBureauDataTable
        objCredentialBus = New BRASAVEL.clsCredential
        objSourceCredentialDataset = New DORVAVO.Datasets.Standard.dstCredential.tblCredentialDataTable

        On Error GoTo ProcessAccountBureau_ERROR

        ' Select Metadata Columns
        If objMetaDataBus.GetTable(dtbSourceMetaDataTable, "tblAccountBureau") Then

            ' Fills objSourceDataset with one row for each account of the source bureau; each row
            ' supplies both lngPKAccount and lngPKCredential.
            If objAccountBus.GetRowsByBureau(vlngPKBureauSource, objSourceDataset) = True Then
                If objSourceDataset.Count > 0 Then
                    ' Each account returned for the bureau is copied below.
                    For intAccountIndex As Integer = 0 To objSourceDataset.Count - 1
                    objTargetAccountBureauRow = objTargetDataset.NewRow()
                    ' Sets -1 as the key for the new row, as the header notes ask for every
                    ' insert.
                    objTargetAccountBureauRow.lngPKAccountBureau = -1

                    ' Insert new Account Record
                    objSourceAccountDataset.Clear()
                    objSourceCredentialDataset.Clear()
                    objAccountBus.GetAccountRow(objSourceDataset(intAccountIndex).lngPKAccount, objSourceAccountDataset)
                    objCredentialBus.GetCredentialRow(objSourceDataset(intAccountIndex).lngPKCredential, objSourceCredentialDataset)
                    ' The credential must be inserted before the account, because
                    ' InsertAccountRecord takes objSourceCredentialLookup, which this call fills.
                    modTarget.InsertCredentialRecord(objSourceCredentialDataset, objSourceCredentialLookup)

                    ' lngTargetPKAccount, filled here, is the account key written into the link
                    ' row below.
                    modTarget.InsertAccountRecord(objSourceAccountDataset, objSourceCredentialLookup, lngTargetPKAccount)

                    ' Stores the source account key as the previous-year reference, so the target
                    ' link can be traced back to its source account.
                    objTargetAccountBureauRow.lngFKAccountBureauPreviousYear = objSourceDataset(intAccountIndex).lngPKAccount

                    objTargetAccountBureauRow.lngFKBureau = vlngPKBureauTarget

                    ' CInt narrows the Long key to Integer; a value outside the Integer range
                    ' raises an overflow error, which the handler re-raises.
                    objTargetAccountBureauRow.lngFKAccount = CInt(lngTargetPKAccount)

                    objAccountBureauBus.InsertRow(objTargetAccountBureauRow, lngPKAccountBureauTarget, arrValidationMessages)
                    If arrValidationMessages.Count > 0 Then
                        WriteToFile("Insert AccountBureau failed " & arrValidationMessages.Item(0).MessageDescription _
                                    , False _
                                    , "[ for Source lngPKAccount = " & objSourceDataset(intAccountIndex).lngPKAccount & "]")
                        blnReturnValue = False

                    End If ' If arrValidationMessages.Count > 0 Then
                    Next

                End If '     If objSourceDataset.Count > 0 Then

            Else
                blnReturnValue = False
            End If '    If objAccountBus.GetRowsByBureau(vlngPKBureauSource, objSourceDataset) = True Then

            ' Disposed inside the GetTable branch; the account list, target table and metadata
            ' table are disposed after the branch.
            objSourceCredentialDataset.Dispose()

        End If

        objSourceDataset.Dispose()

        objTargetDataset.Dispose()
        dtbSourceMetaDataTable.Dispose()

        objSourceCredentialDataset = Nothing
        objTargetAccountBureauRow = Nothing
        objSourceDataset = Nothing

        Return blnReturnValue

ProcessAccountBureau_ERROR:

        With Err
            If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
                .Source = "modProcessing.ProcessAccountBureau"
            End If
            .Raise(Err.Number, .Source, Err.Description)

        End With ' Err

    End Function 'ProcessAccountBureau


    ''' <summary>
    ''' Copies every section-activity link of a source section under the target section, and copies
    ''' the linked activity with ProcessActivity before each link is inserted. A link is inserted
    ''' only when its activity was copied. A False from ProcessActivity or a logged insert failure
    ''' clears the result, and the loop moves on to the next link.
    ''' </summary>
    Public Function ProcessSectionActivity(ByVal vlngSourcePKSection As Integer, _
                                           ByVal vlngTargetPKSection As Integer) _
    As Boolean

        '###############################################################################################################
        ' Purpose    : Copy tblSectionActivity together with tblActivity and tblActivityDetail
        ' Parameters : vlngSourcePKSection, vlngTargetPKSection
        ' Returns    : True/False
        '###############################################################################################################
        Dim lngTargetPKSectionActivity As Integer
        Dim lngTargetPKActivity As Integer

        Dim blnReturnValue As Boolean

        Dim objSourceSectionActivityRow As DORVAVO.Datasets.Standard.dstSectionActivity.tblSectionActivityRow
        Dim objTargetSectionActivityRow As IXVENOR.Datasets.Standard.dstSectionActivity.tblSectionActivityRow

        Dim objSourceSectionActivityDataset As DORVAVO.Datasets.Standard.dstSectionActivity.tblSectionActivityDataTable
        Dim objTargetSectionActivityDataset As New IXVENOR.Datasets.Standard.dstSectionActivity.tblSectionActivityDataTable

        Dim dtbSourceMetaDataTable As DataTable
        Dim ValidationMessages As List(Of VALRAVAN.clsBLLMessage)
        Dim objMetaDataBus As VALRAVAN.clsMetaData

        Dim objSectionActivityBusSource As New BRASAVEL.clsSectionActivity
        Dim objSectionActivityBusTarget As New VALRAVAN.clsSectionActivity

        ValidationMessages = New List(Of VALRAVAN.clsBLLMessage)

        blnReturnValue = True

        dtbSourceMetaDataTable = New DataTable

        ' Create a MetaDatabus
        objMetaDataBus = New VALRAVAN.clsMetaData()

        On Error GoTo ProcessSectionActivity_ERROR

        ' Select Metadata Columns
        If objMetaDataBus.GetTable(dtbSourceMetaDataTable, "tblSectionActivity") Then

            objSourceSectionActivityDataset = New DORVAVO.Datasets.Standard.dstSectionActivity.tblSectionActivityDataTable
            If objSectionActivityBusSource.GetRowsByFKSection(vlngSourcePKSection, objSourceSectionActivityDataset) = True Then

                If objSourceSectionActivityDataset.Count > 0 Then
                    ' Called once, and only when there is at least one row to copy, so it runs
                    ' before any of the user-key lookups made inside ProcessActivity.
                    Call SelectSourceUserRecords(gobjGlobalData.SourceUsers)
                    For Each objSourceSectionActivityRow In objSourceSectionActivityDataset.Rows
                        objTargetSectionActivityRow = objTargetSectionActivityDataset.NewRow()
                        ' The link is built from scratch rather than by metadata copy: -1 key,
                        ' target section, and a reference back to the source link.
                        objTargetSectionActivityRow.lngPKSectionActivity = -1
                        objTargetSectionActivityRow.lngFKSection = vlngTargetPKSection
                        objTargetSectionActivityRow.lngFKSectionActivityPreviousYear = objSourceSectionActivityRow.lngPKSectionActivity

                        ' Copy the Activity row and its Activity Detail rows
                        If ProcessActivity(objSourceSectionActivityRow.lngFKActivity, lngTargetPKActivity) Then
                            ' lngTargetPKActivity is the key that ProcessActivity has just set, so
                            ' this link points at the newly copied activity.
                            objTargetSectionActivityRow.lngFKActivity = lngTargetPKActivity

                            ' The target key from this insert goes into lngTargetPKSectionActivity
                            ' and is not used afterwards.
                            objSectionActivityBusTarget.InsertRow(objTargetSectionActivityRow, lngTargetPKSectionActivity, ValidationMessages)

                            If ValidationMessages.Count > 0 Then
                                WriteToFile("SectionActivity failed " & ValidationMessages.Item(0).MessageDescription _
                                        , False _
                                        , "[ for Source lngPKSection = " & vlngSourcePKSection & "]")
                                blnReturnValue = False

                            End If ' If ValidationMessages.Count > 0 Then

                        Else
                            ' For example, a source activity that is not in the Current state
                            ' makes ProcessActivity return False, so no link is inserted for it
                            ' and the section result becomes False.
                            blnReturnValue = False
                        End If ' If ProcessActivity(objSourceSectionActivityRow.lngFKActivity, lngTargetPKActivity) Then

                    Next

                End If

            Else
                blnReturnValue = False

            End If ' If objSectionActivityBusSource.GetRowsByFKSection(...) Then

            objSourceSectionActivityDataset.Dispose()
        End If

        objTargetSectionActivityDataset.Dispose()
        dtbSourceMetaDataTable.Dispose()

        objSourceSectionActivityDataset = Nothing
        objTargetSectionActivityRow = Nothing
        objSourceSectionActivityRow = Nothing

        Return blnReturnValue


ProcessSectionActivity_ERROR:

        With Err
            If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
                .Source = "modProcessing.ProcessSectionActivity"
            End If
            .Raise(Err.Number, .Source, Err.Description)

        End With ' Err

    End Function 'ProcessSectionActivity

    ''' <summary>
    ''' Copies one source activity into the target, translates its lookup and user keys, and returns
    ''' the new key through rlngPKTargetActivity. It then copies the activity's detail rows. It
    ''' returns True only when a Current-state row was inserted without validation messages, and in
    ''' that case the out key holds the new activity's key.
    ''' </summary>
    Public Function ProcessActivity(ByVal vlngFKActivity As Integer _
                                    , ByRef rlngPKTargetActivity As Integer) _
    As Boolean

        '###############################################################################################################
        ' Purpose    : copy tblactivity by copying tblActivty and tblActivityDetail
        '
        ' Parameters : vlngFKActivity, rlngPKTargetActivity
        '               calls ProcessActivityDetail to copy tblActivityDetail
        ' Returns    : True/False
        '###############################################################################################################
        Dim lngTargetPKActivity As Integer
        Dim lngTargetFKAssignedTo As Integer
        Dim lngTargetFKCreatedBy As Integer
        Dim lngTargetFKOwner As Integer
        Dim lngTargetFKLUPayFrequency As Integer
        Dim lngTargetLUActivityGroup As Integer
        Dim lngTargetLUActivityType As Integer

        Dim objSourceActivityRow As DORVAVO.Datasets.Standard.dstActivity.tblActivityRow
        Dim objTargetActivityRow As IXVENOR.Datasets.Standard.dstActivity.tblActivityRow
        Dim objSourceActivityDataset As DORVAVO.Datasets.Standard.dstActivity.tblActivityDataTable
        Dim objTargetActivityDataset As New IXVENOR.Datasets.Standard.dstActivity.tblActivityDataTable

        Dim dtbSourceMetaDataTable As DataTable
        Dim ValidationMessages As List(Of VALRAVAN.clsBLLMessage)

        Dim objActivityBusSource As New BRASAVEL.clsActivity

        Dim objActivityBusTarget As New VALRAVAN.clsActivity

        ValidationMessages = New List(Of VALRAVAN.clsBLLMessage)

        ' Starts False, unlike the planned-resource routines, so a missing row, a failed fetch or
        ' a non-Current state all report False.
        Dim blnReturnValue As Boolean = False

        ' Create a MetaDatabus
        Dim objMetaDataBus As New VALRAVAN.clsMetaData()
        dtbSourceMetaDataTable = New DataTable

        On Error GoTo ProcessActivity_ERROR

        ' Select Metadata Columns
        If objMetaDataBus.GetTable(dtbSourceMetaDataTable, "tblActivity") Then

            ' Resetting the out key means that callers never see a key left over from an earlier
            ' call when no row gets inserted; this happens only after GetTable succeeds.
            rlngPKTargetActivity = 0
            objSourceActivityDataset = New DORVAVO.Datasets.Standard.dstActivity.tblActivityDataTable
            ' The source is read by its own key, so at most the matching activity is processed.
            If objActivityBusSource.GetActivityRow(vlngFKActivity, objSourceActivityDataset) = True Then

                If objSourceActivityDataset.Count > 0 Then
                    For Each objSourceActivityRow In objSourceActivityDataset.Rows
                        ' Only activities in the Current state are copied; any other state skips
                        ' the insert and leaves the result False.
                        If objSourceActivityRow.lngenmState = QTAC1718BLEOY.clsActivities.States.Current Then
                            objTargetActivityRow = objTargetActivityDataset.NewRow()
                            objMetaDataBus.CopyTableObjectValues("tblActivity", objSourceActivityRow, objTargetActivityRow)

                            ' Replaces the copied source key with -1 before insert.
                            objTargetActivityRow.lngPKActivity = -1

                            ' Lookup keys differ between the data sets, so group, type and pay
                            ' frequency are each mapped to their target equivalents after the raw
                            ' copy.
                            IdentifyTargetLUActivityGroupPK(objSourceActivityRow.lngFKLUActivityGroup, lngTargetLUActivityGroup)
                            objTargetActivityRow.lngFKLUActivityGroup = lngTargetLUActivityGroup


                            IdentifyTargetLUActivityTypePK(objSourceActivityRow.lngFKLUActivityType, lngTargetLUActivityType)
                            objTargetActivityRow.lngFKLUActivityType = lngTargetLUActivityType


                            IdentifyTargetLUPayFrequencyPK(objSourceActivityRow.lngFKLUPayFrequency, lngTargetFKLUPayFrequency)
                            objTargetActivityRow.lngFKLUPayFrequency = lngTargetFKLUPayFrequency

                            ' get the target user from the source user
                            IdentifyTargetUserPK(objSourceActivityRow.lngFKCreatedBy, lngTargetFKCreatedBy)
                            objTargetActivityRow.lngFKCreatedBy = lngTargetFKCreatedBy

                            ' Each of the three user references (created by, assigned to and
                            ' owner) is translated separately, because they can name different
                            ' users.
                            IdentifyTargetUserPK(objSourceActivityRow.lngFKAssignedTo, lngTargetFKAssignedTo)
                            objTargetActivityRow.lngFKAssignedTo = lngTargetFKAssignedTo

                            IdentifyTargetUserPK(objSourceActivityRow.lngFKOwner, lngTargetFKOwner)
                            objTargetActivityRow.lngFKOwner = lngTargetFKOwner


                            ' Success needs both a True return from InsertRow and an empty message
                            ' list; the next line checks both.
                            blnReturnValue = objActivityBusTarget.InsertRow(objTargetActivityRow, lngTargetPKActivity, ValidationMessages)

                            If blnReturnValue AndAlso ValidationMessages.Count = 0 Then
                            ' copy the detail rows
                            rlngPKTargetActivity = lngTargetPKActivity

                            ' The Boolean from ProcessActivityDetail is not folded into
                            ' blnReturnValue, so a detail failure or an activity with no details
                            ' leaves this method's result True.
                            ProcessActivityDetail(vlngFKActivity, rlngPKTargetActivity)
                            Else
                                ' The out key stays 0 here, which is why ProcessSectionActivity
                                ' does not rely on it when the result is False.
                                blnReturnValue = False
                            End If
                        End If
                    Next

                End If
            End If

            objSourceActivityDataset.Dispose()
        End If

        objTargetActivityDataset.Dispose()
        dtbSourceMetaDataTable.Dispose()

        objSourceActivityDataset = Nothing
        objTargetActivityRow = Nothing
        objSourceActivityRow = Nothing

        Return blnReturnValue

ProcessActivity_ERROR:

        With Err
            If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
                .Source = "modProcessing.ProcessActivity"
            End If
            .Raise(Err.Number, .Source, Err.Description)

        End With ' Err


    End Function 'ProcessActivity

    ''' <summary>
    ''' Copies every detail row of one source activity under the given target activity and
    ''' translates each row's assigned-to user. The result is True only when the fetch succeeded, at
    ''' least one row existed and no insert failed, so an activity without details reports False.
    ''' </summary>
    Public Function ProcessActivityDetail(ByVal vlngFKActivity As Integer _
                                          , ByVal vlngPKTargetActivity As Integer) _
    As Boolean

        '###############################################################################################################
        ' Purpose    : Copy Activity detail for the Acivity ID passed
        ' Parameters : vlngFKActivity, vlngPKTargetActivity
        ' Returns    : True/False
        '###############################################################################################################

        Dim lngTargetPKActivityDetail As Integer
        Dim lngFKTargetAssignedto As Integer

        Dim objSourceActivityDetailRow As DORVAVO.Datasets.Standard.dstActivityDetail.tblActivityDetailRow
        Dim objTargetActivityDetailRow As IXVENOR.Datasets.Standard.dstActivityDetail.tblActivityDetailRow
        Dim objSourceActivityDetailDataset As DORVAVO.Datasets.Standard.dstActivityDetail.tblActivityDetailDataTable
        Dim objTargetActivityDetailDataset As New IXVENOR.Datasets.Standard.dstActivityDetail.tblActivityDetailDataTable

        Dim dtbSourceMetaDataTable As DataTable
        Dim ValidationMessages As List(Of VALRAVAN.clsBLLMessage)

        Dim objActivityDetailBusSource As New BRASAVEL.clsActivityDetail
        Dim objActivityDetailBusTarget As New VALRAVAN.clsActivityDetail

        ValidationMessages = New List(Of VALRAVAN.clsBLLMessage)

        ' Stays False unless rows are found; the True value is set only inside the row-count
        ' check.
        Dim blnReturnValue As Boolean = False

        ' Create a MetaDatabus
        Dim objMetaDataBus As New VALRAVAN.clsMetaData()
        dtbSourceMetaDataTable = New DataTable

        On Error GoTo ProcessActivityDetail_ERROR

        ' Select Metadata Columns
        If objMetaDataBus.GetTable(dtbSourceMetaDataTable, "tblActivityDetail") Then

            objSourceActivityDetailDataset = New DORVAVO.Datasets.Standard.dstActivityDetail.tblActivityDetailDataTable
            If objActivityDetailBusSource.GetRowsByFKActivity(vlngFKActivity, objSourceActivityDetailDataset) = True Then

                If objSourceActivityDetailDataset.Count > 0 Then
                    blnReturnValue = True
                    For Each objSourceActivityDetailRow In objSourceActivityDetailDataset.Rows
                        objTargetActivityDetailRow = objTargetActivityDetailDataset.NewRow()

                        objMetaDataBus.CopyTableObjectValues("tblActivityDetail", objSourceActivityDetailRow, objTargetActivityDetailRow)

                        ' After the metadata copy, the key is reset to -1 and the parent is
                        ' pointed at the new target activity, in that order, so the copied source
                        ' values are overwritten.
                        objTargetActivityDetailRow.lngPKActivityDetail = -1
                        objTargetActivityDetailRow.lngFKActivity = vlngPKTargetActivity
                        IdentifyTargetUserPK(objSourceActivityDetailRow.lngFKAssignedTo, lngFKTargetAssignedto)
                        objTargetActivityDetailRow.lngFKAssignedTo = lngFKTargetAssignedto
                        ' OrElse treats a False return as a failure even when no message was
                        ' added, and a message as a failure even when the return is True.
                        If Not objActivityDetailBusTarget.InsertRow(objTargetActivityDetailRow, lngTargetPKActivityDetail, ValidationMessages) OrElse ValidationMessages.Count > 0 Then
                            ' If() avoids Item(0) on an empty list. For example, a False return
                            ' with no messages logs the fixed text followed by an empty
                            ' description.
                            WriteToFile("Activity Detail Insert failed " & If(ValidationMessages.Count > 0, ValidationMessages.Item(0).MessageDescription, "") _
                                        , False _
                                        , "[ for Source lngFKActivity = " & vlngFKActivity & "]")
                            blnReturnValue = False
                        End If

                    Next

                End If
            End If

            objSourceActivityDetailDataset.Dispose()
        End If

        objTargetActivityDetailDataset.Dispose()
        dtbSourceMetaDataTable.Dispose()

        objSourceActivityDetailDataset = Nothing
        objTargetActivityDetailRow = Nothing
        objSourceActivityDetailRow = Nothing

        ' The result is returned to ProcessActivity, which calls this method but does not use the
        ' value.
        Return blnReturnValue

ProcessActivityDetail_ERROR:

        With Err
            If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
                .Source = "modProcessing.ProcessActivityDetail"
            End If
            .Raise(Err.Number, .Source, Err.Description)

        End With ' Err


    End Function 'ProcessActivityDetail


End Module
