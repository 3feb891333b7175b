' Runs the employee search on the main form and loads the selected employee's pay state. Search
' keeps its state in the caption of cmdSearch: "Search" runs a new query into
' mcolSearchEmployeesForCompanys, and ">" steps through that collection using the 1-based counter
' mlngEmployeeCount. HiglightNode skips results whose company is closed, switches the current
' company and rebuilds the tree when needed, then selects the employee's node. ResetSearch puts
' the button and the result collections back to their starting state. LoadEmployee checks the
' selection, the lock and the last pay status, then reads pay and statutory pay records to decide
' which screen follows.
Option Strict Off
Option Explicit On
Partial Friend Class frmMain
	Inherits System.Windows.Forms.Form
    'Search related variables
	Private Sub Search()
		'******************************************************************
		'* Purpose       : Search for the a company/client/staff number/surname
		'* Example Call  :
		'* Calls         :
		'* Arguments     :
		'* Changes       :
		
		'******************************************************************
		On Error GoTo PROC_ERR
		
        ' If none of the four sort flag combinations below holds, lngSortBy keeps its default of
        ' 0.
        Dim lngSortBy As Integer
        Dim blnIncludeLeavers As Boolean
        Dim blnOk As Boolean
        Dim lngIndex As Integer
        Dim strSearchString As String
        ' pRecordsFound receives the result of the select call, but the test for results below
        ' uses the collection's Count.
        Dim pRecordsFound As Boolean

        'IF Client Code OR Company Ref. selected then call the ClientCode search procedure
        If txtSearchString.Text <> "" Then
            ' Client Code and Company Ref. both go to ClientCodeSearch and Company Name goes to
            ' CompanySearch, and each of these enables the command buttons with True; the employee
            ' search paths below end with False instead.
            If cboSearchField.Text = "Client Code" Or cboSearchField.Text = "Company Ref." Then
                ClientCodeSearch()
                blnOk = True
                EnableCmdButton(blnOk)
            ElseIf cboSearchField.Text = "Company Name" Then
                CompanySearch()
                blnOk = True
                EnableCmdButton(blnOk)
            Else
                ' Any caption other than "Search" (">" is set further down) means a query is
                ' already held, so the click steps to the next result instead of querying again.
                If cmdSearch.Text = "Search" Then
                    'First time searching
                    mlngEmployeeCount = 1
                    mcolSearchEmployeesForCompanys.Clear()

                    ' Select Case True takes the first Case whose expression is True, so the order
                    ' decides ties: with SortByCurrentTaxPeriod, SortByStaffNumber and
                    ' SortByStaffName all True, the third Case wins and the sort is tax period
                    ' plus staff number.
                    Select Case True
                        Case gobjGlobalData.CurrentCompany.SortByStaffNumber And Not gobjGlobalData.CurrentCompany.SortByCurrentTaxPeriod
                            lngSortBy = CYRITO.clsQTACBL.TorteTecSortEmployeeField.qgSortStaffNumber
                        Case gobjGlobalData.CurrentCompany.SortByStaffName And Not gobjGlobalData.CurrentCompany.SortByCurrentTaxPeriod
                            lngSortBy = CYRITO.clsQTACBL.TorteTecSortEmployeeField.qgSortStaffName
                            'Bug 2090
                        Case gobjGlobalData.CurrentCompany.SortByCurrentTaxPeriod And gobjGlobalData.CurrentCompany.SortByStaffNumber
                            lngSortBy = CYRITO.clsQTACBL.TorteTecSortEmployeeField.qgSortTaxPeriodPlusStaffNumber
                            'Bug 2090
                        Case gobjGlobalData.CurrentCompany.SortByCurrentTaxPeriod And gobjGlobalData.CurrentCompany.SortByStaffName
                            lngSortBy = CYRITO.clsQTACBL.TorteTecSortEmployeeField.qgSortTaxPeriodPlusStaffName
                    End Select

                    blnIncludeLeavers = gobjGlobalData.CurrentCompany.IncludeLeavers
                    '
                    If gobjGlobalData.CompanyClientCode = True Then
                        'Client Code owned by bureau specialist
                        If InStr(1, txtSearchString.Text, "'") <> 0 Then
                            strSearchString = Replace(txtSearchString.Text, "'", "''")
                        Else
                            strSearchString = txtSearchString.Text
                        End If

                        ' The select call fills mcolSearchEmployeesForCompanys. The field and
                        ' comparison are passed as combo SelectedIndex values, so changing the
                        ' item order in either combo changes what is searched.
                        pRecordsFound = gobjCYRITO.TorteTecSelectGlobalEmployees(gobjGlobalData.CurrentUser.QPayMode, mcolSearchEmployeesForCompanys, gobjGlobalData.CurrentUser.PKUser, lngSortBy, blnIncludeLeavers _
                        , cboSearchField.SelectedIndex, cboSearchComparison.SelectedIndex, strSearchString)
                    Else
                        If InStr(1, txtSearchString.Text, "'") <> 0 Then
                            strSearchString = Replace(txtSearchString.Text, "'", "''")
                        Else
                            strSearchString = txtSearchString.Text
                        End If

                        pRecordsFound = gobjCYRITO.TorteTecSelectEmployeesForCompany(gobjGlobalData.CurrentCompany.PKCompany, gobjGlobalData.CurrentUser.QPayMode, mcolSearchEmployeesForCompanys, gobjGlobalData.CurrentUser.PKUser, lngSortBy, blnIncludeLeavers _
                        , cboSearchField.SelectedIndex, cboSearchComparison.SelectedIndex, strSearchString)
                    End If

                    ' Check that records have been returned
                    If mcolSearchEmployeesForCompanys.Count = 0 Then
                        DisplayInformationMessage("No records found")
                        txtSearchString.Focus()
                    Else

                        lngIndex = 1


                        ' When the tree is suppressed, the first hit is loaded directly and shown
                        ' in lblName. If TorteTecSelectEntity fails, CurrentEmployee keeps its
                        ' previous value, and that earlier employee's name is displayed.
                        If gobjGlobalData.CurrentCompany.SuppressTreeView Then
                            Dim lobjEmployees As CYRITO.clsEmployees
                            lobjEmployees = New CYRITO.clsEmployees
                            If gobjCYRITO.TorteTecSelectEntity("employee", mcolSearchEmployeesForCompanys.Item(lngIndex).PKEmployee, lobjEmployees) Then
                                gobjGlobalData.CurrentEmployee = lobjEmployees.Item(1)
                            End If
                            lblName.Text = gobjGlobalData.CurrentEmployee.Surname & " , " & gobjGlobalData.CurrentEmployee.Forenames & " - " & gobjGlobalData.CurrentEmployee.StaffNo
                            lblName.Visible = True

                        Else
                            lblName.Visible = False

                            ' lngIndex is passed ByRef, and HiglightNode may move it past
                            ' employees of closed companies, so the value saved just below is the
                            ' index actually shown.
                            HiglightNode(lngIndex)

                        End If

                        mlngEmployeeCount = lngIndex

                        ' With two or more hits the button becomes the ">" step button and the
                        ' Previous and Clear buttons appear. With exactly one hit the search
                        ' finishes at once and is reset.
                        If mcolSearchEmployeesForCompanys.Count > 1 Then
                            cmdSearch.Text = ">"
                            cmdSearch.Width = 25
                            cmdSearch.Left = mlng_NEXT_LEFT_POSITION
                            cmdPrevious.Width = 25
                            cmdPrevious.Visible = True
                            cmdClearSearch.Visible = True
                            SetClientCodeCompanyOnSearch()
                        Else
                            DisplayInformationMessage("All employees have been found")
                            SetClientCodeCompanyOnSearch()
                            ResetSearch()
                            txtSearchString.Text = ""
                            txtSearchString.Focus()
                        End If
                    End If
                Else
                    ' Stepping on: the counter advances first. In tree mode HiglightNode gets
                    ' mlngEmployeeCount ByRef and can move it further forward to skip closed
                    ' companies.
                    mlngEmployeeCount = mlngEmployeeCount + 1
                    SetClientCodeCompanyOnSearch()

                    ' Once the counter runs past the last result, the "all found" message and the
                    ' reset happen only when the collection holds more than one entry.
                    If mlngEmployeeCount <= mcolSearchEmployeesForCompanys.Count Then
                        If gobjGlobalData.CurrentCompany.SuppressTreeView Then
                            Dim lobjEmployees As CYRITO.clsEmployees
                            lobjEmployees = New CYRITO.clsEmployees
                            If gobjCYRITO.TorteTecSelectEntity("employee", mcolSearchEmployeesForCompanys.Item(mlngEmployeeCount).PKEmployee, lobjEmployees) Then
                                gobjGlobalData.CurrentEmployee = lobjEmployees.Item(1)
                                lblName.Visible = True
                                lblName.Text = gobjGlobalData.CurrentEmployee.Surname & " , " & gobjGlobalData.CurrentEmployee.Forenames & " - " & gobjGlobalData.CurrentEmployee.StaffNo
                            End If

                        Else
                            lblName.Visible = False
                            HiglightNode(mlngEmployeeCount)
                        End If
                    ElseIf mcolSearchEmployeesForCompanys.Count > 1 Then
                        DisplayInformationMessage("All employees have been found")
                        ResetSearch()
                        txtSearchString.Text = ""
                        txtSearchString.Focus()
                    End If

                End If
                ' Both employee search paths, new query and step, finish by calling
                ' EnableCmdButton with False.
                blnOk = False
                EnableCmdButton(blnOk)


            End If

            ' This runs after any company switch made by HiglightNode, so the user's current
            ' section follows the company of the employee now shown.
            gobjGlobalData.CurrentUser.FKCurrentSection = gobjGlobalData.CurrentCompany.FKSection

            If gobjGlobalData.Bureau = True Then
                SetApplicationCaptionForBureau()
            ElseIf gobjGlobalData.Specialist = True Then
                SetApplicationCaptionForSpecialist()
            End If

        Else
            ' An empty search string queries nothing and just returns focus to the box.
            DisplayInformationMessage("No Search string has been specified")
            txtSearchString.Text = "" 'Clear search string
            txtSearchString.Focus()
        End If
		Exit Sub
		
