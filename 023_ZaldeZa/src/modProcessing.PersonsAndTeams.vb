' Copies person, contact-type, payment-method, team, user-team, company email-message and
' payroll-group rows from a source store into a target store, one routine per table. Most routines
' first check that the table exists with a clsMetaData GetTable call and read source rows through
' a BRASAVEL class into a DORVAVO typed table. Each source row's values go into a new IXVENOR row
' through CopyTableObjectValues. The primary key is then set to -1 and foreign keys are rewritten
' before the row is inserted through the matching VALRAVAN class. An insert that returns messages
' is logged with WriteToFile and turns the Boolean result False, but the loop carries on; runtime
' errors go back to the caller. ProcessCompanyPerson passes each new person key on to
' ProcessContactType, and the IdentifyTarget...PK helpers turn source foreign keys into the values
' written to target rows.
Partial Module modProcessing

    ''' <summary>
    ''' Adds one contact-type row that ties the target person key to the given enum value. It
    ''' returns True when it attempts nothing or when the insert leaves no messages. Example:
    ''' vlngTargetPKPerson = 0 skips the insert and still returns True. With 57 and tblContactType
    ''' present, it builds a row with lngFKContact = 57.
    ''' </summary>
    Public Function InsertContactType(ByVal vlngTargetPKPerson As Integer, ByVal vlngenmContactType As GalneRen.Generic.Enums.ContactType) As Boolean

        On Error GoTo ErrorTrap

        Dim mblnOK As Boolean = True
        Dim ldtblContactType As New IXVENOR.Datasets.Standard.dstContactType.tblContactTypeDataTable
        Dim lrowTarget As IXVENOR.Datasets.Standard.dstContactType.tblContactTypeRow
        Dim lrowSource As DataRow
        Dim ldtbTable As DataTable
        Dim lblnTableExists As Boolean
        Dim lobjContactType As New VALRAVAN.clsContactType
        Dim lcolMessages As New List(Of VALRAVAN.clsBLLMessage)
        Dim lobjMetaData As New VALRAVAN.clsMetaData

        ldtbTable = New DataTable
        ' The existence check uses the VALRAVAN metadata object. When GetTable returns False, no
        ' row is built and the function returns True.
        lblnTableExists = lobjMetaData.GetTable(ldtbTable, "tblContactType")
        If (vlngTargetPKPerson > 0) And (lblnTableExists = True) Then
            ldtblContactType = New IXVENOR.Datasets.Standard.dstContactType.tblContactTypeDataTable
            lrowTarget = ldtblContactType.NewRow
            lrowTarget.lngFKContact = vlngTargetPKPerson
            lrowTarget.lngenmContactType = vlngenmContactType
            ' vlngTargetPKPerson goes in as InsertRow's second argument. Any entry in lcolMessages
            ' counts as a failure, but only the first message's text reaches the log.
            Call lobjContactType.InsertRow(lrowTarget, vlngTargetPKPerson, lcolMessages)
            If lcolMessages.Count > 0 Then
                WriteToFile("Contact Type Insert failed " & lcolMessages.Item(0).MessageDescription, False, "[ for Person lngFKContact = " & vlngTargetPKPerson & "]")
                mblnOK = False
            End If
        End If

        ' This runs on both paths because ldtblContactType was created at its declaration, not
        ' inside the If.
        ldtblContactType.Dispose()
        ldtblContactType = Nothing
        lrowTarget = Nothing

TidyUpAndExit:
        InsertContactType = mblnOK
        Exit Function

