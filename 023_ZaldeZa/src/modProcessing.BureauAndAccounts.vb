' Copies bureau, role, credential, account, resource-schedule and company-activity records from
' the source dataset classes (DORVAVO rows read through BRASAVEL) into the target dataset classes
' (IXVENOR rows written through VALRAVAN), one table per function. Each function first asks
' clsMetaData.GetTable for the table structure, reads source rows, decides which ones still need
' migrating, builds a target row (usually via CopyTableObjectValues), rewrites foreign keys to
' target keys and calls InsertRow. A failed insert is logged through WriteToFile and turns the
' Boolean result to False, but the loop carries on with the next row. Runtime errors are not
' turned into False; they are raised again to the caller. ProcessCompanyActivity fills
' gobjGlobalData.SourceUsers, which ProcessResourceSchedule then iterates, so the two depend on
' call order.
Partial Module modProcessing

	''' <summary>
	''' Migrate table tblCompanyActivity for a customer
	''' </summary>
	''' <returns>Boolean</returns>
	Public Function ProcessCompanyActivity(ByVal vlngSourcePKCompany As Integer, ByVal vlngTargetPKCompany As Integer, ByVal vblnAlreadyMigrated As Boolean) As Boolean

		' Any runtime error jumps to the handler at the end, which raises it again, so the caller
		' sees an exception rather than a False result.
		On Error GoTo ProcessCompanyActivity_Error

		Dim lngNewPKID As Integer
		Dim lngTargetFKActivity As Integer
		Dim objSourceRow As DORVAVO.Datasets.Standard.dstCompanyActivity.tblCompanyActivityRow
		Dim objTargetRow As IXVENOR.Datasets.Standard.dstCompanyActivity.tblCompanyActivityRow
		Dim objSource As DORVAVO.Datasets.Standard.dstCompanyActivity.tblCompanyActivityDataTable
		Dim objTarget As New IXVENOR.Datasets.Standard.dstCompanyActivity.tblCompanyActivityDataTable
		Dim objSourceTable As New BRASAVEL.clsCompanyActivity
		Dim objTargetTable As New VALRAVAN.clsCompanyActivity
		Dim colMessages As New List(Of VALRAVAN.clsBLLMessage)
		' The result starts as True and is only ever cleared, so one failed row makes the whole
		' call return False even though the other rows are still processed.
		ProcessCompanyActivity = True
		Dim blnFound As Boolean = False
		Dim objData As New DataTable
		' All the work below is gated on GetTable succeeding; if it fails, no rows are read and
		' the function still returns True.
		Dim objMetaData As New VALRAVAN.clsMetaData


		'Get the table structures
		If objMetaData.GetTable(objData, "tblCompanyActivity") Then

			objSource = New DORVAVO.Datasets.Standard.dstCompanyActivity.tblCompanyActivityDataTable
			' Only the activities of the given source company are read; a False return from the
			' reader makes the result False without touching the target.
			If objSourceTable.GetRowsByFKCompany(vlngSourcePKCompany, objSource) Then
				' The global source user list is loaded only when the company has at least one
				' activity row; ProcessResourceSchedule later walks the same list.
				If objSource.Count > 0 Then
					'Get the source tblUser table structure to get the staff code (tblUserPermission)
					SelectSourceUserRecords(gobjGlobalData.SourceUsers)
					For Each objSourceRow In objSource.Rows

						objTargetRow = objTarget.NewRow

						' The primary key is set to -1 rather than copied, and the key actually
						' stored is handed back by InsertRow through lngNewPKID.
						objTargetRow.lngPKCompanyActivity = -1
						objTargetRow.lngFKCompany = vlngTargetPKCompany
						' The source primary key is kept in the previous-year column, which links
						' the new row back to the row it came from.
						objTargetRow.lngFKCompanyActivityPreviousYear = objSourceRow.lngPKCompanyActivity

						'Do we need to translate the FK - activity?
						If ProcessActivity(objSourceRow.lngFKActivity, lngTargetFKActivity) Then
							'We havent added the activity? or need to amend due to combination of activities
							objTargetRow.lngFKActivity = lngTargetFKActivity
							objTargetTable.InsertRow(objTargetRow, lngNewPKID, colMessages)
							If colMessages.Count > 0 Then
								' Only the first message is written to the log, tagged with the
								' source company key so the failing company can be found.
								WriteToFile("Company Activity Insert failed " & colMessages(0).MessageDescription, False, "[ for Source lngPKCompany = " & vlngSourcePKCompany & "]")
								ProcessCompanyActivity = False
							End If
						Else
							ProcessCompanyActivity = False
						End If

					Next
				End If
			Else
				ProcessCompanyActivity = False
			End If
			objSource.Dispose()
		End If

		objTarget.Dispose()
		objSource = Nothing
		objTargetRow = Nothing
		objSourceRow = Nothing

		Exit Function

