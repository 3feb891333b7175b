Option Strict Off
Option Explicit On
Imports CYRITO
Imports CYRITO.clsQTACBL
Imports IXVENOR
Imports VALRAVAN

Partial Friend Class frmDivDepLoc
	Inherits System.Windows.Forms.Form
	
	Private Function LockUnlockCompany(ByVal vlngPKCompany As Object, ByVal vlngAction As TorteTecRecLockEnum, ByRef rstrUserName As String, ByRef rdtmLockDate As Date) As Boolean
		
		On Error GoTo PROC_ERR
		
		Dim objCompanys As New clsCompanys
		
		LockUnlockCompany = gobjCYRITO.TorteTecLockUnlockCompany(vlngPKCompany, vlngAction, rstrUserName, rdtmLockDate)
		
PROC_EXIT: 
		Exit Function
		
PROC_ERR: 
		Dim objError As ErrObject
        objError = Err
        ' The source is replaced only when it is the project default. A more specific source set
        ' deeper in the call chain is kept. Raise passes the error on to the caller.
        If UCase(objError.Source) = "GALNETEC" Then
            objError.Source = "frmDivDepLoc.LockUnlockCompany"
        End If
        objError.Raise(Err.Number, objError.Source, Err.Description)
        objError = Nothing
		GoTo PROC_EXIT
		
	End Function
	
	
	Private Function ValidateControl(Optional ByVal vstrControlName As Object = "") As Boolean
		'------------------------------------------------------
		'Purpose: To perform control specific validation
		'         if required
		'------------------------------------------------------
		
		On Error GoTo PROC_ERR
		
		Dim strControlName As String
		Dim ctlActiveControl As System.Windows.Forms.Control
		Dim strGLCode As String
		Dim strGLCodeDesc As String
		
		ValidateControl = True
		ctlActiveControl = Me.ActiveControl
		
		' With no name given, the active control's name decides which rule runs. Names not listed
		' below pass validation.
		If vstrControlName <> "" Then
			strControlName = vstrControlName
		Else
			strControlName = ctlActiveControl.Name
		End If
		
		Select Case strControlName
            Case "txtGLCodeDescription" 'GL Codes
                strGLCode = Trim(txtGLCode.Text)
                strGLCodeDesc = Trim(txtGLCodeDescription.Text)
                ' Both values are trimmed, so a description of only spaces counts as missing. A
                ' blank GL code allows any description.
                If strGLCodeDesc = "" And strGLCode <> "" Then
                    DisplayValidationMessage("GL Code Description must be entered if a GL Code has been defined")
                    Call SelectText(txtGLCodeDescription, 0)
                    ValidateControl = False
                End If
            Case "txtDivisionLogo" 'Divisions
                ' A missing logo file only raises a warning, and ValidateControl still returns
                ' True, so the value is not blocked.
                If txtDivisionLogo.Text <> "" Then
                    If Not System.IO.File.Exists(txtDivisionLogo.Text) Then
                        DisplayWarningMessage("File " & txtDivisionLogo.Text & " does not exist.")
                    End If
                End If

        End Select
		
PROC_EXIT: 
		Exit Function
		
PROC_ERR: 
		Dim objError As ErrObject
        objError = Err
        If UCase(objError.Source) = "GALNETEC" Then
            objError.Source = "frmDivDepLoc.ValidateControl"
        End If
        objError.Raise(Err.Number, objError.Source, Err.Description)
        objError = Nothing
		GoTo PROC_EXIT
		
	End Function
	
	Private Sub PopulateForm()
		'------------------------------------------------------
		'Purpose: Manually add columns to the GL Code ListView
		'------------------------------------------------------
		
		On Error GoTo PROC_ERR
		
		Dim objListColumn As System.Windows.Forms.ColumnHeader
		
		With lvwGLCodes
			.View = System.Windows.Forms.View.Details
			' The header row is hidden, so the column texts set below are not shown on screen.
			.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
			
			'Set up the columns
			objListColumn = .Columns.Add("")
			objListColumn.Text = "GL Code"
			objListColumn.Width = 95
			
			objListColumn = .Columns.Add("")
			objListColumn.Text = "GL Description"
            objListColumn.Width = 175

			.FullRowSelect = True
		End With
		
		'Populate each of the list boxes
		Call PopulateCompanyListFaster()
		' This must run after PopulateCompanyListFaster, which sets mobjCompany; every load below
		' takes its key.
		Call PopulateDivisionList(mobjCompany.PKCompany)
		Call PopulateDepartmentList(mobjCompany.PKCompany)
		Call PopulateLocationList(mobjCompany.PKCompany)
		Call PopulateGeneralLedgerListView(mobjCompany.PKCompany)
		Call PopulatePayrollGroupList(mobjCompany.PKCompany)
		
		'Populate division info details for the first division in the list (if any exist)
		Call PopulateControls(qgEntity.qgEntityDivision)
		
