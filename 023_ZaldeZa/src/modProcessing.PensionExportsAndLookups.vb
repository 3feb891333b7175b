' Copies reference data and pension-export data from a source database into a target database
' during year-end processing. Only rows the target does not yet hold are inserted. Each Process
' function walks a source class collection or typed DataTable and asks the target side whether a
' matching row already exists. For each unmatched row it copies the values into one reused target
' object, rewrites foreign keys to the target's keys and inserts it. Because foreign keys are
' translated through target lookups, parents must be transferred before children: beneficiary
' types before beneficiaries, beneficiaries before pension exports, and email messages before
' database email messages. Errors go back to the caller, and the error source is relabelled with
' the failing routine's name when it carried only the application title.
Option Strict Off
Option Explicit On

Imports QTAC1718BLEOY
Imports DORVAVO

Partial Module modProcessing


    ''' <summary>
    ''' Returns the result of the last insert only. It stays False when the collection is empty or
    ''' when every source row already has a target row.
    ''' </summary>
    Public Function ProcessPensionExport(ByVal vcolSourcePensionExports As clsPensionExports) As Boolean

        '---------------------------------------------------------------------
        ' called by   :   frmQTACYearEnd
        ' calls       :   SelectSourcePensionExportRecords       (mod modSource)
        '                 CopySourceTOTargetPensionExport         (mod modCopyClass)
        '                 IdentifyTargetPensionExportPK           (mod modTarget)
        '                 InsertPensionExportRecord             (mod modTarget)
        'purpose     :   Transfer each row ('tblPensionExport on extract)
        '                 of the source database
        '                 to the target database if it is new
        '---------------------------------------------------------------------

        Dim blnReturn As Boolean
        Dim lngTargetBeneficiaryPK As Long
        Dim lngTargetPensionExportPK As Long
        Dim blnProcessed As Boolean
        Dim objSourcePensionExport As clsPensionExport
        ' One target object is created once and overwritten by the copy for each new row, so every
        ' insert sends the current row's values without allocating a new object per row.
        Dim objTargetPensionExport As New CYRITO.clsPensionExport

        ' Any runtime error in the loop jumps to the handler below, which re-raises it, so the
        ' cleanup at the exit label is reached only on the normal path.
        On Error GoTo ProcessPensionExports_Error

        Dim strTableName As String = "PensionExport"

        'need to process peferred activities held in collection    
        If vcolSourcePensionExports.Count > 0 Then
            For Each objSourcePensionExport In vcolSourcePensionExports.CollectionObj
                With objSourcePensionExport
                    blnProcessed = False
                    ' The lookup writes the target key for this source key into
                    ' lngTargetPensionExportPK, and a value below 1 means no target row exists
                    ' yet. For example, source key 42 resolving to 0 leads to a copy and insert,
                    ' while resolving to 17 skips the row.
                    IdentifyTargetPensionExportPK(.PKPensionExport, lngTargetPensionExportPK)
                    If lngTargetPensionExportPK < 1 Then
                        CopySourceToTargetPensionExport(objSourcePensionExport, objTargetPensionExport)
                        ' The beneficiary foreign key is replaced by whatever target key the
                        ' lookup returns, so the matching beneficiary must already have been
                        ' transferred by ProcessBeneficiaryRecords for a real key to be found.
                        IdentifyTargetBeneficiaryPK(.FKBeneficiary, lngTargetBeneficiaryPK)
                        objTargetPensionExport.FKBeneficiary = lngTargetBeneficiaryPK
                        ' The copy carries the source's primary key into the target object;
                        ' overwriting it with -1 keeps the source database's key from being sent
                        ' to InsertPensionExportRecord.
                        objTargetPensionExport.PKPensionExport = -1
                        blnReturn = InsertPensionExportRecord(objTargetPensionExport)
                    End If
                End With
            Next
        End If
        ' Each insert overwrites blnReturn, so an early failed insert followed by a successful one
        ' still yields True.
        ProcessPensionExport = blnReturn
        GoTo ProcessPensionExports_Exit

ProcessPensionExports_Error:

        With Err

            ' Only errors whose source equals the application title, compared without regard to
            ' case, are relabelled with this routine's name so the caller can tell where they
            ' arose. Errors from other sources keep their own source.
            If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
                .Source = "modProcessing.ProcessPensionExports"
            End If

            ' Re-raising passes the error to the caller with its original number and description,
            ' so after an error this function does not return a value.
            .Raise(Err.Number, .Source, Err.Description)

        End With