PROC_ERR: 
		' Errors whose Source is "GALNETEC" are relabelled with this routine's name, then raised
		' again with the same number and description for the caller to handle.
		If UCase(Err.Source) = "GALNETEC" Then
			Err.Source = "frmMain.Search"
		End If
		
		Err.Raise(Err.Number, Err.Source, Err.Description)
	End Sub
	''' <summary>
	''' Starting at the given index, the loop loads each result's company and stops at the first one
	''' that loads and is not Closed; results whose company fails to load are skipped as well.
	''' Because the parameter is the loop variable and ByRef, the caller's index moves too. For
	''' example, if index 2 has a closed company and index 3 an open one, the caller ends up with 3.
	''' </summary>
	Private Sub HiglightNode(ByRef rlngSearchCollectionIndex As Integer)
		'******************************************************************
		'* Purpose       : Higlight the next node in the tree
		'* Example Call  :
		'* Calls         :
		'* Arguments     :
		'* Changes       :
		
		'******************************************************************
		On Error GoTo PROC_ERR

        Dim objNode As System.Windows.Forms.TreeNode
        Dim objNodes As System.Windows.Forms.TreeNode
        Dim objNodeArray() As System.Windows.Forms.TreeNode
        Dim strNodeID As String
        Dim objCompanys As CYRITO.clsCompanys  '04Nov2009
        ' A new company collection is made on each pass, so after Exit For objCompanys holds the
        ' open company of the chosen employee, which the company switch below relies on.
        objCompanys = New CYRITO.clsCompanys
        '12Aug2009
        For rlngSearchCollectionIndex = rlngSearchCollectionIndex To mcolSearchEmployeesForCompanys.Count
            objCompanys = New CYRITO.clsCompanys
            If gobjCYRITO.TorteTecSelectEntity("company", mcolSearchEmployeesForCompanys.Item(rlngSearchCollectionIndex).FKCompany, objCompanys) Then
                If objCompanys.Item(1).Closed = False Then
                    Exit For
                End If
            End If

        Next
        ' If every remaining result belongs to a closed or unloadable company, the counter ends at
        ' Count + 1 and nothing is selected.
        If rlngSearchCollectionIndex > mcolSearchEmployeesForCompanys.Count Then Exit Sub
        '

        'Set CurrentCompany
        If mcolSearchEmployeesForCompanys.Item(rlngSearchCollectionIndex).FKCompany <> gobjGlobalData.CurrentCompany.PKCompany Then

            ' CurrentCompany is replaced first, and txtCompany shows the client number or, if that
            ' is empty, the company name. The tree is rebuilt from the combo text before the node
            ' search, so the target node exists.
            gobjGlobalData.CurrentCompany = objCompanys.Item(1)
            If Len(objCompanys.Item(1).ClientNumber) > 0 Then
                txtCompany.Text = objCompanys.Item(1).ClientNumber
            Else
                txtCompany.Text = objCompanys.Item(1).CompanyName
            End If
            cboCompany.Text = objCompanys.Item(1).CompanyName

            PopulateTreeView(cboCompany.Text)

        End If

        'Populate the Node
        strNodeID = "Emp" & mcolSearchEmployeesForCompanys.Item(rlngSearchCollectionIndex).PKEmployee

        ' Find searches every level of the tree. Each match is selected in turn, so the last match
        ' stays selected; with no match, SelectedNode keeps its earlier node.
        objNodeArray = tvwCompany.Nodes.Find(strNodeID, True)
        For Each objNode In objNodeArray
            tvwCompany.Focus()
            tvwCompany.SelectedNode = objNode
        Next objNode
        objNodes = tvwCompany.SelectedNode 'set the node to object nodes
        ' The click handler is called directly so the found employee is loaded exactly as if the
        ' user had clicked the node.
        tvwCompany_NodeClick(objNodes, False)


        Exit Sub

