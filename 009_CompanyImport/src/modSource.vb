Option Strict Off
Option Explicit On

Imports CYRITO
Imports GalneRen.Generic.Constants
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Module modSource
	
	' **********************************************************
	' * Module modSource
	' * Description : Module containing routines relating to the retrieval of data from the Source company.
	' **********************************************************
	
	
	' Module level constant to define the name of this module
	Private Const mstr_MODULE_NAME As String = "modSource"
	
	Public Function OpenSourceConnection() As Boolean
		
		' *********************************************************
		' * Function OpenSourceConnection
		' * Description :   This function opens a connection to the Source company.
		' *********************************************************
		
		' ************************
		' ERROR HANDLER ON
		On Error GoTo err_Handler
		' ************************
		With gobjGlobalData
			Select Case .SourceAppType
				Case qgSourceAppTypeEnum.qgSourceSage7
			End Select
		End With
		
err_ExitProc:
		Exit Function
		
		
		' **********************************************************
		' ERROR HANDLER
err_Handler:
		' The source is renamed only for errors raised inside this application, so errors from
		' other components keep their origin. The error is then raised again to the caller.
		If UCase(Err.Source) = UCase(My.Application.Info.Title) Then
			Err.Source = "modSource.OpenSourceConnection"
		End If
		
		' Reraise error to handler in module modError
		Err.Raise(Err.Number, Err.Source, Err.Description)
		
		
	End Function
	
	''' <summary>
	''' Fills rcolDivisions and rcolDivisionNumbers from the Divisions section. Collections passed
	''' in are added to, not cleared.
	''' </summary>
	Public Function SelectSourceDivisionData(ByRef rcolDivisions As clsDivisions, ByRef rcolDivisionNumbers As Collection) As Boolean
		
		' *********************************************************
		' * Function SelectSourceDivisionData
		' * Description :   This function selects data from the Source company's Divisions table.
		' *********************************************************
		
		Dim lngDivisionNumber As Integer
		
		Dim objDivision As New clsDivision
		Dim strSourceName As String
		Dim strTargetName As String
		Dim str_Company_Name As String = ""
		
		' ************************
		' ERROR HANDLER ON
		On Error GoTo err_Handler
		' ************************
		
		' ************************
		' ENSURE Divisions COLLECTION EXISTS
		If rcolDivisions Is Nothing Then
			rcolDivisions = New clsDivisions
		End If
		If rcolDivisionNumbers Is Nothing Then
			rcolDivisionNumbers = New Collection
		End If
		
		'For each division in Sage 7 there is a set of parameters stored in the Source INI file.
		'These parameters are arranged as follows :
		'Division = Name
		'DivisionTelNumber = Telephone Number
		
		With gobjGlobalData
			' Each entry is looked up under its number padded to three digits, so division 7 uses
			' key "007". A quantity of 0 leaves both collections empty and still returns True.
			For lngDivisionNumber = 1 To .SourceDivisionQty
				' Division Name
				If (GetINIFileString((.SourceFolder & .SourceFileINI), "Divisions", VB6.Format(lngDivisionNumber, "000"), str_Company_Name) = True) Then
					strSourceName = str_Company_Name
					' The name is made unique against divisions already added, so the first holder
					' of a name keeps it and later ones are renamed.
					strTargetName = MakeDivisionNameUnique(str_Company_Name, rcolDivisions)
					If strTargetName = strSourceName Then
						'This is the first occurrence of this name
						'Nothing to do
					Else
						'This is a duplicate instance of the name
					End If
					
					' The collection is keyed by the source division number, not by its position,
					' so gaps left by missing keys are kept.
					objDivision = rcolDivisions.Add(CStr(lngDivisionNumber))
					With objDivision
						.Modifiable = True
						.DivisionName = strTargetName
					End With
					
					' Only numbers whose INI entry was found are recorded, in ascending order.
					rcolDivisionNumbers.Add(CStr(lngDivisionNumber))
				End If
			Next 
		End With
		
		SelectSourceDivisionData = True
		
err_ExitProc:
		
		If Not objDivision Is Nothing Then
			objDivision = Nothing
		End If
		Exit Function
		
		
		' **********************************************************
		' ERROR HANDLER