ProcessPensionExports_Exit:

        ' Both references are released only on the normal path, because the handler above
        ' re-raises before reaching this label.
        objSourcePensionExport = Nothing
        objTargetPensionExport = Nothing
    End Function
    ''' <summary>
    ''' Follows the same lookup, copy and insert pattern as ProcessPensionExport, but no foreign key
    ''' is rewritten here: apart from the primary key, the copied values go to the target as they
    ''' are.
    ''' </summary>
    Public Function ProcessPensionExportField(ByVal vcolSourcePensionExportFields As clsPensionExportFields) As Boolean

        '---------------------------------------------------------------------
        ' called by   :   frmQTACYearEnd
        ' calls       :   SelectSourcePensionExportFieldRecords       (mod modSource)
        '                 CopySourceTOTargetPensionExportField         (mod modCopyClass)
        '                 IdentifyTargetPensionExportFieldPK           (mod modTarget)
        '                 InsertPensionExportFieldRecord             (mod modTarget)
        'purpose     :   Transfer each row ('tblPensionExportField on extract)
        '                 of the source database
        '                 to the target database if it is new
        '---------------------------------------------------------------------

        Dim blnReturn As Boolean
        Dim lngTargetPensionExportFieldPK As Long
        Dim objSourcePensionExportField As clsPensionExportField
        Dim objTargetPensionExportField As New CYRITO.clsPensionExportField

        On Error GoTo ProcessPensionExportFields_Error

        Dim strTableName As String = "PensionExportField"

        'need to process peferred activities held in collection    
        If vcolSourcePensionExportFields.Count > 0 Then
            For Each objSourcePensionExportField In vcolSourcePensionExportFields.CollectionObj
                With objSourcePensionExportField
                    ' A target key below 1 is the only case that leads to a copy and insert. Rows
                    ' already present in the target are left untouched and do not change the
                    ' result.
                    IdentifyTargetPensionExportFieldPK(.PKPensionExportField, lngTargetPensionExportFieldPK)
                    If lngTargetPensionExportFieldPK < 1 Then
                        CopySourceToTargetPensionExportField(objSourcePensionExportField, objTargetPensionExportField)
                        ' Replacing the copied source key with -1 keeps the source database's key
                        ' out of the inserted field row.
                        objTargetPensionExportField.PKPensionExportField = -1
                        blnReturn = InsertPensionExportFieldRecord(objTargetPensionExportField)
                    End If
                End With
            Next
        End If
        ' Holds only the last insert's outcome; with an empty collection or no new rows it is
        ' False.
        ProcessPensionExportField = blnReturn
        GoTo ProcessPensionExportFields_Exit

ProcessPensionExportFields_Error:

        With Err

            If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
                ' The label written here differs from the function name and is the text the caller
                ' sees as the error source.
                .Source = "modProcessing.ProcessPensionExportFields"
            End If

            .Raise(Err.Number, .Source, Err.Description)

        End With

ProcessPensionExportFields_Exit:

        objSourcePensionExportField = Nothing
        objTargetPensionExportField = Nothing
    End Function

    ''' <summary>
    ''' Same lookup, copy and insert pattern for export groups; like the field routine it rewrites
    ''' no foreign keys.
    ''' </summary>
    Public Function ProcessPensionExportGroup(ByVal vcolSourcePensionExportGroups As clsPensionExportGroups) As Boolean

        '---------------------------------------------------------------------
        ' called by   :   frmQTACYearEnd
        ' calls       :   SelectSourcePensionExportGroupRecords       (mod modSource)
        '                 CopySourceTOTargetPensionExportGroup         (mod modCopyClass)
        '                 IdentifyTargetPensionExportGroupPK           (mod modTarget)
        '                 InsertPensionExportGroupRecord             (mod modTarget)
        'purpose     :   Transfer each row ('tblPensionExportGroup on extract)
        '                 of the source database
        '                 to the target database if it is new
        '---------------------------------------------------------------------

        Dim blnReturn As Boolean
        Dim lngTargetPensionExportGroupPK As Long
        Dim objSourcePensionExportGroup As clsPensionExportGroup
        Dim objTargetPensionExportGroup As New CYRITO.clsPensionExportGroup

        On Error GoTo ProcessPensionExportGroups_Error

        Dim strTableName As String = "PensionExportGroup"

        'need to process peferred activities held in collection    
        If vcolSourcePensionExportGroups.Count > 0 Then
            For Each objSourcePensionExportGroup In vcolSourcePensionExportGroups.CollectionObj
                With objSourcePensionExportGroup
                    ' For example, if the source group key resolves to 5, the group is skipped; if
                    ' it resolves to 0 or a negative value, the group is copied and inserted.
                    IdentifyTargetPensionExportGroupPK(.PKPensionExportGroup, lngTargetPensionExportGroupPK)
                    If lngTargetPensionExportGroupPK < 1 Then
                        CopySourceToTargetPensionExportGroup(objSourcePensionExportGroup, objTargetPensionExportGroup)
                        ' Clearing the primary key to -1 stops the source key copied above from
                        ' reaching the target insert.
                        objTargetPensionExportGroup.PKPensionExportGroup = -1
                        blnReturn = InsertPensionExportGroupRecord(objTargetPensionExportGroup)
                    End If
                End With
            Next
        End If
        ProcessPensionExportGroup = blnReturn
        GoTo ProcessPensionExportGroups_Exit

ProcessPensionExportGroups_Error:

        With Err

            If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
                .Source = "modProcessing.ProcessPensionExportGroups"
            End If

            .Raise(Err.Number, .Source, Err.Description)

        End With

ProcessPensionExportGroups_Exit:

        objSourcePensionExportGroup = Nothing
        objTargetPensionExportGroup = Nothing
    End Function
    ''' <summary>
    ''' Beneficiary types are inserted with no foreign keys rewritten. Running this before
    ''' ProcessBeneficiaryRecords lets that routine's IdentifyTargetBeneficiaryTypePK find the newly
    ''' inserted types.
    ''' </summary>
    Public Function ProcessBeneficiaryTypeRecords(ByVal vcolSourceBeneficiaryTypes As clsBeneficiaryTypes) As Boolean

        '---------------------------------------------------------------------
        ' called by   :   frmQTACYearEnd
        ' calls       :   SelectSourceBeneficiaryTypeRecords       (mod modSource)
        '                 CopySourceTOTargetBeneficiaryType         (mod modCopyClass)
        '                 IdentifyTargetBeneficiaryTypePK           (mod modTarget)
        '                 InsertBeneficiaryTypeRecord             (mod modTarget)
        'purpose     :   Transfer each row ('tblBeneficiaryType on extract)
        '                 of the source database
        '                 to the target database if it is new
        '---------------------------------------------------------------------

        Dim blnReturn As Boolean
        Dim lngTargetBeneficiaryTypePK As Long
        Dim objSourceBeneficiaryType As clsBeneficiaryType
        Dim objTargetBeneficiaryType As New CYRITO.clsBeneficiaryType

        On Error GoTo ProcessBeneficiaryTypes_Error

        Dim strTableName As String = "BeneficiaryType"

        'need to process peferred activities held in collection    
        If vcolSourceBeneficiaryTypes.Count > 0 Then
            For Each objSourceBeneficiaryType In vcolSourceBeneficiaryTypes.CollectionObj
                With objSourceBeneficiaryType
                    IdentifyTargetBeneficiaryTypePK(.PKBeneficiaryType, lngTargetBeneficiaryTypePK)
                    If lngTargetBeneficiaryTypePK < 1 Then
                        CopySourceToTargetBeneficiaryType(objSourceBeneficiaryType, objTargetBeneficiaryType)
                        ' Replaces the source key taken by the copy so the target insert does not
                        ' receive it.
                        objTargetBeneficiaryType.PKBeneficiaryType = -1
                        blnReturn = InsertBeneficiaryTypeRecord(objTargetBeneficiaryType)
                    End If
                End With
            Next
        End If
        ProcessBeneficiaryTypeRecords = blnReturn
        GoTo ProcessBeneficiaryTypes_Exit