PROC_ERR:
        If UCase(Err.Source) = "GALNETEC" Then
            Err.Source = "frmMain.HiglightNode"
        End If

        Err.Raise(Err.Number, Err.Source, Err.Description)

    End Sub

    ''' <summary>
    ''' Restoring the caption "Search" and the width of 50 makes the next click start a new query.
    ''' Both result collections are emptied, so stepping cannot continue afterwards.
    ''' </summary>
    Private Sub ResetSearch()

        '******************************************************************
		'* Purpose       : Reset the search button back to default search state
		'* Example Call  :
		'* Calls         :
		'* Arguments     :
		'* Changes       :
		
		'******************************************************************
		On Error GoTo PROC_ERR

		With cmdSearch
			.Width = 50
			.Text = "Search"
			.Left = mlng_NEXT_LEFT_POSITION
			.Enabled = True
		End With 
		cmdPrevious.Visible = False
		cmdClearSearch.Visible = False
		
		mcolSearchEmployeesForCompanys.Clear()
		mcolClientCodeCompanies.Clear()
		Exit Sub
		
PROC_ERR: 
		If UCase(Err.Source) = "GALNETEC" Then
			Err.Source = "frmMain.ResetSearch"
		End If
		
		Err.Raise(Err.Number, Err.Source, Err.Description)
	End Sub
	Private Sub ResetCboSearch()
		
		'******************************************************************
		'* Purpose       : Reset the search/filter combo boxes back to the default
		'*                 values
		'* Example Call  :
		'* Calls         :
		'* Arguments     :
		'* Changes       :
		
		'******************************************************************
		On Error GoTo PROC_ERR
		
		Exit Sub
		