err_Handler:
		If UCase(Err.Source) = UCase(My.Application.Info.Title) Then
			Err.Source = "modSource.SelectSourceDivisionData"
		End If
		
		' Reraise error to handler in module modError
		Err.Raise(Err.Number, Err.Source, Err.Description)
		
	End Function
	
	''' <summary>
	''' Same rules as SelectSourceDivisionData, applied to the Departments section.
	''' </summary>
	Public Function SelectSourceDepartmentData(ByRef rcolDepartments As clsDepartments, ByRef rcolDepartmentNumbers As Collection) As Boolean
		
		' *********************************************************
		' * Function SelectSourceDepartmentData
		' * Description :   This function selects data from the Departments section of the Source INI file.
		' *********************************************************
		
		Dim lngDepartmentNumber As Integer
		
		Dim objDepartment As New clsDepartment
		Dim strSourceName As String
		Dim strTargetName As String
		Dim str_Company_Name As String = ""
		
		' ************************
		' ERROR HANDLER ON
		On Error GoTo err_Handler
		' ************************
		
		' ************************
		' ENSURE Departments COLLECTION EXISTS
		If rcolDepartments Is Nothing Then
			rcolDepartments = New clsDepartments
		End If
		If rcolDepartmentNumbers Is Nothing Then
			rcolDepartmentNumbers = New Collection
		End If
		
		With gobjGlobalData
			For lngDepartmentNumber = 1 To .SourceDepartmentQty
				' Department Name
				If (GetINIFileString((.SourceFolder & .SourceFileINI), "Departments", VB6.Format(lngDepartmentNumber, "000"), str_Company_Name) = True) Then
					
					strSourceName = str_Company_Name
					' Earlier departments keep their names and later duplicates are renamed.
					strTargetName = MakeDepartmentNameUnique(str_Company_Name, rcolDepartments)
					If strTargetName = strSourceName Then
						'This is the first occurrence of this name
						'Nothing to do
					Else
						'This is a duplicate instance of the name
					End If
					
					objDepartment = rcolDepartments.Add(CStr(lngDepartmentNumber))
					With objDepartment
						.Modifiable = True
						.DepartmentName = strTargetName
					End With
					
					rcolDepartmentNumbers.Add(CStr(lngDepartmentNumber))
				End If
			Next 
		End With
		
		SelectSourceDepartmentData = True
		
err_ExitProc:
		
		If Not objDepartment Is Nothing Then
			objDepartment = Nothing
		End If
		Exit Function
		
		
		' **********************************************************
		' ERROR HANDLER
err_Handler:
		If UCase(Err.Source) = UCase(My.Application.Info.Title) Then
			Err.Source = "modSource.SelectSourceDepartmentData"
		End If
		
		' Reraise error to handler in module modError
		Err.Raise(Err.Number, Err.Source, Err.Description)
		
	End Function
	
	''' <summary>
	''' Same rules as SelectSourceDivisionData, applied to the Locations section.
	''' </summary>
	Public Function SelectSourceLocationData(ByRef rcolLocations As clsLocations, ByRef rcolLocationNumbers As Collection) As Boolean
		
		' *********************************************************
		' * Function SelectSourceLocationData
		' * Description :   This function selects data from the Locations section of the Source INI file.
		' *********************************************************
		
		Dim lngLocationNumber As Integer
		
		Dim objLocation As New clsLocation
		Dim strSourceName As String
		Dim strTargetName As String
		Dim str_Company_Name As String = ""
		Dim str_File_Path As String
		Dim str_Company_Header As String
		
		' ************************
		' ERROR HANDLER ON
		On Error GoTo err_Handler
		' ************************
		
		' ************************
		' ENSURE Locations COLLECTION EXISTS
		If rcolLocations Is Nothing Then
			rcolLocations = New clsLocations
		End If
		If rcolLocationNumbers Is Nothing Then
			rcolLocationNumbers = New Collection
		End If
		
		str_File_Path = gobjGlobalData.SourceFolder & gobjGlobalData.SourceFileINI
		str_Company_Header = "Locations"
		
		With gobjGlobalData
			For lngLocationNumber = 1 To .SourceLocationQty
				' Location Name
				If (GetINIFileString((str_File_Path), (str_Company_Header), VB6.Format(lngLocationNumber, "000"), str_Company_Name) = True) Then
					strSourceName = str_Company_Name
					' Earlier locations keep their names and later duplicates are renamed.
					strTargetName = MakeLocationNameUnique(str_Company_Name, rcolLocations)
					If strTargetName = strSourceName Then
						'This is the first occurrence of this name
						'Nothing to do
					Else
						'This is a duplicate instance of the name
					End If
					
					objLocation = rcolLocations.Add(CStr(lngLocationNumber))
					With objLocation
						.Modifiable = True
						.LocationName = strTargetName
					End With
					
					rcolLocationNumbers.Add(CStr(lngLocationNumber))
				End If
			Next 
		End With
		
		SelectSourceLocationData = True
		
