' Provides routines that de-duplicate names and clean up company data during import. Four public
' functions make a department, division, location or user name unique within a supplied
' collection. Each compares names ignoring case and, on a clash, appends or bumps a " {NN}" suffix
' and calls itself again until no match remains. Each keeps a Static suffix counter shared by all
' its calls, which is reset to zero only when a free name is found. The private routines total a
' pay record's gross pay, remove a company's divisions, departments and locations that no employee
' references, and link the user named SVR to a company. Every routine re-raises any error, first
' renaming Source when it equals the application title.
Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic.Compatibility
Imports CYRITO

Partial Module modProcessing
	
	''' <summary>
	''' Returns the name unchanged if no department in vcolDepartments has it (ignoring case);
	''' otherwise builds a suffixed candidate and recurses until one is free. Trace with "Sales" and
	''' "Sales {02}" both taken: counter 0 becomes 1, old suffix " {01}", counter 2, new " {02}";
	''' "Sales" lacks " {01}" so it becomes "Sales {02}". The recursive call finds that taken too:
	''' old " {02}", counter 3, new " {03}", giving "Sales {03}", which is free, so it is returned
	''' and the counter resets to 0. The first suffix ever added is therefore {02}.
	''' </summary>
	Public Function MakeDepartmentNameUnique(ByVal vstrDepartmentName As String, ByVal vcolDepartments As clsDepartments) As String
		'--------------------------------------------------------------------
		' Routine to ensure Department Name is unique
		' and if Not Then change name
		'--------------------------------------------------------------------
		
		Dim strDepartmentName As String
		Dim strDepartmentNameUC As String
		Dim blnOK As Boolean
		Dim objDepartment As clsDepartment ' class mod
		Dim strNewDepNm As String
		Dim strNewSuffixNum As String
		Dim strOldSuffixNum As String
		Dim strNewDepName As String
		Dim strSuffix As String
		Dim intPos As Integer
		' Static, so the value survives between calls and across recursion levels; the next suffix
		' number depends on it, and it is only set back to 0 on the path that returns a free name.
		Static intNewDepartmentSuffix As Integer
		
		On Error GoTo ErrLabel
		
		strDepartmentName = vstrDepartmentName
		
		strDepartmentNameUC = UCase(strDepartmentName)
		
		blnOK = True
		
		' Linear scan of the whole collection; both sides are upper-cased so "sales" and "SALES"
		' clash, and the loop stops at the first clash.
		For	Each objDepartment In vcolDepartments.CollectionObj
			
			If UCase(objDepartment.DepartmentName) = strDepartmentNameUC Then
				blnOK = False
				Exit For
			End If
			
		Next objDepartment
		
		If blnOK = True Then
			MakeDepartmentNameUnique = strDepartmentName
			' Resetting here means the next unrelated name that clashes starts again from suffix
			' {02}.
			intNewDepartmentSuffix = 0
			
		Else
			
			' A counter of 0 means no suffix is in progress, so the previous suffix is taken as
			' {01}, which a plain name will not normally contain.
			If intNewDepartmentSuffix = 0 Then
				intNewDepartmentSuffix = 1
			End If
			
			' The "00" format pads to two digits, e.g. 3 gives "03"; from 100 on it gives three
			' digits, so the suffix grows to six characters.
			strSuffix = VB6.Format(intNewDepartmentSuffix, "00")
			strOldSuffixNum = " {" & strSuffix & "}"
			intNewDepartmentSuffix = intNewDepartmentSuffix + 1
			strSuffix = VB6.Format(intNewDepartmentSuffix, "00")
			strNewSuffixNum = " {" & strSuffix & "}"
			
			' When the candidate already carries the suffix from the previous recursion level,
			' that suffix is swapped for the next one rather than stacking a second; Replace
			' changes every occurrence of it in the name.
			intPos = InStr(strDepartmentName, strOldSuffixNum)
			If intPos > 0 Then
				strNewDepName = Replace(strDepartmentName, strOldSuffixNum, strNewSuffixNum)
			Else
				' Ensure Room for Chars to udpate Name with suffix (assume max suffix without change of 10)
				If Len(strDepartmentName) <= 35 Then 
					strNewDepName = strDepartmentName & strNewSuffixNum
				Else
					' Long names are cut to 35 characters so the five-character " {NN}" keeps the
					' result at 40; e.g. a 50-character name yields its first 35 characters plus "
					' {02}".
					strNewDepName = Left(strDepartmentName, 35) & strNewSuffixNum
				End If
			End If
			
			' Name not unique
			MakeDepartmentNameUnique = MakeDepartmentNameUnique(strNewDepName, vcolDepartments)
			
		End If
		
		