PROC_EXIT: 
		Exit Sub
		
PROC_ERR: 
		Dim objError As ErrObject
        objError = Err
        If UCase(objError.Source) = "GALNETEC" Then
            objError.Source = "frmDivDepLoc.PopulateForm"
        End If
        objError.Raise(Err.Number, objError.Source, Err.Description)
        objError = Nothing
		GoTo PROC_EXIT
		
	End Sub
	
	Private Sub PopulateCompanyList()
		
		On Error GoTo PROC_ERR
		
		Dim lngListIndex As Integer
		Dim blnOK As Boolean
		Dim strCurCursor As System.Windows.Forms.Cursor
		
		'Remember the current cursor
		strCurCursor = System.Windows.Forms.Cursor.Current
		'Change the cursor
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
		'Get all rows from the view
		blnOK = ReturnCompaniesUserCanView(mcolCompanys)
		
		'Refresh the references in the list box
		With lstCompany
			.Items.Clear()
			' The loop variable is the mobjCompany field itself, so after the loop it points at
			' the last company. The check below resets it to the first.
			For	Each mobjCompany In mcolCompanys.CollectionObj
				If gobjGlobalData.CompanyClientCode And Len(mobjCompany.ClientNumber) > 0 Then
					'Add both the reference and the name
					.Items.Add(New DataItem(mobjCompany.PKCompany, mobjCompany.ClientNumber))
				Else
					'Add just the name
					.Items.Add(New DataItem(mobjCompany.PKCompany, mobjCompany.CompanyName))
				End If
			Next mobjCompany

            'Select the first item if the list is populated
            If .Items.Count > 0 Then .SelectedIndex = 0

        End With
		' clsCompanys is indexed from 1. When the collection is empty, mobjCompany keeps the value
		' left from before the loop.
		If mcolCompanys.Count > 0 Then
			'Set the first company object as the current one
			mobjCompany = mcolCompanys.Item(1)
		End If
		
		'Restore the previous cursor
		System.Windows.Forms.Cursor.Current = strCurCursor
		
PROC_EXIT: 
		Exit Sub
		
