' Copies company and employee records from a source data layer into a target one, translating each
' foreign key into the target's own keys as it goes. Each function reads from gobjQTACBLSource or
' from the global SourceStandardGLs collection, fills a fresh target object, remaps keys through
' the Identify* helpers, and inserts through gobjQTACBLTarget or an Insert*Record helper. The
' company-level functions take the source and target company keys, and the employee-level ones
' take employee keys or the employee object itself. Each function returns a Boolean taken from its
' last select or insert step, not an aggregate of all steps. Every error is re-raised to the
' caller rather than turned into a False result.
Option Strict Off
Option Explicit On

Imports BRASAVEL
Imports DORVAVO
Imports QTAC1718BLEOY
Imports CYRITO
Imports IXVENOR
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Module modProcessing

	''' <summary>
	''' Inserts one CompanyLink row for the target company and logs the outcome through WriteToFile;
	''' the result is the insert's own success flag.
	''' </summary>
	Public Function ProcessCompanyLink(ByVal vlngSourcePKCompany As Integer, ByVal vlngTargetPKCompany As Integer) As Boolean

		Dim lngRecordsAffectedCount As Integer
		Dim strTableName As String
		Dim lngDoNotAdd As Integer
		Dim blnOK As Boolean
		Dim lngPKNew As Integer

		On Error GoTo ErrHandler

		strTableName = "CompanyLink"

		Dim objCompanyLink As New CYRITO.clsCompanyLink

		With objCompanyLink

			' Both keys take the target company's key, so the inserted row points from the target
			' company to itself.
			.FKCompany = vlngTargetPKCompany
			.FKCompanyLinkedTo = vlngTargetPKCompany

		End With

		'insert the record
		blnOK = gobjQTACBLTarget.TorteTecInsertEntity(strTableName, objCompanyLink)

		Call WriteToFile("Insert Company Link", blnOK)

		ProcessCompanyLink = blnOK

		Exit Function

ErrHandler:

		With Err
			' Errors raised under the application title are re-tagged with this module and
			' function name before being re-raised with the same number and description, so the
			' caller sees where the failure happened; errors from other sources keep their
			' original Source.
			If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then .Source = "modProcessing.ProcessCompanyLink"
			Call .Raise(Err.Number, .Source, Err.Description)
		End With

	End Function

	''' <summary>
	''' Inserts a single CompanyIndex row for the target company, always with index 1, and logs the
	''' result.
	''' </summary>
	Public Function ProcessCompanyIndex(ByVal vlngSourcePKCompany As Integer, ByVal vlngTargetPKCompany As Integer) As Boolean

		Dim lngRecordsAffectedCount As Integer
		Dim strTableName As String
		Dim lngDoNotAdd As Integer
		Dim blnOK As Boolean
		Dim lngPKNew As Integer

		On Error GoTo ErrHandler

		strTableName = "CompanyIndex"

		Dim objCompanyIndex As New CYRITO.clsCompanyIndex

		With objCompanyIndex

			.FKCompany = vlngTargetPKCompany
			.CompanyIndex = 1

		End With

		'insert the record
		blnOK = gobjQTACBLTarget.TorteTecInsertEntity(strTableName, objCompanyIndex)

		Call WriteToFile("Insert Company Index", blnOK)

		ProcessCompanyIndex = blnOK

		Exit Function

