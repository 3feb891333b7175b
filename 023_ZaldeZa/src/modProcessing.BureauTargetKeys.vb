' Maps a record key from one data source to the key of its counterpart in another. Each function
' takes a source key, asks a VALRAVAN object for the rows linked to that key through a
' GetRowsBy...PreviousYear call, and keeps the first row whose identifying fields match the source
' record. Those fields are either read through a BRASAVEL object (name, description, username and
' password, message text) or are a company key supplied by the caller. The matched key comes back
' through the ByRef argument, which starts at -1, and the Boolean result reports whether any row
' matched. Every match is logged through WriteToFile. The functions share no state apart from
' gobjGlobalData, which their error handlers read, so they can be called in any order.
Partial Module modProcessing

    ''' <summary>
    ''' Matches on beneficiary name. Each candidate row is compared with the name that
    ''' BRASAVEL.clsBeneficiary returns for the same source key, and the first equal row supplies
    ''' the target key.
    ''' </summary>
    Public Function IdentifyTargetBeneficiaryPK(vlngSourcePKBeneficiary As Integer, ByRef rlngTargetPKBeneficiary As Integer) As Boolean

        'Summary:   Returns true/false for success or not of identifying a valid target PK and passes
        '           the resulting Target PK by Ref

        Dim blnSuccess As Boolean

        Dim lobjBeneficiary As VALRAVAN.clsBeneficiary = New VALRAVAN.clsBeneficiary
        Dim ldstBeneficiary As New IXVENOR.Datasets.Standard.dstBeneficiary.tblBeneficiaryDataTable
        Dim ldrwBeneficiary As IXVENOR.Datasets.Standard.dstBeneficiary.tblBeneficiaryRow

        blnSuccess = False
        ' From here on, any runtime error jumps to ErrorTrap, so the Dispose and Return below are
        ' skipped on that path.
        On Error GoTo ErrorTrap
        ' The -1 is set before any lookup, so a caller that ignores the Boolean still sees -1
        ' whenever nothing matched or the row lookup returned False.
        rlngTargetPKBeneficiary = -1

        'find the beneficiary for the previous year
        If lobjBeneficiary.GetRowsByFKBeneficiaryPreviousYear(vlngSourcePKBeneficiary, ldstBeneficiary) Then
            For Each ldrwBeneficiary In ldstBeneficiary
                ' The name lookup sits inside the loop, so it runs once for each row compared
                ' until a match is found. With three candidate rows and a match on the third, it
                ' runs three times.
                If ldrwBeneficiary.strBeneficiary = BRASAVEL.clsBeneficiary.GetBeneficiaryNameFromPK(vlngSourcePKBeneficiary) Then
                    rlngTargetPKBeneficiary = ldrwBeneficiary.lngPKBeneficiary
                    blnSuccess = True
                    ' Logging happens only on success. The source key, not the target key, goes
                    ' between the brackets, so source 42 is logged as "[42]".
                    WriteToFile("Identify Target Beneficiary Previous Year Key", True, "[" & vlngSourcePKBeneficiary & "]")
                    Exit For
                End If
            Next ldrwBeneficiary
        End If
        ldstBeneficiary.Dispose()

        ' This Return must come before the ErrorTrap label. Without it, a successful run would
        ' fall through into the error handler.
        Return blnSuccess

ErrorTrap:
        With Err()
            ' An error is relabelled with this function's name only when its Source equals the
            ' application title, compared case-insensitively. An error already carrying some other
            ' source keeps it.
            If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
                .Source = "modProcessing.IdentifyTargetBeneficiaryPK "
            End If
            ' Raise throws to the caller with the original number and description. An error
            ' therefore never shows up as a False result: False means only that no row matched.
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function

    ''' <summary>
    ''' Matches on company rather than on text. The first linked row whose lngFKCompany equals
    ''' vlngTargetFKCompany wins. With rows for companies 7, 9 and 9 and a target of 9, the first
    ''' company-9 row supplies the key.
    ''' </summary>
    Public Function IdentifyTargetGLRecordPK(vlngSourcePKGLRecord As Integer, vlngTargetFKCompany As Integer, ByRef rlngTargetPKGLRecord As Integer) As Boolean

        'Summary:   Returns true/false for success or not of identifying a valid target PK and passes
        '           the resulting Target PK by Ref

        Dim blnSuccess As Boolean

        Dim lobjGLRecord As VALRAVAN.clsGeneralLedger = New VALRAVAN.clsGeneralLedger
        Dim ldstGLRecord As New IXVENOR.Datasets.Standard.dstGeneralLedger.tblGeneralLedgerDataTable
        Dim ldrwGLRecord As IXVENOR.Datasets.Standard.dstGeneralLedger.tblGeneralLedgerRow

        blnSuccess = False
        On Error GoTo ErrorTrap
        rlngTargetPKGLRecord = -1

        'find the GLrecord for the previous year
        If lobjGLRecord.GetRowsByFKGeneralLedgerPreviousYear(vlngSourcePKGLRecord, ldstGLRecord) Then
            For Each ldrwGLRecord In ldstGLRecord
                ' When several rows share the target company, Exit For stops the loop at the first
                ' one, so the row order returned by the lookup decides the result.
                If ldrwGLRecord.lngFKCompany = vlngTargetFKCompany Then
                    rlngTargetPKGLRecord = ldrwGLRecord.lngPKGeneralLedger
                    blnSuccess = True
                    WriteToFile("Identify Target General Ledger Previous Year Key", True, "[" & vlngSourcePKGLRecord & "]")
                    Exit For
                End If
            Next ldrwGLRecord
        End If
        ldstGLRecord.Dispose()

        Return blnSuccess