err_ExitProc:
		
		If Not objLocation Is Nothing Then
			objLocation = Nothing
		End If
		Exit Function
		
		
		' **********************************************************
		' ERROR HANDLER
err_Handler:
		If UCase(Err.Source) = UCase(My.Application.Info.Title) Then
			Err.Source = "modSource.SelectSourceLocationData"
		End If
		
		' Reraise error to handler in module modError
		Err.Raise(Err.Number, Err.Source, Err.Description)
		
	End Function
	
	Public Function SelectSourceRegistrationData(ByRef rstrPIN As String, ByRef rstrRegCoName As String, ByRef rstrRegName As String) As Boolean
		
		' *********************************************************
		' * Function SelectSourceRegistrationData
		' * Description :   This function selects data from the Source index table.
		' *********************************************************
		
		' ************************
		' ERROR HANDLER ON
		On Error GoTo err_Handler
		' ************************
		
		Dim str_Return_Code As Boolean
		' All three registration values come from this one INI section.
		Const str_Source_Company As String = "TORTETEC"
		
		With gobjGlobalData
			' Obtain value of registration name
			str_Return_Code = GetINIFileString((.SourceFolder & .SourceFileINI), str_Source_Company, "RegName", rstrRegName)
			
			' Obtain value of registration company name
			str_Return_Code = GetINIFileString((.SourceFolder & .SourceFileINI), str_Source_Company, "RegCoName", rstrRegCoName)
			
			' Obtain value of PIN
			str_Return_Code = GetINIFileString((.SourceFolder & .SourceFileINI), str_Source_Company, "PIN", rstrPIN)
		End With
		
		' The three lookup results are not checked, so True is returned whether or not the keys
		' exist.
		SelectSourceRegistrationData = True
		
err_ExitProc:
		Exit Function
		
		
		' **********************************************************
		' ERROR HANDLER