ProcessBeneficiaryTypes_Error:

        With Err

            If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
                .Source = "modProcessing.ProcessBeneficiaryTypes"
            End If

            .Raise(Err.Number, .Source, Err.Description)

        End With

ProcessBeneficiaryTypes_Exit:

        objSourceBeneficiaryType = Nothing
        objTargetBeneficiaryType = Nothing
    End Function
    ''' <summary>
    ''' Works on typed DataTables instead of class collections. Existence is checked through the
    ''' target data layer, the columns are copied by the metadata layer and the row is inserted
    ''' through the target data layer; errors surface through Try/Catch rather than On Error.
    ''' </summary>
    Public Function ProcessDatabaseEmailMessage(ByVal vdstDatabaseEmailMessageSource As Datasets.Standard.dstDatabaseEmailMessage.tblDatabaseEmailMessageDataTable) As Boolean

        Dim blnReturn As Boolean
        Dim lngReturn As Integer
        Dim lngTargetEmailMessagePK As Integer
        Dim objSourceDatabaseEmailMessage As Datasets.Standard.dstDatabaseEmailMessage.tblDatabaseEmailMessageRow
        Dim objTargetDatabaseEmailMessage As IXVENOR.Datasets.Standard.dstDatabaseEmailMessage.tblDatabaseEmailMessageRow
        Dim objSourceDataLayer As New BRASAVEL.clsDatabaseEmailMessage
        Dim objTargetDataLayer As New VALRAVAN.clsDatabaseEmailMessage
        ' This table is replaced inside the loop; the instance created here first supplies the
        ' schema for the NewRow call below.
        Dim dstDatabaseEmailMessageTemp As New IXVENOR.Datasets.Standard.dstDatabaseEmailMessage.tblDatabaseEmailMessageDataTable
        Dim objMetaDataLayer As New VALRAVAN.clsMetaData
        Dim colvTargetMessages As New List(Of VALRAVAN.clsBLLMessage)

        Try
            'need to process peferred activities held in collection    
            If vdstDatabaseEmailMessageSource.Count > 0 Then

                ' One target row is created once and overwritten for every new source row. Option
                ' Strict Off allows the untyped DataRow returned by NewRow to be assigned to the
                ' typed row variable without a cast.
                objTargetDatabaseEmailMessage = dstDatabaseEmailMessageTemp.NewRow()

                ' Option Strict Off also lets each DataRow in Rows be converted to the typed
                ' source row as the loop runs. A row of another type would raise an invalid-cast
                ' exception, which the Catch rethrows.
                For Each objSourceDatabaseEmailMessage In vdstDatabaseEmailMessageSource.Rows

                    ' A fresh table for each source row means the row count below reflects only
                    ' this lookup, not rows left from an earlier iteration.
                    dstDatabaseEmailMessageTemp = New IXVENOR.Datasets.Standard.dstDatabaseEmailMessage.tblDatabaseEmailMessageDataTable
                    ' Fills the temp table with target rows linked to this source primary key;
                    ' zero rows means this source row has not been carried across yet.
                    objTargetDataLayer.GetRowsByFKDatabaseEmailMessagePreviousYear(objSourceDatabaseEmailMessage.lngPKDatabaseEmailMessage, dstDatabaseEmailMessageTemp)
                    If dstDatabaseEmailMessageTemp.Rows.Count = 0 Then

                        ' The table name tells the metadata layer which columns to copy from the
                        ' source row into the reused target row.
                        objMetaDataLayer.CopyTableObjectValues("tblDatabaseEmailMessage", objSourceDatabaseEmailMessage, objTargetDatabaseEmailMessage)

                        ' The email-message foreign key is replaced by the target's key from the
                        ' lookup, so ProcessEmailMessage must run first for the parent message to
                        ' be found.
                        IdentifyTargetEmailMessagePK(objSourceDatabaseEmailMessage.lngFKEmailMessage, lngTargetEmailMessagePK)
                        objTargetDatabaseEmailMessage.lngFKEmailMessage = lngTargetEmailMessagePK
                        objTargetDataLayer.InsertRow(objTargetDatabaseEmailMessage, lngReturn, colvTargetMessages)

                    End If
                Next
            End If

            ' Disposes the temp table currently held, which is the one from the last lookup, or
            ' the initial one when the source table was empty.
            dstDatabaseEmailMessageTemp.Dispose()

            ProcessDatabaseEmailMessage = blnReturn

        Catch ex As Exception
            ' Hands the exception to the caller; unlike the On Error routines, no source
            ' relabelling takes place.
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Same DataTable pattern as ProcessDatabaseEmailMessage, but an email message has no foreign
    ''' key to translate, so the row is inserted exactly as copied.
    ''' </summary>
    Public Function ProcessEmailMessage(ByVal vdstEmailMessageSource As Datasets.Standard.dstEmailMessage.tblEmailMessageDataTable) As Boolean

        Dim blnReturn As Boolean
        Dim lngReturn As Integer
        Dim objSourceEmailMessage As Datasets.Standard.dstEmailMessage.tblEmailMessageRow
        Dim objTargetEmailMessage As IXVENOR.Datasets.Standard.dstEmailMessage.tblEmailMessageRow
        Dim objSourceDataLayer As New BRASAVEL.clsEmailMessage
        Dim objTargetDataLayer As New VALRAVAN.clsEmailMessage
        Dim dstEmailMessageTemp As New IXVENOR.Datasets.Standard.dstEmailMessage.tblEmailMessageDataTable
        Dim objMetaDataLayer As New VALRAVAN.clsMetaData
        Dim colvTargetMessages As New List(Of VALRAVAN.clsBLLMessage)

        Try
            'need to process peferred activities held in collection    
            If vdstEmailMessageSource.Count > 0 Then

                ' One detached target row is reused for every insert, and its values are
                ' overwritten by each copy.
                objTargetEmailMessage = dstEmailMessageTemp.NewRow()

                For Each objSourceEmailMessage In vdstEmailMessageSource.Rows

                    dstEmailMessageTemp = New IXVENOR.Datasets.Standard.dstEmailMessage.tblEmailMessageDataTable
                    ' For example, a source message whose key already has a linked target row
                    ' returns one or more rows here and is skipped; a key with no linked rows
                    ' returns zero and is copied and inserted.
                    objTargetDataLayer.GetRowsByFKEmailMessagePreviousYear(objSourceEmailMessage.lngPKEmailMessage, dstEmailMessageTemp)
                    If dstEmailMessageTemp.Rows.Count = 0 Then

                        objMetaDataLayer.CopyTableObjectValues("tblEmailMessage", objSourceEmailMessage, objTargetEmailMessage)
                        objTargetDataLayer.InsertRow(objTargetEmailMessage, lngReturn, colvTargetMessages)

                    End If
                Next
            End If

            dstEmailMessageTemp.Dispose()

            ProcessEmailMessage = blnReturn

        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Combines the DataTable lookup, copy and insert pattern with the On Error handling used by
    ''' the collection-based routines.
    ''' </summary>
    Public Function ProcessLUActivityTypeRecords(ByVal vdstLUActivityTypeSource As Datasets.Standard.dstLUActivityType.tblLUActivityTypeDataTable) As Boolean

        '---------------------------------------------------------------------
        ' called by   :   frmVALLELIXYearEnd
        ' calls       :   SelectSourceLUActivityTypeRecords       (mod modSource)
        '                 CopySourceTOTargetLUActivityType         (mod modCopyClass)
        '                 IdentifyTargetLUActivityTypePK           (mod modTarget)
        '                 InsertLUActivityTypeRecord             (mod modTarget)
        'purpose     :   Transfer each row ('tblLUActivityType on extract)
        '                 of the source database
        '                 to the target database if it is new
        '---------------------------------------------------------------------

        Dim blnReturn As Boolean
        Dim lngReturn As Integer
        Dim objSourceLUActivityType As Datasets.Standard.dstLUActivityType.tblLUActivityTypeRow
        Dim objTargetLUActivityType As IXVENOR.Datasets.Standard.dstLUActivityType.tblLUActivityTypeRow
        Dim objSourceDataLayer As New BRASAVEL.clsLUActivityType
        Dim objTargetDataLayer As New VALRAVAN.clsLUActivityType
        Dim dstLUActivityTypeTemp As New IXVENOR.Datasets.Standard.dstLUActivityType.tblLUActivityTypeDataTable
        Dim objMetaDataLayer As New VALRAVAN.clsMetaData
        Dim colvTargetMessages As New List(Of VALRAVAN.clsBLLMessage)

        ' Any failure, including an invalid cast of a source row, jumps to the handler. The
        ' handler re-raises it, naming this routine as the source when the source was the
        ' application title.
        On Error GoTo ProcessLUActivityTypes_Error

        'need to process peferred activities held in collection    
        If vdstLUActivityTypeSource.Count > 0 Then

            ' The target row is created once from the initial temp table and refilled by the copy
            ' for each new activity type.
            objTargetLUActivityType = dstLUActivityTypeTemp.NewRow()

            For Each objSourceLUActivityType In vdstLUActivityTypeSource.Rows

                ' A new table for each source row keeps the emptiness test below from seeing an
                ' earlier lookup's rows.
                dstLUActivityTypeTemp = New IXVENOR.Datasets.Standard.dstLUActivityType.tblLUActivityTypeDataTable
                ' Zero rows returned for this source primary key means the activity type is not
                ' yet in the target.
                objTargetDataLayer.GetRowsByFKLUActivityTypePreviousYear(objSourceLUActivityType.lngPKLUActivityType, dstLUActivityTypeTemp)
                If dstLUActivityTypeTemp.Rows.Count = 0 Then

                    objMetaDataLayer.CopyTableObjectValues("tblLUActivityType", objSourceLUActivityType, objTargetLUActivityType)
                    objTargetDataLayer.InsertRow(objTargetLUActivityType, lngReturn, colvTargetMessages)

                End If

            Next

        End If

        ' Disposal happens only on the normal path; on an error the handler re-raises before this
        ' line runs.
        dstLUActivityTypeTemp.Dispose()

        ProcessLUActivityTypeRecords = blnReturn
        GoTo ProcessLUActivityTypes_Exit

ProcessLUActivityTypes_Error:

        With Err

            If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
                .Source = "modProcessing.ProcessLUActivityTypes"
            End If

            .Raise(Err.Number, .Source, Err.Description)

        End With

ProcessLUActivityTypes_Exit:

    End Function
    ''' <summary>
    ''' Mirrors ProcessLUActivityTypeRecords for activity groups, with the same reused target row
    ''' and a fresh lookup table for each source row.
    ''' </summary>
    Public Function ProcessLUActivityGroupRecords(ByVal vdstLUActivityGroupSource As Datasets.Standard.dstLUActivityGroup.tblLUActivityGroupDataTable) As Boolean

        '---------------------------------------------------------------------
        ' called by   :   frmVALLELIXYearEnd
        ' calls       :   SelectSourceLUActivityGroupRecords       (mod modSource)
        '                 CopySourceTOTargetLUActivityGroup         (mod modCopyClass)
        '                 IdentifyTargetLUActivityGroupPK           (mod modTarget)
        '                 InsertLUActivityGroupRecord             (mod modTarget)
        'purpose     :   Transfer each row ('tblLUActivityGroup on extract)
        '                 of the source database
        '                 to the target database if it is new
        '---------------------------------------------------------------------

        Dim blnReturn As Boolean
        Dim lngReturn As Integer
        Dim objSourceLUActivityGroup As Datasets.Standard.dstLUActivityGroup.tblLUActivityGroupRow
        Dim objTargetLUActivityGroup As IXVENOR.Datasets.Standard.dstLUActivityGroup.tblLUActivityGroupRow
        Dim objSourceDataLayer As New BRASAVEL.clsLUActivityGroup
        Dim objTargetDataLayer As New VALRAVAN.clsLUActivityGroup
        Dim dstLUActivityGroupTemp As New IXVENOR.Datasets.Standard.dstLUActivityGroup.tblLUActivityGroupDataTable
        Dim objMetaDataLayer As New VALRAVAN.clsMetaData
        Dim colvTargetMessages As New List(Of VALRAVAN.clsBLLMessage)

        On Error GoTo ProcessLUActivityGroups_Error

        'need to process peferred activities held in collection    
        If vdstLUActivityGroupSource.Count > 0 Then

            objTargetLUActivityGroup = dstLUActivityGroupTemp.NewRow()

            For Each objSourceLUActivityGroup In vdstLUActivityGroupSource.Rows

                dstLUActivityGroupTemp = New IXVENOR.Datasets.Standard.dstLUActivityGroup.tblLUActivityGroupDataTable
                ' Zero rows returned for this source primary key means the activity group has not
                ' been carried across, and only then is it copied and inserted.
                objTargetDataLayer.GetRowsByFKLUActivityGroupPreviousYear(objSourceLUActivityGroup.lngPKLUActivityGroup, dstLUActivityGroupTemp)
                If dstLUActivityGroupTemp.Rows.Count = 0 Then

                    objMetaDataLayer.CopyTableObjectValues("tblLUActivityGroup", objSourceLUActivityGroup, objTargetLUActivityGroup)
                    objTargetDataLayer.InsertRow(objTargetLUActivityGroup, lngReturn, colvTargetMessages)

                End If

            Next

        End If

        ' Disposes only the table held after the loop; like the line above it, this line is
        ' skipped when an error jumps to the handler.
        dstLUActivityGroupTemp.Dispose()

        ProcessLUActivityGroupRecords = blnReturn
        GoTo ProcessLUActivityGroups_Exit

ProcessLUActivityGroups_Error:

        With Err

            If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
                .Source = "modProcessing.ProcessLUActivityGroups"
            End If

            .Raise(Err.Number, .Source, Err.Description)

        End With

ProcessLUActivityGroups_Exit:

    End Function
    ''' <summary>
    ''' Transfers beneficiaries and translates two foreign keys. A bank account missing from the
    ''' target is transferred on demand, while a beneficiary type is only looked up.
    ''' </summary>
    Public Function ProcessBeneficiaryRecords(ByVal vcolSourceBeneficiarys As clsBeneficiarys) As Boolean

        '---------------------------------------------------------------------
        ' called by   :   frmQTACYearEnd
        ' calls       :   SelectSourceBeneficiaryRecords       (mod modSource)
        '                 CopySourceTOTargetBeneficiary         (mod modCopyClass)
        '                 IdentifyTargetBeneficiaryPK           (mod modTarget)
        '                 IdentifyTargetBankAccountPK           (mod modTarget)
        '                 IdentifyTargetBeneficiaryTypePK           (mod modTarget)
        '                 InsertBeneficiaryRecord             (mod modTarget)
        'purpose     :   Transfer each row ('tblBeneficiary on extract)
        '                 of the source database
        '                 to the target database if it is new
        '---------------------------------------------------------------------

        Dim blnReturn As Boolean
        Dim lngTargetBeneficiaryTypePK As Long
        Dim lngTargetBankAccountPK As Long
        Dim lngTargetBeneficiaryPK As Long
        Dim objSourceBeneficiary As clsBeneficiary
        Dim objTargetBeneficiary As New CYRITO.clsBeneficiary

        On Error GoTo ProcessBeneficiarys_Error

        Dim strTableName As String = "Beneficiary"

        'need to process peferred activities held in collection    
        If vcolSourceBeneficiarys.Count > 0 Then
            For Each objSourceBeneficiary In vcolSourceBeneficiarys.CollectionObj
                With objSourceBeneficiary
                    ' A target key below 1 means the beneficiary is new. Any other value skips the
                    ' row, including its bank account.
                    IdentifyTargetBeneficiaryPK(.PKBeneficiary, lngTargetBeneficiaryPK)
                    If lngTargetBeneficiaryPK < 1 Then

                        'need to process the bank account first
                        CopySourceToTargetBeneficiary(objSourceBeneficiary, objTargetBeneficiary)
                        ' When the bank account is not found in the target, ProcessBankAccount
                        ' receives the source bank-account key and this same variable. The value
                        ' the variable holds afterwards is written as the target foreign key.
                        IdentifyTargetBankAccountPK(.FKBankAccount, lngTargetBankAccountPK)
                        If lngTargetBankAccountPK < 1 Then
                            With objSourceBeneficiary
                                ProcessBankAccount(.FKBankAccount, lngTargetBankAccountPK)
                            End With
                        End If
                        objTargetBeneficiary.FKBankAccount = lngTargetBankAccountPK

                        ' Unlike the bank account, a missing beneficiary type is not created here.
                        ' The looked-up value is assigned whatever it is, so
                        ' ProcessBeneficiaryTypeRecords needs to have run first.
                        IdentifyTargetBeneficiaryTypePK(.FKBeneficiaryType, lngTargetBeneficiaryTypePK)
                        objTargetBeneficiary.FKBeneficiaryType = lngTargetBeneficiaryTypePK
                        ' Replacing the copied source key with -1 keeps the source database's key
                        ' out of the target insert.
                        objTargetBeneficiary.PKBeneficiary = -1
                        blnReturn = InsertBeneficiaryRecord(objTargetBeneficiary)

                    End If
                End With
            Next
        End If
        ' Only the last insert's result is returned; it is False when there were no beneficiaries
        ' or none were new.
        ProcessBeneficiaryRecords = blnReturn
        GoTo ProcessBeneficiarys_Exit

ProcessBeneficiarys_Error:

        With Err

            If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
                .Source = "modProcessing.ProcessBeneficiarys"
            End If

            .Raise(Err.Number, .Source, Err.Description)

        End With

ProcessBeneficiarys_Exit:

        objSourceBeneficiary = Nothing
        objTargetBeneficiary = Nothing
    End Function

    ''' <summary>
    ''' Loads the source sections, translates each one's key to the target's key and passes both
    ''' keys to ProcessSectionActivity. The result is that of the last section processed, or False
    ''' when there are no sections.
    ''' </summary>
    Public Function ProcessSectionActivitysBySection() As Boolean

        '---------------------------------------------------------------------
        ' called by   :   frmQTACYearEnd
        ' calls       :   IdentifyTargetUserPK            (mod modTarget)
        '               {ProcessSectionActivity            (mod modProcesses)}
        ' purpose     :   Transfer the aggrgated  data from the required standardised
        '                 Section Activity tables
        '---------------------------------------------------------------------

        Dim blnReturn As Boolean
        Dim lngTargetUserPK As Integer
        Dim objSourceUser As clsSection
        Dim objTargetDataLayer As New CYRITO.clsUser

        On Error GoTo ProcessSectionActivitysBySection_Error

        'can only lookup a target UserPK if have source UserPK
        'therefore need to loop through source Users (only those with aggregated data on source system)
        'as are looking to update the aggrgated data
        modSource.SelectSourceSectionRecords()

        ' Reads the global SourceSections collection, which the SelectSourceSectionRecords call
        ' just above is relied on to fill; each item is a section.
        For Each objSourceUser In gobjGlobalData.SourceSections.CollectionObj

            ' Unlike the table transfers, there is no check on the looked-up key:
            ' ProcessSectionActivity runs for every section even when no target key was found.
            IdentifyTargetSectionPK(objSourceUser.PKSection, lngTargetUserPK)

            blnReturn = ProcessSectionActivity(objSourceUser.PKSection, lngTargetUserPK)

        Next