ErrHandler:

		With Err
			If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then .Source = "modProcessing.ProcessCompanyIndex"
			Call .Raise(Err.Number, .Source, Err.Description)
		End With

	End Function

	''' <summary>
	''' Recreates each of the source company's standard GL mapping records under the target company,
	''' remapping every balance-sheet (FKBS_) and profit-and-loss (FKPL_) ledger key to its target
	''' ledger before inserting.
	''' </summary>
	Public Function ProcessCompanyStandardGLs(ByVal vlngSourcePKCompany As Integer, ByVal vlngTargetPKCompany As Integer) As Boolean

		Dim objCSGL As New CYRITO.clsCompanyStandardGL

		Dim lngPKNew As Long

		Dim objGL As New CYRITO.clsGeneralLedger

		Dim blnOK As Boolean

		Dim objsourceGL As New CYRITO.clsGeneralLedger

		Dim objCompanyStandardGL As QTAC1718BLEOY.clsCompanyStandardGL

		Dim dsQTACDAL As New IXVENOR.Datasets.Standard.dstGeneralLedger.tblGeneralLedgerDataTable
		Dim objBLL As New VALRAVAN.clsGeneralLedger

		On Error GoTo ErrHandler

		Dim lngNoneFkPk As Integer

		'get the target none general ledger
		If objBLL.GetNoneByFKCompany(vlngTargetPKCompany, dsQTACDAL) = True Then
			' Only the first returned row is read; if the lookup returns False, lngNoneFkPk stays
			' at its initial 0.
			lngNoneFkPk = dsQTACDAL(0).lngPKGeneralLedger
		Else
			'There is no None general ledger
		End If

		' SourceStandardGLs is shared global data holding records for any company, so the loop
		' below filters on the source company key.
		If gobjGlobalData.SourceStandardGLs.Count > 0 Then

			For Each objCompanyStandardGL In gobjGlobalData.SourceStandardGLs.CollectionObj

				' Records that belong to other companies are skipped untouched.
				If objCompanyStandardGL.FKCompany = vlngSourcePKCompany Then

					' The same objCSGL instance is reused for every matching record, and each
					' IdentifyTargetGLRecordPK call is followed by copying lngPKNew into the
					' matching field.
					IdentifyTargetGLRecordPK(objCompanyStandardGL.FKBS_TaxPaid, vlngTargetPKCompany, lngPKNew)
					objCSGL.FKBS_TaxPaid = lngPKNew

					IdentifyTargetGLRecordPK(objCompanyStandardGL.FKBS_NetEmployeeNI, vlngTargetPKCompany, lngPKNew)
					objCSGL.FKBS_NetEmployeeNI = lngPKNew

					IdentifyTargetGLRecordPK(objCompanyStandardGL.FKBS_NetEmployerNI, vlngTargetPKCompany, lngPKNew)
					objCSGL.FKBS_NetEmployerNI = lngPKNew

					IdentifyTargetGLRecordPK(objCompanyStandardGL.FKBS_EmployeePension, vlngTargetPKCompany, lngPKNew)
					objCSGL.FKBS_EmployeePension = lngPKNew

					IdentifyTargetGLRecordPK(objCompanyStandardGL.FKBS_EmployerPension, vlngTargetPKCompany, lngPKNew)
					objCSGL.FKBS_EmployerPension = lngPKNew

					IdentifyTargetGLRecordPK(objCompanyStandardGL.FKBS_StudentLoan, vlngTargetPKCompany, lngPKNew)
					objCSGL.FKBS_StudentLoan = lngPKNew

					IdentifyTargetGLRecordPK(objCompanyStandardGL.FKBS_NetPay, vlngTargetPKCompany, lngPKNew)
					objCSGL.FKBS_NetPay = lngPKNew

					IdentifyTargetGLRecordPK(objCompanyStandardGL.FKBS_SSPRecovery, vlngTargetPKCompany, lngPKNew)
					objCSGL.FKBS_SSPRecovery = lngPKNew

					IdentifyTargetGLRecordPK(objCompanyStandardGL.FKBS_SMPRecovery, vlngTargetPKCompany, lngPKNew)
					objCSGL.FKBS_SMPRecovery = lngPKNew

					IdentifyTargetGLRecordPK(objCompanyStandardGL.FKBS_SMPCompensation, vlngTargetPKCompany, lngPKNew)
					objCSGL.FKBS_SMPCompensation = lngPKNew

					IdentifyTargetGLRecordPK(objCompanyStandardGL.FKBS_SAPRecovery, vlngTargetPKCompany, lngPKNew)
					objCSGL.FKBS_SAPRecovery = lngPKNew

					IdentifyTargetGLRecordPK(objCompanyStandardGL.FKBS_SAPCompensation, vlngTargetPKCompany, lngPKNew)
					objCSGL.FKBS_SAPCompensation = lngPKNew

					IdentifyTargetGLRecordPK(objCompanyStandardGL.FKBS_SPPRecovery, vlngTargetPKCompany, lngPKNew)
					objCSGL.FKBS_SPPRecovery = lngPKNew

					IdentifyTargetGLRecordPK(objCompanyStandardGL.FKBS_SPPCompensation, vlngTargetPKCompany, lngPKNew)
					objCSGL.FKBS_SPPCompensation = lngPKNew

					IdentifyTargetGLRecordPK(objCompanyStandardGL.FKBS_ASPRecovery, vlngTargetPKCompany, lngPKNew)
					objCSGL.FKBS_ASPRecovery = lngPKNew

					IdentifyTargetGLRecordPK(objCompanyStandardGL.FKBS_ASPCompensation, vlngTargetPKCompany, lngPKNew)
					objCSGL.FKBS_ASPCompensation = lngPKNew

					IdentifyTargetGLRecordPK(objCompanyStandardGL.FKBS_AEODeductions, vlngTargetPKCompany, lngPKNew)
					objCSGL.FKBS_AEODeductions = lngPKNew

					IdentifyTargetGLRecordPK(objCompanyStandardGL.FKBS_LoanDeductions, vlngTargetPKCompany, lngPKNew)
					objCSGL.FKBS_LoanDeductions = lngPKNew

					IdentifyTargetGLRecordPK(objCompanyStandardGL.FKPL_BasicPay, vlngTargetPKCompany, lngPKNew)
					objCSGL.FKPL_BasicPay = lngPKNew

					IdentifyTargetGLRecordPK(objCompanyStandardGL.FKPL_TotalGrossPay, vlngTargetPKCompany, lngPKNew)
					objCSGL.FKPL_TotalGrossPay = lngPKNew

					IdentifyTargetGLRecordPK(objCompanyStandardGL.FKPL_EmployerPension, vlngTargetPKCompany, lngPKNew)
					objCSGL.FKPL_EmployerPension = lngPKNew

					IdentifyTargetGLRecordPK(objCompanyStandardGL.FKPL_NetEmployerNI, vlngTargetPKCompany, lngPKNew)
					objCSGL.FKPL_NetEmployerNI = lngPKNew

					IdentifyTargetGLRecordPK(objCompanyStandardGL.FKPL_AEOAdminCharges, vlngTargetPKCompany, lngPKNew)
					objCSGL.FKPL_AEOAdminCharges = lngPKNew

					IdentifyTargetGLRecordPK(objCompanyStandardGL.FKPL_SSPPaid, vlngTargetPKCompany, lngPKNew)
					objCSGL.FKPL_SSPPaid = lngPKNew

					IdentifyTargetGLRecordPK(objCompanyStandardGL.FKPL_SMPPaid, vlngTargetPKCompany, lngPKNew)
					objCSGL.FKPL_SMPPaid = lngPKNew

					IdentifyTargetGLRecordPK(objCompanyStandardGL.FKPL_SAPPaid, vlngTargetPKCompany, lngPKNew)
					objCSGL.FKPL_SAPPaid = lngPKNew

					IdentifyTargetGLRecordPK(objCompanyStandardGL.FKPL_SPPPaid, vlngTargetPKCompany, lngPKNew)
					objCSGL.FKPL_SPPPaid = lngPKNew

					IdentifyTargetGLRecordPK(objCompanyStandardGL.FKPL_ASPPaid, vlngTargetPKCompany, lngPKNew)
					objCSGL.FKPL_ASPPaid = lngPKNew

					IdentifyTargetGLRecordPK(objCompanyStandardGL.FKPL_SSPRecovery, vlngTargetPKCompany, lngPKNew)
					objCSGL.FKPL_SSPRecovery = lngPKNew

					IdentifyTargetGLRecordPK(objCompanyStandardGL.FKPL_SMPRecovery, vlngTargetPKCompany, lngPKNew)
					objCSGL.FKPL_SMPRecovery = lngPKNew

					IdentifyTargetGLRecordPK(objCompanyStandardGL.FKPL_SMPCompensation, vlngTargetPKCompany, lngPKNew)
					objCSGL.FKPL_SMPCompensation = lngPKNew

					IdentifyTargetGLRecordPK(objCompanyStandardGL.FKPL_SAPRecovery, vlngTargetPKCompany, lngPKNew)
					objCSGL.FKPL_SAPRecovery = lngPKNew

					IdentifyTargetGLRecordPK(objCompanyStandardGL.FKPL_SAPCompensation, vlngTargetPKCompany, lngPKNew)
					objCSGL.FKPL_SAPCompensation = lngPKNew

					IdentifyTargetGLRecordPK(objCompanyStandardGL.FKPL_SPPRecovery, vlngTargetPKCompany, lngPKNew)
					objCSGL.FKPL_SPPRecovery = lngPKNew

					IdentifyTargetGLRecordPK(objCompanyStandardGL.FKPL_SPPCompensation, vlngTargetPKCompany, lngPKNew)
					objCSGL.FKPL_SPPCompensation = lngPKNew

					IdentifyTargetGLRecordPK(objCompanyStandardGL.FKPL_ASPRecovery, vlngTargetPKCompany, lngPKNew)
					objCSGL.FKPL_ASPRecovery = lngPKNew

					IdentifyTargetGLRecordPK(objCompanyStandardGL.FKPL_ASPCompensation, vlngTargetPKCompany, lngPKNew)
					objCSGL.FKPL_ASPCompensation = lngPKNew

					IdentifyTargetGLRecordPK(objCompanyStandardGL.FKPLSalarayExchange, vlngTargetPKCompany, lngPKNew)
					objCSGL.FKPLSalarayExchange = lngPKNew

					IdentifyTargetGLRecordPK(objCompanyStandardGL.FKBS_ShPPCompensation, vlngTargetPKCompany, lngPKNew)
					objCSGL.FKBS_ShPPCompensation = lngPKNew

					IdentifyTargetGLRecordPK(objCompanyStandardGL.FKBS_ShPPRecovery, vlngTargetPKCompany, lngPKNew)
					objCSGL.FKBS_ShPPRecovery = lngPKNew

					IdentifyTargetGLRecordPK(objCompanyStandardGL.FKPL_ShPPCompensation, vlngTargetPKCompany, lngPKNew)
					objCSGL.FKPL_ShPPCompensation = lngPKNew

					IdentifyTargetGLRecordPK(objCompanyStandardGL.FKPL_ShPPPaid, vlngTargetPKCompany, lngPKNew)
					objCSGL.FKPL_ShPPPaid = lngPKNew

					IdentifyTargetGLRecordPK(objCompanyStandardGL.FKPL_ShPPRecovery, vlngTargetPKCompany, lngPKNew)
					objCSGL.FKPL_ShPPRecovery = lngPKNew

					' WE CREATE NEW CSGL RECORDS, DO NOT USE CSGL IDs


					objCSGL.FKCompany = vlngTargetPKCompany
					' The new record keeps the source record's key as its previous-year link,
					' while its own key comes from the insert rather than from the source.
					objCSGL.FKCompanyStandardGLPreviousYear = objCompanyStandardGL.PKCompanyStandardGL

					' blnOK is overwritten on each insert, so only the last insert decides the
					' result; for example, with two matching records where the first insert fails
					' and the second succeeds, the function returns True.
					blnOK = InsertCompanyStandardGLRecord(objCSGL)

				End If

			Next objCompanyStandardGL

		Else

			'No company standard GLs to process

		End If

		dsQTACDAL.Dispose()

		'UPGRADE_NOTE: Object objCompanyStandardGL may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
		objCompanyStandardGL = Nothing
		'UPGRADE_NOTE: Object objCSGL may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
		objCSGL = Nothing

		' If no record matched the source company, blnOK was never assigned and the function
		' returns False.
		ProcessCompanyStandardGLs = blnOK

		Exit Function
ErrHandler:
		With Err
			If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then .Source = "modProcessing.ProcessCompanyStandardGLs"
			Call .Raise(Err.Number, .Source, Err.Description)
		End With


	End Function

	''' <summary>
	''' Copies each source user-company row to the target company with the user key remapped. It
	''' then reloads rcolTargetUserCompanys from the target, so the caller receives the target's
	''' current rows for that company.
	''' </summary>
	Public Function ProcessUserCompanys(ByVal vlngSourcePKCompany As Integer, _
	ByVal vlngTargetPKCompany As Integer, _
	ByVal vcolSourceUserCompanys As QTAC1718BLEOY.clsUserCompanys, ByRef rcolTargetUserCompanys As CYRITO.clsUserCompanys, _
	ByVal vblnRTIEnabled As Boolean) As Boolean


		Dim colTargetUsers As CYRITO.clsUsers

		Dim colSourceUsers As QTAC1718BLEOY.clsUsers

		Dim objUserCompany As New CYRITO.clsUserCompany

		Dim objSourceUserCompany As QTAC1718BLEOY.clsUserCompany

		Dim objSourceUser As CYRITO.clsUser

		Dim lngPKNew As Integer

		Dim blnOK As Boolean

		Dim blnSVRUserIdentified As Boolean

		blnSVRUserIdentified = False

		On Error GoTo ErrHandler

		Dim strTableName As String

		strTableName = "UserCompany"

		' The ByRef collection may arrive as Nothing, so it is created here before the Clear and
		' reload at the end use it.
		If rcolTargetUserCompanys Is Nothing Then
			rcolTargetUserCompanys = New CYRITO.clsUserCompanys
		End If

		If vcolSourceUserCompanys.Count > 0 Then
			For Each objSourceUserCompany In vcolSourceUserCompanys.CollectionObj

				With objSourceUserCompany

					' objUserCompany is one instance reused across iterations; fields not set by
					' this copy or by the steps below keep their values from the previous row.
					Call CopySourceToTargetUserCompany(objSourceUserCompany, objUserCompany)

					objUserCompany.FKCompany = vlngTargetPKCompany
					'get the associated user for the source user company
					'so we know if it is SVR
					colSourceUsers = New QTAC1718BLEOY.clsUsers

					' The source user is looked up only so its UserName can be checked against
					' "SVR"; if the lookup fails, the row is treated as an orphan and is not
					' inserted.
					blnOK = gobjQTACBLSource.TorteTecSelectEntity("User", .FKUser, colSourceUsers)

					If blnOK = True Then

						' Maps the source user key to the matching target user key.
						Call IdentifyTargetUserPK(.FKUser, lngPKNew)
						objUserCompany.FKUser = lngPKNew

						'check the userecode and if SVR then set the access flags true
						If colSourceUsers.Item(1).UserName = "SVR" Then
							' A user named "SVR" is granted all six company and employee access
							' flags, whatever the source row held.
							With objUserCompany
								.CompanyEdit = True
								.CompanyView = True
								.EmployeeBackProcess = True
								.EmployeeDelete = True
								.EmployeeEdit = True
								.EmployeeView = True
							End With
						End If


						'ignore any other SVR UserCompanys
						If blnSVRUserIdentified = False Or Not colSourceUsers.Item(1).UserName = "SVR" Then

							' Rows arrive here only if no SVR row has been inserted yet or the
							' current user is not SVR. For example, source rows for users A, SVR,
							' SVR insert A and the first SVR row, and skip the second. With RTI
							' disabled, each inserted row is set not to send P32 follow-ups or
							' payslips.
							If vblnRTIEnabled = False Then
								With objUserCompany
									.RTIActionAfterP32 = RunToInsert.ActionAfterP32.DoNotSendP02
									.RTIActionAfterPayslip = RunToInsert.ActionAfterPayslip.DoNotSendPayslips
								End With
							End If

							'insert the record
							blnOK = InsertUserCompanyRecord(objUserCompany)

						End If

						' The SVR flag is set only after the insert check, so the first SVR row is
						' still inserted.
						If colSourceUsers.Item(1).UserName = "SVR" Then
							blnSVRUserIdentified = True
						End If


					Else
						'Record is an orphan
						blnOK = blnOK
					End If

					' Emptying the collection keeps Item(1) on the next iteration pointing at the
					' next row's user rather than at a stale one.
					Call colSourceUsers.Clear()

				End With

			Next

		End If

		' The per-row results above are discarded; the returned value is the success of this
		' reload.
		Call rcolTargetUserCompanys.Clear()
		blnOK = gobjQTACBLTarget.TorteTecSelectUserCompanysForCompany(vlngTargetPKCompany, rcolTargetUserCompanys)

		'UPGRADE_NOTE: Object colSourceUsers may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
		colSourceUsers = Nothing
		colTargetUsers = Nothing
		'UPGRADE_NOTE: Object objSourceUser may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
		objSourceUser = Nothing
		'UPGRADE_NOTE: Object objUserCompany may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
		objUserCompany = Nothing
		'UPGRADE_NOTE: Object objUserCompany_SOURCE may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
		objSourceUserCompany = Nothing

		ProcessUserCompanys = blnOK

		Exit Function

