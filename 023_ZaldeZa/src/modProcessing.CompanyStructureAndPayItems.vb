Partial Module modProcessing

	''' <summary>
	''' processes Contact Types listed in the input datatable for the given source company
	''' and duplicates the source contact types into the target company for the same Contact 
	''' given the target contact PK
	'''   
	''' </summary>
	''' <returns>boolean - success of the function</returns>
	''' <remarks>Called by ProcessceContact 
	''' Amended to remove duplicates - now process if for the target company not in existing records
	''' </remarks>
	Public Function ProcessContactType(ByVal vlngSourceFKContact As Integer, ByVal vlngTargetFKContact As Integer, ByVal vlngFKTargetCompany As Integer) As Boolean

		Dim blnOK As Boolean
		Dim targetPKID As Integer

		Dim nextYearTargetRow As IXVENOR.Datasets.Standard.dstContactType.tblContactTypeRow
		Dim currentYearTargetRow As IXVENOR.Datasets.Standard.dstContactType.tblContactTypeRow
		Dim sourceRow As DORVAVO.Datasets.Standard.dstContactType.tblContactTypeRow

		Dim currentYearTargetData As New IXVENOR.Datasets.Standard.dstContactType.tblContactTypeDataTable
		Dim sourceData As DORVAVO.Datasets.Standard.dstContactType.tblContactTypeDataTable
		Dim dstContactType As DataTable
		Dim colMessages As List(Of VALRAVAN.clsBLLMessage)
		Dim bllCurrentYearSource As New BRASAVEL.clsContactType
		Dim bllCurrentYearData As New VALRAVAN.clsContactType

		colMessages = New List(Of VALRAVAN.clsBLLMessage)
		dstContactType = New DataTable

		Dim metaData As New VALRAVAN.clsMetaData

		Dim blnWanted As Boolean
		Dim strTabName As String = ""             'table name string
		Dim strFilter As String = ""              'Filter string
		Dim strMessage As String = ""             'String used in writemessages routine

		blnWanted = False
		On Error GoTo ErrorHandler

		'get metadata table - target version
		If metaData.GetTable(dstContactType, "tblContactType") Then

			' select the contact types for the source company in the current year
			sourceData = New DORVAVO.Datasets.Standard.dstContactType.tblContactTypeDataTable

			blnOK = bllCurrentYearSource.GetDistinctContactTypesByContact(vlngSourceFKContact, sourceData)

			If blnOK Then

				  'get contact types in current year for target
				  bllCurrentYearData.GetContactTypesByCompany(vlngFKTargetCompany, currentYearTargetData)

				  If sourceData.Count > 0 Then
						For Each sourceRow In sourceData.Rows

							 blnWanted = False

							 If currentYearTargetData.Count = 0 Then
								  blnWanted = True
							 Else
								  blnWanted = True

								  'check if notin table already, skip if so , else insert
								  For Each currentYearTargetRow In currentYearTargetData
										If currentYearTargetRow.lngenmContactType = sourceRow.lngenmContactType Then
											 blnWanted = False
											 Exit For
										End If
								  Next
							 End If

							 If blnWanted Then

								  nextYearTargetRow = currentYearTargetData.NewRow

								  metaData.CopyTableObjectValues("tblContactType", sourceRow, nextYearTargetRow)

								  'do any specific override values from source to target here
								  nextYearTargetRow.lngFKContactTypePreviousYear = BRASAVEL.clsContactType.GetContactTypePKByContactandenmContactType(sourceRow.lngFKContact, sourceRow.lngenmContactType)
								  nextYearTargetRow.lngPKContactType = -1
								  nextYearTargetRow.lngFKContact = vlngTargetFKContact

								  blnOK = bllCurrentYearData.InsertRow(nextYearTargetRow, targetPKID, colMessages)
								  nextYearTargetRow = Nothing

							 End If

						Next
				  End If

			End If

			sourceData.Dispose()

		End If

		currentYearTargetData.Dispose()
		dstContactType.Dispose()

		sourceData = Nothing
		currentYearTargetRow = Nothing
		sourceRow = Nothing

		Return blnOK