ProcessCompanyActivity_Error:

		' A Source equal to the application title (compared case-insensitively) is replaced with
		' this procedure's name before the error is raised again; any other Source is passed
		' through unchanged.
		With Err
			If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
				.Source = "modProcessing.ProcessCompanyActivity"
			End If
			.Raise(Err.Number, .Source, Err.Description)
		End With

	End Function
	''' <summary>
	''' Migration
	''' </summary>
	''' <returns>Boolean</returns>
	Public Function ProcessRole() As Boolean

		' Same error handling as ProcessCompanyActivity: errors are raised again with this
		' procedure's name as Source.
		On Error GoTo ProcessRole_Error

		Dim lngNewPKID As Integer
		Dim objSourceRole As DORVAVO.Datasets.Standard.dstRole.tblRoleRow
		Dim objTargetRole As IXVENOR.Datasets.Standard.dstRole.tblRoleRow
		Dim objSourceRoleTable As BRASAVEL.clsRole
		Dim objSource As DORVAVO.Datasets.Standard.dstRole.tblRoleDataTable
		Dim objTarget As New IXVENOR.Datasets.Standard.dstRole.tblRoleDataTable
		Dim objTargetRoleTable As VALRAVAN.clsRole
		Dim colMessages As New List(Of VALRAVAN.clsBLLMessage)
		ProcessRole = True
		Dim blnAlreadyMigrated As Boolean
		Dim objMetaData As VALRAVAN.clsMetaData

		objTargetRoleTable = New VALRAVAN.clsRole
		objSourceRoleTable = New BRASAVEL.clsRole

		objMetaData = New VALRAVAN.clsMetaData
		Dim objData As New DataTable

		'Get the table structures
		If objMetaData.GetTable(objData, "tblRole") Then
			objTarget = New IXVENOR.Datasets.Standard.dstRole.tblRoleDataTable
			' The current target roles are loaded here, but the per-role existence check below is
			' what decides whether a role is inserted.
			objTargetRoleTable.GetRoleRows(objTarget)

			If objTarget.Count = 0 Then
				blnAlreadyMigrated = False
			Else
				blnAlreadyMigrated = True
			End If

			objSource = New DORVAVO.Datasets.Standard.dstRole.tblRoleDataTable
			If objSourceRoleTable.GetRoleRows(objSource) Then

				' A single target row object is created before the loop, and CopyTableObjectValues
				' fills it again for each role that is inserted.
				objTargetRole = objTarget.NewRow
				For Each objSourceRole In objSource
					' A fresh table is used for each source role, so its row count reflects only
					' target rows linked to that role.
					objTarget = New IXVENOR.Datasets.Standard.dstRole.tblRoleDataTable

					' Target roles that record a source key in their previous-year column count as
					' already migrated; for example, if source role 7 has a target row with
					' lngFKRolePreviousYear = 7, role 7 is skipped, which lets the function be run
					' again without creating duplicates.
					objTargetRoleTable.GetRowsByFKRolePreviousYear(objSourceRole.lngPKRole, objTarget)

					If objTarget.Rows.Count = 0 Then
						'if the does not have an entry then add it 
						objMetaData.CopyTableObjectValues("tblRole", objSourceRole, objTargetRole)

						objTargetRoleTable.InsertRow(objTargetRole, lngNewPKID, colMessages)
						If colMessages.Count > 0 Then
							' The role name is logged with the first message so the failing role
							' can be identified.
							WriteToFile(objSourceRole.strRole & " Role Insert failed " & colMessages.Item(0).MessageDescription, False, "[]")
							ProcessRole = False
						End If
					End If
				Next
			End If
			objTarget.Dispose()
		End If

		objData.Dispose()

		objTarget.Dispose()
		objSource = Nothing
		objTargetRole = Nothing
		objSourceRole = Nothing

		Exit Function