ErrorTrap:
        With Err()
            If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
                .Source = "modProcessing.IdentifyTargetGLRecordPK "
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function

    ''' <summary>
    ''' A row counts as a match only when both its activity type name and its description equal
    ''' those of the source record.
    ''' </summary>
    Public Function IdentifyTargetLUActivityTypePK(vlngSourcePKLUActivityType As Integer, ByRef rlngTargetPKLUActivityType As Integer) As Boolean

        'DESCRIPTION:   Given the appropriate Source PK for a LUActivityType record
        '               find the corresponding Target LUActivityType record based on matching Name and Description

        'RETURNS:       True if a match was found
        'Also, Passes the target PK by Ref

        Dim lblnSuccess As Boolean
        Dim ldstLUActivityType As New IXVENOR.Datasets.Standard.dstLUActivityType.tblLUActivityTypeDataTable
        Dim ldrLUActivityType As IXVENOR.Datasets.Standard.dstLUActivityType.tblLUActivityTypeRow
        Dim lobjPreviousYear As VALRAVAN.clsLUActivityType = New VALRAVAN.clsLUActivityType
        Dim lobjCurrentYear As BRASAVEL.clsLUActivityType = New BRASAVEL.clsLUActivityType

        'Vars to hold Source fields data of LUActivityType
        Dim strSourceLUActivityTypeName As String = ""
        Dim strSourceDescription As String = ""

        lblnSuccess = False
        On Error GoTo ErrorTrap
        rlngTargetPKLUActivityType = -1

        'get the source fields values
        Call lobjCurrentYear.GetLUActivityTypeNameAndDescription(vlngSourcePKLUActivityType, strSourceLUActivityTypeName, strSourceDescription)

        'find the LUActivityType for the previous year
        If lobjPreviousYear.GetRowsByFKLUActivityTypePreviousYear(vlngSourcePKLUActivityType, ldstLUActivityType) Then
            For Each ldrLUActivityType In ldstLUActivityType
                'has it the same Name and Description?
                If ldrLUActivityType.strDescription = strSourceDescription And ldrLUActivityType.strActivityTypeName = strSourceLUActivityTypeName Then
                    rlngTargetPKLUActivityType = ldrLUActivityType.lngPKLUActivityType
                    WriteToFile("Identify Target LUActivityType Previous Year Key", True, "[" & vlngSourcePKLUActivityType & "]")
                    lblnSuccess = True
                    Exit For
                End If
            Next ldrLUActivityType
        End If
        ldstLUActivityType.Dispose()

        Return lblnSuccess