' Err.Raise throws straight back to the caller, so the error is not absorbed here. Source is
' replaced with this routine's name only when it equals the application title, compared in upper
' case. A Source set by a deeper routine is kept.
ErrorTrap:
        With Err
            If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then .Source = "modProcessing.InsertContactType"
            .Raise(Err.Number, .Source, Err.Description)
        End With
        GoTo TidyUpAndExit

    End Function

    ''' <summary>
    ''' Copies every person of one source company to the target company and, for each one, its
    ''' contact types. It returns False when the source rows cannot be read or when any insert
    ''' leaves messages. A missing source tblPerson table gives True.
    ''' </summary>
    Public Function ProcessCompanyPerson(ByVal vlngSourcePKCompany As Integer, ByVal vlngTargetPKCompany As Integer, ByVal vblnAlreadyMigrated As Boolean) As Boolean

        On Error GoTo ErrorTrap

        Dim mblnOK As Boolean = True
        Dim mblnRecordInserted As Boolean = False
        Dim ldtblPerson As DORVAVO.Datasets.Standard.dstPerson.tblPersonDataTable
        Dim ldtblTargetPerson As New IXVENOR.Datasets.Standard.dstPerson.tblPersonDataTable
        Dim lrowTarget As IXVENOR.Datasets.Standard.dstPerson.tblPersonRow
        Dim lrowSource As DORVAVO.Datasets.Standard.dstPerson.tblPersonRow
        Dim ldtbTable As DataTable
        Dim lblnTableExists As Boolean
        Dim lobjPerson As New BRASAVEL.clsPerson
        Dim lobjTargetPerson As New VALRAVAN.clsPerson
        Dim lcolMessages As New List(Of VALRAVAN.clsBLLMessage)
        Dim llngTargetPerson As Integer
        Dim lobjMetaData As New VALRAVAN.clsMetaData
        Dim lobjMetaData18 As New BRASAVEL.clsMetaData
        Dim llngLU As Integer

        ldtbTable = New DataTable
        ' Existence is checked with lobjMetaData18, the BRASAVEL metadata object, which belongs to
        ' the same family as the row reader lobjPerson.
        lblnTableExists = lobjMetaData18.GetTable(ldtbTable, "tblPerson")
        If lblnTableExists = True Then
            ldtblPerson = New DORVAVO.Datasets.Standard.dstPerson.tblPersonDataTable
            If lobjPerson.GetRowsByFKCompany(vlngSourcePKCompany, ldtblPerson) = True Then
                If ldtblPerson.Count > 0 Then
                    ' Called once per company, before any row is copied, and only when the company
                    ' has at least one person.
                    Call SelectSourceUserRecords(gobjGlobalData.SourceUsers)
                    For Each lrowSource In ldtblPerson.Rows
                        lrowTarget = ldtblTargetPerson.NewRow
                        ' Fills the target row from the source row by the tblPerson metadata. The
                        ' key and foreign-key assignments that follow must come after this call so
                        ' they are not overwritten by copied values.
                        Call lobjMetaData.CopyTableObjectValues("tblPerson", lrowSource, lrowTarget)
                        ' -1 marks the row as new. llngTargetPerson, passed as InsertRow's second
                        ' argument, is then used as the target person key for the contact-type
                        ' copy.
                        lrowTarget.lngPKPerson = -1
                        lrowTarget.lngFKCompany = vlngTargetPKCompany
                        ' The title key is not carried over as-is. A source lngFKLUTitle of 3 is
                        ' replaced by whatever value IdentifyTargetLUTitlePK writes into llngLU.
                        Call IdentifyTargetLUTitlePK(lrowSource.lngFKLUTitle, llngLU)
                        lrowTarget.lngFKLUTitle = llngLU
                        Call lobjTargetPerson.InsertRow(lrowTarget, llngTargetPerson, lcolMessages)

                        ' Runs for every person inside the loop, from the source person key to the
                        ' key returned by this row's insert. It is called before the insert's
                        ' messages are checked.
                        Call ProcessContactType(lrowSource.lngPKPerson, llngTargetPerson, vlngTargetPKCompany)

                        If lcolMessages.Count > 0 Then
                            WriteToFile("Person Insert failed " & lcolMessages.Item(0).MessageDescription, False, "[ for Source lngPKCompany = " & vlngSourcePKCompany & "]")
                            mblnOK = False
                        End If
                    Next
                End If
            Else
                mblnOK = False
            End If
            ' Disposed only in the table-exists branch because ldtblPerson is created only there.
            ldtblPerson.Dispose()
        End If

        ldtblPerson = Nothing
        lrowTarget = Nothing
        lrowSource = Nothing

TidyUpAndExit:
        ProcessCompanyPerson = mblnOK
        Exit Function

ErrorTrap:
        With Err
            If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then .Source = "modProcessing.ProcessCompanyPerson"
            .Raise(Err.Number, .Source, Err.Description)
        End With
        GoTo TidyUpAndExit

    End Function

    ''' <summary>
    ''' Copies the payment-method rows of one source invoice onto the target invoice. Success and
    ''' failure follow the same rules as the person copy: a failed read or any insert message gives
    ''' False, and a missing table gives True.
    ''' </summary>
    Public Function ProcessPaymentMethod(ByVal vlngSourcePKInvoice As Integer, ByVal vlngTargetPKInvoice As Integer) As Boolean

        On Error GoTo ErrorTrap

        Dim mblnOK As Boolean = True
        Dim mblnRecordInserted As Boolean = False
        Dim ldtblPaymentMethod As DORVAVO.Datasets.Standard.dstPaymentMethod.tblPaymentMethodDataTable
        Dim ldtblTargetPaymentMethod As New IXVENOR.Datasets.Standard.dstPaymentMethod.tblPaymentMethodDataTable
        Dim lrowTarget As IXVENOR.Datasets.Standard.dstPaymentMethod.tblPaymentMethodRow
        Dim lrowSource As DORVAVO.Datasets.Standard.dstPaymentMethod.tblPaymentMethodRow
        Dim ldtbTable As DataTable
        Dim lblnTableExists As Boolean
        Dim lobjPaymentMethod As New BRASAVEL.clsPaymentMethod
        Dim lobjTargetPaymentMethod As New VALRAVAN.clsPaymentMethod
        Dim lcolMessages As New List(Of VALRAVAN.clsBLLMessage)
        Dim llngTargetPaymentMethod As Integer
        Dim lobjMetaData As New VALRAVAN.clsMetaData

        ldtbTable = New DataTable
        ' Unlike the other copy routines that check a table, this one checks existence with the
        ' VALRAVAN metadata object rather than lobjMetaData18.
        lblnTableExists = lobjMetaData.GetTable(ldtbTable, "tblPaymentMethod")
        If lblnTableExists = True Then
            ldtblPaymentMethod = New DORVAVO.Datasets.Standard.dstPaymentMethod.tblPaymentMethodDataTable
            If lobjPaymentMethod.GetRowsByFKInvoice(vlngSourcePKInvoice, ldtblPaymentMethod) = True Then
                If ldtblPaymentMethod.Count > 0 Then
                    For Each lrowSource In ldtblPaymentMethod.Rows
                        lrowTarget = ldtblTargetPaymentMethod.NewRow
                        Call lobjMetaData.CopyTableObjectValues("tblPaymentMethod", lrowSource, lrowTarget)
                        ' Clearing the key and pointing the row at the target invoice overrides
                        ' the values copied from the source row.
                        lrowTarget.lngPKPaymentMethod = -1
                        lrowTarget.lngFKInvoice = vlngTargetPKInvoice
                        Call lobjTargetPaymentMethod.InsertRow(lrowTarget, llngTargetPaymentMethod, lcolMessages)
                        If lcolMessages.Count > 0 Then
                            WriteToFile("Payment Method Insert failed " & lcolMessages.Item(0).MessageDescription, False, "[ for Source lngPKInvoice = " & vlngSourcePKInvoice & "]")
                            mblnOK = False
                        End If
                    Next
                End If
            Else
                mblnOK = False
            End If
            ' Both source-side tables are released inside the branch that created the reader
            ' table. The target table is released after the branch because it exists on every
            ' path.
            ldtbTable.Dispose()
            ldtblPaymentMethod.Dispose()
        End If

        ldtblTargetPaymentMethod.Dispose()
        ldtblPaymentMethod = Nothing
        lrowTarget = Nothing
        lrowSource = Nothing