PROC_ERR: 
		Dim objError As ErrObject
        objError = Err
        If UCase(objError.Source) = "GALNETEC" Then
            objError.Source = "frmDivDepLoc.PopulateCompanyList"
        End If
        objError.Raise(Err.Number, objError.Source, Err.Description)
        objError = Nothing
		GoTo PROC_EXIT
		
	End Sub

    Private Sub PopulateCompanyListFaster()
        'Purpose:   A faster version of the populate company combo
        '           Uses a disconnected recordset rather than a collection
        '           Populates the company object with the current (first) company

        Dim objCompany As DataItem
        Dim blnOK As Boolean
        Dim strCurCursor As System.Windows.Forms.Cursor
        Dim lngSelComp As Integer
        Dim lngCompany As Integer
        Dim lngCount As Integer
        Dim strClientNumber As String = ""
        Dim strCompanyName As String = ""
        Dim objCompanys As clsCompanys

        On Error GoTo PROC_ERR

        'Remember the current cursor
        strCurCursor = System.Windows.Forms.Cursor.Current
        'Change the cursor
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.AppStarting
        'Get all rows from the view
        mrstCompanys = New ADODB.Recordset
        ' The recordset is kept in mrstCompanys after this method returns.
        blnOK = ReturnCompaniesUserCanViewFaster(mrstCompanys, False)
        'Initialise the row position trackers
        lngSelComp = -1
        lngCount = 0
        'Refresh the references in the list box
        With lstCompany
            .Items.Clear()
            ' BOF and EOF are both true only for an empty recordset. MoveFirst is skipped then,
            ' and the list stays empty.
            If Not (mrstCompanys.BOF And mrstCompanys.EOF) Then
                mrstCompanys.MoveFirst()
                lngCompany = mrstCompanys.Fields("lngPKCompany").Value
                Do While Not mrstCompanys.EOF
                    strClientNumber = mrstCompanys.Fields("strClientNumber").Value
                    strCompanyName = mrstCompanys.Fields("strCompanyName").Value
                    ' Text rules: with CompanyClientCode set, show the client number, or the name
                    ' when the number is blank. Otherwise CompRefInCompCbo gives "number name",
                    ' and the default gives "name number". For example, number 100 and name Main
                    ' Co give "100 Main Co" or "Main Co 100".
                    If gobjGlobalData.CompanyClientCode Then
                        'Select the Client Number if it exists
                        If Len(strClientNumber) > 0 Then
                            'Add both the reference and the name
                            .Items.Add(New DataItem(mrstCompanys.Fields("lngPKCompany").Value, strClientNumber))
                        Else
                            'Add just the name
                            .Items.Add(New DataItem(mrstCompanys.Fields("lngPKCompany").Value, strCompanyName))
                        End If
                    Else
                        'CompanyReference in Company Combos?
                        If gobjGlobalData.CurrentConfiguration.CompRefInCompCbo Then
                            If Len(strClientNumber) > 0 Then
                                .Items.Add(New DataItem(mrstCompanys.Fields("lngPKCompany").Value, strClientNumber & " " & strCompanyName))
                            Else
                                .Items.Add(New DataItem(mrstCompanys.Fields("lngPKCompany").Value, strCompanyName))
                            End If
                        Else
                            If Len(strCompanyName) > 0 Then
                                .Items.Add(New DataItem(mrstCompanys.Fields("lngPKCompany").Value, strCompanyName & " " & strClientNumber))
                            Else
                                .Items.Add(New DataItem(mrstCompanys.Fields("lngPKCompany").Value, strClientNumber))
                            End If

                        End If

                    End If

                    'If this row's key matches the current company set the row number
                    If mrstCompanys.Fields("lngPKCompany").Value = gobjGlobalData.CurrentCompany.PKCompany Then
                        ' The row counter matches the list index because every recordset row adds
                        ' exactly one item. For example, if the current company is the third row,
                        ' lngSelComp becomes 2 and SelectedIndex is set to 2.
                        lngSelComp = lngCount
                    End If

                    mrstCompanys.MoveNext()
                    lngCount = lngCount + 1

                Loop

            End If

            'Select the current comp if found, or item (0)
            If .Items.Count > 0 Then
                ' If the global current company is not among the companies this user may view, the
                ' first item is chosen instead. lngSelComp is also set to 0 so the lookup below
                ' still has a valid index.
                If lngSelComp = -1 Then
                    .SelectedIndex = 0
                    lngSelComp = 0
                Else
                    .SelectedIndex = lngSelComp
                End If
            End If

        End With

        If mrstCompanys.RecordCount > 0 Then
            'Create the collection for the new company
            objCompany = lstCompany.Items(lngSelComp)
            lngCompany = objCompany.ID

            objCompanys = New clsCompanys
            ' mobjCompany is set only when this select succeeds. With no visible companies it
            ' keeps whatever it held before, and PopulateForm reads its PKCompany straight after.
            blnOK = gobjCYRITO.TorteTecSelectEntity("Company", lngCompany, objCompanys)
            If blnOK Then
                mobjCompany = objCompanys.Item(1)
            End If

        End If

        'Restore the previous cursor
        System.Windows.Forms.Cursor.Current = strCurCursor

PROC_EXIT:
        Exit Sub