ErrorHandler:

		If UCase(Err.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
			Err.Source = "modProcessing.ProcessContactType"
		End If
		Err.Raise(Err.Number, Err.Source, Err.Description)


	End Function


	''' <summary>
	''' processes Company Divisions listed in the source company given by PK
	''' </summary>
	''' <returns>boolean - success of the function</returns>
	''' <remarks>COPPIED FROM MODPROCESSING
	''' Called by ProcessCompany
	''' </remarks>
	Public Function ProcessCompanyDivisions(ByVal vlngSourcePKCompany As Integer, ByVal vlngTargetPKCompany As Integer) As Boolean

		Dim blnOK As Boolean

		Dim lngTargetPKID As Integer
		Dim objSourceDivisions As QTAC1718BLEOY.clsDivisions
		Dim objSourceDivision As QTAC1718BLEOY.clsDivision
		Dim objNextYearTargetDivision As New CYRITO.clsDivision
		Dim objCurrentYearSource As New BRASAVEL.clsDivision


		On Error GoTo ErrorHandler

		objSourceDivisions = New QTAC1718BLEOY.clsDivisions

		Call gobjQTACBLSource.TorteTecSelectDivisionsForCompany(vlngSourcePKCompany,
																  objSourceDivisions)

		If objSourceDivisions.Count > 0 Then
			For Each objSourceDivision In objSourceDivisions.CollectionObj

				'check if exists first
				Call IdentifyTargetDivisionPK(objSourceDivision.PKDivision, lngTargetPKID, vlngTargetPKCompany)

				If lngTargetPKID < 1 Then


					'copy source to target
					modCopyClass.CopySourceToTargetDivision(objSourceDivision, objNextYearTargetDivision)

					'do any specific override values from source to target here
					objNextYearTargetDivision.FKCompany = vlngTargetPKCompany

					'003 - 31/12/2019
					'WPKDivision - dependent on version control
					If IsSourceVersionAvailable(2018, 198) Then
						Dim dsDivision As New DORVAVO.Datasets.Standard.dstDivision.tblDivisionDataTable
						If objCurrentYearSource.GetDivisionRow(objSourceDivision.PKDivision, dsDivision) Then
							objNextYearTargetDivision.WPKDivision = dsDivision(0).lngWPKDivision
						End If
						dsDivision.Dispose()
					End If

					SanitizeDivisionName(objSourceDivision, objNextYearTargetDivision)

					'anything changed
					blnOK = modTarget.InsertDivisionRecord(objNextYearTargetDivision)

				End If

			Next
		End If

		objSourceDivisions = Nothing
		objSourceDivision = Nothing

		Return blnOK

ErrorHandler:

		If UCase(Err.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
			Err.Source = "modProcessing.ProcessCompanyDivisions"
		End If
		Err.Raise(Err.Number, Err.Source, Err.Description)


	End Function

	''' <summary>
	''' processes Company Locations listed in the source company given by PK
	''' </summary>
	''' <returns>boolean - success of the function</returns>
	''' <remarks>COPPIED FROM MODPROCESSING
	''' Called by ProcessCompany
	''' </remarks>
	Public Function ProcessCompanyLocations(ByVal vlngSourcePKCompany As Integer, ByVal vlngTargetPKCompany As Integer) As Boolean

		Dim blnOK As Boolean

		Dim lngTargetPKID As Integer
		Dim objSourceLocations As QTAC1718BLEOY.clsLocations
		Dim objSourceLocation As QTAC1718BLEOY.clsLocation
		Dim objNextYearTargetLocation As New CYRITO.clsLocation
		Dim objCurrentYearSource As New BRASAVEL.clsLocation

		On Error GoTo ErrorHandler

		objSourceLocations = New QTAC1718BLEOY.clsLocations

		blnOK = gobjQTACBLSource.TorteTecSelectLocationsForCompany(vlngSourcePKCompany, objSourceLocations)

		If objSourceLocations.Count > 0 Then
			For Each objSourceLocation In objSourceLocations.CollectionObj

				'check if exists first
				Call IdentifyTargetLocationPK(objSourceLocation.PKLocation, lngTargetPKID, vlngTargetPKCompany)

				If lngTargetPKID < 1 Then

					'copy source to target
					modCopyClass.CopySourceToTargetLocation(objSourceLocation, objNextYearTargetLocation)

					'do any specific override values from source to target here
					objNextYearTargetLocation.FKCompany = vlngTargetPKCompany

					'003 - 31/12/2019
					'WPKLocation - dependent on version control
					If IsSourceVersionAvailable(2018, 198) Then
						Dim dsLocation As New DORVAVO.Datasets.Standard.dstLocation.tblLocationDataTable
						If objCurrentYearSource.GetLocationRow(objSourceLocation.PKLocation, dsLocation) Then
							objNextYearTargetLocation.WPKLocation = dsLocation(0).lngWPKLocation
						End If
						dsLocation.Dispose()
					End If
					SanitizeLocationName(objSourceLocation, objNextYearTargetLocation)

					'anything changed
					blnOK = modTarget.InsertLocationRecord(objNextYearTargetLocation)

				End If

			Next
		End If

		objSourceLocations = Nothing
		objSourceLocation = Nothing

		Return blnOK

ErrorHandler:

		If UCase(Err.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
			Err.Source = "modProcessing.ProcessCompanyLocations"
		End If
		Err.Raise(Err.Number, Err.Source, Err.Description)


	End Function
	''' <summary>
	''' processes general ledgers listed in the source library listing object stored in gobjGlobaldata.sourcecompanyGLS
	''' </summary>
	''' <returns>boolean - success of the function</returns>
	''' <remarks>COPPIED FROM MODPROCESSING
	''' Called by ProcessCompany
	''' </remarks>
	Public Function ProcessCompanyGLs(ByVal vlngSourcePKCompany As Integer, ByVal vlngTargetPKCompany As Integer, ByVal vblnAlreadyMigrated As Boolean) As Boolean

		Dim blnOK As Boolean
		Dim blnNoneFound As Boolean

		Dim objTorteTecSource As QTAC1718BLEOY.clsGeneralLedger
		Dim lngTargetPKID As Long
		Dim objNextYearTargetGL As New CYRITO.clsGeneralLedger
		Dim objNextYearTargetNone As New CYRITO.clsGeneralLedger

		blnNoneFound = False

		On Error GoTo ErrorHandler

		If gobjGlobalData.SourceCompanyGLs.Count > 0 Then

			For Each objTorteTecSource In gobjGlobalData.SourceCompanyGLs.CollectionObj

				'check if exists first
				Call IdentifyTargetGLRecordPK(objTorteTecSource.PKGeneralLedger, vlngTargetPKCompany, lngTargetPKID)

				If lngTargetPKID < 1 Then
					'copy source to target
					modCopyClass.CopySourceToTargetGeneralLedger(objTorteTecSource, objNextYearTargetGL)

					'do any specific override values from source to target here
					objNextYearTargetGL.FKCompany = vlngTargetPKCompany

					'anything changed
					blnOK = modTarget.InsertGLRecord(objNextYearTargetGL)

				Else
					'already in target - load the source values and the target PK
					modCopyClass.CopySourceToTargetGeneralLedger(objTorteTecSource, objNextYearTargetGL)
					objNextYearTargetGL.PKGeneralLedger = lngTargetPKID

				End If

				'get PK of NONE - if not already loaded - need PK if NO FK GL in system
				If objNextYearTargetGL.Modifiable = False Then
					gobjGlobalData.PKGLCodeNone = objNextYearTargetGL.PKGeneralLedger
				End If

			Next

		End If

		objNextYearTargetGL = Nothing
		objTorteTecSource = Nothing

		Return blnOK

ErrorHandler:

		If UCase(Err.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
			Err.Source = "modProcessing.ProcessCompanyGLs"
		End If
		Err.Raise(Err.Number, Err.Source, Err.Description)


	End Function
	'BOE:2004/09/24:Migration Version #005
	'Nows handles setting up additions/deductions for companies already migrated
	''' <summary>
	''' processes addition/deductions listed in the source library listing object stored in gobjGlobaldata.sourcecompanyadds/Deds
	''' </summary>
	''' <returns>boolean - success of the function</returns>
	''' <remarks>COPPIED FROM MODPROCESSING
	''' Called by ProcessCompany
	''' </remarks>
	Public Function ProcessCompanyAddDeds(ByVal vlngSourcePKCompany As Integer, ByVal vlngTargetPKCompany As Integer, ByVal vblnAlreadyMigrated As Boolean, ByVal vstrCompanyName As String) As Boolean

		Dim blnOK As Boolean


		Dim colSources As Collection

		Dim objSourceAddDeds As QTAC1718BLEOY.clsAdditionDeductions
		Dim objSourceDeds As QTAC1718BLEOY.clsAdditionDeductions
		Dim objTorteTecSource As QTAC1718BLEOY.clsAdditionDeduction

		Dim objTorteTecGLSource As QTAC1718BLEOY.clsGeneralLedgers
		Dim objTorteTecDeptsSource As QTAC1718BLEOY.clsDepartments
		Dim lngTargetPKID As Long
		Dim lngTargetPKIDGL As Integer
		Dim lngTargetPKIDDept As Integer
		Dim lngTargetPKIDDeptNone As Long
		Dim blnInsertFailed As Boolean
		Dim objNextYearTargetAddDed As New CYRITO.clsAdditionDeduction
		Dim objNextYearTargetDepts As CYRITO.clsDepartments
		Dim objNextYearTargetGL As New CYRITO.clsGeneralLedger
		Dim objNextYearTargetDept As New CYRITO.clsDepartment

		'Get definitive sourcededs record
		Const CSTBLNAME As String = "AdditionDeduction"

		On Error GoTo ErrorHandler

		'Obtain a collection of add/deds for source company -  only add to the collection if there is a pay component linked to the FKscsregime
		Call SelectSourceCompanyAdds(vlngSourcePKCompany)
		Call SelectSourceCompanyDeds(vlngSourcePKCompany)

		colSources = New Collection
		For Each objTorteTecSource In gobjGlobalData.SourceAdds.CollectionObj
			colSources.Add(objTorteTecSource)
		Next
		For Each objTorteTecSource In gobjGlobalData.SourceDeds.CollectionObj
			colSources.Add(objTorteTecSource)
		Next

		If colSources.Count > 0 Then
			For Each objTorteTecSource In colSources
				With objTorteTecSource
					.FKCompany = vlngTargetPKCompany

					'check if GL exists first
					objTorteTecGLSource = New QTAC1718BLEOY.clsGeneralLedgers
					blnOK = gobjQTACBLSource.TorteTecSelectEntity("GeneralLedger", CInt(.FKGeneralLedger), objTorteTecGLSource)
					lngTargetPKIDGL = 0
					If objTorteTecGLSource.Count > 0 Then
						Call IdentifyTargetGLRecordPK(objTorteTecGLSource(1).PKGeneralLedger, vlngTargetPKCompany, lngTargetPKIDGL)
					End If

					'The GL must exist - if not set to none/default GL
					If lngTargetPKIDGL < 1 Then

						'get default none GL
						Call GetTargetNoneGeneralLedger(vlngTargetPKCompany, lngTargetPKIDGL)

					End If

					.FKGeneralLedger = lngTargetPKIDGL

					'check if Department exists first
					objTorteTecDeptsSource = New QTAC1718BLEOY.clsDepartments
					blnOK = gobjQTACBLSource.TorteTecSelectEntity("Department", CInt(.FKDepartment), objTorteTecDeptsSource)

					If objTorteTecDeptsSource.Count > 0 Then
						Call IdentifyTargetDepartmentPK(objTorteTecDeptsSource(1).PKDepartment, lngTargetPKIDDept, vlngTargetPKCompany)
						.FKDepartment = lngTargetPKIDDept
					End If

					'The Dept must exist - if not set  default none Department
					If objTorteTecDeptsSource.Count = 0 Or lngTargetPKIDDept < 1 Then

						'get target dept none
						objNextYearTargetDepts = New CYRITO.clsDepartments
						blnOK = gobjQTACBLTarget.TorteTecSelectEntityByFK("Department", "Company", vlngTargetPKCompany, objNextYearTargetDepts, "")

						For Each objNextYearTargetDept In objNextYearTargetDepts.CollectionObj

							If objNextYearTargetDept.DepartmentName = "(None)" And objNextYearTargetDept.ShortCode = "" Then
								lngTargetPKIDDeptNone = objNextYearTargetDept.PKDepartment
								Exit For
							End If

						Next
						.FKDepartment = lngTargetPKIDDeptNone

					End If

					'003
					'check for existence only if already migrated - if not migrated the addded or deleted values may have been changed old/new comparison
					If vblnAlreadyMigrated Then
						'check if exists first

						Call IdentifyTargetAddDedPK(objTorteTecSource.PKAdditionDeduction, vlngTargetPKCompany, lngTargetPKID)

					End If 'If vblnAlreadyMigrated Then

					If lngTargetPKID < 1 Then
						'not already migrated 

						'copy source to target
						modCopyClass.CopySourceToTargetAdditionDeduction(objTorteTecSource, objNextYearTargetAddDed)

						'anything changed
						If Not InsertAddDedRecord(objNextYearTargetAddDed) Then
							blnOK = False
							blnInsertFailed = True

							'003 - 31/12/2018
							Call WriteToFile("Target Company Addition Deduction " & objTorteTecSource.Description & " failed to insert ", False, "[ for Company = " & vstrCompanyName & "]")
						End If

					End If

				End With
			Next
		End If


		If blnInsertFailed Then
			blnOK = False
		End If

		objSourceAddDeds = Nothing
		objSourceDeds = Nothing
		colSources = Nothing
		objTorteTecGLSource = Nothing

		objTorteTecSource = Nothing
		objNextYearTargetAddDed = Nothing

		Return blnOK

ErrorHandler:

		If UCase(Err.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
			Err.Source = "modProcessing.ProcessCompanyAddDeds"
		End If
		Err.Raise(Err.Number, Err.Source, Err.Description)

	End Function
	''' <summary>
	''' processes definitive report listings listed in the source library listing object stored in gobjGlobaldata.sourceReportDeptDivLocs
	''' </summary>
	''' <returns>boolean - success of the function</returns>
	''' <remarks>COPPIED FROM MODPROCESSING
	''' Called by ProcessCompany
	''' </remarks>
	Public Function ProcessCompanyReportDeptDivLocs(ByVal vlngSourcePKCompany As Integer, ByVal vlngTargetPKCompany As Integer) As Boolean

		Dim blnOK As Boolean

		Dim objTorteTecSource As QTAC1718BLEOY.clsReportDeptDivLoc
		Dim objNextYearTargetAddDed As New CYRITO.clsReportDeptDivLoc

		On Error GoTo ErrorHandler

		Const CSTBLNAME As String = "ReportDeptDivLoc"

		If gobjGlobalData.SourceReportDeptDivLocs.Count > 0 Then
			For Each objTorteTecSource In gobjGlobalData.SourceReportDeptDivLocs.CollectionObj
				With objTorteTecSource
					'copy source to target
					Call modCopyClass.CopySourceToTargetReportDeptDivLoc(objTorteTecSource, objNextYearTargetAddDed)

					'do any specific override values from source to target here
					objNextYearTargetAddDed.FKCompany = vlngTargetPKCompany

					'anything changed
					blnOK = modTarget.InsertReportDeptDivLocRecord(objNextYearTargetAddDed)
				End With 'objTorteTecSource
			Next
		End If

		objTorteTecSource = Nothing
		objNextYearTargetAddDed = Nothing

		Return blnOK

ErrorHandler:

		If UCase(Err.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
			Err.Source = "modProcessing.ProcessCompanyReportDeptDivLocs"
		End If
		Err.Raise(Err.Number, Err.Source, Err.Description)


	End Function

	''' <summary>
	''' processes pension funds listed in the source library listing object stored in 
	''' vcolSourceCompanyPensionFunds - now passed in so also works for payrolls
	''' </summary>
	''' <returns>boolean - success of the function</returns>
	''' <remarks>
	''' Called by ProcessCompany
	''' </remarks>
	Public Function ProcessCompanyPensionFunds(ByVal vlngSourcePKCompany As Integer, ByVal vlngTargetPKCompany As Integer, ByVal vcolSourceCompanyPensionFunds As QTAC1718BLEOY.clsPensionFunds, ByVal vblnAlreadyMigrated As Boolean, ByVal vstrCompanyName As String) As Boolean

		Dim blnOK As Boolean

		Dim blnAlreadyExists As Boolean
		Dim objTorteTecSource As QTAC1718BLEOY.clsPensionFund
		Dim objSourceGLs As QTAC1718BLEOY.clsGeneralLedgers
		Dim lngTargetPKID As Long
		Dim lngTargetPKIDGL As Integer
		Dim objNextYearTargetPension As New CYRITO.clsPensionFund
		Dim lngTargetPKIDBen As Long                        'Beneficiary mapping
		Dim lngTargetPKIDAEGroup As Long                    '001
		Dim lngTargetPKIDPaySource As Long                  '001
		Dim colTargetAEGGroups As New CYRITO.clsAEGroups
		Dim colTargetPaymentSources As New CYRITO.clsPaymentSources
		'003
		Dim vstrMessage As String
		Dim vstrSpacer As String = ""

		Dim colSourceAEGGroups As New QTAC1718BLEOY.clsAEGroups
		Dim colSourcePaymentSources As New QTAC1718BLEOY.clsPaymentSources

		blnAlreadyExists = False
		On Error GoTo ErrorHandler

		Const CSTBLNAME As String = "PensionFund"

		If gobjGlobalData.SourceAEGroups IsNot Nothing Then gobjGlobalData.SourceAEGroups.Clear()

		Call SelectSourceAEGroupRecords(vlngSourcePKCompany, gobjGlobalData.SourceAEGroups)

		If gobjGlobalData.SourcePaymentSources IsNot Nothing Then
			gobjGlobalData.SourcePaymentSources.Clear()
		End If

		Call SelectSourcePaymentSource(vlngSourcePKCompany, gobjGlobalData.SourcePaymentSources)

		If vcolSourceCompanyPensionFunds.Count > 0 Then
			For Each objTorteTecSource In vcolSourceCompanyPensionFunds.CollectionObj
				With objTorteTecSource

					Call IdentifyTargetPensionFundPK(objTorteTecSource.PKPensionFund, lngTargetPKID, vlngTargetPKCompany)

					If lngTargetPKID < 1 Then
						'copy source to target
						modCopyClass.CopySourceToTargetPensionFund(objTorteTecSource, objNextYearTargetPension)

						'do any specific override values from source to target here
						objNextYearTargetPension.FKCompany = vlngTargetPKCompany

						'BOE:2002/07/01:Beneficiary Mapping
						objSourceGLs = New QTAC1718BLEOY.clsGeneralLedgers

						blnOK = gobjQTACBLSource.TorteTecSelectEntity("GeneralLedger", .FKGeneralLedger, objSourceGLs)

						'check to use Foreign Gold code for General Ledger 
						'BOE:010802:Mapping General Ledger
						lngTargetPKIDGL = 0
						If objSourceGLs.Count > 0 Then
							Call IdentifyTargetGLRecordPK(objSourceGLs.Item(1).PKGeneralLedger, vlngTargetPKCompany, lngTargetPKIDGL)
						End If

						'The GL must exist - if not set to none/default GL
						If lngTargetPKIDGL < 1 Then
							'get default none GL
							Call GetTargetNoneGeneralLedger(vlngTargetPKCompany, lngTargetPKIDGL)
						End If
						objNextYearTargetPension.FKGeneralLedger = lngTargetPKIDGL
						'if the source is migrated it will have a PK already since the source is the library
						Call IdentifyTargetBeneficiaryPK(objTorteTecSource.FKBeneficiary, lngTargetPKIDBen)
						'BOE:2007/01/20:Autoenrolment
						objNextYearTargetPension.FKBeneficiary = lngTargetPKIDBen

						'001
						'BOE:2007/04/16:Library Companies dont have PK targets
						If objTorteTecSource.FKAEGroup > 0 Then

							'Dont need a PK for 'n/a', and 'auto'
							Call ProcessAEGroup(objTorteTecSource.FKAEGroup, vlngTargetPKCompany, colTargetAEGGroups)
							Call IdentifyTargetAEGroupPK(objTorteTecSource.FKAEGroup, lngTargetPKIDAEGroup, vlngTargetPKCompany)

							objNextYearTargetPension.FKAEGroup = lngTargetPKIDAEGroup
						End If

						'BOE:2007/04/16:Library Companies dont have PK targets
						If objTorteTecSource.FKPaymentSource > 0 Then

							'Dont need a PK for 'n/a', and 'auto'
							Call ProcessPaymentSource(objTorteTecSource.FKPaymentSource, vlngTargetPKCompany, colTargetPaymentSources)
							Call IdentifyTargetPaymentSourcePK(objTorteTecSource.FKPaymentSource, lngTargetPKIDPaySource, vlngTargetPKCompany)

							objNextYearTargetPension.FKPaymentSource = lngTargetPKIDPaySource
						End If

						'05Jun2020 added FKSchemeSetupSubmissionID = -1
						objNextYearTargetPension.FKSchemeSetupSubmissionID = -1

						'003
						If objNextYearTargetPension.ECONSCONSelection = 1 Then
							objNextYearTargetPension.ECONSCONSelection = 0
							vstrMessage = ("Changed from COMP scheme to 'None'")
							Call WriteToFile(vstrMessage, False, "[" & vstrCompanyName & "Pension Scheme - " & objNextYearTargetPension.PensionFundName & "]")
						End If
						If objNextYearTargetPension.ECONSCONSelection = 2 Then
							objNextYearTargetPension.ECONSCONSelection = 0
							vstrMessage = ("Changed from COSR scheme to 'None'")
							Call WriteToFile(vstrMessage, False, "[" & vstrCompanyName & "Pension Scheme - " & objNextYearTargetPension.PensionFundName & "]")
						End If
						'003 - 13/01/2020 add code to set APP checkbox to false
						'deal with Gone App
						If objNextYearTargetPension.IRAPP = True Then
							objNextYearTargetPension.IRAPP = False
							vstrMessage = "Pension has had APP status removed"
							Call WriteToFile(vstrMessage, False, "[" & vstrCompanyName & " " & objNextYearTargetPension.PensionFundName & "]")
						End If

						objNextYearTargetPension.SCONCOSR = ""
						objNextYearTargetPension.SCONCOSRSuffix = ""
						objNextYearTargetPension.SCONCOMP = ""
						objNextYearTargetPension.SCONCOMPSuffix = ""
						'003
						blnOK = modTarget.InsertPensionFundRecord(objNextYearTargetPension)
						If Not blnOK Then
							'003
							Call WriteToFile("Pension " & objNextYearTargetPension.PensionFundName & " failed to insert ", False, "[ for Company = " & vstrCompanyName & "]")
						End If

						If blnOK Then

							Call ProcessPensionFundtoCredential(objTorteTecSource.PKPensionFund, objNextYearTargetPension.PKPensionFund)

							'003
							'Only apply auto enrolment close tolerance pension uplifts to default AE Pensions - flagged by check box under Filing Policy tab 
							If objNextYearTargetPension.DefaultAEPension = True And gobjGlobalData.AERateUpliftState <> Nothing Then
								Call UpliftAECompanyPensionFundContribution(objNextYearTargetPension.PKPensionFund)
							End If

						End If

						'004
						objSourceGLs.Clear()

					End If 'lngPKID < 1 Then
				End With 'objTorteTecSource
			Next
		End If

		objSourceGLs = Nothing
		objTorteTecSource = Nothing
		objNextYearTargetPension = Nothing

		Return blnOK

ErrorHandler:

		If UCase(Err.Source) = UCase(gobjGlobalData.ApplicationTitle) Then
			Err.Source = "modProcessing.ProcessCompanyPensionFunds"
		End If
		Err.Raise(Err.Number, Err.Source, Err.Description)

	End Function

	''' <summary>
	''' gets a PK of a none General ledger to set all gls to none need to assign a default 
	''' general ledger if one is not set
	''' if the methods find a (NONE-) record then use that - saves a new one being created
	''' </summary>
	''' <returns>boolean - success of the function</returns>
	''' <remarks>
	''' Called by ProcessCompanyAddDeds, Processpensionfunds, ProcessCompanyGroups
	''' Modified:
	'''   2002/08/01:Modification:Mapping General Ledger
	'''       Ensures that if a like Gl cannot be found on the target file, that a (None - )
	'''        is used.  To ensure that the integrity of the target file is not diminished.
	''' </remarks>
	Public Sub GetTargetNoneGeneralLedger(ByVal vlngFKCompany As Integer, ByRef rlngTargetPKGeneralLedgerNone As Integer)

		Dim vblnSuccess As Boolean
		Dim dsData As IXVENOR.Datasets.Standard.dstGeneralLedger.tblGeneralLedgerDataTable
		Dim busData As VALRAVAN.clsGeneralLedger
		Dim objMessages As List(Of VALRAVAN.clsBLLMessage)

		busData = New VALRAVAN.clsGeneralLedger
		dsData = New IXVENOR.Datasets.Standard.dstGeneralLedger.tblGeneralLedgerDataTable
		objMessages = New List(Of VALRAVAN.clsBLLMessage)

		Try

			'get Default None General Ledger - no question - PK varies
			vblnSuccess = busData.GetNoneByFKCompany(vlngFKCompany, dsData)

			If vblnSuccess Then
				rlngTargetPKGeneralLedgerNone = dsData(0).lngPKGeneralLedger

			Else
				'resolve - Insert None record where required
				Call busData.InsertNoneRow(vlngFKCompany, rlngTargetPKGeneralLedgerNone, objMessages)

				vblnSuccess = objMessages.Count > 0
				If vblnSuccess Then
					Call WriteToFile("Failed to create None General Ledger " & objMessages(0).MessageDescription, False, "[ for Target lngFKCompany = " & vlngFKCompany & "]")
				End If

			End If 'vblnSuccess

		Catch ex As Exception
			Throw

		End Try

	End Sub

End Module