ProcessRole_Error:

		With Err
			If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
				.Source = "modProcessing.ProcessRole"
			End If
			.Raise(Err.Number, .Source, Err.Description)
		End With

	End Function

	''' <summary>
	''' Migrate Bureaux
	''' </summary>
	''' <returns>Boolean</returns>
	Public Function ProcessBureau() As Boolean

		' Errors are raised again with this procedure's name as Source, in the same way as the
		' other functions.
		On Error GoTo ProcessBureau_Error

		Dim blnAlreadyMigrated As Boolean
		Dim blnFound As Boolean = False
		Dim lngNewPKID As Integer
		Dim objSourceBureau As DORVAVO.Datasets.Standard.dstBureau.tblBureauRow
		Dim objTargetBureau As IXVENOR.Datasets.Standard.dstBureau.tblBureauRow
		Dim objSource As DORVAVO.Datasets.Standard.dstBureau.tblBureauDataTable
		Dim objTarget As New IXVENOR.Datasets.Standard.dstBureau.tblBureauDataTable
		Dim objSourceTable As New BRASAVEL.clsBureau
		Dim objTargetTable As New VALRAVAN.clsBureau
		Dim colMessages As New List(Of VALRAVAN.clsBLLMessage)
		ProcessBureau = True
		Dim objData As New DataTable
		Dim objMetaData As New VALRAVAN.clsMetaData


		'Get the table structures
		If objMetaData.GetTable(objData, "tblBureau") Then

			objTarget = New IXVENOR.Datasets.Standard.dstBureau.tblBureauDataTable
			' The existing target bureaux are read once, before the source loop, and every
			' duplicate check below compares against this snapshot.
			objTargetTable.GetBureauRows(objTarget)

			' An empty target means nothing has been migrated yet, so the name comparison is
			' skipped and every source bureau is inserted.
			If objTarget.Count = 0 Then
				blnAlreadyMigrated = False
			Else
				blnAlreadyMigrated = True
			End If

			objSource = New DORVAVO.Datasets.Standard.dstBureau.tblBureauDataTable
			If objSourceTable.GetBureauRows(objSource) Then

				For Each objSourceBureau In objSource
					blnFound = False
					If blnAlreadyMigrated Then
						' Each source bureau is compared by name against every target bureau, so
						' the cost grows with source count times target count.
						For Each objTargetBureau In objTarget
							'For a non-unique value we have to double check to see if we need to import the source record
							If objSourceBureau.strBureauName = objTargetBureau.strBureauName Then
								blnFound = True
								Exit For
							End If
						Next
					End If
					'Always create a new object
					objTargetBureau = objTarget.NewRow

					' A new row is taken from objTarget for every source bureau, but it is only
					' filled and inserted when no name match was found.
					If Not blnFound Then
						objMetaData.CopyTableObjectValues("tblBureau", objSourceBureau, objTargetBureau)

						objTargetTable.InsertRow(objTargetBureau, lngNewPKID, colMessages)
						If colMessages.Count > 0 Then
							' The bureau name is logged with the first message so the failing
							' record can be identified.
							WriteToFile(objSourceBureau.strBureauName & " Bureau Insert failed " & colMessages.Item(0).MessageDescription, False, "[]")
							ProcessBureau = False
						End If
					End If

				Next
			End If
			objTarget.Dispose()
		End If

		objTarget.Dispose()
		objData.Dispose()
		objSource = Nothing
		objTargetBureau = Nothing
		objSourceBureau = Nothing

		Exit Function