' Reached by falling through once the result is set, either directly or from the recursive call.
TidyUpAndExit: 
		
		' Tidy Up
		'UPGRADE_NOTE: Object objDepartment may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="";2943"'
		objDepartment = Nothing
		
		Exit Function
		
ErrLabel: 
		With Err
			
			' Only errors whose Source is still the application title get this routine's name, so
			' a Source already set deeper down is passed on unchanged.
			If UCase(.Source) = UCase(My.Application.Info.Title) Then
				.Source = "modProcessing.MakeDepartmentNameUnique"
			End If
			
			.Raise(Err.Number, .Source, Err.Description) 're-raise the error
			
		End With
		
	End Function
	
	''' <summary>
	''' Works exactly like MakeDepartmentNameUnique but matches on DivisionName and has its own
	''' Static counter, so the department and division suffix sequences do not affect each other.
	''' </summary>
	Public Function MakeDivisionNameUnique(ByVal vstrDivisionName As String, ByVal vcolDivisions As clsDivisions) As String
		'--------------------------------------------------------------------
		' Routine to ensure Division Name is unique
		' and if Not Then change name
		'--------------------------------------------------------------------
		
		Dim strDivisionName As String
		Dim strDivisionNameUC As String
		Dim blnOK As Boolean
		Dim objDivision As clsDivision ' class mod
		Dim strNewDivName As String
		Dim strNewSuffixNum As String
		Dim strOldSuffixNum As String
		Dim strNewDivisionName As String
		Dim strSuffix As String
		Dim intPos As Integer
		Static intNewDivisionSuffix As Integer
		
		On Error GoTo ErrLabel
		
		strDivisionName = vstrDivisionName
		
		strDivisionNameUC = UCase(strDivisionName)
		
		blnOK = True
		
		For	Each objDivision In vcolDivisions.CollectionObj
			
			If UCase(objDivision.DivisionName) = strDivisionNameUC Then
				blnOK = False
				Exit For
			End If
			
		Next objDivision
		
		If blnOK = True Then
			MakeDivisionNameUnique = strDivisionName
			intNewDivisionSuffix = 0
			
		Else
			
			If intNewDivisionSuffix = 0 Then
				intNewDivisionSuffix = 1
			End If
			
			strSuffix = VB6.Format(intNewDivisionSuffix, "00")
			strOldSuffixNum = " {" & strSuffix & "}"
			intNewDivisionSuffix = intNewDivisionSuffix + 1
			strSuffix = VB6.Format(intNewDivisionSuffix, "00")
			strNewSuffixNum = " {" & strSuffix & "}"
			
			intPos = InStr(strDivisionName, strOldSuffixNum)
			If intPos > 0 Then
				strNewDivisionName = Replace(strDivisionName, strOldSuffixNum, strNewSuffixNum)
			Else
				' Ensure Room for Chars to udpate Name with suffix (assume max suffix without change of 10)
				If Len(strDivisionName) <= 35 Then 
					strNewDivisionName = strDivisionName & strNewSuffixNum
				Else
					' Same 35-character cut as for departments, keeping a suffixed division name
					' at 40 characters.
					strNewDivisionName = Left(strDivisionName, 35) & strNewSuffixNum
				End If
			End If
			
			' Name not unique
			MakeDivisionNameUnique = MakeDivisionNameUnique(strNewDivisionName, vcolDivisions)
			
		End If
		
		
TidyUpAndExit: 
		
		' Tidy Up
		'UPGRADE_NOTE: Object objDivision may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="";2943"'
		objDivision = Nothing
		
		Exit Function
		