PROC_ERR:
        Dim objError As ErrObject
        objError = Err
        If UCase(objError.Source) = "GALNETEC" Then
            objError.Source = "frmDivDepLoc.PopulateCompanyListFaster"
        End If
        objError.Raise(Err.Number, objError.Source, Err.Description)
        objError = Nothing
        GoTo PROC_EXIT

    End Sub

    Private Function PopulateDivisionList(ByVal vlngPKCompany As Integer) As Boolean
		'------------------------------------------------------
		'Purpose: Populate the divisions list for a company
		'------------------------------------------------------
		
		On Error GoTo PROC_ERR
		
		Dim strCurCursor As System.Windows.Forms.Cursor
		Dim objDivision As CYRITO.clsDivision
		Dim blnOK As Boolean
		Dim strListEntry As String
		
		'Remember the current cursor
		strCurCursor = System.Windows.Forms.Cursor.Current
		'Change the cursor
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
		' The collection is cleared before the select. If the select fails, no stale divisions
		' stay in it and the list box is left empty.
		mcolDivisions.Clear()
		blnOK = gobjCYRITO.TorteTecSelectDivisionsForCompany(vlngPKCompany, mcolDivisions)
		'Refresh the divisions in the list box
		Call lstDivision.Items.Clear()
		If blnOK Then
			With lstDivision
				' Each division adds exactly one list item, so list index i matches collection
				' item i + 1. A blank name shows "(None)". Otherwise the text is name, short code
				' and GL code joined by " - ", and empty parts are dropped, for example "Sales -
				' SL - 4000".
				For	Each objDivision In mcolDivisions.CollectionObj
					If objDivision.DivisionName = "" Then
						Call .Items.Add("(None)")
					Else
						strListEntry = objDivision.DivisionName
						If Len(objDivision.ShortCode) > 0 Then strListEntry = strListEntry & " - " & objDivision.ShortCode
						If Len(objDivision.DivisionGLCode) > 0 Then strListEntry = strListEntry & " - " & objDivision.DivisionGLCode
						Call .Items.Add(strListEntry)
					End If
				Next objDivision
                'Select the first item if the list is populated
                If .Items.Count > 0 Then .SelectedIndex = 0
            End With
			If mcolDivisions.Count > 0 Then
				'Set the first division object as the current one
				mobjDivision = mcolDivisions.Item(1)
			End If
		End If
		
		'Return the previous cursor
		System.Windows.Forms.Cursor.Current = strCurCursor
		
PROC_EXIT: 
		Exit Function
		
PROC_ERR: 
		Dim objError As ErrObject
        objError = Err
        If UCase(objError.Source) = "GALNETEC" Then
            objError.Source = "frmDivDepLoc.PopulateDivisionList"
        End If
        objError.Raise(Err.Number, objError.Source, Err.Description)
        objError = Nothing
		GoTo PROC_EXIT
		
	End Function
	
	Private Function PopulateDepartmentList(ByVal vlngPKCompany As Integer) As Boolean
		'------------------------------------------------------
		'Purpose: Populate the departments list for a selected company
		'------------------------------------------------------
		
		On Error GoTo PROC_ERR
		
		Dim strCurCursor As System.Windows.Forms.Cursor
		Dim objDepartment As CYRITO.clsDepartment
		Dim blnOK As Boolean
		Dim strListEntry As String
		
		'Remember the current cursor
		strCurCursor = System.Windows.Forms.Cursor.Current
		'Change the cursor
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
		mcolDepartments.Clear()
		blnOK = gobjCYRITO.TorteTecSelectDepartmentsForCompany(vlngPKCompany, mcolDepartments)
		'Refresh the departments in the list box
		Call lstDepartment.Items.Clear()
		If blnOK Then
			With lstDepartment
				' The same one-item-per-object rule holds as for divisions, so list index i
				' matches collection item i + 1.
				For	Each objDepartment In mcolDepartments.CollectionObj
					If objDepartment.DepartmentName = "" Then
						Call .Items.Add("(None)")
					Else
						strListEntry = objDepartment.DepartmentName
						If Len(objDepartment.ShortCode) > 0 Then strListEntry = strListEntry & " - " & objDepartment.ShortCode
						If Len(objDepartment.DepartmentGLCode) > 0 Then strListEntry = strListEntry & " - " & objDepartment.DepartmentGLCode
						Call .Items.Add(strListEntry)
					End If
				Next objDepartment
                'Select the first item if the list is populated
                If .Items.Count > 0 Then .SelectedIndex = 0
            End With
			If mcolDepartments.Count > 0 Then
				'Set the first department object as the current one
				mobjDepartment = mcolDepartments.Item(1)
			End If
		End If
		
		'Return the previous cursor
		System.Windows.Forms.Cursor.Current = strCurCursor
		