err_Handler:
		If UCase(Err.Source) = UCase(My.Application.Info.Title) Then
			Err.Source = "modSource.SelectSourceRegistrationData"
		End If
		
		' Reraise error to handler in module modError
		Err.Raise(Err.Number, Err.Source, Err.Description)
		
	End Function
	
	''' <summary>
	''' The key is the company number padded to three digits, so company 4 reads key "004".
	''' </summary>
	Public Function SelectSourceBACSFileFormatData(ByVal vlngCompanyNumber As Integer, ByRef rlngBACSFileFormat As Integer) As Boolean
		
		' *********************************************************
		' * Function SelectSourceBACSFileFormatData
		' * Description : This function selects data from the index file about the format of the BACs
		'               file created by the source software.
		' *********************************************************

		Dim str_Return_Code As Boolean

		Dim strLegacyINIValue As String = ""

		' ************************
		' ERROR HANDLER ON
		On Error GoTo err_Handler
		' ************************

		With gobjGlobalData
			' Obtain BACS file format
			str_Return_Code = GetINIFileString((.SourceFolder & .SourceFileINI), "BACSFormat", VB6.Format(vlngCompanyNumber, "000"), strLegacyINIValue)
			' A missing or empty entry gives 0. A non-numeric value makes CInt raise, and the
			' error is passed back to the caller.
			If strLegacyINIValue <> "" Then
				rlngBACSFileFormat = CInt(strLegacyINIValue)
			Else
				rlngBACSFileFormat = 0 ' Use source file format
			End If
		End With

		SelectSourceBACSFileFormatData = True

err_ExitProc:
		Exit Function

		' **********************************************************
		' ERROR HANDLER
err_Handler:
		If UCase(Err.Source) = UCase(My.Application.Info.Title) Then
			Err.Source = "modSource.SelectSourceBACSFileFormatData"
		End If

		' Reraise error to handler in module modError
		Err.Raise(Err.Number, Err.Source, Err.Description)

	End Function

	Public Function SelectSourceSecurityPayslipsData(ByRef rblnSecurityPayslips As Boolean) As Boolean

		' *********************************************************
		' * Function SelectSourceSecurityPayslipsData
		' * Description :   This function selects a flag from the Source INI file
		' Sage 7 contains a security payslips option within each company
		'0 = Off, 1 = On
		'*********************************************************

		Dim str_Return_Code As Boolean

		Dim strSourceCompanyName As String = ""
		Dim strIniItemName As String
		Dim strIniEntryName As String
		Dim strINIEntryOption As String

		' ************************
		' ERROR HANDLER ON
		On Error GoTo err_Handler
		' ************************

		' **********************************************************

		strIniItemName = (gobjGlobalData.SourceFolder & gobjGlobalData.SourceFileINI)
		strIniEntryName = "SecurityPayslips"

		strINIEntryOption = "Boxes"
		str_Return_Code = GetINIFileString((strIniItemName), (strIniEntryName), (strINIEntryOption), strSourceCompanyName)

		' The value is upper-cased before matching, so "yes" and "Yes" both count. Only an
		' explicit NO turns the flag off.
		Select Case UCase(strSourceCompanyName)
			Case "YES"
				rblnSecurityPayslips = True
			Case "NO"
				rblnSecurityPayslips = False
			Case Else
				'We default to True due to value not being present in older versions of company ini files
				rblnSecurityPayslips = True
		End Select

		SelectSourceSecurityPayslipsData = True

		' *********************************************************

err_ExitProc:
		Exit Function

		' **********************************************************
		' ERROR HANDLER
err_Handler:

		If UCase(Err.Source) = UCase(My.Application.Info.Title) Then
			Err.Source = "modSource.SelectSourceSecurityPayslipsData"
		End If

		' Reraise error to handler in module modError
		Err.Raise(Err.Number, Err.Source, Err.Description)

	End Function
	
	''' <summary>
	''' Reads a fixed list of GL slots for one source company into rcolGeneralLedgers. Blank codes
	''' and codes already in the collection are skipped. Every entry gets an empty description.
	''' </summary>
	Public Function SelectSourceGLRecords(ByVal vlngCompanyNumber As Integer, ByRef rcolGeneralLedgers As clsGeneralLedgers) As Boolean
		
		' *********************************************************
		' * Function SelectSourceGLRecords
		' * Description :   This function extracts the required GL records from a
		'                 : specified company in the source file.
		'*********************************************************
		' ************************
		' ERROR HANDLER ON
		On Error GoTo err_Handler
		' ************************

		Dim lngSourceCompanyOffset As Integer

		Dim objQGOLDGL As QGOLDGL

		' Each company owns a block of 250 fixed-length GL records, so company 3 starts after
		' record 500 and slot 105 is read from record 605.
		Const intMaxGLCode As Short = 250

		objQGOLDGL = New QGOLDGL
		' * Create general ledger collection if it doesn't already exist
		If rcolGeneralLedgers Is Nothing Then
			rcolGeneralLedgers = New clsGeneralLedgers
		End If

		' We have already selected the GL code information that we need
		' However Maxgold GL file only contains records for the companies that are being imported so there are only
		' 250 records in the file for each company that is being exported and no matter what the source company
		' number is we always have to consider record numbers 1-250.
		lngSourceCompanyOffset = intMaxGLCode * (vlngCompanyNumber - 1)
		' Open the GL Records file for the user to select data from it
		FileOpen(6, (gobjGlobalData.SourceFolder & gobjGlobalData.SourceFileGL), OpenMode.Random, , , Len(objQGOLDGL))

		' Get records for those codes that we need
		SelectSourceGLRecord((6), (lngSourceCompanyOffset + 105), "", rcolGeneralLedgers)
		' A code that has already been collected is skipped, so a GL code held in several slots
		' appears once, in the order of these calls.
		SelectSourceGLRecord((6), (lngSourceCompanyOffset + 212), "", rcolGeneralLedgers)
		SelectSourceGLRecord((6), (lngSourceCompanyOffset + 104), "", rcolGeneralLedgers)
		SelectSourceGLRecord((6), (lngSourceCompanyOffset + 211), "", rcolGeneralLedgers)
		SelectSourceGLRecord((6), (lngSourceCompanyOffset + 107), "", rcolGeneralLedgers)
		SelectSourceGLRecord((6), (lngSourceCompanyOffset + 215), "", rcolGeneralLedgers)
		SelectSourceGLRecord((6), (lngSourceCompanyOffset + 209), "", rcolGeneralLedgers)
		SelectSourceGLRecord((6), (lngSourceCompanyOffset + 210), "", rcolGeneralLedgers)
		SelectSourceGLRecord((6), (lngSourceCompanyOffset + 218), "", rcolGeneralLedgers)
		SelectSourceGLRecord((6), (lngSourceCompanyOffset + 102), "", rcolGeneralLedgers)
		SelectSourceGLRecord((6), (lngSourceCompanyOffset + 103), "", rcolGeneralLedgers)

		' Get records for additional Pensions created by the user
		SelectSourceGLRecord((6), (lngSourceCompanyOffset + 219), "", rcolGeneralLedgers)
		' Slots 219 and 230 are not next to each other; both hold pension codes.
		SelectSourceGLRecord((6), (lngSourceCompanyOffset + 230), "", rcolGeneralLedgers)

		' Get records for additional Additions, DLOEs and Deductions created by the user
		SelectSourceGLRecord((6), (lngSourceCompanyOffset + 221), "", rcolGeneralLedgers)
		SelectSourceGLRecord((6), (lngSourceCompanyOffset + 222), "", rcolGeneralLedgers)
		SelectSourceGLRecord((6), (lngSourceCompanyOffset + 223), "", rcolGeneralLedgers)
		SelectSourceGLRecord((6), (lngSourceCompanyOffset + 224), "", rcolGeneralLedgers)
		SelectSourceGLRecord((6), (lngSourceCompanyOffset + 225), "", rcolGeneralLedgers)
		SelectSourceGLRecord((6), (lngSourceCompanyOffset + 226), "", rcolGeneralLedgers)

		' File number 6 is fixed here and SelectSourceGLRecord reads through it, so it must stay
		' open until every slot has been read and must not be in use elsewhere.
		FileClose(6)
		' *********************************************************

		SelectSourceGLRecords = True

err_ExitProc:
		Exit Function

		' **********************************************************
		' ERROR HANDLER
err_Handler:
		FileClose(6)
		If UCase(Err.Source) = UCase(My.Application.Info.Title) Then
			Err.Source = "modSource.SelectSourceGLRecords"
		End If

		' Reraise error to handler in module modError
		Err.Raise(Err.Number, Err.Source, Err.Description)

	End Function

	''' <summary>
	''' Reads one record from a file the caller has already opened in random mode with the QGOLDGL
	''' record length. A record number outside the file raises an error that is passed back to the
	''' caller.
	''' </summary>
	Public Function SelectSourceGLRecord(ByVal vlngFileNumber As Integer, ByVal vlngRecordNumber As Integer, ByVal vstrDescription As String, ByRef rcolGeneralLedgers As clsGeneralLedgers) As Boolean

		' *********************************************************
		' * Function SelectSourceGLRecord
		' * Description : This function retrieves a Pay/Ded record from the Maxgold file
		'                 pertaining to the appropriate financial company of the company file
		'                 being processed.
		' *********************************************************

		' ************************
		' ERROR HANDLER ON
		On Error GoTo err_Handler
		' ************************

		Dim objGLFileRecord As QGOLDGL

		Dim objGL As clsGeneralLedger
		Dim blnFound As Boolean
		Dim strCode As String

		objGLFileRecord = New QGOLDGL

		FileGet(vlngFileNumber, objGLFileRecord, vlngRecordNumber)
		' The code is trimmed before it is compared, so codes differing only in spaces count as
		' duplicates. The comparison is case-sensitive.
		strCode = Trim(CStr(objGLFileRecord.GLCode))
		blnFound = False

		'Only add to collection if GL Code exists against record
		If strCode <> "" Then
			With rcolGeneralLedgers.CollectionObj
				For Each objGL In rcolGeneralLedgers.CollectionObj
					If objGL.GLCode = strCode Then
						blnFound = True
						Exit For
					End If
				Next objGL
			End With
			
			If Not blnFound Then
				'add code
				With rcolGeneralLedgers
					' The blank key means entries are told apart only by GLCode, which the loop
					' above keeps unique.
					objGL = .Add("")
					With objGL
						.GLCode = Trim(CStr(objGLFileRecord.GLCode))
						.Modifiable = True
						' No need to add internal codes for Transactions lookup - Don't want to see them on the Transactions Import screen
						.GLDescription = vstrDescription
					End With
				End With
				objGL = Nothing
			End If
		End If

		SelectSourceGLRecord = True