ProcessBureau_Error:

		With Err
			If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
				.Source = "modProcessing.ProcessBureau"
			End If
			.Raise(Err.Number, .Source, Err.Description)
		End With

	End Function

	''' <summary>
	''' Migrate Credential
	''' </summary>
	''' <returns>Boolean</returns>
	Public Function ProcessCredential() As Boolean

		' Errors are raised again with this procedure's name as Source, in the same way as the
		' other functions.
		On Error GoTo ProcessCredential_Error

		Dim blnAlreadyMigrated As Boolean
		Dim blnFound As Boolean = False
		Dim lngNewPKID As Integer
		Dim objSourceCredential As DORVAVO.Datasets.Standard.dstCredential.tblCredentialRow
		Dim objTargetCredential As IXVENOR.Datasets.Standard.dstCredential.tblCredentialRow
		Dim objSource As DORVAVO.Datasets.Standard.dstCredential.tblCredentialDataTable
		Dim objTarget As New IXVENOR.Datasets.Standard.dstCredential.tblCredentialDataTable
		Dim objSourceTable As New BRASAVEL.clsCredential
		Dim objTargetTable As New VALRAVAN.clsCredential
		Dim colMessages As New List(Of VALRAVAN.clsBLLMessage)
		ProcessCredential = True
		Dim objMetaData As New VALRAVAN.clsMetaData
		Dim objData As New DataTable


		'Get the table structures
		If objMetaData.GetTable(objData, "tblCredential") Then

			objTarget = New IXVENOR.Datasets.Standard.dstCredential.tblCredentialDataTable
			' The existing target credentials are read once and serve as the comparison set for
			' the whole loop.
			objTargetTable.GetCredentialRows(objTarget)

			If objTarget.Count = 0 Then
				blnAlreadyMigrated = False
			Else
				blnAlreadyMigrated = True
			End If

			objSource = New DORVAVO.Datasets.Standard.dstCredential.tblCredentialDataTable
			If objSourceTable.GetCredentialRows(objSource) Then

				For Each objSourceCredential In objSource
					blnFound = False
					If blnAlreadyMigrated Then
						' Scans the target snapshot for a credential equal to this source one; the
						' scan runs only when the target already had rows.
						For Each objTargetCredential In objTarget
							'For a non-unique value we have to double check to see if we need to import the source record
							If objSourceCredential.strUsername = objTargetCredential.strUsername And objSourceCredential.strPassword = objTargetCredential.strPassword Then
								blnFound = True
								Exit For
							End If
						Next
					End If
					'Always create a new object
					objTargetCredential = objTarget.NewRow

					If Not blnFound Then
						' All column values come across through the metadata copy for
						' tblCredential; no key is rewritten here.
						objMetaData.CopyTableObjectValues("tblCredential", objSourceCredential, objTargetCredential)

						objTargetTable.InsertRow(objTargetCredential, lngNewPKID, colMessages)
						If colMessages.Count > 0 Then
							' The username is logged with the first message so the failing
							' credential can be identified.
							WriteToFile(objSourceCredential.strUsername & " Credential Insert failed " & colMessages.Item(0).MessageDescription, False, "[]")
							ProcessCredential = False
						End If
					End If

				Next
			End If
			objSource.Dispose()
		End If


		objTarget.Dispose()
		objData.Dispose()
		objSource = Nothing
		objTargetCredential = Nothing
		objSourceCredential = Nothing

		Exit Function