PROC_EXIT: 
		Exit Function
		
PROC_ERR: 
		Dim objError As ErrObject
        objError = Err
        If UCase(objError.Source) = "GALNETEC" Then
            objError.Source = "frmDivDepLoc.PopulateDepartmentList"
        End If
        objError.Raise(Err.Number, objError.Source, Err.Description)
        objError = Nothing
		GoTo PROC_EXIT
		
	End Function
	
	Private Function PopulateLocationList(ByVal vlngPKCompany As Integer) As Boolean
		'------------------------------------------------------
		'Purpose: Populate the locations list for a selected company
		'------------------------------------------------------
		
		On Error GoTo PROC_ERR
		
		Dim strCurCursor As System.Windows.Forms.Cursor
		Dim objLocation As CYRITO.clsLocation
		Dim blnOK As Boolean
		Dim strListEntry As String
		
		'Remember the current cursor
		strCurCursor = System.Windows.Forms.Cursor.Current
		'Change the cursor
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
		mcolLocations.Clear()
		blnOK = gobjCYRITO.TorteTecSelectLocationsForCompany(vlngPKCompany, mcolLocations)
		'Refresh the locations in the list box
		Call lstLocation.Items.Clear()
		If blnOK Then
			With lstLocation
				' The same one-item-per-object rule holds as for divisions, so list index i
				' matches collection item i + 1.
				For	Each objLocation In mcolLocations.CollectionObj
					If objLocation.LocationName = "" Then
						Call .Items.Add("(None)")
					Else
						strListEntry = objLocation.LocationName
						If Len(objLocation.ShortCode) > 0 Then strListEntry = strListEntry & " - " & objLocation.ShortCode
						If Len(objLocation.LocationGLCode) > 0 Then strListEntry = strListEntry & " - " & objLocation.LocationGLCode
						Call .Items.Add(strListEntry)
					End If
				Next objLocation
                'Select the first item if the list is populated
                If .Items.Count > 0 Then .SelectedIndex = 0
            End With
			If mcolLocations.Count > 0 Then
				'Set the first location object as the current one
				mobjLocation = mcolLocations.Item(1)
			End If
		End If
		
		'Return the previous cursor
		System.Windows.Forms.Cursor.Current = strCurCursor
		
PROC_EXIT: 
		Exit Function
		