ErrHandler:

		With Err

			If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then _
			.Source = "modProcessing.ProcessUserCompanys"

			Call .Raise(Err.Number, .Source, Err.Description)

		End With

	End Function

	''' <summary>
	''' Copies the employee's bank account, and its lookup bank if the target lacks it, into the
	''' target. It then rewrites robjEmployee.FKBankAccount to the new target key, so the caller's
	''' employee object must be used after this call for that key to be correct.
	''' </summary>
	Public Function ProcessEmployeeBankAccount(ByRef robjEmployee As QTAC1718BLEOY.clsEmployee) As Boolean

		Dim cllBankAccounts As QTAC1718BLEOY.clsBankAccounts
		Dim objSourceBankAccount As QTAC1718BLEOY.clsBankAccount
		Dim cllLUBanks As QTAC1718BLEOY.clsLUBanks
		Dim objLUBank As New CYRITO.clsLUBank

		Dim objBankAccount As New CYRITO.clsBankAccount

		Dim lngRecordsAffectedCount As Integer
		Dim strTableName As String
		Dim lngDoNotAdd As Integer
		Dim blnOK As Boolean
		Dim lngPKNew As Integer

		Dim lngLUBankFKPK As Integer


		On Error GoTo ErrHandler

		cllBankAccounts = New QTAC1718BLEOY.clsBankAccounts

		' If the employee's bank account is not found, nothing is inserted, the employee key is
		' left unchanged and the function returns False.
		blnOK = gobjQTACBLSource.TorteTecSelectEntity("BankAccount", robjEmployee.FKBankAccount, cllBankAccounts)

		If blnOK = True Then
			'we get the source bank account
			objSourceBankAccount = cllBankAccounts.Item(1)

			cllLUBanks = New QTAC1718BLEOY.clsLUBanks

			'we get the source LU Bank
			If gobjQTACBLSource.TorteTecSelectEntity("LUBank", cllBankAccounts.Item(1).FKLUBank, cllLUBanks) = True Then

				' If the lookup-bank select fails, the function skips all inserts and returns True
				' from the bank-account select, leaving the employee key unchanged.
				Call CopySourceToTargetLUBank(cllLUBanks.Item(1), objLUBank)

				' We need to check if the source bank is already in the target
				If IsLUBankRecordUnique(objLUBank) Then
					' A unique bank is inserted and its new key is returned in lngLUBankFKPK;
					' otherwise the key held in objLUBank.PKLUBank after the uniqueness check is
					' used instead.
					blnOK = gobjQTACBLTarget.TorteTecInsertEntity("LUBank", objLUBank, lngLUBankFKPK)

					Call WriteToFile("Insert Look up Bank ", blnOK, "[" & objLUBank.BankSortCode & "]")
				Else
					'get the LUBank FKPK
					lngLUBankFKPK = objLUBank.PKLUBank
				End If


				Call CopySourceToTargetBankAccount(objSourceBankAccount, objBankAccount)

				' The copied account is pointed at the target lookup bank, not at the source one.
				objBankAccount.FKLUBank = lngLUBankFKPK

				' insert the bank account record
				blnOK = InsertBankAccountRecord(objBankAccount)

				' Update the source employee with the new bank account fkpk
				robjEmployee.FKBankAccount = objBankAccount.PKBankAccount

				'UPGRADE_NOTE: Object objSourceBankAccount may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
				objSourceBankAccount = Nothing
				'UPGRADE_NOTE: Object objBankAccount may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
				objBankAccount = Nothing
			End If
		End If

		'UPGRADE_NOTE: Object cllBankAccounts may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
		cllBankAccounts = Nothing

		' When both lookups succeed, this is the result of InsertBankAccountRecord.
		ProcessEmployeeBankAccount = blnOK

		Exit Function

ErrHandler:

		With Err
			If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then .Source = "modProcessing.ProcessEmployeeBankAccount"
			Call .Raise(Err.Number, .Source, Err.Description)
		End With


	End Function

	''' <summary>
	''' Copies an employee's unfinished AEO records to the target employee, remapping each lookup
	''' AEO key. The result starts as the select's success and is then replaced by each insert's
	''' result, so the last insert decides it.
	''' </summary>
	Public Function ProcessEmployeeAEOs(ByVal vlngSourcePKEmployee As Integer, ByVal vlngTargetPKEmployee As Integer) As Boolean

		Dim objEmployeeAEO As New CYRITO.clsEmployeeAEO
		Dim colSourceEmployeeAEOs As QTAC1718BLEOY.clsEmployeeAEOs
		Dim objSourceEmployeeAEO As QTAC1718BLEOY.clsEmployeeAEO

		Dim lngLUAEOPKNew As Integer

		On Error GoTo ErrHandler

		colSourceEmployeeAEOs = New QTAC1718BLEOY.clsEmployeeAEOs
		' With no source rows, the result is simply the select's return value.
		ProcessEmployeeAEOs = gobjQTACBLSource.TorteTecSelectEntityByFK("EmployeeAEO", "Employee", vlngSourcePKEmployee, colSourceEmployeeAEOs)

		If colSourceEmployeeAEOs.Count > 0 Then
			For Each objSourceEmployeeAEO In colSourceEmployeeAEOs.CollectionObj
				' Records whose payments are finished are not copied at all.
				If objSourceEmployeeAEO.PaymentsFinished = False Then
					With objSourceEmployeeAEO
						' The six money fields are rounded to two decimal places through a string
						' and assigned back, so 12.3 becomes "12.30" and 0.5 becomes "0.50" before
						' implicit conversion. This changes the source object in place before it
						' is copied.
						.Value = VB6.Format(.Value, "################0.00")
						.LoanAmount = VB6.Format(.LoanAmount, "################0.00")
						.BFLoanAmount = VB6.Format(.BFLoanAmount, "################0.00")
						.LoanDeduction = VB6.Format(.LoanDeduction, "################0.00")
						.BFLoanDeduction = VB6.Format(.BFLoanDeduction, "################0.00")
						.ProtectedEarnings = VB6.Format(.ProtectedEarnings, "################0.00")
					End With

					Call CopySourceToTargetEmployeeAEO(objSourceEmployeeAEO, objEmployeeAEO)

					With objSourceEmployeeAEO
						' The owning employee becomes the target employee, replacing whatever key
						' the copy brought across.
						objEmployeeAEO.FKEmployee = vlngTargetPKEmployee

						' Maps the source lookup-AEO key to its target counterpart.
						Call IdentifyTargetLUAEOPK(.FKLUAEO, lngLUAEOPKNew)
						objEmployeeAEO.FKLUAEO = lngLUAEOPKNew

						' objEmployeeAEO is reused for every record, so any field the copy does
						' not set carries over from the previous AEO.
						ProcessEmployeeAEOs = InsertEmployeeAEORecord(objEmployeeAEO)
					End With
				End If
			Next
		End If
		'UPGRADE_NOTE: Object objEmployeeAEO may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
		objEmployeeAEO = Nothing
		'UPGRADE_NOTE: Object objSourceEmployeeAEO may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
		objSourceEmployeeAEO = Nothing

		' The result is whatever the select or last insert assigned above.
		Exit Function

ErrHandler:
		With Err
			If UCase(.Source) = UCase(gobjGlobalData.ApplicationTitle) Then .Source = "modProcessing.ProcessEmployeeAEOs"
			Call .Raise(Err.Number, .Source, Err.Description)
		End With


	End Function
End Module