ErrorTrap:
        With Err()
            If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
                .Source = "modProcessing.IdentifyTargetLUActivityTypePK "
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function

    ''' <summary>
    ''' Matches on the pair of username and password taken from the source credential. Both must be
    ''' equal for a previous-year row to be chosen.
    ''' </summary>
    Public Function IdentifyTargetCredentialPK(vlngSourcePKCredential As Integer, ByRef rlngTargetPKCredential As Integer) As Boolean

        'Summary:   Returns true/false for success or not of identifying a valid target PK and passes
        '           the resulting Target PK by Ref

        Dim blnSuccess As Boolean

        Dim lobjCredentialPreviousYear As VALRAVAN.clsCredential = New VALRAVAN.clsCredential
        Dim ldstCredentialPreviousYear As New IXVENOR.Datasets.Standard.dstCredential.tblCredentialDataTable
        Dim ldrwCredentialPreviousYear As IXVENOR.Datasets.Standard.dstCredential.tblCredentialRow
        Dim lobjCredentialCurrentYear As BRASAVEL.clsCredential = New BRASAVEL.clsCredential
        Dim ldstCredentialCurrentYear As New DORVAVO.Datasets.Standard.dstCredential.tblCredentialDataTable
        Dim strUserNameCurrentYear As String = ""
        Dim strPasswordCurrentYear As String = ""

        blnSuccess = False
        On Error GoTo ErrorTrap
        rlngTargetPKCredential = -1

        'find the Credential for the current year
        If lobjCredentialCurrentYear.GetCredentialRow(vlngSourcePKCredential, ldstCredentialCurrentYear) Then
            strUserNameCurrentYear = ldstCredentialCurrentYear(0).strUsername
            strPasswordCurrentYear = ldstCredentialCurrentYear(0).strPassword
        End If

        'find the Credential for the previous year
        If lobjCredentialPreviousYear.GetRowsByFKCredentialPreviousYear(vlngSourcePKCredential, ldstCredentialPreviousYear) Then
            For Each ldrwCredentialPreviousYear In ldstCredentialPreviousYear
                ' A row with the same username but a different password is not a match, and
                ' neither is the reverse.
                If ldrwCredentialPreviousYear.strUsername = strUserNameCurrentYear And ldrwCredentialPreviousYear.strPassword = strPasswordCurrentYear Then
                    rlngTargetPKCredential = ldrwCredentialPreviousYear.lngPKCredential
                    blnSuccess = True
                    WriteToFile("Identify Target Credential Previous Year Key", True, "[" & vlngSourcePKCredential & "]")
                    Exit For
                End If
            Next ldrwCredentialPreviousYear
        End If
        ldstCredentialPreviousYear.Dispose()
        ldstCredentialCurrentYear.Dispose()

        Return blnSuccess