ErrLabel: 
		With Err
			
			If UCase(.Source) = UCase(My.Application.Info.Title) Then
				.Source = "modProcessing.MakeDivisionNameUnique"
			End If
			
			.Raise(Err.Number, .Source, Err.Description) 'reraise the error
			
		End With
		
	End Function
	
	''' <summary>
	''' Same algorithm as MakeDepartmentNameUnique, matching on LocationName with a separate Static
	''' counter and the same 35-character cut before suffixing.
	''' </summary>
	Public Function MakeLocationNameUnique(ByVal vstrLocationName As String, ByVal vcolLocations As clsLocations) As String
		'--------------------------------------------------------------------
		' Routine to ensure Location Name is unique
		' and if Not Then change name
		'--------------------------------------------------------------------
		
		Dim strLocationName As String
		Dim strLocationNameUC As String
		Dim blnOK As Boolean
		Dim objLocation As clsLocation ' class mod
		Dim strNewLocName As String
		Dim strNewSuffixNum As String
		Dim strOldSuffixNum As String
		Dim strNewLocationName As String
		Dim strSuffix As String
		Dim intPos As Integer
		Static intNewLocationSuffix As Integer
		
		On Error GoTo ErrLabel
		
		strLocationName = vstrLocationName
		
		strLocationNameUC = UCase(strLocationName)
		
		blnOK = True
		
		For	Each objLocation In vcolLocations.CollectionObj
			
			If UCase(objLocation.LocationName) = strLocationNameUC Then
				blnOK = False
				Exit For
			End If
			
		Next objLocation
		
		If blnOK = True Then
			MakeLocationNameUnique = strLocationName
			intNewLocationSuffix = 0
			
		Else
			
			If intNewLocationSuffix = 0 Then
				intNewLocationSuffix = 1
			End If
			
			strSuffix = VB6.Format(intNewLocationSuffix, "00")
			strOldSuffixNum = " {" & strSuffix & "}"
			intNewLocationSuffix = intNewLocationSuffix + 1
			strSuffix = VB6.Format(intNewLocationSuffix, "00")
			strNewSuffixNum = " {" & strSuffix & "}"
			
			intPos = InStr(strLocationName, strOldSuffixNum)
			If intPos > 0 Then
				strNewLocationName = Replace(strLocationName, strOldSuffixNum, strNewSuffixNum)
			Else
				' Ensure Room for Chars to udpate Name with suffix (assume max suffix without change of 10)
				If Len(strLocationName) <= 35 Then 
					strNewLocationName = strLocationName & strNewSuffixNum
				Else
					' A suffixed location name is therefore at most 40 characters while the suffix
					' stays two digits.
					strNewLocationName = Left(strLocationName, 35) & strNewSuffixNum
				End If
			End If
			
			' Name not unique
			MakeLocationNameUnique = MakeLocationNameUnique(strNewLocationName, vcolLocations)
			
		End If
		
		
TidyUpAndExit: 
		
		' Tidy Up
		'UPGRADE_NOTE: Object objLocation may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="";2943"'
		objLocation = Nothing
		
		Exit Function
		