ProcessCredential_Error:

		With Err
			If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
				.Source = "modProcessing.ProcessCredential"
			End If
			.Raise(Err.Number, .Source, Err.Description)
		End With

	End Function

	''' <summary>
	''' Migrates resource schedules user by user, only when the target table is still empty, and
	''' then hands each inserted schedule to ProcessScheduledPeriod. Runtime errors are raised again
	''' like in the other functions.
	''' </summary>
	Public Function ProcessResourceSchedule() As Boolean

		On Error GoTo ProcessResourceSchedule_Error

		Dim lngNewPKID As Integer
		Dim lngTargetPKUser As Integer
		Dim objSourceResourceSchedule As DORVAVO.Datasets.Standard.dstResourceSchedule.tblResourceScheduleRow
		Dim objTargetResourceSchedule As IXVENOR.Datasets.Standard.dstResourceSchedule.tblResourceScheduleRow
		Dim objSource As DORVAVO.Datasets.Standard.dstResourceSchedule.tblResourceScheduleDataTable
		Dim objTarget As New IXVENOR.Datasets.Standard.dstResourceSchedule.tblResourceScheduleDataTable
		Dim objSourceTable As BRASAVEL.clsResourceSchedule
		Dim objTargetTable As VALRAVAN.clsResourceSchedule
		Dim colMessages As New List(Of VALRAVAN.clsBLLMessage)
		ProcessResourceSchedule = True
		Dim objData As New DataTable
		Dim objMetaData As New VALRAVAN.clsMetaData

		objTargetTable = New VALRAVAN.clsResourceSchedule
		objSourceTable = New BRASAVEL.clsResourceSchedule

		'Get the table structures

		If objMetaData.GetTable(objData, "tblResourceSchedule") Then
			objTarget = New IXVENOR.Datasets.Standard.dstResourceSchedule.tblResourceScheduleDataTable
			objTargetTable.GetResourceScheduleRows(objTarget)

			' Migration here is all or nothing: if the target already holds any schedule, no
			' schedule is copied, and there is no per-row duplicate check.
			If objTarget.Count = 0 Then

				' Walks the global source user list, which ProcessCompanyActivity fills through
				' SelectSourceUserRecords, so that step has to have run for any user to be
				' processed.
				For Each objUser In gobjGlobalData.SourceUsers.CollectionObj
					' Translates the source user key into the target user key through
					' lngTargetPKUser for use on every schedule of this user.
					IdentifyTargetUserPK(objUser.PKUser, lngTargetPKUser)

					' A new source table is created for each user, so only that user's schedules
					' are read, and it is disposed at the end of each iteration.
					objSource = New DORVAVO.Datasets.Standard.dstResourceSchedule.tblResourceScheduleDataTable
					If objSourceTable.GetRowsByFKUser(objUser.PKUser, objSource) Then

						For Each objSourceResourceSchedule In objSource

							objTargetResourceSchedule = objTarget.NewRow

							objMetaData.CopyTableObjectValues("tblResourceSchedule", objSourceResourceSchedule, objTargetResourceSchedule)

							' The user key is overwritten after the copy, because
							' CopyTableObjectValues would otherwise leave the source user key in
							' the target row.
							objTargetResourceSchedule.lngFKUser = lngTargetPKUser
							objTargetTable.InsertRow(objTargetResourceSchedule, lngNewPKID, colMessages)
							If colMessages.Count > 0 Then
								WriteToFile("Resource schedule Insert failed " & colMessages.Item(0).MessageDescription, False, "[ for Source lngFKUser = " & objUser.PKUser & "]")
								ProcessResourceSchedule = False
							Else
								' The child scheduled periods are migrated with both keys, the
								' source schedule key to find them and the newly inserted key to
								' attach them to, and only after a successful insert.
								ProcessScheduledPeriod(objSourceResourceSchedule.lngPKResourceSchedule, lngNewPKID)
							End If

						Next


					End If
					objSource.Dispose()
				Next
			End If
		End If

		objTarget.Dispose()
		objData.Dispose()

		objSource = Nothing
		objTargetResourceSchedule = Nothing
		objSourceResourceSchedule = Nothing

		Exit Function

ProcessResourceSchedule_Error:

		With Err
			If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
				.Source = "modProcessing.ProcessResourceSchedule"
			End If
			.Raise(Err.Number, .Source, Err.Description)
		End With

	End Function

	''' <summary>
	''' Migrates accounts that are not yet in the target by identifier, rewrites each account's
	''' credential key to the target key, and then migrates the account's bureau links. Runtime
	''' errors are raised again like in the other functions.
	''' </summary>
	Public Function ProcessAccount() As Boolean

		On Error GoTo ProcessAccount_Error

		Dim blnAlreadyMigrated As Boolean
		Dim blnFound As Boolean = False
		Dim lngNewPKID As Integer
		Dim lngTargetFKCredential As Integer
		Dim objSourceAccount As DORVAVO.Datasets.Standard.dstAccount.tblAccountRow
		Dim objTargetAccount As IXVENOR.Datasets.Standard.dstAccount.tblAccountRow
		Dim objSource As DORVAVO.Datasets.Standard.dstAccount.tblAccountDataTable
		Dim objTarget As New IXVENOR.Datasets.Standard.dstAccount.tblAccountDataTable
		Dim objTargetCredential As IXVENOR.Datasets.Standard.dstCredential.tblCredentialDataTable
		Dim objSourceCredential As DORVAVO.Datasets.Standard.dstCredential.tblCredentialDataTable
		Dim objSourceTable As New BRASAVEL.clsAccount
		Dim objTargetTable As New VALRAVAN.clsAccount
		Dim colMessages As New List(Of VALRAVAN.clsBLLMessage)
		ProcessAccount = True
		Dim objData As New DataTable
		Dim objMetaData As New VALRAVAN.clsMetaData

		' Both credential tables are created up front and filled below, ahead of the per-account
		' credential key translation.
		objSourceCredential = New DORVAVO.Datasets.Standard.dstCredential.tblCredentialDataTable
		objTargetCredential = New IXVENOR.Datasets.Standard.dstCredential.tblCredentialDataTable


		'Get the table structures
		If objMetaData.GetTable(objData, "tblAccount") Then

			objTarget = New IXVENOR.Datasets.Standard.dstAccount.tblAccountDataTable
			objTargetTable.GetAccountRows(objTarget)

			If objTarget.Count = 0 Then
				blnAlreadyMigrated = False
			Else
				blnAlreadyMigrated = True
			End If

			objSource = New DORVAVO.Datasets.Standard.dstAccount.tblAccountDataTable
			If objSourceTable.GetAccountRows(objSource) Then

				' The credential tables are loaded only when source accounts were read
				' successfully.
				SelectTargetCredentialRecords(objTargetCredential)
				SelectSourceCredentialRecords(objSourceCredential)

				For Each objSourceAccount In objSource
					blnFound = False
					If blnAlreadyMigrated Then
						' Scans the target snapshot taken before the loop; the scan runs only when
						' the target already had accounts.
						For Each objTargetAccount In objTarget
							'For a non-unique value we have to double check to see if we need to import the source record
							If objSourceAccount.strIdentifier = objTargetAccount.strIdentifier Then
								blnFound = True
								Exit For
							End If
						Next
					End If
					'Always create a new object
					objTargetAccount = objTarget.NewRow

					If Not blnFound Then
						objMetaData.CopyTableObjectValues("tblAccount", objSourceAccount, objTargetAccount)

						' The credential key is translated after the copy so the target key
						' replaces the source key that CopyTableObjectValues carried over.
						IdentifyTargetCredentialPK(objSourceAccount.lngFKCredential, lngTargetFKCredential)
						objTargetAccount.lngFKCredential = lngTargetFKCredential

						objTargetTable.InsertRow(objTargetAccount, lngNewPKID, colMessages)
						If colMessages.Count > 0 Then
							' The account identifier is logged with the first message so the
							' failing account can be identified.
							WriteToFile(objSourceAccount.strIdentifier & " Account Insert failed " & colMessages.Item(0).MessageDescription, False, "[]")
							ProcessAccount = False
						Else
							' The account's bureau links are processed with the source account key
							' and the newly inserted key, and only for accounts that were actually
							' inserted.
							ProcessAccountBureau(objSourceAccount.lngPKAccount, lngNewPKID)
						End If
					End If

				Next
			End If
			objSource.Dispose()
		End If

		objData.Dispose()
		objTarget.Dispose()

		objSource = Nothing
		objTargetAccount = Nothing
		objSourceAccount = Nothing

		Exit Function

ProcessAccount_Error:

		With Err
			If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
				.Source = "modProcessing.ProcessAccount"
			End If
			.Raise(Err.Number, .Source, Err.Description)
		End With

	End Function

End Module