ErrorTrap:
        With Err()
            If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
                .Source = "modProcessing.IdentifyTargetCredentialPK "
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function

    ''' <summary>
    ''' Matches on the message text alone, read once before the loop through the BRASAVEL email
    ''' message object.
    ''' </summary>
    Public Function IdentifyTargetEmailMessagePK(vlngSourcePKEmailMessage As Integer, ByRef rlngTargetPKEmailMessage As Integer) As Boolean

        'DESCRIPTION:   Given the appropriate Source PK for a EmailMessage record
        '               find the corresponding Target EmailMessage record based on the Message field

        'RETURNS:       True if a match was found
        'Also, Passes the target PK by Ref

        Dim lblnSuccess As Boolean

        Dim ldrEmailMessage As IXVENOR.Datasets.Standard.dstEmailMessage.tblEmailMessageRow
        Dim ldstEmailMessage As New IXVENOR.Datasets.Standard.dstEmailMessage.tblEmailMessageDataTable
        Dim lobjEmailMessagePreviousYear As VALRAVAN.clsEmailMessage = New VALRAVAN.clsEmailMessage
        Dim lobjEmailMessageCurrentYear As BRASAVEL.clsEmailMessage = New BRASAVEL.clsEmailMessage

        Dim strSourceMessage As String = ""

        lblnSuccess = False

        ' This function uses structured Try/Catch instead of On Error. Its errors therefore reach
        ' the caller without the Source relabelling the other functions apply.
        Try
            rlngTargetPKEmailMessage = -1

            'get the Source fields values
            Call lobjEmailMessageCurrentYear.GetMessageForEmailMessage(vlngSourcePKEmailMessage, strSourceMessage)

            'find the EmailMessage for the previous year
            If lobjEmailMessagePreviousYear.GetRowsByFKEmailMessagePreviousYear(vlngSourcePKEmailMessage, ldstEmailMessage) Then
                For Each ldrEmailMessage In ldstEmailMessage
                    If ldrEmailMessage.strMessage = strSourceMessage Then
                        rlngTargetPKEmailMessage = ldrEmailMessage.lngPKEmailMessage
                        lblnSuccess = True
                        WriteToFile("Identify Target Email Message Previous Year Key", True, "[" & vlngSourcePKEmailMessage & "]")
                        Exit For
                    End If
                Next ldrEmailMessage
            End If
            ' Dispose sits inside the Try, so it runs only when no exception occurred before it.
            ldstEmailMessage.Dispose()

            Return lblnSuccess

        Catch lexException As Exception
            ' A bare Throw rethrows the caught exception unchanged, keeping its original stack
            ' trace.
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Matches on the price list text from the first row of the BRASAVEL lookup. The first
    ''' previous-year row with an equal strPriceList supplies the key.
    ''' </summary>
    Public Function IdentifyTargetPriceListPK(vlngSourcePKPriceList As Integer, ByRef rlngTargetPKPriceList As Integer) As Boolean

        'Summary:   Returns true/false for success or not of identifying a valid target PK and passes
        '           the resulting Target PK by Ref

        Dim blnSuccess As Boolean

        Dim lobjPriceListPreviousYear As VALRAVAN.clsPriceList = New VALRAVAN.clsPriceList
        Dim ldstPriceListPreviousYear As New IXVENOR.Datasets.Standard.dstPriceList.tblPriceListDataTable
        Dim ldrwPriceListPreviousYear As IXVENOR.Datasets.Standard.dstPriceList.tblPriceListRow
        Dim lobjPriceListCurrentYear As BRASAVEL.clsPriceList = New BRASAVEL.clsPriceList
        Dim ldstPriceListCurrentYear As New DORVAVO.Datasets.Standard.dstPriceList.tblPriceListDataTable
        Dim strPriceListCurrentYear As String = ""

        blnSuccess = False
        On Error GoTo ErrorTrap
        rlngTargetPKPriceList = -1

        'find the PriceList for the current year
        If lobjPriceListCurrentYear.GetPriceListRow(vlngSourcePKPriceList, ldstPriceListCurrentYear) Then
            ' Only row 0 is read. If GetPriceListRow returns False, the comparison below runs
            ' against the initial value.
            strPriceListCurrentYear = ldstPriceListCurrentYear(0).strPriceList
        End If

        'find the PriceList for the previous year
        If lobjPriceListPreviousYear.GetRowsByFKPriceListPreviousYear(vlngSourcePKPriceList, ldstPriceListPreviousYear) Then
            For Each ldrwPriceListPreviousYear In ldstPriceListPreviousYear
                If ldrwPriceListPreviousYear.strPriceList = strPriceListCurrentYear Then
                    rlngTargetPKPriceList = ldrwPriceListPreviousYear.lngPKPriceList
                    blnSuccess = True
                    WriteToFile("Identify Target PriceList Previous Year Key", True, "[" & vlngSourcePKPriceList & "]")
                    Exit For
                End If
            Next ldrwPriceListPreviousYear
        End If
        ldstPriceListPreviousYear.Dispose()
        ldstPriceListCurrentYear.Dispose()

        Return blnSuccess

ErrorTrap:
        With Err()
            If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
                .Source = "modProcessing.IdentifyTargetPriceListPK "
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function

    ''' <summary>
    ''' Matches on the role text from row 0 of the BRASAVEL lookup. The first previous-year row with
    ''' an equal strRole wins.
    ''' </summary>
    Public Function IdentifyTargetRolePK(vlngSourcePKRole As Integer, ByRef rlngTargetPKRole As Integer) As Boolean

        'Summary:   Returns true/false for success or not of identifying a valid target PK and passes
        '           the resulting Target PK by Ref

        Dim blnSuccess As Boolean

        Dim lobjRolePreviousYear As VALRAVAN.clsRole = New VALRAVAN.clsRole
        Dim ldstRolePreviousYear As New IXVENOR.Datasets.Standard.dstRole.tblRoleDataTable
        Dim ldrwRolePreviousYear As IXVENOR.Datasets.Standard.dstRole.tblRoleRow
        Dim lobjRoleCurrentYear As BRASAVEL.clsRole = New BRASAVEL.clsRole
        Dim ldstRoleCurrentYear As New DORVAVO.Datasets.Standard.dstRole.tblRoleDataTable
        Dim strRoleCurrentYear As String = ""

        blnSuccess = False
        On Error GoTo ErrorTrap
        rlngTargetPKRole = -1

        'find the Role for the current year
        If lobjRoleCurrentYear.GetRoleRow(vlngSourcePKRole, ldstRoleCurrentYear) Then
            ' If GetRoleRow returns False, this line is skipped and the loop still compares
            ' against the initial value.
            strRoleCurrentYear = ldstRoleCurrentYear(0).strRole
        End If

        'find the Role for the previous year
        If lobjRolePreviousYear.GetRowsByFKRolePreviousYear(vlngSourcePKRole, ldstRolePreviousYear) Then
            For Each ldrwRolePreviousYear In ldstRolePreviousYear
                If ldrwRolePreviousYear.strRole = strRoleCurrentYear Then
                    rlngTargetPKRole = ldrwRolePreviousYear.lngPKRole
                    blnSuccess = True
                    WriteToFile("Identify Target Role Previous Year Key", True, "[" & vlngSourcePKRole & "]")
                    Exit For
                End If
            Next ldrwRolePreviousYear
        End If
        ldstRolePreviousYear.Dispose()
        ldstRoleCurrentYear.Dispose()

        Return blnSuccess