ErrLabel: 
		With Err
			
			If UCase(.Source) = UCase(My.Application.Info.Title) Then
				.Source = "modProcessing.MakeLocationNameUnique"
			End If
			
			.Raise(Err.Number, .Source, Err.Description) 'reraise the error
			
		End With
		
	End Function
	
	''' <summary>
	''' Same algorithm as MakeDepartmentNameUnique, matching on UserName, but names are cut to 10
	''' characters before a suffix is added, so a suffixed user name is at most 15 characters.
	''' </summary>
	Public Function MakeUserNameUnique(ByVal vstrUserName As String, ByVal vcolUsers As clsUsers) As String
		'--------------------------------------------------------------------
		' Routine to ensure User Name is unique
		' and if Not Then change name
		'--------------------------------------------------------------------
		
		Dim strUserName As String
		Dim strUserNameUC As String
		Dim blnOK As Boolean
		Dim objUser As clsUser ' class mod
		Dim strNewUserNm As String
		Dim strNewSuffixNum As String
		Dim strOldSuffixNum As String
		Dim strNewUserName As String
		Dim strSuffix As String
		Dim intPos As Integer
		Static intNewUserSuffix As Integer
		
		On Error GoTo ErrLabel
		
		strUserName = vstrUserName
		
		strUserNameUC = UCase(strUserName)
		
		blnOK = True
		
		For	Each objUser In vcolUsers.CollectionObj
			
			If UCase(objUser.UserName) = strUserNameUC Then
				blnOK = False
				Exit For
			End If
			
		Next objUser
		
		If blnOK = True Then
			MakeUserNameUnique = strUserName
			intNewUserSuffix = 0
			
		Else
			
			If intNewUserSuffix = 0 Then
				intNewUserSuffix = 1
			End If
			
			strSuffix = VB6.Format(intNewUserSuffix, "00")
			strOldSuffixNum = " {" & strSuffix & "}"
			intNewUserSuffix = intNewUserSuffix + 1
			strSuffix = VB6.Format(intNewUserSuffix, "00")
			strNewSuffixNum = " {" & strSuffix & "}"
			
			intPos = InStr(strUserName, strOldSuffixNum)
			If intPos > 0 Then
				strNewUserName = Replace(strUserName, strOldSuffixNum, strNewSuffixNum)
			Else
				' Ensure Room for Chars to udpate Name with suffix (assume max suffix without change of 10)
				If Len(strUserName) <= 10 Then 
					strNewUserName = strUserName & strNewSuffixNum
				Else
					' For example "Administrator" (13 characters), when it clashes, becomes
					' "Administra {02}".
					strNewUserName = Left(strUserName, 10) & strNewSuffixNum
				End If
			End If
			
			' Name not unique
			MakeUserNameUnique = MakeUserNameUnique(strNewUserName, vcolUsers)
			
		End If
		
		
TidyUpAndExit: 
		
		' Tidy Up
		'UPGRADE_NOTE: Object objUser may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="";2943"'
		objUser = Nothing
		
		Exit Function
		
ErrLabel: 
		With Err
			
			If UCase(.Source) = UCase(My.Application.Info.Title) Then
				.Source = "modProcessing.MakeUserNameUnique"
			End If
			
			.Raise(Err.Number, .Source, Err.Description) 'reraise the error
			
		End With
		
	End Function
	
	
	''' <summary>
	''' Starts from BasicPay and adds one amount for each of the eight pay slots whose PayCode is
	''' non-zero, then adds SSP, SMP and BFRound. The nested tests amount to using GUPay when it is
	''' non-zero and Pay otherwise. So Pay 100 with GUPay 120 adds 120, with GUPay 0 adds 100, and
	''' with GUPay 100 adds 100. Each amount goes through CDbl before summing.
	''' </summary>
	Private Function CalculateGrossPay(ByRef rudtPay As modDeclarations.QPAYPAY) As Double
		'----------------------------------------------------------------------------------------
		' Routine to calculate Gross Inc GU if appropriate
		'----------------------------------------------------------------------------------------
		
		Dim intLoop As Integer
		
		On Error GoTo ErrLabel
		
		CalculateGrossPay = CDbl(rudtPay.BasicPay)
		
		' Slots are read as 1 to 8, so the PayCode, Pay and GUPay arrays must allow those indices.
		For intLoop = 1 To 8
			If rudtPay.PayCode(intLoop) <> 0 Then
				If rudtPay.GUPay(intLoop) <> rudtPay.Pay(intLoop) Then
					If rudtPay.GUPay(intLoop) = 0 Then
						CalculateGrossPay = CalculateGrossPay + CDbl(rudtPay.Pay(intLoop))
					Else
						CalculateGrossPay = CalculateGrossPay + CDbl(rudtPay.GUPay(intLoop))
					End If
				Else
					CalculateGrossPay = CalculateGrossPay + CDbl(rudtPay.Pay(intLoop))
				End If
			End If
		Next 
		
		' These three amounts are added once, outside the slot loop, whether or not any PayCode is
		' set.
		CalculateGrossPay = CalculateGrossPay + CDbl(rudtPay.SSP) + CDbl(rudtPay.SMP) + CDbl(rudtPay.BFRound)
		
