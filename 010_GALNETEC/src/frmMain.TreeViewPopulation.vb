' Builds the company tree on the main form from global company, user and employee settings, then
' selects a node and shows that node's details. It fetches employees through
' gobjCYRITO.TorteTecSelectEmployeesForCompany using a sort field and a leavers flag. In QPay mode
' the employees can be grouped under up to three levels of division, department or location nodes;
' otherwise every employee is attached directly under the root. Each grouping node's Tag holds a
' comma list of level/code pairs, and PopulateTreeViewWithEmployees adds the employees under a
' given node. Afterwards it selects the deleted-employee node, the current employee, the first
' employee or the root, in that order of preference, and calls tvwCompany_NodeClick and
' PopulateRecordsRemaining.
Option Strict Off
Option Explicit On

Imports CYRITO.clsQTACBL
Imports System.ServiceProcess
Imports IXVENOR
Imports System.Net.Mail
Imports CYRITO
Imports VALRAVAN
Imports TelreNia
Imports GalneRen
Imports Microsoft.Office.Interop
Imports System.Reflection.Emit
Imports System.IO.File
Imports BraneLia


Partial Friend Class frmMain
	Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' vstrCompanyName is used only as the root caption in QPay mode; in any other mode the caption
    ''' is built from the variant type and the user name.
    ''' </summary>
    Public Sub PopulateTreeView(ByVal vstrCompanyName As String)

        ' Outside QPay mode only mblnPerformSortQPay is set here (to False), so the three display
        ' levels stay 0 and the Has flags below stay False.
        Dim mblnPerformSortQPay As Boolean
        ' Level values 1, 2 and 3 pick division, department and location in the Select Case blocks
        ' below; any other value leaves the previous key, description and code unchanged.
        Dim mbytDisplayLevel1 As Integer
        Dim mbytDisplayLevel2 As Integer
        Dim mbytDisplayLevel3 As Integer

        ' One collection per tree depth: the top-level list, the level-2 grouping list and the
        ' level-3 grouping list; the first two are also refilled with employee lists before nodes
        ' are populated.
        Dim mcolEmployeesForCompany As New clsEmployeesForCompanys
        Dim mcolEmployeesForCompanyLevel1 As New clsEmployeesForCompanys
        Dim mcolEmployeesForCompanyLevel2 As New clsEmployeesForCompanys
        Dim mstrOrderByField As clsQTACBL.TorteTecSortEmployeeField
        Dim mblnGetDeleted As Boolean
        Dim mintMaxNumEmployees As Integer
        Dim mlngCompanyType As Long
        Dim mnodeNewNode As System.Windows.Forms.TreeNode
        ' Holds the count from the first, unfiltered fetch and is passed to every
        ' PopulateTreeViewWithEmployees call; it stays 0 if that fetch returns False.
        Dim mintNumEmployees As Integer = 0
        Dim mblnReturnValue As Boolean
        Dim mobjEmployee As clsEmployeesForCompany
        Dim mobjEmployeeLevel1 As clsEmployeesForCompany
        Dim mobjEmployeeLevel2 As clsEmployeesForCompany
        Dim mblnHasDivs As Boolean
        Dim mblnHasDepts As Boolean
        Dim mblnHasLocations As Boolean
        ' Reset for each level-1 node so that the first level-2 child records its parent before
        ' mnodeNewNode is overwritten.
        Dim mblnFirstTimeLevel2 As Boolean
        ' Same role as mblnFirstTimeLevel2, one depth lower, reset for each level-2 node.
        Dim mblnFirstTimeLocation As Boolean
        Dim mcurOldCursor As System.Windows.Forms.Cursor
        Dim mstrCompType As String = ""
        Dim mstrCaption As String = ""
        Dim mstrLevel1Desc As String = ""
        Dim mstrLevel2Desc As String = ""
        Dim mstrLevel3Desc As String = ""
        Dim mstrLevel1Key As String = ""
        Dim mstrLevel2Key As String = ""
        Dim mstrLevel3Key As String = ""
        ' These codes are the division, department or location key chosen at each depth; they feed
        ' both the node keys and the Tag strings.
        Dim mintFoundLevel1Code As Integer
        Dim mintFoundLevel2Code As Integer
        Dim mintFoundLevel3Code As Integer
        ' Despite its name, this ends up holding the key of whichever node is selected after the
        ' tree is built.
        Dim mstrDeletedEmployeeNodeKey As String = ""
        Dim mstrFilteredRecordsNodeKey As String = ""

        'defines new node
        Dim mnodeRootNode As New System.Windows.Forms.TreeNode
        ' Parents kept aside for level-2 and level-3 children, because mnodeNewNode is reassigned
        ' to every node added.
        Dim mnodeLevel1Node As New System.Windows.Forms.TreeNode
        Dim mnodeLevel2Node As New System.Windows.Forms.TreeNode

        ' Any error below jumps to the handler at the end of the method, which either resumes or
        ' re-raises to the caller.
        On Error GoTo PopulateTreeView_Error

        ''saves current cursor in a variable
        ''shows hour glass to user
        mcurOldCursor = System.Windows.Forms.Cursor.Current
        ' The cursor saved just above is restored at the exit label.
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        'Check whether we should show treeview at all for this company
        If gobjGlobalData.CurrentCompany.SuppressTreeView = True Then

            ' Jumping to the exit label leaves the existing nodes untouched and skips
            ' PopulateRecordsRemaining.
            tvwCompany.Visible = False
            GoTo PopulateTreeView_Exit

        End If


        With tvwCompany

            .ShowPlusMinus = True
            .BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
            .HideSelection = False
            ' The image indices passed to Nodes.Add below refer to this list.
            .ImageList = ilsTreeView

            '******************************************
            'clear the treeview so that it starts empty
            '******************************************
            .Nodes.Clear()

            'gets the company type for the current company
            mlngCompanyType = gobjGlobalData.CurrentVariant.VariantType

            'Sets up TALMEVIK, DD and Mamut variables
            Select Case mlngCompanyType

                ' Only variant types 0, 1 and 2 are handled; any other value leaves mstrCompType
                ' empty and mintMaxNumEmployees at 0, which is also the root's image index.
                Case 0
                    mstrCompType = "TALMEVIK"
                    mintMaxNumEmployees = 4
                Case 1
                    mstrCompType = "DD"
                    mintMaxNumEmployees = 5
                Case 2
                    mstrCompType = "Mamut"
                    mintMaxNumEmployees = 7

            End Select

            If gobjGlobalData.CurrentUser.QPayMode = True Then

                mstrCaption = vstrCompanyName.Trim()

            Else

                ' For example, variant type 1 and user name X gives the caption "DD Calculator for
                ' X".
                mstrCaption = mstrCompType & " Calculator for " & gobjGlobalData.CurrentUser.UserName

            End If

            'Adds the root node
            .BeginUpdate()

            '*********************
            'sets the root caption
            '*********************
            mnodeNewNode = .Nodes.Add("Company", mstrCaption, mintMaxNumEmployees, mintMaxNumEmployees)
            ' The root Tag is "Root", while level nodes get comma lists, so tag readers can tell
            ' them apart.
            mnodeNewNode.Tag = "Root"

            'select case to handle key filters
            Select Case True

                ' Select Case True takes the first case whose expression is True; if staff number
                ' and staff name are both set without tax period, staff number wins, and if no
                ' case matches, mstrOrderByField keeps the enum's default value.
                Case gobjGlobalData.CurrentCompany.SortByStaffNumber And (gobjGlobalData.CurrentCompany.SortByCurrentTaxPeriod = False)

                    mstrOrderByField = TorteTecSortEmployeeField.qgSortStaffNumber

                Case gobjGlobalData.CurrentCompany.SortByStaffName And (gobjGlobalData.CurrentCompany.SortByCurrentTaxPeriod = False)

                    mstrOrderByField = TorteTecSortEmployeeField.qgSortStaffName

                ' With tax period set, the pay-book orders replace the plain staff orders.
                Case gobjGlobalData.CurrentCompany.SortByCurrentTaxPeriod And gobjGlobalData.CurrentCompany.SortByStaffNumber

                    mstrOrderByField = TorteTecSortEmployeeField.qgSortPayBookNo


                Case gobjGlobalData.CurrentCompany.SortByCurrentTaxPeriod And gobjGlobalData.CurrentCompany.SortByStaffName

                    mstrOrderByField = TorteTecSortEmployeeField.qgSortPayBookName


            End Select


            'sets up mblnGetDeleted to include records from qryEmployeesForCompanySelected : T/F Leaver
            mblnGetDeleted = gobjGlobalData.CurrentCompany.IncludeLeavers


            '****************************************************************
            'get display levels for qpay mode, if not qpay set to normal mode
            '****************************************************************
            If (gobjGlobalData.CurrentUser.QPayMode = True) Then

                ' The sort flag, the three display levels and the Has flags used by the grouping
                ' loops below are all expected to come from this call.
                DetermineLevelsForTreeView(mblnPerformSortQPay, mbytDisplayLevel1, mbytDisplayLevel2, mbytDisplayLevel3, mblnHasDivs, mblnHasDepts, mblnHasLocations)

            Else

                ' With this False, the loop below attaches the whole collection under the root
                ' once and leaves at once.
                mblnPerformSortQPay = False

            End If


            'simplified getting the selection, removed all previous code and now always
            'gettings connol emps first (incase there is no level for them to be in)
            'gets the employees for company collection for current company
            If gobjCYRITO.TorteTecSelectEmployeesForCompany(gobjGlobalData.CurrentCompany.PKCompany, gobjGlobalData.CurrentUser.QPayMode, mcolEmployeesForCompany, gobjGlobalData.CurrentUser.PKUser, mstrOrderByField, mblnGetDeleted, -1, -1, "", 0, -1, 0, -1, 0, -1, 0, 0, 0) Then
                ' The unfiltered fetch always runs, so employees with no level still reach the
                ' tree when no grouping applies.
                mintNumEmployees = (mcolEmployeesForCompany.Count)
                mblnReturnValue = True
            End If


            If mblnPerformSortQPay = True Then

                ' Refills the same collection with mbytDisplayLevel1 in the argument after the
                ' three level/code pairs; these pairs sit in the same slots as the Tag fields, and
                ' 0 and -1 fill the unused ones, as in the Tags.
                mblnReturnValue = gobjCYRITO.TorteTecSelectEmployeesForCompany(gobjGlobalData.CurrentCompany.PKCompany, gobjGlobalData.CurrentUser.QPayMode, mcolEmployeesForCompany, gobjGlobalData.CurrentUser.PKUser, mstrOrderByField, mblnGetDeleted, -1, -1, "", 0, -1, 0, -1, 0, -1, mbytDisplayLevel1, 0, 0)

            End If

            ' The tree was just cleared, so Nodes(0) is the root added above.
            mnodeRootNode = tvwCompany.Nodes(0)

            'For each of the employees for company in the employees for company collection
            'Loop for the first level of the tree view
            For Each mobjEmployee In mcolEmployeesForCompany.CollectionObj

                ' In grouped mode each item in the collection produces one level-1 node.
                If (mblnPerformSortQPay = True) Then

                    Select Case mbytDisplayLevel1

                        ' For example, with mbytDisplayLevel1 = 2 and FKDepartment 12, the key is
                        ' "Level1_12" and the code is 12.
                        Case 1

                            mstrLevel1Desc = ReturnLevelDescription(clsQTACBL.qgDisplayLevelsEnum.qgDisplayLevelDivision, mobjEmployee.FKDivision)
                            mstrLevel1Key = "Level1_" & mobjEmployee.FKDivision
                            mintFoundLevel1Code = mobjEmployee.FKDivision

                        Case 2

                            mstrLevel1Desc = ReturnLevelDescription(clsQTACBL.qgDisplayLevelsEnum.qgDisplayLevelDepartment, mobjEmployee.FKDepartment)
                            mstrLevel1Key = "Level1_" & mobjEmployee.FKDepartment
                            mintFoundLevel1Code = mobjEmployee.FKDepartment

                        Case 3

                            mstrLevel1Desc = ReturnLevelDescription(clsQTACBL.qgDisplayLevelsEnum.qgDisplayLevelLocation, mobjEmployee.FKLocation)
                            mstrLevel1Key = "Level1_" & mobjEmployee.FKLocation
                            mintFoundLevel1Code = mobjEmployee.FKLocation

                    End Select


                    'node added with key and tag 
                    'int from list en code as tag
                    mnodeNewNode = mnodeRootNode.Nodes.Add(mstrLevel1Key, mstrLevel1Desc, 8, 8)

                    'Tag now looks like e.g. 1,12345,0,-1,0,-1,
                    mnodeNewNode.Tag = mbytDisplayLevel1 & "," & mintFoundLevel1Code & "," & CStr(0) & "," & CStr(-1) & "," & CStr(0) & "," & CStr(-1) & ","

                    ' Without a second level, the employees for this level-1 code hang directly
                    ' under the new level-1 node.
                    If mblnHasDepts = False Then

                        'Level 1 selection has no departments, so 
                        'get emps for level 1 selection
                        mblnReturnValue = gobjCYRITO.TorteTecSelectEmployeesForCompany(gobjGlobalData.CurrentCompany.PKCompany, gobjGlobalData.CurrentUser.QPayMode, mcolEmployeesForCompany, gobjGlobalData.CurrentUser.PKUser, mstrOrderByField, mblnGetDeleted, -1, -1, "", mbytDisplayLevel1, mintFoundLevel1Code, 0, -1, 0, -1, 0, 0, 0)
                        Call PopulateTreeViewWithEmployees(tvwCompany, mcolEmployeesForCompany, mstrLevel1Key, mnodeNewNode, mintNumEmployees)

                    End If

                Else

                    ' Here mnodeNewNode is still the root, so all employees are attached under
                    ' "Company"; a single call covers the whole collection, hence Exit For.
                    Call PopulateTreeViewWithEmployees(tvwCompany, mcolEmployeesForCompany, "Company", mnodeNewNode, mintNumEmployees)
                    Exit For

                End If


                'Repeat for second level of treeview
                mblnFirstTimeLevel2 = False
                If mblnHasDepts = True Then

                    ' Fetches the level-2 groupings inside this level-1 code, using
                    ' mbytDisplayLevel2 as the grouping level.
                    mblnReturnValue = gobjCYRITO.TorteTecSelectEmployeesForCompany(gobjGlobalData.CurrentCompany.PKCompany, gobjGlobalData.CurrentUser.QPayMode, mcolEmployeesForCompanyLevel1, gobjGlobalData.CurrentUser.PKUser, mstrOrderByField, mblnGetDeleted, -1, -1, "", mbytDisplayLevel1, mintFoundLevel1Code, 0, -1, 0, -1, mbytDisplayLevel2, 0, 0)

                    For Each mobjEmployeeLevel1 In mcolEmployeesForCompanyLevel1.CollectionObj

                        Select Case mbytDisplayLevel2


                            Case 1

                                mstrLevel2Desc = ReturnLevelDescription(clsQTACBL.qgDisplayLevelsEnum.qgDisplayLevelDivision, mobjEmployeeLevel1.FKDivision)
                                ' Including the level-1 code makes keys unique across parents, for
                                ' example level-1 code 12 and division 7 give "Level2_12_7".
                                mstrLevel2Key = "Level2_" & mintFoundLevel1Code & "_" & mobjEmployeeLevel1.FKDivision
                                mintFoundLevel2Code = mobjEmployeeLevel1.FKDivision

                            Case 2

                                mstrLevel2Desc = ReturnLevelDescription(clsQTACBL.qgDisplayLevelsEnum.qgDisplayLevelDepartment, mobjEmployeeLevel1.FKDepartment)
                                mstrLevel2Key = "Level2_" & mintFoundLevel1Code & "_" & mobjEmployeeLevel1.FKDepartment
                                mintFoundLevel2Code = mobjEmployeeLevel1.FKDepartment

                            Case 3

                                mstrLevel2Desc = ReturnLevelDescription(clsQTACBL.qgDisplayLevelsEnum.qgDisplayLevelLocation, mobjEmployeeLevel1.FKLocation)
                                mstrLevel2Key = "Level2_" & mintFoundLevel1Code & "_" & mobjEmployeeLevel1.FKLocation
                                mintFoundLevel2Code = mobjEmployeeLevel1.FKLocation


                        End Select

                        ' Captures the level-1 node once; later level-2 siblings attach to it even
                        ' though mnodeNewNode then points at the previous sibling.
                        If mblnFirstTimeLevel2 = False Then
                            mnodeLevel1Node = mnodeNewNode
                            mblnFirstTimeLevel2 = True
                        End If

                        mnodeNewNode = mnodeLevel1Node.Nodes.Add(mstrLevel2Key, mstrLevel2Desc, 8, 8)
                        ' For example, levels 2 then 1 with codes 12 and 7 give "2,12,1,7,0,-1,".
                        mnodeNewNode.Tag = CStr(mbytDisplayLevel1) & "," & mintFoundLevel1Code & "," & CStr(mbytDisplayLevel2) & "," & CStr(mintFoundLevel2Code) & "," & CStr(0) & "," & CStr(-1) & ","


                        ' Without a third level, the employees matching both level codes go
                        ' directly under the level-2 node.
                        If mblnHasLocations = False Then

                            'Level 1 selection has no locations, so 
                            'get emps for level 2 selection
                            mblnReturnValue = gobjCYRITO.TorteTecSelectEmployeesForCompany(gobjGlobalData.CurrentCompany.PKCompany, gobjGlobalData.CurrentUser.QPayMode, mcolEmployeesForCompanyLevel1, gobjGlobalData.CurrentUser.PKUser, mstrOrderByField, mblnGetDeleted, -1, -1, "", mbytDisplayLevel1, mintFoundLevel1Code, mbytDisplayLevel2, mintFoundLevel2Code, 0, -1, 0, 0, 0)
                            Call PopulateTreeViewWithEmployees(tvwCompany, mcolEmployeesForCompanyLevel1, mstrLevel2Key, mnodeNewNode, mintNumEmployees)

                        Else

                            ' Reset so that the first level-3 child captures this level-2 node as
                            ' its parent.
                            mblnFirstTimeLocation = False
                            ' "Level 2 has locations"
                            mblnReturnValue = gobjCYRITO.TorteTecSelectEmployeesForCompany(gobjGlobalData.CurrentCompany.PKCompany, gobjGlobalData.CurrentUser.QPayMode, mcolEmployeesForCompanyLevel2, gobjGlobalData.CurrentUser.PKUser, mstrOrderByField, mblnGetDeleted, -1, -1, "", mbytDisplayLevel1, mintFoundLevel1Code, mbytDisplayLevel2, mintFoundLevel2Code, 0, -1, mbytDisplayLevel3, 0, 0)

                            ' Each item returned for the level-2 code and grouped by
                            ' mbytDisplayLevel3 becomes one level-3 node.
                            For Each mobjEmployeeLevel2 In mcolEmployeesForCompanyLevel2.CollectionObj

                                Select Case mbytDisplayLevel3

                                    Case 1

                                        mstrLevel3Desc = ReturnLevelDescription(clsQTACBL.qgDisplayLevelsEnum.qgDisplayLevelDivision, mobjEmployeeLevel2.FKDivision)
                                        ' Keys chain all three codes, for example "Level3_12_7_3",
                                        ' so identical level-3 codes under different parents stay
                                        ' distinct.
                                        mstrLevel3Key = "Level3_" & mintFoundLevel1Code & "_" & mintFoundLevel2Code & "_" & mobjEmployeeLevel2.FKDivision
                                        mintFoundLevel3Code = mobjEmployeeLevel2.FKDivision

                                    Case 2

                                        mstrLevel3Desc = ReturnLevelDescription(clsQTACBL.qgDisplayLevelsEnum.qgDisplayLevelDepartment, mobjEmployeeLevel2.FKDepartment)
                                        mstrLevel3Key = "Level3_" & mintFoundLevel1Code & "_" & mintFoundLevel2Code & "_" & mobjEmployeeLevel2.FKDepartment
                                        mintFoundLevel3Code = mobjEmployeeLevel2.FKDepartment

                                    Case 3

                                        mstrLevel3Desc = ReturnLevelDescription(clsQTACBL.qgDisplayLevelsEnum.qgDisplayLevelLocation, mobjEmployeeLevel2.FKLocation)
                                        mstrLevel3Key = "Level3_" & mintFoundLevel1Code & "_" & mintFoundLevel2Code & "_" & mobjEmployeeLevel2.FKLocation
                                        mintFoundLevel3Code = mobjEmployeeLevel2.FKLocation


                                End Select


                                'values of intFoundLevel3Code updated when the relevant select case statement
                                'has been executed
                                If mblnFirstTimeLocation = False Then
                                    ' Keeps the level-2 parent fixed while mnodeNewNode moves to
                                    ' each new level-3 node.
                                    mnodeLevel2Node = mnodeNewNode
                                    mblnFirstTimeLocation = True
                                End If

                                mnodeNewNode = mnodeLevel2Node.Nodes.Add(mstrLevel3Key, mstrLevel3Desc, 8, 8)
                                ' All three pairs are filled, for example "2,12,1,7,3,3,".
                                mnodeNewNode.Tag = CStr(mbytDisplayLevel1) & "," & mintFoundLevel1Code & "," & CStr(mbytDisplayLevel2) & "," & mintFoundLevel2Code & "," & CStr(mbytDisplayLevel3) & "," & mintFoundLevel3Code & ","

                                ' Filters on all three level/code pairs, so only employees at this
                                ' exact leaf are attached.
                                mblnReturnValue = gobjCYRITO.TorteTecSelectEmployeesForCompany(gobjGlobalData.CurrentCompany.PKCompany, gobjGlobalData.CurrentUser.QPayMode, mcolEmployeesForCompanyLevel1, gobjGlobalData.CurrentUser.PKUser, mstrOrderByField, mblnGetDeleted, -1, -1, "", mbytDisplayLevel1, mintFoundLevel1Code, mbytDisplayLevel2, mintFoundLevel2Code, mbytDisplayLevel3, mintFoundLevel3Code, 0, 0, 0)

                                Call PopulateTreeViewWithEmployees(tvwCompany, mcolEmployeesForCompanyLevel1, mstrLevel3Key, mnodeNewNode, mintNumEmployees)

                            Next

                        End If

                    Next

                End If

            Next


            ' After a delete, ReturnNodeforEmp is given the stored Where level fields and values
            ' and is expected to fill in the key of the node to select.
            If gobjGlobalData.DeletedEmp = True Then
                Call ReturnNodeforEmp(mstrDeletedEmployeeNodeKey, gobjGlobalData.WhereLevel1Field, gobjGlobalData.WhereLevel1Value, gobjGlobalData.WhereLevel2Field, gobjGlobalData.WhereLevel2Value, gobjGlobalData.WhereLevel3Field, gobjGlobalData.WhereLevel3Value, mstrOrderByField, mblnGetDeleted)
                ' Cleared so that the next rebuild does not repeat the deleted-employee lookup.
                gobjGlobalData.DeletedEmp = False

                ' If no key came back, the current employee's own node key is used.
                If mstrDeletedEmployeeNodeKey = "" Then
                    mstrDeletedEmployeeNodeKey = "Emp" & gobjGlobalData.CurrentEmployee.PKEmployee
                End If

            Else
                ' Employee node keys follow "Emp" plus the primary key, for example PKEmployee 42
                ' gives "Emp42".
                mstrDeletedEmployeeNodeKey = "Emp" & gobjGlobalData.CurrentEmployee.PKEmployee

            End If

            ' Ends the batch update before searching and selecting, so the tree is drawn with its
            ' final nodes.
            .EndUpdate()

            'This is a modified version of functionality added during the 2007/8 upgrade -
            'search for nodes with the relevant key:
            Dim newNod As System.Windows.Forms.TreeNode
            Dim childNodes() As System.Windows.Forms.TreeNode

            ' The True argument makes Find search the whole tree, not only the root's direct
            ' children.
            childNodes = .Nodes.Find(mstrDeletedEmployeeNodeKey, True)

            'If user has been deleted, then this call will return nowt, in which case select
            'and show record for first employee at current level
            If childNodes.Length = 0 Then
                ' When the wanted employee is no longer in the tree, the first employee node is
                ' chosen instead, and the root "Company" is used if there is none.
                mstrFilteredRecordsNodeKey = GetFirstEmployeeNodeKey(tvwCompany)

                If mstrFilteredRecordsNodeKey = "" Then
                    mstrDeletedEmployeeNodeKey = "Company"
                Else
                    mstrDeletedEmployeeNodeKey = mstrFilteredRecordsNodeKey
                End If
                childNodes = .Nodes.Find(mstrDeletedEmployeeNodeKey, True)

            End If


            ' If several nodes share the key, each is selected in turn and the last one stays
            ' selected.
            For Each newNod In childNodes


                .Focus()
                .SelectedNode = newNod

            Next

            'Simulate an operator clicking the newly selected node (shows employee stuff)
            mnodeNewNode = .SelectedNode
            ' Calls the click handler directly so the details pane matches the selection, just as
            ' a user click would.
            tvwCompany_NodeClick(mnodeNewNode, False)

            .EndUpdate()

        End With

        ' Runs only after a full build; the suppressed-tree path jumps past it.
        PopulateRecordsRemaining()

' Reached both at the end of a normal build and by the GoTo when the tree is suppressed.
PopulateTreeView_Exit:

        'Re-initialise the variables:
        mcolEmployeesForCompany = Nothing
        ' References are dropped on every path that passes this label.
        mcolEmployeesForCompanyLevel1 = Nothing
        mcolEmployeesForCompanyLevel2 = Nothing
        mobjEmployee = Nothing
        mobjEmployeeLevel1 = Nothing
        mobjEmployeeLevel2 = Nothing

        ''sets cursor for screen back to original cursor
        System.Windows.Forms.Cursor.Current = mcurOldCursor


        ' Stops control from falling into the error handler below.
        Exit Sub

PopulateTreeView_Error:

        ' Resume Next continues with the statement after the one that raised this error, so the
        ' build goes on.
        If Err.Description = "Out of memory." Then Resume Next

        ' The source is renamed only when it is GALNETEC, in any case, so errors raised by other
        ' components keep their own source.
        If UCase(Err.Source) = "GALNETEC" Then

            Err.Source = "frmMain.PopulateTreeView"

        End If

        ' The error is passed to the caller with its original number and description, and its
        ' source is changed only in the case above.
        Err.Raise(Err.Number, Err.Source, Err.Description)

    End Sub

End Class