ErrorTrap:
        With Err()
            If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
                .Source = "modProcessing.IdentifyTargetRolePK "
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function

    ''' <summary>
    ''' Matches on team name, with the same structure as the beneficiary lookup. The first row whose
    ''' strTeamName equals the name BRASAVEL.clsTeam returns for the source key supplies the target
    ''' key.
    ''' </summary>
    Public Function IdentifyTargetTeamPK(vlngSourcePKTeam As Integer, ByRef rlngTargetPKTeam As Integer) As Boolean

        'Summary:   Returns true/false for success or not of identifying a valid target PK and passes
        '           the resulting Target PK by Ref

        Dim blnSuccess As Boolean

        Dim lobjTeam As VALRAVAN.clsTeam = New VALRAVAN.clsTeam
        Dim ldstTeam As New IXVENOR.Datasets.Standard.dstTeam.tblTeamDataTable
        Dim ldrwTeam As IXVENOR.Datasets.Standard.dstTeam.tblTeamRow

        blnSuccess = False
        On Error GoTo ErrorTrap
        rlngTargetPKTeam = -1

        'find the Team for the previous year
        If lobjTeam.GetRowsByFKTeamPreviousYear(vlngSourcePKTeam, ldstTeam) Then
            For Each ldrwTeam In ldstTeam
                ' GetTeamNameForPK is called again for each row compared until a match is found.
                If ldrwTeam.strTeamName = BRASAVEL.clsTeam.GetTeamNameForPK(vlngSourcePKTeam) Then
                    rlngTargetPKTeam = ldrwTeam.lngPKTeam
                    blnSuccess = True
                    WriteToFile("Identify Target Team Previous Year Key", True, "[" & vlngSourcePKTeam & "]")
                    Exit For
                End If
            Next ldrwTeam
        End If

        ldstTeam.Dispose()

        Return blnSuccess

ErrorTrap:
        With Err()
            If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
                .Source = "modProcessing.IdentifyTargetTeamPK "
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function

    ''' <summary>
    ''' A row counts as a match only when both its description and its activity group name equal
    ''' those read from row 0 of the BRASAVEL lookup.
    ''' </summary>
    Public Function IdentifyTargetLUActivityGroupPK(vlngSourcePKLUActivityGroup As Integer, ByRef rlngTargetPKLUActivityGroup As Integer) As Boolean

        'Summary:   Returns true/false for success or not of identifying a valid target PK and passes
        '           the resulting Target PK by Ref

        Dim blnSuccess As Boolean

        Dim lobjLUActivityGroupPreviousYear As VALRAVAN.clsLUActivityGroup = New VALRAVAN.clsLUActivityGroup
        Dim ldstLUActivityGroupPreviousYear As New IXVENOR.Datasets.Standard.dstLUActivityGroup.tblLUActivityGroupDataTable
        Dim ldrwLUActivityGroupPreviousYear As IXVENOR.Datasets.Standard.dstLUActivityGroup.tblLUActivityGroupRow
        Dim lobjLUActivityGroupCurrentYear As BRASAVEL.clsLUActivityGroup = New BRASAVEL.clsLUActivityGroup
        Dim ldstLUActivityGroupCurrentYear As New DORVAVO.Datasets.Standard.dstLUActivityGroup.tblLUActivityGroupDataTable
        Dim strLUActivityGroupCurrentYear As String = ""
        Dim strDescriptionCurrentYear As String = ""

        blnSuccess = False
        On Error GoTo ErrorTrap
        rlngTargetPKLUActivityGroup = -1

        'find the LUActivityGroup for the current year
        If lobjLUActivityGroupCurrentYear.GetLUActivityGroupRow(vlngSourcePKLUActivityGroup, ldstLUActivityGroupCurrentYear) Then
            ' Both fields come from the same first row. If GetLUActivityGroupRow returns False,
            ' neither is set and the loop compares against the initial values.
            strDescriptionCurrentYear = ldstLUActivityGroupCurrentYear(0).strDescription
            strLUActivityGroupCurrentYear = ldstLUActivityGroupCurrentYear(0).strActivityGroupName
        End If

        'find the FKLUActivityGroup for the previous year
        If lobjLUActivityGroupPreviousYear.GetRowsByFKLUActivityGroupPreviousYear(vlngSourcePKLUActivityGroup, ldstLUActivityGroupPreviousYear) Then
            For Each ldrwLUActivityGroupPreviousYear In ldstLUActivityGroupPreviousYear
                'has it the same Description and activity group fields?
                If ldrwLUActivityGroupPreviousYear.strDescription = strDescriptionCurrentYear And ldrwLUActivityGroupPreviousYear.strActivityGroupName = strLUActivityGroupCurrentYear Then
                    rlngTargetPKLUActivityGroup = ldrwLUActivityGroupPreviousYear.lngPKLUActivityGroup
                    blnSuccess = True
                    WriteToFile("Identify Target LU Activity Group Previous Year Key", True, "[" & vlngSourcePKLUActivityGroup & "]")
                    Exit For
                End If
            Next ldrwLUActivityGroupPreviousYear
        End If
        ldstLUActivityGroupPreviousYear.Dispose()
        ldstLUActivityGroupCurrentYear.Dispose()

        Return blnSuccess

ErrorTrap:
        With Err()
            If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
                .Source = "modProcessing.IdentifyTargetLUActivityGroupPK "
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function

    ''' <summary>
    ''' The parameter order differs from IdentifyTargetGLRecordPK: here the ByRef output comes
    ''' second and the company key last. Positional callers must keep this order, or the company key
    ''' lands in the output slot.
    ''' </summary>
    Public Function IdentifyTargetPayrollGroupPK(vlngSourcePKPayrollGroup As Integer, ByRef rlngTargetPKPayrollGroup As Integer, vlngTargetPKCompany As Integer) As Boolean

        'Summary:   Returns true/false for success or not of identifying a valid target PK and passes
        '           the resulting Target PK by Ref

        Dim blnSuccess As Boolean

        Dim lobjPayrollGroup As VALRAVAN.clsPayrollGroup = New VALRAVAN.clsPayrollGroup
        Dim ldstPayrollGroup As New IXVENOR.Datasets.Standard.dstPayrollGroup.tblPayrollGroupDataTable
        Dim ldrwPayrollGroup As IXVENOR.Datasets.Standard.dstPayrollGroup.tblPayrollGroupRow

        blnSuccess = False
        On Error GoTo ErrorTrap
        rlngTargetPKPayrollGroup = -1

        'find the PayrollGroup for the previous year (by company)
        If lobjPayrollGroup.GetRowsByFKPayrollGroupPreviousYear(vlngSourcePKPayrollGroup, ldstPayrollGroup) Then
            For Each ldrwPayrollGroup In ldstPayrollGroup
                ' As in the general ledger lookup, the company decides the match. Exit For makes
                ' the first row for that company win when there are several.
                If ldrwPayrollGroup.lngFKCompany = vlngTargetPKCompany Then
                    rlngTargetPKPayrollGroup = ldrwPayrollGroup.lngPKPayrollGroup
                    blnSuccess = True
                    ' The log line records the source payroll group key, not the company or the
                    ' target key.
                    WriteToFile("Identify Target Payroll Group Previous Year Key", True, "[" & vlngSourcePKPayrollGroup & "]")
                    Exit For
                End If
            Next ldrwPayrollGroup
        End If
        ldstPayrollGroup.Dispose()

        Return blnSuccess

ErrorTrap:
        With Err()
            If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
                .Source = "modProcessing.IdentifyTargetPayrollGroupPK "
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function

End Module