TidyUpAndExit: 
		
		Exit Function
		
ErrLabel: 
		With Err
			
			If UCase(.Source) = UCase(My.Application.Info.Title) Then
				.Source = "modProcessing.MakeUserNameUnique"
			End If
			
			.Raise(Err.Number, .Source, Err.Description) 'reraise the error
			
		End With
		
	End Function
	
	
	''' <summary>
	''' Loads the company's employees, gathers the distinct division, department and location keys
	''' they point at, then deletes each such entity of the company that no employee uses. Returns
	''' True when it completes; any error is re-raised instead.
	''' </summary>
	Private Function DeleteSuperfluousDeptDivLoc(ByVal vlngPKCompany As Integer) As Boolean
		'----------------------------------------------------------------------------------------
		' Routine to delete superfluous Departments
		'----------------------------------------------------------------------------------------
		
		Dim blnOK As Boolean
		Dim colDepartments As Collection
		Dim colDivisions As Collection
		Dim objEmployeesForCompanys As New clsEmployeesForCompanys
		Dim colLocations As Collection
		Dim objEmployeesForCompany As New clsEmployeesForCompany
		
		On Error GoTo ErrLabel

		' The employee list returned here is the only source of which keys count as in use, so an
		' employee left out of this selection leaves its division, department or location open to
		' deletion.
		blnOK = gobjCYRITO.TorteTecSelectEmployeesForCompany(vlngPKCompany, True, objEmployeesForCompanys, 0, CType(2, clsQTACBL.TorteTecSortEmployeeField), True, CType(-1, clsQTACBL.TorteTecSearchField), CType(-1, clsQTACBL.TorteTecSearchComparison), "", CType(0, clsQTACBL.qgDisplayLevelsEnum), -1, CType(0, clsQTACBL.qgDisplayLevelsEnum), -1, CType(0, clsQTACBL.qgDisplayLevelsEnum), -1, CType(0, clsQTACBL.qgDisplayLevelsEnum), 0, CType(0, clsQTACBL.enmEmployeeTypeSelection))

		' Fresh collections are made on each call, so keys from an earlier company never count as
		' in use.
		colDivisions = New Collection
		colDepartments = New Collection
		colLocations = New Collection
		For	Each objEmployeesForCompany In objEmployeesForCompanys.CollectionObj
			
			' Each key is stored once; repeats across employees are skipped by
			' AddToItemToCollection.
			Call AddToItemToCollection(colDivisions, objEmployeesForCompany.FKDivision)
			Call AddToItemToCollection(colDepartments, objEmployeesForCompany.FKDepartment)
			Call AddToItemToCollection(colLocations, objEmployeesForCompany.FKLocation)
			
		Next objEmployeesForCompany
		
		'UPGRADE_NOTE: Object objEmployeesForCompany may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="";2943"'
		objEmployeesForCompany = Nothing
		
		' Each kind is handled independently, using only that kind's collected keys.
		Call DeleteSuperfluousItems(colDivisions, vlngPKCompany, qgDivDeptLoc.qgDivision)
		Call DeleteSuperfluousItems(colDepartments, vlngPKCompany, qgDivDeptLoc.qgDepartment)
		Call DeleteSuperfluousItems(colLocations, vlngPKCompany, qgDivDeptLoc.qgLocation)
		
		DeleteSuperfluousDeptDivLoc = True
		
TidyUpAndExit: 
		
		Exit Function
		
ErrLabel: 
		With Err
			
			If UCase(.Source) = UCase(My.Application.Info.Title) Then
				.Source = "modProcessing.DeleteSuperfluousDeptDivLoc"
			End If
			
			.Raise(Err.Number, .Source, Err.Description) 'reraise the error
			
		End With
		
	End Function
	
	''' <summary>
	''' Appends vlngItemToAdd only if no existing item equals it, keeping the collection a set of
	''' distinct keys. Each call scans every item, so building the set takes time that grows with
	''' the square of its size. Returns True unless an error is raised.
	''' </summary>
	Private Function AddToItemToCollection(ByRef rcolCollectionToAddTo As Collection, ByVal vlngItemToAdd As Integer) As Boolean
		'----------------------------------------------------------------------------------------
		' Routine to add Item To Collection if not in already
		'----------------------------------------------------------------------------------------
		
		Dim intLoop As Integer
		Dim blnAddItem As Boolean
		
		On Error GoTo ErrLabel
		
		blnAddItem = True
		
		For intLoop = 1 To rcolCollectionToAddTo.Count
			' There is no early exit, so the whole collection is checked even after a match;
			' Collection indices start at 1.
			If rcolCollectionToAddTo.Item(intLoop) = vlngItemToAdd Then blnAddItem = False
		Next intLoop
		
		If blnAddItem Then
			rcolCollectionToAddTo.Add(vlngItemToAdd)
		End If
		
		AddToItemToCollection = True
		