PROC_ERR: 
		Dim objError As ErrObject
        objError = Err
        If UCase(objError.Source) = "GALNETEC" Then
            objError.Source = "frmDivDepLoc.PopulateLocationList"
        End If
        objError.Raise(Err.Number, objError.Source, Err.Description)
        objError = Nothing
		GoTo PROC_EXIT
		
	End Function
	
	Private Function PopulatePayrollGroupList(ByVal vlngPKCompany As Integer) As Boolean
		'------------------------------------------------------------------------------------------
		'Purpose: Populate the payroll group list for the selected company
		'------------------------------------------------------------------------------------------
		
        Dim objBL As New VALRAVAN.clsPayrollGroup
		Dim blnOK As Boolean
		Dim objPayrollGroup As IXVENOR.Datasets.Standard.dstPayrollGroup.tblPayrollGroupRow
		Dim lngCount As Integer
		Dim objCurCursor As System.Windows.Forms.Cursor
		
        Try
            objCurCursor = System.Windows.Forms.Cursor.Current
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

            ' A new table is built on each call, so rows from the previously chosen company never
            ' remain.
            _dtPayrollGroup = New IXVENOR.Datasets.Standard.dstPayrollGroup.tblPayrollGroupDataTable

            blnOK = objBL.GetRowsByFKCompany(vlngPKCompany, _dtPayrollGroup)
            Call lstPayrollGroup.Items.Clear()
            If blnOK = True Then
                With lstPayrollGroup
                    For Each objPayrollGroup In _dtPayrollGroup
                        Call .Items.Add(objPayrollGroup.strPayrollGroupName)
                    Next objPayrollGroup
                    'Select the first item if the list is populated
                    If .Items.Count > 0 Then .SelectedIndex = 0
                End With

                If _dtPayrollGroup.Count > 0 Then
                    ' The DataTable is indexed from 0, unlike the clsXxx collections, which start
                    ' at 1.
                    _drPayrollGroup = _dtPayrollGroup(0)
                End If

            End If

            System.Windows.Forms.Cursor.Current = objCurCursor
        Catch ex As Exception
            ' Throw with no argument passes the exception on with its original stack trace.
            Throw
        End Try

	End Function

    Private Function PopulateGeneralLedgerListView(ByVal vlngPKCompany As Integer) As Boolean
		'------------------------------------------------------
		'Purpose: Populate the general ledger codes for a selected company
		'------------------------------------------------------
		
		On Error GoTo PROC_ERR
		
        Dim lngCount As Integer
		Dim strCurCursor As System.Windows.Forms.Cursor
		Dim objListItemGLCode As System.Windows.Forms.ListViewItem
		Dim objListColumn As System.Windows.Forms.ColumnHeader
		Dim blnOK As Boolean = False
		
		'Remember the current cursor
		strCurCursor = System.Windows.Forms.Cursor.Current
		'Change the cursor
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
		mcolGeneralLedgers.Clear()
        ' The result of this select is not checked. On failure the collection stays cleared, so
        ' the view ends up empty and no current GL code is set.
        blnOK = gobjCYRITO.TorteTecSelectGLCodesForCompany(vlngPKCompany, mcolGeneralLedgers)
		With lvwGLCodes
            'Make the list invisible until it is painted
            .Visible = False
            'Remove the previous entries
            Call .Items.Clear()
            For lngCount = 1 To mcolGeneralLedgers.Count
                If mcolGeneralLedgers(lngCount).GLCode = "" Then
                    objListItemGLCode = New System.Windows.Forms.ListViewItem("(None)")
                Else
                    objListItemGLCode = New System.Windows.Forms.ListViewItem(mcolGeneralLedgers(lngCount).GLCode)
                End If
                ' SubItems(0) is the item text, so index 1 is the GL Description column. An empty
                ' GL code shows "(None)" in both columns.
                If mcolGeneralLedgers(lngCount).GLCode = "" Then
                    If objListItemGLCode.SubItems.Count > 1 Then
                        objListItemGLCode.SubItems(1).Text = "(None)"
                    Else
                        objListItemGLCode.SubItems.Insert(1, New ListViewItem.ListViewSubItem(Nothing, "(None)"))
                    End If
                Else
                    If objListItemGLCode.SubItems.Count > 1 Then
                        objListItemGLCode.SubItems(1).Text = mcolGeneralLedgers(lngCount).GLDescription
                    Else
                        objListItemGLCode.SubItems.Insert(1, New ListViewItem.ListViewSubItem(Nothing, mcolGeneralLedgers(lngCount).GLDescription))
                    End If
                End If
                .Items.Add(objListItemGLCode)
            Next lngCount
            .Visible = True
            'Highlight the first entry if the list is populated
            If .Items.Count > 0 Then .FocusedItem = .Items(0)
        End With
		If mcolGeneralLedgers.Count > 0 Then
            'Set the first general ledger object as the current one
            mobjGeneralLedger = mcolGeneralLedgers.Item(1)
            ' Controls are populated only when at least one GL code exists, so the edit fields
            ' keep their previous contents for a company with none.
            Call PopulateControls(qgEntity.qgEntityGLCodes)
		End If
		
		'Return the previous cursor
		System.Windows.Forms.Cursor.Current = strCurCursor
		