err_ExitProc:
		Exit Function

		' **********************************************************
		' ERROR HANDLER
err_Handler:
		If UCase(Err.Source) = UCase(My.Application.Info.Title) Then
			Err.Source = "modSource.SelectSourceGLRecord"
		End If

		' Reraise error to handler in module modError
		Err.Raise(Err.Number, Err.Source, Err.Description)
	End Function


	''' <summary>
	''' Reads Pay/Ded slots 1 to 100 of one source company and adds an A/D for each slot that has a
	''' description. The GL code is matched to a target ledger row for vlngPKCompany; if there is no
	''' match, a new row is inserted. rcolAddDedNumbers receives the slot numbers that produced an
	''' A/D.
	''' </summary>
	Public Function SelectSourceAddDedRecords(ByVal vlngCompanyNumber As Integer, ByVal vlngPKCompany As Integer, ByRef rcolAdditionDeductions As clsAdditionDeductions, ByRef rcolAddDedNumbers As Collection) As Boolean

		' *********************************************************
		' * Function SelectSourceAddDedRecords
		' * Description :   This function retrieves A/D/E and Pen records from the Source file by creating an A/D/E or Pen record
		'                   in the Target If a record exists in the Source file which does not match data present in the Target file.
		' *********************************************************

		' ************************
		' ERROR HANDLER ON
		On Error GoTo err_Handler
		' ************************
		Dim objGeneralLedgers As clsGeneralLedgers
		Dim lngRecord As Integer
		Dim lngSourceCompanyOffset As Integer
		Dim objQGOLDPD As QGOLDPD
		Dim vlngSourceCompanyOffset As Integer
		Dim strColumnValue As String
		Dim strDescription As String
		Dim vstrGLCode As String
		Dim vlngPKGLRecord As Integer
		Dim objAddDed As clsAdditionDeduction
		Dim objGL As clsGeneralLedger

		objQGOLDPD = New QGOLDPD

		' *******************
		' DEFAULT CONNECTION ASSUMED
		' Establish collection of information if it doesn't exist already
		If rcolAdditionDeductions Is Nothing Then
			rcolAdditionDeductions = New clsAdditionDeductions
		End If
		' Create collection for placing new Pay/Ded numbers in
		If rcolAddDedNumbers Is Nothing Then
			rcolAddDedNumbers = New Collection
		End If

		' Need to compare Pay/Ded General Ledger codes with those present in the Target File
		' So assemble existing Target GL Codes
		' ****************************
		' Assuming Default Connection is used
		' OPEN TARGET GL TABLE
		' Establish collection of information if it doesn't exist already
		objGeneralLedgers = New clsGeneralLedgers
		' The target ledger is loaded first so that codes which already exist are reused, not
		' inserted again.
		SelectTargetGLRecords(objGeneralLedgers)

		' *******************
		' DEFAULT CONNECTION ASSUMED
		' Open SOURCE Pay/Ded Records File
		lngSourceCompanyOffset = (100 * (vlngCompanyNumber - 1))
		' Each company owns 100 Pay/Ded records, so company 2 reads records 101 to 200. File
		' number 3 stays open for the whole loop.
		FileOpen(3, (gobjGlobalData.SourceFolder & gobjGlobalData.SourceFilePD), OpenMode.Random, , , Len(objQGOLDPD))
		' Loop through the A/D Records of Source File relating to Source Company selecting them if they're inhabited.
		For lngRecord = 1 To 100
			' Slot numbers 2 and 4 are also never added to rcolAddDedNumbers.
			If lngRecord = 2 Or lngRecord = 4 Then
				'Prevent the import of 'Fake' payments 35 & 37
			Else
				' Determine record number to be selected from source file
				vlngSourceCompanyOffset = lngSourceCompanyOffset + lngRecord
				' A slot is skipped when its description is blank or reads "unused" in any letter
				' case.
				FileGet(3, objQGOLDPD, vlngSourceCompanyOffset)
				' Get description and GL code
				strDescription = Trim(CStr(objQGOLDPD.Description))
				vstrGLCode = Trim(CStr(objQGOLDPD.GLCode))
				' Perform record selection if the Description field is inhabited with data
				If strDescription <> "" And LCase(strDescription) <> "unused" Then
					' Take a look at the Target GL file to see if there is a matching record
					' If not create one
					vlngPKGLRecord = -1
					If vstrGLCode <> "" Then
						With objGeneralLedgers.CollectionObj
							For Each objGL In objGeneralLedgers.CollectionObj
								' A code only matches when it belongs to the same company; the
								' same code under another company leads to a new row.
								If (objGL.GLCode = vstrGLCode) And (objGL.FKCompany = vlngPKCompany) Then
									vlngPKGLRecord = CInt(objGL.PKGeneralLedger)
									Exit For
								End If
							Next objGL
						End With
						objGL = Nothing
						' if PK value has not been set then a matching record does not exists
						' so create one
						If vlngPKGLRecord = -1 Then
							' Add the Pay/Ded GL code
							objGL = objGeneralLedgers.Add("")
							With objGL
								.FKCompany = vlngPKCompany
								.GLCode = vstrGLCode
								.Modifiable = True
								.GLDescription = "(From Pay/Ded '" & strDescription & "')"
							End With
							' INSERT CREATED GL RECORD INTO TABLE
							Call InsertGLRecord(objGL)
							' The key is read after InsertGLRecord, so the A/D points at the row
							' just written.
							vlngPKGLRecord = CInt(objGL.PKGeneralLedger)
						End If
					Else
						' A blank GL code creates no ledger row; the key comes from this call.
						gobjCYRITO.TorteTecSelectPrimaryKeyNone("GeneralLedger", vlngPKCompany, vlngPKGLRecord)
					End If

					' Having gathered the appropriate information
					' add it to an A/D

					' *************************
					' DONT CHECK FOR EXISTING A/D RECORD DUE TO PROBLEMS WITH ADDITION/DEDUCTION TOGGLE
					' Was always importing duplicate Pay/Deds after 1st run through
					strColumnValue = MakeAddDedDescriptionUnique(strDescription, rcolAdditionDeductions)
					' ***************************

					' Perform an addition
					objAddDed = rcolAdditionDeductions.Add("")
					With objAddDed
						.FKCompany = vlngPKCompany
						.FKGeneralLedger = vlngPKGLRecord
						.Description = strColumnValue
						' From Pay type
						If Not objQGOLDPD.PayDed Then
							.Addition = True
						Else
							.Addition = False
						End If
						' From Tax type flag
						.Tax = CBool(objQGOLDPD.Tax)

						' From NIC type flag
						.NIC = CBool(objQGOLDPD.NIC)

						' From Pension flag
						.Pension = CBool(objQGOLDPD.Pension)

						' From Holiday flag
						.Holiday = CBool(objQGOLDPD.Holiday)

						' From GrossupPen flag
						.GrossUp = CBool(objQGOLDPD.Grossup)

						' From RateFactor flag
						.Multiplier = objQGOLDPD.RateFactor

						' Assume other values
						' Multiplier determined from above but may be less or greater than zero
						.OptionalRate = 0
						.ReducingBalance = False
						' Slots 1 to 6 are imported as non-modifiable and all later slots as
						' modifiable. Slots 2 and 4 never reach this point.
						If lngRecord > 6 Then
							.Modifiable = True
						Else
							.Modifiable = False
						End If
						.Display = True
						.PayslipPriority = 1

						' Created
						.LockedDate = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
						.LockedBy = ""
						.CreationDate = Now
						.ModificationDate = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
					End With

					' Add this record's Pay/Ded number to the collection of pay/ded numbers
					' for which records have been created in the target file
					rcolAddDedNumbers.Add(CStr(lngRecord))
					objAddDed = Nothing
				End If
			End If
		Next
		FileClose(3)

		SelectSourceAddDedRecords = True

err_ExitProc:
		Exit Function

		' **********************************************************
		' ERROR HANDLER
err_Handler:
		FileClose(3)
		If UCase(Err.Source) = UCase(My.Application.Info.Title) Then
			Err.Source = "modSource.SelectSourceAddDedRecords"
		End If

		' Reraise error to handler in module modError
		Err.Raise(Err.Number, Err.Source, Err.Description)

	End Function

End Module