PROC_ERR: 
		If UCase(Err.Source) = "GALNETEC" Then
			Err.Source = "frmMain.ResetCboSearch"
		End If
		
		Err.Raise(Err.Number, Err.Source, Err.Description)
	End Sub
	''' <summary>
	''' Returns False after any of the three guard checks below. On the main path each select call
	''' overwrites the return value, so the caller gets the result of the last one, the shared
	''' parental leave select.
	''' </summary>
	Public Function LoadEmployee() As Boolean
		
		'******************************************************************
		'* Purpose       : Load Pay object with Employee object
		'* Example Call  : LoadEmployee()
		'* Calls         :
		'* Arguments     :
		'* Changes       :
		'******************************************************************
		On Error GoTo PROC_ERR
		
		Dim objPays As CYRITO.clsPays
        Dim objEmployeeSMP As CYRITO.clsEmployeeSMP
		Dim blnOK As Boolean
        Dim blnStartNewPayPeriod As Boolean
        Dim objEmployeeSAP As CYRITO.clsEmployeeSAP
        Dim objEmployeeSAPs As CYRITO.clsEmployeeSAPs
        Dim objEmployeeSPP As CYRITO.clsEmployeeSPP
        Dim objEmployeeSPPs As CYRITO.clsEmployeeSPPs

        Dim objEmployeeSharedPL As CYRITO.clsEmployeeSharedPL
        Dim objEmployeeSharedPLs As CYRITO.clsEmployeeSharedPLs

        Dim objEmployeeSMPs As CYRITO.clsEmployeeSMPs

		' Per-employee payment flags and the pension fund collection are cleared so nothing
		' carries over from the employee loaded before.
		mblnFinalPayment = False
		BonusArrears = False
		FinalWage = False

		blnOK = True
		mcolEmployeePensionFunds = Nothing
		
		' A PKEmployee of 0 or less means no employee is selected.
		If Not (gobjGlobalData.CurrentEmployee.PKEmployee > 0) Then
			DisplayInformationMessage("An employee must be selected from the list before their details can be loaded")
            LoadEmployee = False
		ElseIf Not SetEmployeeLock(blnOK, "Employee Load") Then 
            LoadEmployee = False
		ElseIf gobjGlobalData.CurrentEmployee.LastPayStatus = 5 Then 
			DisplayInformationMessage("Static data for this employee has been changed." & "" & vbNewLine & "" & vbNewLine & "" & vbNewLine & "You must now use OPEN and PAY.")
            LoadEmployee = False
			
		Else
			cmdViewNote.Visible = False
			' The note button appears only for QPayMode users and only when the employee has
			' notes.
			If Len(gobjGlobalData.CurrentEmployee.Notes) > 0 And gobjGlobalData.CurrentUser.QPayMode = True Then
				cmdViewNote.Visible = True
			End If
			
			NIApplicableFromPeriod = 0
			
			' Users who are not in QPayMode have the tree disabled while an employee is loaded.
			If gobjGlobalData.CurrentUser.QPayMode = False Then
				tvwCompany.Enabled = False
			End If
			
			CalculationMode = modEnums.qgCalculationModeEnum.qgCalculationModeLoad
			Calculated = False
			HasBeenCalculated = False
			NIRefundCode = gobjGlobalData.CurrentEmployee.FKLUNICode
			EmployeeLoaded = True
			mblnRestartExistingPayPeriod = False
			mblnTaxRebateDue = False
			'Per mail, if paying from an old period, use comp.BPA,not last week's
            BasicPayAdjustment = gobjGlobalData.CurrentCompany.BasicPayAdjustment
			
			objPays = New CYRITO.clsPays
			LoadEmployee = gobjCYRITO.TorteTecSelectPayForEmployee(gobjGlobalData.CurrentEmployee.PKEmployee, objPays)

            objEmployeeSMPs = New CYRITO.clsEmployeeSMPs
            LoadEmployee = gobjCYRITO.TorteTecSelectEntityByFK("EmployeeSMP", "Employee", gobjGlobalData.CurrentEmployee.PKEmployee, objEmployeeSMPs)

            For Each objEmployeeSMP In objEmployeeSMPs.CollectionObj
                BasicPayAdjustment = objEmployeeSMP.BasicAdjustment
            Next objEmployeeSMP
			
			objEmployeeSAPs = New CYRITO.clsEmployeeSAPs 
			LoadEmployee = gobjCYRITO.TorteTecSelectEntityByFK("EmployeeSAP", "Employee", gobjGlobalData.CurrentEmployee.PKEmployee, objEmployeeSAPs)
			For Each objEmployeeSAP In objEmployeeSAPs.CollectionObj
				BasicPayAdjustment = objEmployeeSAP.BasicAdjustment
			Next objEmployeeSAP

            objEmployeeSPPs = New CYRITO.clsEmployeeSPPs() 'Spp Changes
			LoadEmployee = gobjCYRITO.TorteTecSelectEntityByFK("EmployeeSPP", "Employee", gobjGlobalData.CurrentEmployee.PKEmployee, objEmployeeSPPs)
            For Each objEmployeeSPP In objEmployeeSPPs.CollectionObj
                BasicPayAdjustment = objEmployeeSPP.BasicAdjustment
            Next objEmployeeSPP

            objEmployeeSharedPLs = New CYRITO.clsEmployeeSharedPLs
            LoadEmployee = gobjCYRITO.TorteTecSelectEntityByFK("EmployeeSharedPL", "Employee", gobjGlobalData.CurrentEmployee.PKEmployee, objEmployeeSharedPLs)
            For Each objEmployeeSharedPL In objEmployeeSharedPLs.CollectionObj
                ' Shared leave records set the value from BasicPayAdjustmentType, not from a
                ' BasicAdjustment field as the other records do.
                BasicPayAdjustment = objEmployeeSharedPL.BasicPayAdjustmentType
            Next objEmployeeSharedPL
			' Only the last pay record's status is tested. Status 4 leads to employee maintenance,
			' and any other status takes the current period path.
			If objPays.Count > 0 Then 'Already paid in Payperiod or restart
				If Not (objPays.Item(objPays.Count).PayStatus = 4) Then
					'Employee has already been paycalced this pay period
					'Pay object set basic adjustment value from payrecord if employee has been paid
					mObjPay = GetLatestPayPeriodObject(objPays)
                    'For Pay to SSP W2,W3.
                    'Added if to reset the PkPay to zero and ID to Blank 
                    'As we need to create a New Pay Record
                    If Me.SecondPayment > 0 Then
                        mObjPay.FKRTILog = 0
                        mObjPay.ID = ""
                    End If

                    BasicPayAdjustment = mObjPay.SSPBasicAdj
					'System Supervisor
					If gobjGlobalData.CurrentUser.QPayMode = True Then
						' For QPayMode users, status 5 or 6 without a second payment opens
						' employee maintenance in update mode, and status 3 without a second
						' payment only shows a message. Every other case, including any second
						' payment, populates the last pay period.
						If (mObjPay.PayStatus = 5 Or mObjPay.PayStatus = 6) And Me.SecondPayment = 0 Then
							'Opened and Committed pay period
							'Show the Employee Panel in update mode to view/update their record
                            'Second Wage Pay Not allowed in this status (5,6)
							frmMDI.EmployeeMaintenance(qgModificationModeEnum.qgModificationModeUpdate)
						ElseIf mObjPay.PayStatus = 3 And Me.SecondPayment = 0 Then 'Rollover OK 
							'Avoid to SecondPay from SPP FO
							DisplayInformationMessage("Employee has not yet been paid in pay period." & vbNewLine & "Use Open & Pay to calculate the next pay period.")
						Else
							PopulateEmployeesLastPayPeriod()
						End If
					Else
						'Assistant User
						' First assistant user to have select employee details
						gobjGlobalData.LoadedAssistant = True
						gobjGlobalData.AssistantRecordDirty = False
						
						PopulateEmployeesLastPayPeriod()
						
					End If
				Else
					'Employee has been calculated in an older pay period
					frmMDI.EmployeeMaintenance(modEnums.qgModificationModeEnum.qgModificationModeUpdate)
				End If
			Else
				'* First pay of employee so run the new employee form
                frmMDI.EmployeeMaintenance(qgModificationModeEnum.qgModificationModeUpdate)
                'Enable New Employee button.
                frmMDI.EnableButtonsByUserCompany()
            End If

			' The add and deduct week counts are both taken from Pay.NoWksPay after loading, as
			' the starting values for later comparison.
			mlngOriginalNoPayWksAdd = Pay.NoWksPay
			mlngOriginalNoPayWksDed = Pay.NoWksPay

            If blnStartNewPayPeriod Then
                DisplayInformationMessage("Employee has not yet been paid in pay period." & vbNewLine & "Use Open & Pay to calculate the first pay period.")
            ElseIf objPays.Count > 0 AndAlso Not (objPays.Item(objPays.Count).PayStatus = 4) Then

                ' A positive NIRecalcFromPeriod opens the NIC refund form in recalculation mode.
                If mObjPay.NIRecalcFromPeriod > 0 Then

                    DisplayNICRefundForm(qgNICRefundFormActionEnum.qgNICRefundFormActionRecalc)
                End If

                ' lblFP shows whether the loaded pay record is a final payment, and it is hidden
                ' on every other path.
                If mObjPay.FinalPayment = True Then
                    lblFP.Visible = True
                Else
                    lblFP.Visible = False
                End If

            Else
                lblFP.Visible = False
            End If
			
			objPays = Nothing
			
			
		End If
		Exit Function
		
PROC_ERR: 
		If UCase(Err.Source) = "GALNETEC" Then
			Err.Source = "frmMain.LoadEmployee"
		End If
		
		Err.Raise(Err.Number, Err.Source, Err.Description)
		
	End Function
	''' <summary>
	''' Disables toolbar items 1 to 7 on the open form named frmMDI and leaves item 0 enabled, then
	''' returns True. On any error, for example when no frmMDI is open, the error is shown rather
	''' than raised, and the function returns False.
	''' </summary>
	Public Function DisableButtons() As Boolean
		'******************************************************************
		'* Purpose       : Disable the main toolbar commands, leaving only
		'*                 the first one enabled
		'* Example Call  : DisableButtons()
		'* Calls         :
		'* Arguments     :
		'* Changes       :
		
		'******************************************************************
		On Error GoTo PROC_ERR

		With System.Windows.Forms.Application.OpenForms
			With CType(.Item("frmMDI"), frmMDI)
				.tbrMain.Items(5).Enabled = False
				.tbrMain.Items(4).Enabled = False 'frmmain
				.tbrMain.Items(1).Enabled = False 'opps98 override
				.tbrMain.Items(2).Enabled = False 'opps98 report
				.tbrMain.Items(3).Enabled = False 'opps98
				.tbrMain.Items(6).Enabled = False
				.tbrMain.Items(7).Enabled = False
				.tbrMain.Items(0).Enabled = True 'opps98 recalc
			End With
		End With
		DisableButtons = True
		Exit Function
		
PROC_ERR: 
		If UCase(Err.Source) = "GALNETEC" Then
			Err.Source = "frmMain.DisableButtons"
		End If
		
		DisplayErrorMessage(Err)
		
	End Function
End Class