TidyUpAndExit:
        ProcessPaymentMethod = mblnOK
        Exit Function

ErrorTrap:
        With Err
            If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then .Source = "modProcessing.ProcessPaymentMethod"
            .Raise(Err.Number, .Source, Err.Description)
        End With
        GoTo TidyUpAndExit

    End Function

    ''' <summary>
    ''' Copies every source user-team row that has no matching target row, rewriting both the user
    ''' and the team key. Errors pass to the caller unchanged through Try and Throw. A missing
    ''' tblUserTeam table or an empty source returns True.
    ''' </summary>
    Public Function ProcessUserTeam() As Boolean

        Dim mblnOK As Boolean = True
        Dim mblnRecordInserted As Boolean = False
        Dim ldtblUserTeam As DORVAVO.Datasets.Standard.dstUserTeam.tblUserTeamDataTable
        Dim ldtblTargetUserTeam As New IXVENOR.Datasets.Standard.dstUserTeam.tblUserTeamDataTable
        Dim lrowTarget As IXVENOR.Datasets.Standard.dstUserTeam.tblUserTeamRow
        Dim lrowSource As DORVAVO.Datasets.Standard.dstUserTeam.tblUserTeamRow
        Dim ldtbTable As DataTable
        Dim lblnTableExists As Boolean
        Dim lobjUserTeam As New BRASAVEL.clsUserTeam
        Dim lobjTargetUserTeam As New VALRAVAN.clsUserTeam
        Dim lcolMessages As New List(Of VALRAVAN.clsBLLMessage)
        Dim llngTargetUserTeam As Integer
        Dim llngTargetTeam As Integer
        Dim llngTargetUser As Integer
        Dim lobjMetaData As New VALRAVAN.clsMetaData
        Dim lobjMetaData18 As New BRASAVEL.clsMetaData

        ldtbTable = New DataTable
        Try
            lblnTableExists = lobjMetaData18.GetTable(ldtbTable, "tblUserTeam")
            If lblnTableExists = True Then
                ldtblUserTeam = New DORVAVO.Datasets.Standard.dstUserTeam.tblUserTeamDataTable
                If lobjUserTeam.GetUserTeamRows(ldtblUserTeam) = True Then
                    If ldtblUserTeam.Count > 0 Then
                        For Each lrowSource In ldtblUserTeam.Rows
                            ' A new target table for each source row makes the count below reflect
                            ' only this row's lookup, not rows left from earlier iterations.
                            ldtblTargetUserTeam = New IXVENOR.Datasets.Standard.dstUserTeam.tblUserTeamDataTable
                            lrowTarget = ldtblTargetUserTeam.NewRow
                            ' Looks up target rows by the source lngPKUserTeam. Only when the
                            ' lookup returns zero rows is the source row copied and inserted; any
                            ' match skips it silently and leaves the result unchanged.
                            Call lobjTargetUserTeam.GetRowsByFKUserTeamPreviousYear(lrowSource.lngPKUserTeam, ldtblTargetUserTeam)
                            If ldtblTargetUserTeam.Rows.Count = 0 Then
                                Call lobjMetaData.CopyTableObjectValues("tblUserTeam", lrowSource, lrowTarget)
                                lrowTarget.lngPKUserTeam = -1
                                ' Both keys are rewritten after the copy. For example, source
                                ' lngFKUser 5 and lngFKTeam 2 become whatever IdentifyTargetUserPK
                                ' and IdentifyTargetTeamPK return, not 5 and 2.
                                Call IdentifyTargetUserPK(lrowSource.lngFKUser, llngTargetUser)
                                lrowTarget.lngFKUser = llngTargetUser
                                Call IdentifyTargetTeamPK(lrowSource.lngFKTeam, llngTargetTeam)
                                lrowTarget.lngFKTeam = llngTargetTeam
                                Call lobjTargetUserTeam.InsertRow(lrowTarget, llngTargetUserTeam, lcolMessages)
                                If lcolMessages.Count > 0 Then
                                    ' The log context shows the source team key, not the user-team
                                    ' key.
                                    WriteToFile("UserTeam Insert failed " & lcolMessages.Item(0).MessageDescription, False, "[ for Source UserTeam = " & lrowSource.lngFKTeam & "]")
                                    mblnOK = False
                                End If

                            End If
                        Next
                    End If
                Else
                    mblnOK = False
                End If
                ldtbTable.Dispose()
                ldtblUserTeam.Dispose()
            End If

            ldtblTargetUserTeam.Dispose()
            ldtblUserTeam = Nothing
            lrowTarget = Nothing
            lrowSource = Nothing

            Return mblnOK

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Copies source teams that have no matching target row, found by the same kind of lookup as
    ''' the user-team copy. Team rows have no foreign keys to rewrite. The copy runs only when
    ''' IsSourceVersionAvailable(2018, 86) returns True; otherwise the function returns True and
    ''' touches nothing.
    ''' </summary>
    Public Function ProcessTeam() As Boolean

        Dim mblnOK As Boolean = True
        Dim mblnRecordInserted As Boolean = False
        Dim ldtblTeam As DORVAVO.Datasets.Standard.dstTeam.tblTeamDataTable
        Dim ldtblTargetTeam As New IXVENOR.Datasets.Standard.dstTeam.tblTeamDataTable
        Dim lrowTarget As IXVENOR.Datasets.Standard.dstTeam.tblTeamRow
        Dim lrowSource As DORVAVO.Datasets.Standard.dstTeam.tblTeamRow
        Dim ldtbTable As DataTable
        Dim lblnTableExists As Boolean
        Dim lobjTeam As New BRASAVEL.clsTeam
        Dim lobjTargetTeam As New VALRAVAN.clsTeam
        Dim lcolMessages As New List(Of VALRAVAN.clsBLLMessage)
        Dim llngTargetTeam As Integer
        Dim lobjMetaData As New VALRAVAN.clsMetaData

        ldtbTable = New DataTable
        Try
            If IsSourceVersionAvailable(2018, 86) Then
                ldtblTeam = New DORVAVO.Datasets.Standard.dstTeam.tblTeamDataTable
                If lobjTeam.GetTeamRows(ldtblTeam) = True Then
                    If ldtblTeam.Count > 0 Then
                        For Each lrowSource In ldtblTeam.Rows
                            ldtblTargetTeam = New IXVENOR.Datasets.Standard.dstTeam.tblTeamDataTable
                            lrowTarget = ldtblTargetTeam.NewRow
                            ' A zero count means no target row is tied to this source lngPKTeam,
                            ' and only then is the team inserted.
                            Call lobjTargetTeam.GetRowsByFKTeamPreviousYear(lrowSource.lngPKTeam, ldtblTargetTeam)
                            If ldtblTargetTeam.Rows.Count = 0 Then
                                Call lobjMetaData.CopyTableObjectValues("tblTeam", lrowSource, lrowTarget)
                                lrowTarget.lngPKTeam = -1
                                Call lobjTargetTeam.InsertRow(lrowTarget, llngTargetTeam, lcolMessages)
                                If lcolMessages.Count > 0 Then
                                    ' The failure is logged with the source team name rather than
                                    ' a key.
                                    WriteToFile("Team Insert failed " & lcolMessages.Item(0).MessageDescription, False, "[ for Source Team = " & lrowSource.strTeamName & "]")
                                    mblnOK = False
                                End If

                            End If
                        Next
                    End If
                Else
                    mblnOK = False
                End If
                ldtblTeam.Dispose()

            End If

            ' These run on every path. ldtblTargetTeam here is the table from the last loop
            ' iteration, or the one from the declaration if the loop never ran.
            ldtbTable.Dispose()
            ldtblTargetTeam.Dispose()
            ldtblTeam = Nothing
            lrowTarget = Nothing
            lrowSource = Nothing

            Return mblnOK

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Copies one source company's email-message rows to the target company. lngFKCompany becomes
    ''' the target company key, and lngFKEmailMessage is rewritten through
    ''' IdentifyTargetEmailMessagePK. A failed read or any insert message gives False; a missing
    ''' table gives True.
    ''' </summary>
    Public Function ProcessCompanyEmailMessage(ByVal vlngSourcePKCompany As Integer, ByVal vlngTargetPKCompany As Integer, ByVal vblnAlreadyMigrated As Boolean) As Boolean

        Dim mblnOK As Boolean = True
        Dim mblnRecordInserted As Boolean = False
        Dim ldtblCompanyEmailMessage As DORVAVO.Datasets.Standard.dstCompanyEmailMessage.tblCompanyEmailMessageDataTable
        Dim ldtblTargetCompanyEmailMessage As New IXVENOR.Datasets.Standard.dstCompanyEmailMessage.tblCompanyEmailMessageDataTable
        Dim lrowTarget As IXVENOR.Datasets.Standard.dstCompanyEmailMessage.tblCompanyEmailMessageRow
        Dim lrowSource As DORVAVO.Datasets.Standard.dstCompanyEmailMessage.tblCompanyEmailMessageRow
        Dim ldtbTable As DataTable
        Dim lblnTableExists As Boolean
        Dim lobjCompanyEmailMessage As New BRASAVEL.clsCompanyEmailMessage
        Dim lobjTargetCompanyEmailMessage As New VALRAVAN.clsCompanyEmailMessage
        Dim lcolMessages As New List(Of VALRAVAN.clsBLLMessage)
        Dim llngTargetCompanyEmailMessage As Integer
        Dim llngEmailMessage As Integer
        Dim lobjMetaData As New VALRAVAN.clsMetaData
        Dim lobjMetaData18 As New BRASAVEL.clsMetaData

        ldtbTable = New DataTable
        Try
            lblnTableExists = lobjMetaData18.GetTable(ldtbTable, "tblCompanyEmailMessage")
            If lblnTableExists = True Then
                ldtblCompanyEmailMessage = New DORVAVO.Datasets.Standard.dstCompanyEmailMessage.tblCompanyEmailMessageDataTable
                If lobjCompanyEmailMessage.GetRowsByFKCompany(vlngSourcePKCompany, ldtblCompanyEmailMessage) = True Then
                    If ldtblCompanyEmailMessage.Count > 0 Then
                        For Each lrowSource In ldtblCompanyEmailMessage.Rows
                            lrowTarget = ldtblTargetCompanyEmailMessage.NewRow
                            Call lobjMetaData.CopyTableObjectValues("tblCompanyEmailMessage", lrowSource, lrowTarget)
                            lrowTarget.lngPKCompanyEmailMessage = -1
                            lrowTarget.lngFKCompany = vlngTargetPKCompany
                            ' The source email-message key is replaced by the value
                            ' IdentifyTargetEmailMessagePK writes into llngEmailMessage, so source
                            ' and target message keys need not match.
                            Call IdentifyTargetEmailMessagePK(lrowSource.lngFKEmailMessage, llngEmailMessage)
                            lrowTarget.lngFKEmailMessage = llngEmailMessage
                            Call lobjTargetCompanyEmailMessage.InsertRow(lrowTarget, llngTargetCompanyEmailMessage, lcolMessages)
                            If lcolMessages.Count > 0 Then
                                WriteToFile("Company EmailMessage Insert failed " & lcolMessages.Item(0).MessageDescription, False, "[ for Source lngPKCompany = " & vlngSourcePKCompany & "]")
                                mblnOK = False
                            End If
                        Next
                    End If
                Else
                    mblnOK = False
                End If
                ldtblCompanyEmailMessage.Dispose()
                ldtbTable.Dispose()
            End If

            ' The target table is disposed on every path, including when the source table is
            ' absent.
            Call ldtblTargetCompanyEmailMessage.Dispose()

            ldtblCompanyEmailMessage = Nothing
            lrowTarget = Nothing
            lrowSource = Nothing

            Return mblnOK

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Copies the payroll groups of one source company to the target company. When the source has
    ''' no tblPayrollGroup table, it inserts exactly one group named (None) for the target company
    ''' instead.
    ''' </summary>
    Public Function ProcessCompanyPayrollGroup(ByVal vlngSourcePKCompany As Integer, ByVal vlngTargetPKCompany As Integer) As Boolean

        Dim mblnOK As Boolean = True
        Dim mblnRecordInserted As Boolean = False
        Dim ldtblPayrollGroup As DORVAVO.Datasets.Standard.dstPayrollGroup.tblPayrollGroupDataTable
        Dim ldtblTargetPayrollGroup As New IXVENOR.Datasets.Standard.dstPayrollGroup.tblPayrollGroupDataTable
        Dim lrowTarget As IXVENOR.Datasets.Standard.dstPayrollGroup.tblPayrollGroupRow
        Dim lrowSource As DORVAVO.Datasets.Standard.dstPayrollGroup.tblPayrollGroupRow
        Dim ldtbTable As DataTable
        Dim lblnTableExists As Boolean
        Dim lobjPayrollGroup As New BRASAVEL.clsPayrollGroup
        Dim lobjTargetPayrollGroup As New VALRAVAN.clsPayrollGroup
        Dim lcolMessages As New List(Of VALRAVAN.clsBLLMessage)
        Dim llngTargetPayrollGroup As Integer
        Dim lobjMetaData As New VALRAVAN.clsMetaData
        Dim lobjMetaData18 As New BRASAVEL.clsMetaData

        ldtbTable = New DataTable
        Try
            lblnTableExists = lobjMetaData18.GetTable(ldtbTable, "tblPayrollGroup")
            If lblnTableExists = True Then
                ldtblPayrollGroup = New DORVAVO.Datasets.Standard.dstPayrollGroup.tblPayrollGroupDataTable
                ' A False from the reader makes the result False, while a readable but empty
                ' company inserts nothing and returns True.
                If lobjPayrollGroup.GetRowsByFKCompany(vlngSourcePKCompany, ldtblPayrollGroup) = True Then
                    If ldtblPayrollGroup.Count > 0 Then
                        For Each lrowSource In ldtblPayrollGroup.Rows
                            lrowTarget = ldtblTargetPayrollGroup.NewRow
                            Call lobjMetaData.CopyTableObjectValues("tblPayrollGroup", lrowSource, lrowTarget)
                            lrowTarget.lngPKPayrollGroup = -1
                            lrowTarget.lngFKCompany = vlngTargetPKCompany
                            Call lobjTargetPayrollGroup.InsertRow(lrowTarget, llngTargetPayrollGroup, lcolMessages)
                            If lcolMessages.Count > 0 Then
                                WriteToFile("Company PayrollGroup Insert failed " & lcolMessages.Item(0).MessageDescription, False, "[ for Source lngPKCompany = " & vlngSourcePKCompany & "]")
                                mblnOK = False
                            End If
                        Next
                    End If
                Else
                    mblnOK = False
                End If
                ldtblPayrollGroup.Dispose()
                ldtbTable.Dispose()
            Else

                ' The placeholder sets only these columns, with lngFKPayrollGroupPreviousYear = -1
                ' and the two numeric fields at 0. The messages from its insert are not inspected,
                ' so this branch returns True unless InsertRow throws.
                lrowTarget = ldtblTargetPayrollGroup.NewRow
                lrowTarget.lngPKPayrollGroup = -1
                lrowTarget.lngFKCompany = vlngTargetPKCompany
                lrowTarget.strPayrollGroupName = "(None)"
                lrowTarget.lngenmPortalStatus = 0
                lrowTarget.lngWPKPayrollGroup = 0
                lrowTarget.lngFKPayrollGroupPreviousYear = -1
                Call lobjTargetPayrollGroup.InsertRow(lrowTarget, llngTargetPayrollGroup, lcolMessages)

            End If

            ' Runs on both branches because the target table was created at its declaration and is
            ' used by the placeholder insert as well as the copy loop.
            ldtblTargetPayrollGroup.Dispose()
            ldtblPayrollGroup = Nothing
            lrowTarget = Nothing
            lrowSource = Nothing

            Return mblnOK

        Catch ex As Exception
            Throw
        End Try

    End Function

End Module