TidyUpAndExit: 
		
		Exit Function
		
ErrLabel: 
		With Err
			
			If UCase(.Source) = UCase(My.Application.Info.Title) Then
				.Source = "modProcessing.AddToItemToCollection"
			End If
			
			.Raise(Err.Number, .Source, Err.Description) 'reraise the error
			
		End With
		
	End Function
	
	
	''' <summary>
	''' Loads all entities of the chosen kind for the company and deletes each one whose primary key
	''' is absent from vcolCollectionofItems and whose name is not empty. A vlngDivDeptLoc value
	''' that matches no Case leaves blnOK False.
	''' </summary>
	Private Function DeleteSuperfluousItems(ByVal vcolCollectionofItems As Collection, ByVal vlngPKCompany As Integer, ByVal vlngDivDeptLoc As qgDivDeptLoc) As Boolean
		'----------------------------------------------------------------------------------------
		' Routine to delete Departments, Divisions or Locations whose keys are not in Collection
		'----------------------------------------------------------------------------------------
		
		Dim blnOK As Boolean
		Dim blnFound As Boolean
		Dim colDepartments As clsDepartments
		Dim colDivisions As clsDivisions
		Dim colLocations As clsLocations
		Dim intLoop As Integer
		Dim objDepartment As clsDepartment
		Dim objDivision As clsDivision
		Dim objLocation As clsLocation
		
		On Error GoTo ErrLabel
		
		Select Case vlngDivDeptLoc
			
			Case qgDivDeptLoc.qgDepartment
				colDepartments = New clsDepartments
				blnOK = gobjCYRITO.TorteTecSelectDepartmentsForCompany(vlngPKCompany, colDepartments)
				For	Each objDepartment In colDepartments.CollectionObj
					blnFound = False
					For intLoop = 1 To vcolCollectionofItems.Count
						If vcolCollectionofItems.Item(intLoop) = objDepartment.PKDepartment Then
							blnFound = True
							Exit For
						End If
					Next intLoop
					' Entities with an empty name are never deleted, even when no employee refers
					' to them.
					If Not blnFound And objDepartment.DepartmentName <> "" Then
						blnOK = gobjCYRITO.TorteTecDeleteEntity("Department", objDepartment)
					End If
				Next objDepartment
				
			Case qgDivDeptLoc.qgDivision
				colDivisions = New clsDivisions
				blnOK = gobjCYRITO.TorteTecSelectDivisionsForCompany(vlngPKCompany, colDivisions)
				For	Each objDivision In colDivisions.CollectionObj
					blnFound = False
					For intLoop = 1 To vcolCollectionofItems.Count
						If vcolCollectionofItems.Item(intLoop) = objDivision.PKDivision Then
							blnFound = True
							Exit For
						End If
					Next intLoop
					If Not blnFound And objDivision.DivisionName <> "" Then
						blnOK = gobjCYRITO.TorteTecDeleteEntity("Division", objDivision)
					End If
				Next objDivision
				
			Case qgDivDeptLoc.qgLocation
				colLocations = New clsLocations
				blnOK = gobjCYRITO.TorteTecSelectLocationsForCompany(vlngPKCompany, colLocations)
				For	Each objLocation In colLocations.CollectionObj
					blnFound = False
					For intLoop = 1 To vcolCollectionofItems.Count
						If vcolCollectionofItems.Item(intLoop) = objLocation.PKLocation Then
							blnFound = True
							Exit For
						End If
					Next intLoop
					If Not blnFound And objLocation.LocationName <> "" Then
						blnOK = gobjCYRITO.TorteTecDeleteEntity("Location", objLocation)
					End If
				Next objLocation
			
		End Select
		
		' The result is whatever the last select or delete call returned, not a summary of all of
		' them.
		DeleteSuperfluousItems = blnOK
		
		
TidyUpAndExit: 
		
		Exit Function
		
ErrLabel: 
		With Err
			
			If UCase(.Source) = UCase(My.Application.Info.Title) Then
				.Source = "modProcessing.DeleteSuperfluousItems"
			End If
			
			.Raise(Err.Number, .Source, Err.Description) 'reraise the error
			
		End With
		
	End Function
	
	
	''' <summary>
	''' Walks every user and, for each whose UserName equals "SVR", loads the UserCompany rows for
	''' the company. If none already links that user to the company, it inserts one granting company
	''' edit and view and employee back-process, delete, edit and view rights. Returns True after
	''' the loop.
	''' </summary>
	Private Function AddUserCompanyForSVR(ByVal vlngPKCompany As Integer) As Boolean
		'----------------------------------------------------------------------------------------
		' Routine to add User Company for SVR
		'----------------------------------------------------------------------------------------
		
		Dim oUser As clsUser
		Dim oUserCompany As clsUserCompany
		Dim colUsers As clsUsers
		Dim colUserCompanys As clsUserCompanys
		Dim intPKSVRUser As Integer
		
		On Error GoTo ErrLabel
		
		colUsers = New clsUsers
		' Loads the users to search; this Boolean is overwritten before the function normally
		' returns.
		AddUserCompanyForSVR = gobjCYRITO.TorteTecSelectEntities("User", CType(2, clsQTACBL.TorteTecFieldSelectionEnum), colUsers, Nothing, CType(0, clsQTACBL.TorteTecSortOrderEnum))
		
		For	Each oUser In colUsers.CollectionObj
			
			If oUser.UserName = "SVR" Then
				intPKSVRUser = oUser.PKUser
				
				' Get User Companys for Company
				colUserCompanys = New clsUserCompanys
				' Rows are fetched by their Company foreign key, so only this company's links are
				' checked.
				AddUserCompanyForSVR = gobjCYRITO.TorteTecSelectEntityByFK("UserCompany", "Company", vlngPKCompany, colUserCompanys, "")
				
				' Only add if not there already
				For	Each oUserCompany In colUserCompanys.CollectionObj
					' Exit Function leaves the whole routine, not just this loop, so any later
					' user named SVR is not processed, and the value returned is the one set by
					' the select call above.
					If oUserCompany.FKUser = intPKSVRUser And oUserCompany.FKCompany = vlngPKCompany Then
						' Already added so exit
						Exit Function
					End If
				Next oUserCompany
				
				' A new record is built only when no existing link was found, and
				' InsertUserCompanyRecord then stores it.
				oUserCompany = New clsUserCompany
				With oUserCompany
					.CompanyEdit = True
					.CompanyView = True
					.EmployeeBackProcess = True
					.EmployeeDelete = True
					.EmployeeEdit = True
					.EmployeeView = True
					.FKUser = intPKSVRUser
					.FKCompany = vlngPKCompany
				End With
				
				' Insert User Company
				Call InsertUserCompanyRecord(oUserCompany)
				
			End If
		Next oUser
		
		AddUserCompanyForSVR = True
		
TidyUpAndExit: 
		
		Exit Function
		
ErrLabel: 
		With Err
			
			If UCase(.Source) = UCase(My.Application.Info.Title) Then
				.Source = "modProcessing.AddUserCompanyForSVR"
			End If
			
			.Raise(Err.Number, .Source, Err.Description) 'reraise the error
			
		End With
		
	End Function
	
End Module