' The exit label sits before the handler, so the normal path assigns the result and leaves through
' Exit Function without falling into the error code.
ProcessSectionActivitysBySection_Exit:

        ProcessSectionActivitysBySection = blnReturn
        Exit Function

ProcessSectionActivitysBySection_Error:
        With Err

            If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
                .Source = "modProcessing.ProcessSectionActivitysBySection"
            End If

            .Raise(Err.Number, .Source, Err.Description)

        End With

    End Function
    ''' <summary>
    ''' Loads the source users and translates each user's key to the target's key.
    ''' ProcessUserCompetency then runs with both keys; the last call's result is returned, or False
    ''' for no users.
    ''' </summary>
    Public Function ProcessUserCompetencyByUser() As Boolean

        '---------------------------------------------------------------------
        ' called by   :   frmQTACYearEnd
        ' calls       :   IdentifyTargetUserPK            (mod modTarget)
        '               {ProcessUserCompetency            (mod modProcesses)}
        ' purpose     :   Transfer the aggrgated competency data from the required standardised
        '                 User Competency tables
        '---------------------------------------------------------------------

        Dim blnReturn As Boolean
        Dim lngTargetUserPK As Integer
        Dim objSourceUser As clsUser
        Dim objTargetDataLayer As New CYRITO.clsUser

        On Error GoTo ProcessUserCompetencyByUser_Error

        'can only lookup a target UserPK if have source UserPK
        'therefore need to loop through source Users (only those with aggregated data on source system)
        'as are looking to update the aggrgated data
        modSource.SelectSourceUserRecords(gobjGlobalData.SourceUsers)

        ' SourceUsers is the collection passed to SelectSourceUserRecords just above, so this loop
        ' sees whatever that call loaded into it.
        For Each objSourceUser In gobjGlobalData.SourceUsers.CollectionObj

            ' CInt narrows PKUser to Integer to match lngTargetUserPK and the called routines. A
            ' value outside the Integer range raises an overflow error, which the handler
            ' re-raises.
            IdentifyTargetUserPK(CInt(objSourceUser.PKUser), lngTargetUserPK)

            ' The competency transfer runs for every user, whatever key the lookup produced, and
            ' blnReturn keeps only the latest outcome.
            blnReturn = ProcessUserCompetency(CInt(objSourceUser.PKUser), lngTargetUserPK)

        Next

ProcessUserCompetencyByUser_Exit:

        ' Reached only when the loop finishes; on an error the handler re-raises, so no value is
        ' returned.
        ProcessUserCompetencyByUser = blnReturn
        Exit Function

ProcessUserCompetencyByUser_Error:
        With Err

            If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
                .Source = "modProcessing.ProcessUserCompetencyByUser"
            End If

            .Raise(Err.Number, .Source, Err.Description)

        End With

    End Function

End Module