PROC_EXIT: 
        objListItemGLCode = Nothing
        objListColumn = Nothing
        ' The function returns True whenever it gets here, whatever the select returned.
        PopulateGeneralLedgerListView = True
		Exit Function
		
PROC_ERR: 
		Dim objError As ErrObject
        objError = Err
        If UCase(objError.Source) = "GALNETEC" Then
            objError.Source = "frmDivDepLoc.PopulateGeneralLedgerListView"
        End If
        objError.Raise(Err.Number, objError.Source, Err.Description)
        objError = Nothing
		GoTo PROC_EXIT
		
	End Function
	
	Private Sub PopulateCurrentCompany(ByVal vlngListIndex As Integer)
		'------------------------------------------------------
		'Purpose: Populate the details for the selected company
        'Method:  Find the company 
		'------------------------------------------------------
		Dim lngPKCompany As Integer
        Dim blnOK As Boolean
        Dim lngInitialDisplayedTab As Integer
        Dim lngFKUser As Integer
        Dim lngFKCompany As Integer
        Dim blnPopulatedState As Boolean
        Dim objUserCompanys As clsUserCompanys
        Dim objUserCompany As CYRITO.clsUserCompany
        Dim objCompany   As DataItem        'A list box item
        Dim objCompanys As clsCompanys      'For read of the selected company

        'Set populated flag so that it doesnt trigger "dirty" changes
        blnPopulatedState = Populated
        ' Clearing Populated while the lists reload stops the selection and PopulateControls
        ' activity from being treated as user edits. The saved state is put back at the end.
        Populated = False

        ' vlngListIndex must be a valid index into lstCompany. Each item is a DataItem whose ID is
        ' the company key.
        objCompany = lstCompany.Items(vlngListIndex)
        lngPKCompany = objCompany.ID

        objCompanys = New clsCompanys
        blnOK = gobjCYRITO.TorteTecSelectEntity("Company", lngPKCompany, objCompanys)
        If blnOK = True Then
            mobjCompany = objCompanys.Item(1)
            ' Only the key of the global current company changes here; the rest of that object
            ' keeps its old values. If the select fails, mobjCompany keeps the previously chosen
            ' company, so the lists below reload for that company and not for the one picked in
            ' lstCompany.
            gobjGlobalData.CurrentCompany.PKCompany = mobjCompany.PKCompany
        End If

        'Save the current tab number
        lngInitialDisplayedTab = tabDivDepLocGL.SelectedIndex
		
        'Populate the lists for the selected company and set the default for the current list
        '(default to the first item)
        Call PopulateDivisionList(mobjCompany.PKCompany)
        Call PopulateControls(frmDivDepLoc.qgEntity.qgEntityDivision)
        Call PopulateDepartmentList(mobjCompany.PKCompany)
        Call PopulateControls(frmDivDepLoc.qgEntity.qgEntityDepartment)
        Call PopulateLocationList(mobjCompany.PKCompany)
        Call PopulateControls(frmDivDepLoc.qgEntity.qgEntityLocation)
        Call PopulateGeneralLedgerListView(mobjCompany.PKCompany)
        Call PopulateControls(frmDivDepLoc.qgEntity.qgEntityGLCodes)
        Call PopulatePayrollGroupList(mobjCompany.PKCompany)
        Call PopulateControls(frmDivDepLoc.qgEntity.qgEntityPayrollGroup)

        lngFKCompany = mobjCompany.PKCompany
		
        objUserCompanys = New clsUserCompanys
        ' This looks up the current user's access record for the chosen company. If none is
        ' returned, CurrentUserCompany keeps the value it had for the previous company.
        blnOK = gobjCYRITO.TorteTecSelectUserCompanysForUserandCompany(gobjGlobalData.CurrentUser.PKUser, lngFKCompany, objUserCompanys)
        If blnOK Then
            ' Only the first matching user-company record is used.
            objUserCompany = objUserCompanys.Item(1)
            gobjGlobalData.CurrentUserCompany = objUserCompany
        End If

        'Reset the tracker property to its previous state - either true or false
        Populated = blnPopulatedState
        'Reset the change tracking flag
        Dirty = False
		
	End Sub
End Class
