' Saves and undoes edits made on this form's division, department, location, general ledger and
' payroll group tabs. ModificationSave calls InsertData or UpdateData according to the current
' modification mode. Each of those opens a transaction, calls the Insert or Update routine for the
' selected tab index, then commits or rolls back, and reports only transaction-level failures. The
' per-tab routines copy the controls or the form's current member objects, validate them through
' gobjCYRITO and move focus to the first critical error's control; the insert routines also write
' audit entries. UpdateData and ModificationUndo release the company lock and reset the lock
' fields on mobjCompany.
Option Explicit On

Imports CYRITO
Imports GalneRen.Generic.Constants


Partial Friend Class frmDivDepLoc
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns True unless the insert or update reports failure, as a Boolean held in an Object.
    ''' The result starts as True, so a mode that matches neither case returns True without saving
    ''' anything. In both modes the company list entry at the current selection is repopulated only
    ''' after a successful save; on failure it is left as it was.
    ''' </summary>
    Public Function ModificationSave() As Object
        Dim blnTemp As Boolean
        Dim blnRecordOK As Boolean

        ModificationSave = True

        'check what mode and save correctly
        Select Case ModificationMode
            Case qgModificationModeEnum.qgModificationModeInsert
                blnRecordOK = InsertData()

                If blnRecordOK Then
                    ' Switching to update mode makes the next save of the same record go through
                    ' UpdateData, so it edits the row just created instead of inserting a second
                    ' copy.
                    ModificationMode = qgModificationModeEnum.qgModificationModeUpdate
                    'update company list selected item - to show new company name
                    PopulateCurrentCompany(Me.lstCompany.SelectedIndex)
                Else
                    ModificationSave = False
                End If

            ' In update mode the mode is left unchanged after saving, so repeated saves keep
            ' updating the same record.
            Case qgModificationModeEnum.qgModificationModeUpdate
                blnRecordOK = UpdateData()

                If blnRecordOK Then
                    'update company list selected item - to show company name
                    PopulateCurrentCompany(Me.lstCompany.SelectedIndex)
                Else
                    ModificationSave = False
                End If
        End Select
    End Function

    ''' <summary>
    ''' Restores the screen from the stored company data and, when the selected tab has records, may
    ''' release the company lock. The count is read from the form's collection for the selected tab
    ''' before the controls are repopulated. Returns True unless an error is raised, and raised
    ''' errors go to the caller with a method-specific source.
    ''' </summary>
    Public Function ModificationUndo() As Object
        On Error GoTo ErrLabel

        Dim intCurrentTab As Integer
        Dim lngCount As Integer
        Dim dteLockedDate As Date
        Dim enmModMode As Integer
        Dim lngPKCompany As Integer

        intCurrentTab = Me.tabDivDepLocGL.SelectedIndex
        enmModMode = CInt(ModificationMode)
        ' Only tab indexes 0 to 3 set a count. For the payroll group tab (index 4), or any other
        ' index, lngCount stays 0, so the branch below clears that tab's controls and attempts no
        ' unlock.
        Select Case intCurrentTab
            Case 0 'Divisions
                ' The counts come from the form-level collections and not from a new database
                ' read.
                lngCount = mcolDivisions.Count
            Case 1 'Departments
                lngCount = mcolDepartments.Count
            Case 2 'Locations
                lngCount = mcolLocations.Count
            Case 3 'General Ledgers
                lngCount = mcolGeneralLedgers.Count
        End Select

        ' Repopulating runs before either branch, so the controls show the stored company data
        ' whether or not the company is unlocked afterwards.
        PopulateCurrentCompany(Me.lstCompany.SelectedIndex)

        'Fault 4477 If there are no records for the current company for the current tab,
        'clear the controls on the screen
        If lngCount > 0 Then
            ' The current user name goes in as strLockedBy and may be replaced with the lock
            ' owner. Together with dteLockedDate it is used only to build the warning when the
            ' unlock fails.
            Dim strLockedBy As String

            'if mode = update then unlock the company
            strLockedBy = gobjGlobalData.CurrentUser.UserName
            lngPKCompany = CInt(mobjCompany.PKCompany)
            ' The unlock is attempted only when the mode's integer value is 0. Any other value
            ' skips straight to returning True.
            If enmModMode = 0 Then
                If LockUnlockCompany(lngPKCompany, clsQTACBL.TorteTecRecLockEnum.qgRecordUnlock, strLockedBy, dteLockedDate) Then
                    ' Clears the in-memory lock fields to match the released lock, using the
                    ' shared default date setting instead of an empty date.
                    With mobjCompany
                        .Locked = False
                        .LockedBy = ""
                        .LockedDate = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
                    End With
                Else
                    ' The warning shows the lock owner and time as filled in by LockUnlockCompany.
                    ' The undo still returns True.
                    Call DisplayWarningMessage("Company record was locked by " & strLockedBy & " at " & CStr(dteLockedDate) & ".")
                End If
            End If
        Else
            ' For example, undoing on the Locations tab for a company that has no locations
            ' empties the location controls instead of releasing the lock.
            ClearCurrentTabControls()
        End If

        ModificationUndo = True

Tidy_Up:
        Exit Function

ErrLabel:
        ' An error whose source is the component name, compared case-insensitively, is relabelled
        ' with this method's name; any other source is kept as it is. Raise then passes the error
        ' to the caller.
        With Err()
            If UCase$(.Source) = "GALNETEC" Then
                .Source = "frmDivDepLoc.ModificationUndo"
            End If
            .Raise(Err.Number, .Source, Err.Description, Nothing, Nothing)
        End With
        GoTo Tidy_Up
    End Function

    ''' <summary>
    ''' Inserts the record for the selected tab inside one transaction. Each Insert routine displays
    ''' its own validation and save messages, so strMessage is emptied when one fails, and only
    ''' transaction problems are reported here. Example: InsertLocation returns False and the
    ''' rollback succeeds, so strMessage is "", no message is shown and False is returned.
    ''' </summary>
    Private Function InsertData() As Boolean
        'Returns True if inserted ok
        On Error GoTo ErrLabel

        Dim blnOK As Boolean
        Dim strMessage As String

        ' If the transaction cannot begin, nothing is inserted and the "Failed to open
        ' transaction" message is shown below.
        blnOK = gobjCYRITO.TorteTecBeginTransaction

        If blnOK Then
            ' An index outside 0 to 4 matches no case, which leaves blnOK True from the begin
            ' call, so the empty transaction is committed and True is returned.
            Select Case tabDivDepLocGL.SelectedIndex
                Case 0 'Divisions
                    If InsertDivision() Then
                        blnOK = True
                    Else
                        blnOK = False
                        strMessage = ""
                    End If

                Case 1 'Departments
                    If InsertDepartment() Then
                        blnOK = True
                    Else
                        blnOK = False
                        strMessage = ""
                    End If

                Case 2 'Locations
                    If InsertLocation() Then
                        blnOK = True
                    Else
                        blnOK = False
                        strMessage = ""
                    End If

                Case 3 'General Ledgers
                    If InsertGLCodes() Then
                        blnOK = True
                    Else
                        blnOK = False
                        strMessage = ""
                    End If
                ' The payroll group routine shows the first business message itself, so strMessage
                ' is emptied here like the other tabs.
                Case 4 'Payroll Group

                    '#15678 - if insert failed, strMessage set
                    If InsertPayrollGroup() Then
                        blnOK = True
                    Else
                        blnOK = False
                        strMessage = ""
                    End If
            End Select
            'Complete Transaction
            If blnOK Then
                ' A failed commit turns a successful insert into a failure and produces a message
                ' for the user.
                If gobjCYRITO.TorteTecCommitTransaction() = False Then
                    strMessage = "Failed to commit transaction"
                    blnOK = False
                End If
            Else
                ' On this branch blnOK is already False, so a failed rollback only adds the
                ' message to display.
                If gobjCYRITO.TorteTecRollbackTransaction() = False Then
                    strMessage = "Failed to rollback the transaction"
                    blnOK = False
                End If
            End If
        Else
            strMessage = "Failed to open transaction"
        End If

        ' Shown only when there is a transaction-level message, because failures inside the tab
        ' routines have already been displayed.
        If (blnOK = False And strMessage <> "") Then
            Call DisplayInformationMessage(strMessage)
        End If

        InsertData = blnOK

Tidy_Up:
        Exit Function

ErrLabel:
        With Err()
            ' Same relabelling as in ModificationUndo: the component's own errors take this
            ' method's name before being raised to the caller.
            If UCase$(.Source) = "GALNETEC" Then
                .Source = "frmDivDepLoc.InsertData"
            End If
            .Raise(Err.Number, .Source, Err.Description, Nothing, Nothing)
        End With
        GoTo Tidy_Up
    End Function

    ''' <summary>
    ''' Saves the payroll group row held in _drPayrollGroup after copying the company key and the
    ''' trimmed name from the form into it. A portal status of 1 becomes 2 before saving. Returns
    ''' False after showing the first business message when SaveRow refuses the row.
    ''' </summary>
    Private Function UpdatePayrollGroup(ByVal vlngPKCompany As Integer) As Boolean

        Dim lclsPayrollGroup As New VALRAVAN.clsPayrollGroup
        Dim drPayrollGroup As IXVENOR.Datasets.Standard.dstPayrollGroup.tblPayrollGroupRow
        Dim lngPKPayrollGroup As Integer
        Dim lcolMessages As List(Of VALRAVAN.clsBLLMessage) = New List(Of VALRAVAN.clsBLLMessage)

        UpdatePayrollGroup = True

        Try

            drPayrollGroup = _drPayrollGroup

            ' Only status 1 moves to 2; for example, 0 stays 0 and 2 stays 2.
            If drPayrollGroup.lngenmPortalStatus = 1 Then
                drPayrollGroup.lngenmPortalStatus = 2
            End If

            Call CopyControlsToPayrollGroup(drPayrollGroup)

            ' Only the first message is displayed, so this relies on SaveRow adding at least one
            ' message whenever it returns False.
            If Not lclsPayrollGroup.SaveRow(drPayrollGroup, lngPKPayrollGroup, lcolMessages) Then
                Call DisplayWarningMessage(lcolMessages(0).MessageDescription)
                UpdatePayrollGroup = False
            End If

        Catch ex As Exception
            ' Throw keeps the original stack trace and leaves handling to the caller's error
            ' handler.
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Builds a new payroll group row, fills it from the form and saves it through clsPayrollGroup.
    ''' A new row starts with portal status 0, whereas the update path moves status 1 to 2. Returns
    ''' False after showing the first business message when SaveRow refuses the row.
    ''' </summary>
    Private Function InsertPayrollGroup() As Boolean

        Dim lblnResult As Boolean
        Dim lclsPayrollGroup As New VALRAVAN.clsPayrollGroup
        Dim ldstPayrollGroup As New IXVENOR.Datasets.Standard.dstPayrollGroup.tblPayrollGroupDataTable
        Dim ldr As IXVENOR.Datasets.Standard.dstPayrollGroup.tblPayrollGroupRow
        Dim lngPKPayrollGroup As Integer
        Dim lcolMessages As List(Of VALRAVAN.clsBLLMessage) = New List(Of VALRAVAN.clsBLLMessage)

        lblnResult = True

        Try

            ' NewRow creates a typed row with the table's schema but does not add it to the table;
            ' only SaveRow stores it.
            ldr = DirectCast(ldstPayrollGroup.NewRow, IXVENOR.Datasets.Standard.dstPayrollGroup.tblPayrollGroupRow)
            ldr.lngenmPortalStatus = 0

            CopyControlsToPayrollGroup(ldr)

            If lclsPayrollGroup.SaveRow(ldr, lngPKPayrollGroup, lcolMessages) = False Then
                Call DisplayWarningMessage(lcolMessages(0).MessageDescription)
                lblnResult = False
            End If

            Return lblnResult

        Catch ex As Exception
            Throw

        End Try

    End Function


    ''' <summary>
    ''' Both insert and update fill the row through this routine, so a field added here reaches both
    ''' save paths. The company key comes from mobjCompany and not from a method argument.
    ''' </summary>
    Private Function CopyControlsToPayrollGroup(ByRef rdrPayrollGroup As IXVENOR.Datasets.Standard.dstPayrollGroup.tblPayrollGroupRow) As Boolean

        Try
            With rdrPayrollGroup
                .lngFKCompany = CInt(mobjCompany.PKCompany)
                ' Trim removes leading and trailing spaces, so "  Weekly " is saved as "Weekly".
                .strPayrollGroupName = Trim(txtPayrollGroup.Text)
            End With
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Inserts a division built from the form controls after validation, then saves its logo when a
    ''' logo location is set. Returns True only when the insert succeeds and either no logo location
    ''' is set or the logo update also succeeds; copy, validation or insert failure returns False.
    ''' </summary>
    Private Function InsertDivision() As Boolean
        'Returns True if inserted Divsion ok
        On Error GoTo ErrLabel

        Dim lngPKDivision As Long
        Dim blnOK As Boolean
        Dim blnReturn As Boolean
        Dim objDivision As clsDivision
        Dim objTALMEVIKErrors As clsQTACErrors
        Dim ctlFocus As System.Windows.Forms.Control
        Dim lngComboIndex As Integer
        Dim frmMyForm As System.Windows.Forms.Form

        objDivision = New clsDivision

        ' If copying the controls fails, blnOK stays False, so nothing is validated or inserted
        ' and the function returns False.
        If CopyControlsToDivisionObject(objDivision) Then

            objTALMEVIKErrors = New clsQTACErrors

            If gobjCYRITO.TorteTecValidateDivision(objDivision, objTALMEVIKErrors) Then
                blnOK = True
            Else
                blnReturn = False
                ' blnOK is handed to the display routine, and its value after this call decides
                ' whether the insert below runs. The error collection is indexed from 1, so
                ' Item(1) is the first error, and the check after this call expects a failed
                ' validation to report at least one error.
                Call DisplayTorteTec2ValidationErrors(objTALMEVIKErrors, "Insert new", blnOK, False, False)

                'Fault 3473
                'Need to set the focus since the validation of these
                'Are not done in the property validation
                If objTALMEVIKErrors.Item(1).ErrorImportance = clsQTACError.qgErrorImportanceEnum.qgErrorImportanceCritical Then
                    'Just get the first control, i.e. index 1
                    ctlFocus = Nothing
                    ' The lookup matches a control by the first error's property name and returns
                    ' that control with a combo index, which SetFocusByTagDetails uses to move the
                    ' focus.
                    If GetControlFromTagProperty(objTALMEVIKErrors.Item(1).ErrorPropertyName, Me, ctlFocus, lngComboIndex) Then
                        Call SetFocusByTagDetails(ctlFocus, lngComboIndex)
                    End If
                End If
            End If     'valid or not
        Else
            blnOK = False
        End If

        ' The insert returns the new division key in lngPKDivision. The logo update needs that
        ' key, so the logo can only be saved after this insert.
        If blnOK Then
            'Carry on
            blnOK = gobjCYRITO.TorteTecInsertEntity("Division", objDivision, lngPKDivision)

            If blnOK Then

                ' An empty logo location leaves nothing to store, so the insert alone decides
                ' success. Otherwise the logo is saved with the new key and the text box value,
                ' and its result becomes the return value.
                If objDivision.LogoLocation.Length = 0 Then

                    blnReturn = True

                Else
                    'adding client site logo on division

                    If UpdateDivisionLogo(CInt(lngPKDivision), txtDivisionLogo.Text) Then

                        blnReturn = True

                    Else

                        blnReturn = False

                    End If

                End If


            End If

            ' The audit entry uses the current company and the "INSERT" action. It is written once
            ' validation has passed, after the insert call.
            WriteAuditDivision(gobjGlobalData.CurrentCompany, objDivision, "INSERT")

        End If

        objDivision = Nothing

        InsertDivision = blnReturn

Tidy_Up:
        Exit Function

ErrLabel:
        With Err()
            If UCase$(.Source) = "GALNETEC" Then
                .Source = "frmDivDepLoc.InsertDivision"
            End If
            .Raise(Err.Number, .Source, Err.Description, Nothing, Nothing)
        End With
        GoTo Tidy_Up
    End Function


    ''' <summary>
    ''' Inserts a department from the controls, with the same validation and focus handling as
    ''' InsertDivision. The audit entry is written before the insert, and -1 is passed where
    ''' InsertDivision receives the new key. Returns the insert's result, or False when copying or
    ''' validation fails.
    ''' </summary>
    Private Function InsertDepartment() As Boolean

        'Returns True if inserted ok
        On Error GoTo ErrLabel

        Dim blnOK As Boolean
        Dim blnReturn As Boolean
        Dim lngPKDepartment As Integer
        Dim objDepartment As clsDepartment
        Dim objTALMEVIKErrors As clsQTACErrors
        Dim ctlFocus As System.Windows.Forms.Control
        Dim lngComboIndex As Integer
        Dim frmMyForm As System.Windows.Forms.Form

        objDepartment = New clsDepartment

        If CopyControlsToDepartmentObject(objDepartment) Then

            objTALMEVIKErrors = New clsQTACErrors

            If gobjCYRITO.TorteTecValidateDepartment(objDepartment, objTALMEVIKErrors) Then
                blnOK = True
            Else
                blnReturn = False
                Call DisplayTorteTec2ValidationErrors(objTALMEVIKErrors, "Insert new", blnOK, False, False)

                'Fault 3473
                'Need to set the focus since the validation of these
                'Are not done in the property validation
                If objTALMEVIKErrors.Item(1).ErrorImportance = clsQTACError.qgErrorImportanceEnum.qgErrorImportanceCritical Then
                    'Just get the first control, i.e. index 1
                    ctlFocus = Nothing
                    If GetControlFromTagProperty(objTALMEVIKErrors.Item(1).ErrorPropertyName, Me, ctlFocus, lngComboIndex) Then
                        Call SetFocusByTagDetails(ctlFocus, lngComboIndex)
                    End If
                End If

            End If     'valid or not

        Else
            blnOK = False
        End If

        ' Proceeds only when the copy succeeded and validation passed, or when the display routine
        ' left blnOK True.
        If blnOK Then
            'Carry on

            WriteAuditDepartment(gobjGlobalData.CurrentCompany, objDepartment, "INSERT")

            ' -1 is passed for the key argument, and no new department key is kept.
            blnReturn = gobjCYRITO.TorteTecInsertEntity("Department", objDepartment, -1)

        End If

        objDepartment = Nothing

        InsertDepartment = blnReturn

Tidy_Up:
        Exit Function

ErrLabel:
        With Err()
            If UCase$(.Source) = "GALNETEC" Then
                .Source = "frmDivDepLoc.InsertDepartment"
            End If
            .Raise(Err.Number, .Source, Err.Description, Nothing, Nothing)
        End With
        GoTo Tidy_Up
    End Function

    ''' <summary>
    ''' Same flow as InsertDepartment for a location: copy the controls, validate, move focus on a
    ''' critical error, write an "INSERT" audit entry, then insert with -1 as the key argument.
    ''' Returns the insert's result, or False when copying or validation fails.
    ''' </summary>
    Private Function InsertLocation() As Boolean

        'Returns True if inserted ok
        On Error GoTo ErrLabel

        Dim blnOK As Boolean
        Dim blnReturn As Boolean
        Dim lngPKLocation As Integer
        Dim objLocation As clsLocation
        Dim objTALMEVIKErrors As clsQTACErrors
        Dim ctlFocus As System.Windows.Forms.Control
        Dim lngComboIndex As Integer
        Dim frmMyForm As System.Windows.Forms.Form

        objLocation = New clsLocation

        If CopyControlsToLocationObject(objLocation) Then

            objTALMEVIKErrors = New clsQTACErrors

            If gobjCYRITO.TorteTecValidateLocation(objLocation, objTALMEVIKErrors) Then
                blnOK = True
            Else
                blnReturn = False
                Call DisplayTorteTec2ValidationErrors(objTALMEVIKErrors, "Insert new", blnOK, False, False)

                'Fault 3473
                'Need to set the focus since the validation of these
                'Are not done in the property validation
                If objTALMEVIKErrors.Item(1).ErrorImportance = clsQTACError.qgErrorImportanceEnum.qgErrorImportanceCritical Then
                    'Just get the first control, i.e. index 1
                    ctlFocus = Nothing
                    If GetControlFromTagProperty(objTALMEVIKErrors.Item(1).ErrorPropertyName, Me, ctlFocus, lngComboIndex) Then
                        Call SetFocusByTagDetails(ctlFocus, lngComboIndex)
                    End If
                End If

            End If     'valid or not
        Else
            blnOK = False
        End If

        ' The audit entry and the insert run only after the copy and validation above have
        ' succeeded.
        If blnOK Then

            WriteAuditLocation(gobjGlobalData.CurrentCompany, objLocation, "INSERT")

            ' The insert's success becomes the function's result directly.
            blnReturn = gobjCYRITO.TorteTecInsertEntity("Location", objLocation, -1)
        End If

        objLocation = Nothing

        InsertLocation = blnReturn

Tidy_Up:
        Exit Function

ErrLabel:
        With Err()
            If UCase$(.Source) = "GALNETEC" Then
                .Source = "frmDivDepLoc.InsertLocation"
            End If
            .Raise(Err.Number, .Source, Err.Description, Nothing, Nothing)
        End With
        GoTo Tidy_Up
    End Function

    ''' <summary>
    ''' Same flow as InsertLocation for a general ledger code, with the audit entry written before
    ''' an insert that passes -1 for the key. Returns the insert's result, or False when copying or
    ''' validation fails.
    ''' </summary>
    Private Function InsertGLCodes() As Boolean

        'Returns True if inserted ok
        On Error GoTo ErrLabel

        Dim blnOK As Boolean
        Dim blnReturn As Boolean
        Dim lngPKGeneralLedger As Integer
        Dim objGLCode As clsGeneralLedger
        Dim objTALMEVIKErrors As clsQTACErrors
        Dim ctlFocus As System.Windows.Forms.Control
        Dim lngComboIndex As Integer
        Dim frmMyForm As System.Windows.Forms.Form

        objGLCode = New clsGeneralLedger

        If CopyControlsToGeneralLedgerObject(objGLCode) Then

            objTALMEVIKErrors = New clsQTACErrors

            If gobjCYRITO.TorteTecValidateGeneralLedger(objGLCode, objTALMEVIKErrors) Then
                blnOK = True
            Else
                blnReturn = False
                Call DisplayTorteTec2ValidationErrors(objTALMEVIKErrors, "Insert new", blnOK, False, False)

                'Fault 3473
                'Need to set the focus since the validation of these
                'Are not done in the property validation
                If objTALMEVIKErrors.Item(1).ErrorImportance = clsQTACError.qgErrorImportanceEnum.qgErrorImportanceCritical Then
                    'Just get the first control, i.e. index 1
                    ctlFocus = Nothing
                    If GetControlFromTagProperty(objTALMEVIKErrors.Item(1).ErrorPropertyName, Me, ctlFocus, lngComboIndex) Then
                        Call SetFocusByTagDetails(ctlFocus, lngComboIndex)
                    End If
                End If

            End If     'valid or not
        Else
            blnOK = False
        End If

        If blnOK Then

            WriteAuditGeneralLedger(gobjGlobalData.CurrentCompany, objGLCode, "INSERT")

            ' The insert's success becomes the function's result directly.
            blnReturn = gobjCYRITO.TorteTecInsertEntity("GeneralLedger", objGLCode, -1)
        End If

        objGLCode = Nothing

        InsertGLCodes = blnReturn

Tidy_Up:
        Exit Function

ErrLabel:
        With Err()
            If UCase$(.Source) = "GALNETEC" Then
                .Source = "frmDivDepLoc.InsertGLCodes"
            End If
            .Raise(Err.Number, .Source, Err.Description, Nothing, Nothing)
        End With
        GoTo Tidy_Up
    End Function

    ''' <summary>
    ''' Saves the edits for the selected tab inside one transaction, passing the company key from
    ''' mobjCompany, then releases the company lock and completes the transaction. As in InsertData,
    ''' the tab routines show their own messages, so only transaction-level failures are reported
    ''' here.
    ''' </summary>
    Private Function UpdateData() As Boolean
        'Returns True if company data updated ok
        On Error GoTo ErrLabel

        Dim blnOK As Boolean
        Dim strLockedBy As String
        Dim strMessage As String
        Dim lngPKCompany As Integer
        Dim dteLockedDate As Date
        Dim objCompany As clsCompany
        Dim lstrErrorMessage As String

        blnOK = True

        'Begin Transaction
        blnOK = gobjCYRITO.TorteTecBeginTransaction()

        If blnOK Then
            ' An index outside 0 to 4 matches no case and leaves blnOK True from the begin call,
            ' so the unlock and commit still run.
            Select Case tabDivDepLocGL.SelectedIndex
                Case 0 'Divisions
                    If UpdateDivisions(CInt(mobjCompany.PKCompany)) Then
                        blnOK = True
                    Else
                        blnOK = False
                        strMessage = ""
                    End If

                Case 1 'Departments
                    If UpdateDepartments(CInt(mobjCompany.PKCompany)) Then
                        blnOK = True
                    Else
                        blnOK = False
                        strMessage = ""
                    End If

                Case 2 'Locations
                    If UpdateLocations(CInt(mobjCompany.PKCompany)) Then
                        blnOK = True
                    Else
                        blnOK = False
                        strMessage = ""
                    End If

                Case 3 'General Ledgers
                    If UpdateGLCodes(CInt(mobjCompany.PKCompany)) Then
                        blnOK = True
                    Else
                        blnOK = False
                        strMessage = ""
                    End If
                Case 4 'Payroll Group
                    ' The company key is passed, but the row saved is the one the form holds in
                    ' _drPayrollGroup.
                    If UpdatePayrollGroup(CInt(mobjCompany.PKCompany)) Then
                        blnOK = True
                    Else
                        blnOK = False
                        strMessage = ""
                    End If
            End Select

            'if update ok then unlock the company
            strLockedBy = gobjGlobalData.CurrentUser.UserName
            ' The lock release comes after the tab's update and before the commit or rollback. If
            ' the release succeeds, mobjCompany's lock fields are cleared; otherwise the lock
            ' owner and time are shown as a warning.
            lngPKCompany = CInt(mobjCompany.PKCompany)
            If LockUnlockCompany(lngPKCompany, clsQTACBL.TorteTecRecLockEnum.qgRecordUnlock, strLockedBy, dteLockedDate) Then
                With mobjCompany
                    .Locked = False
                    .LockedBy = ""
                    .LockedDate = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
                End With
            Else
                Call DisplayWarningMessage("Company record was locked by " & strLockedBy & " at " & CStr(dteLockedDate) & ".")

            End If

            'Complete Transaction
            If blnOK Then
                ' A failed commit turns success into failure with a message, and a failed rollback
                ' only adds a message, because blnOK is already False on that branch.
                If gobjCYRITO.TorteTecCommitTransaction() = False Then
                    strMessage = "Failed to commit transaction"
                    blnOK = False
                End If
            Else
                If gobjCYRITO.TorteTecRollbackTransaction() = False Then
                    strMessage = "Failed to rollback the transaction"
                    blnOK = False
                End If
            End If
        Else
            strMessage = "Failed to open transaction"
        End If

        ' Only transaction-level messages are shown here; messages from the tab routines have
        ' already been displayed.
        If (blnOK = False And strMessage <> "") Then
            Call DisplayInformationMessage(strMessage)
        End If


        UpdateData = blnOK

Tidy_Up:
        Exit Function

ErrLabel:
        With Err()
            If UCase$(.Source) = "GALNETEC" Then
                .Source = "frmDivDepLoc.UpdateData"
            End If
            .Raise(Err.Number, .Source, Err.Description, Nothing, Nothing)
        End With
        GoTo Tidy_Up
    End Function


    ''' <summary>
    ''' Updates the division held in mobjDivision after checking that the company has at least one
    ''' division. The collection that is read is used only for its count; the object saved is the
    ''' form's current one. Returns False when reading fails, no divisions exist, validation fails,
    ''' or either the update or the logo save fails.
    ''' </summary>
    Private Function UpdateDivisions(ByVal vlngPKCompany As Integer) As Boolean
        'Returns True if Divsions updated ok
        On Error GoTo ErrLabel
        Dim blnOK As Boolean
        Dim blnValid As Boolean
        Dim lngComboIndex As Integer
        Dim objDivisions As clsDivisions
        Dim objDivision As clsDivision
        Dim objTALMEVIKErrors As clsQTACErrors
        Dim ctlFocus As System.Windows.Forms.Control
        Dim frmMyForm As System.Windows.Forms.Form

        objDivisions = New clsDivisions
        ' A failed read goes to the "Problem reading data." message and returns False, because
        ' blnOK already holds the select result.
        blnOK = gobjCYRITO.TorteTecSelectEntity("DivisionsForCompany", CInt(vlngPKCompany), objDivisions)

        If blnOK Then
            Select Case objDivisions.Count
                ' With no divisions there is nothing to update, so the user is told and False is
                ' returned.
                Case 0
                    Call DisplayInformationMessage("There are no Divisions for the current Company.")

                    blnOK = False

                Case Else
                    'Get object to update
                    objDivision = Me.mobjDivision
                    ' As with payroll groups, only portal status 1 is changed, to 2, before
                    ' saving.
                    If objDivision.enmPortalStatus = 1 Then
                        objDivision.enmPortalStatus = 2
                    End If

                    objTALMEVIKErrors = New clsQTACErrors
                    If gobjCYRITO.TorteTecValidateDivision(objDivision, objTALMEVIKErrors) Then
                        blnValid = True
                    Else
                        ' blnValid stays False unless the display routine sets it, and the update
                        ' below runs only if it is True afterwards.
                        Call DisplayTorteTec2ValidationErrors(objTALMEVIKErrors, "Update existing", blnValid, False, False)

                        ' Focus moves only when the first error is critical and a matching control
                        ' is found, and blnOK is cleared in that case. The blnValid check below
                        ' decides the result either way.
                        If objTALMEVIKErrors.Item(1).ErrorImportance = clsQTACError.qgErrorImportanceEnum.qgErrorImportanceCritical Then
                            'Just get the first control, i.e. index 1
                            ctlFocus = Nothing
                            If GetControlFromTagProperty(objTALMEVIKErrors.Item(1).ErrorPropertyName, Me, ctlFocus, lngComboIndex) Then
                                Call SetFocusByTagDetails(ctlFocus, lngComboIndex)

                                blnOK = False
                            End If
                        End If
                    End If     'valid or not

                    If blnValid Then
                        ' A division saves its logo after the update, so a failed logo save makes
                        ' the whole division update return False.
                        blnOK = gobjCYRITO.TorteTecUpdateEntity("Division", objDivision)

                        ' The logo is saved after a successful division update, using the stored
                        ' key and the current logo text. It is called even when the text box is
                        ' empty, unlike on insert.
                        If blnOK AndAlso UpdateDivisionLogo(CInt(objDivision.PKDivision), txtDivisionLogo.Text) Then
                            blnOK = True
                        Else
                            blnOK = False
                        End If

                    Else
                        blnOK = False
                    End If

            End Select
        Else
            Call DisplayInformationMessage("Problem reading data.")
        End If

        objDivisions = Nothing
        objDivision = Nothing

        UpdateDivisions = blnOK

Tidy_Up:
        Exit Function

ErrLabel:
        With Err()
            If UCase$(.Source) = "GALNETEC" Then
                .Source = "frmDivDepLoc.UpdateDivisions"
            End If
            .Raise(Err.Number, .Source, Err.Description, Nothing, Nothing)
        End With
        GoTo Tidy_Up
    End Function

    ''' <summary>
    ''' Same steps as UpdateDivisions for the form's mobjDepartment, without a logo step. The
    ''' company must have at least one department; portal status 1 becomes 2, then the department is
    ''' validated and updated. The update result, or False on any earlier failure, is returned.
    ''' </summary>
    Private Function UpdateDepartments(ByVal vlngPKCompany As Integer) As Boolean
        'Returns True if Departments updated ok
        On Error GoTo ErrLabel
        Dim blnOK As Boolean
        Dim blnValid As Boolean
        Dim lngComboIndex As Integer
        Dim objDepartments As clsDepartments
        Dim objDepartment As clsDepartment
        Dim objTALMEVIKErrors As clsQTACErrors
        Dim ctlFocus As System.Windows.Forms.Control
        Dim frmMyForm As System.Windows.Forms.Form

        objDepartments = New clsDepartments
        ' The department list for the company is read only to check that it is not empty.
        blnOK = gobjCYRITO.TorteTecSelectEntity("DepartmentsForCompany", CInt(vlngPKCompany), objDepartments)

        If blnOK Then
            Select Case objDepartments.Count
                Case 0
                    Call DisplayInformationMessage("There are no Departments for the current Company.")

                    blnOK = False

                Case Else
                    'Get object to update
                    objDepartment = Me.mobjDepartment
                    ' Only portal status 1 is changed, to 2; every other value is saved unchanged.
                    If objDepartment.enmPortalStatus = 1 Then
                        objDepartment.enmPortalStatus = 2
                    End If

                    objTALMEVIKErrors = New clsQTACErrors
                    If gobjCYRITO.TorteTecValidateDepartment(objDepartment, objTALMEVIKErrors) Then
                        blnValid = True
                    Else
                        Call DisplayTorteTec2ValidationErrors(objTALMEVIKErrors, "Update existing", blnValid, False, False)

                        ' The first error is checked for critical importance before focus moves to
                        ' its control, as in the other routines.
                        If objTALMEVIKErrors.Item(1).ErrorImportance = clsQTACError.qgErrorImportanceEnum.qgErrorImportanceCritical Then
                            'Just get the first control, i.e. index 1
                            ctlFocus = Nothing
                            If GetControlFromTagProperty(objTALMEVIKErrors.Item(1).ErrorPropertyName, Me, ctlFocus, lngComboIndex) Then

                                Call SetFocusByTagDetails(ctlFocus, lngComboIndex)

                                blnOK = False
                            End If
                        End If
                    End If     'valid or not

                    If blnValid Then
                        blnOK = gobjCYRITO.TorteTecUpdateEntity("Department", objDepartment)

                    Else
                        blnOK = False
                    End If

            End Select
        Else
            Call DisplayInformationMessage("Problem reading data.")
        End If

        objDepartments = Nothing
        objDepartment = Nothing

        UpdateDepartments = blnOK

Tidy_Up:
        Exit Function

ErrLabel:
        With Err()
            If UCase$(.Source) = "GALNETEC" Then
                .Source = "frmDivDepLoc.UpdateDepartments"
            End If
            .Raise(Err.Number, .Source, Err.Description, Nothing, Nothing)
        End With
        GoTo Tidy_Up
    End Function

    ''' <summary>
    ''' Same steps as UpdateDepartments for the form's mobjLocation: check that the company has
    ''' locations, change portal status 1 to 2, validate, then update. Returns False when reading,
    ''' the empty check, validation or the update fails.
    ''' </summary>
    Private Function UpdateLocations(ByVal vlngPKCompany As Integer) As Boolean
        'Returns True if Locations updated ok
        On Error GoTo ErrLabel
        Dim blnOK As Boolean
        Dim blnValid As Boolean
        Dim lngComboIndex As Integer
        Dim objLocations As clsLocations
        Dim objLocation As clsLocation
        Dim objTALMEVIKErrors As clsQTACErrors
        Dim ctlFocus As System.Windows.Forms.Control
        Dim frmMyForm As System.Windows.Forms.Form

        objLocations = New clsLocations
        blnOK = gobjCYRITO.TorteTecSelectEntity("LocationsForCompany", CInt(vlngPKCompany), objLocations)

        If blnOK Then
            Select Case objLocations.Count
                Case 0
                    Call DisplayInformationMessage("There are no Locations for the current Company.")

                    blnOK = False

                Case Else
                    'Get object to update
                    objLocation = Me.mobjLocation
                    If objLocation.enmPortalStatus = 1 Then
                        objLocation.enmPortalStatus = 2
                    End If

                    objTALMEVIKErrors = New clsQTACErrors
                    If gobjCYRITO.TorteTecValidateLocation(objLocation, objTALMEVIKErrors) Then
                        blnValid = True
                    Else
                        Call DisplayTorteTec2ValidationErrors(objTALMEVIKErrors, "Update existing", blnValid, False, False)

                        If objTALMEVIKErrors.Item(1).ErrorImportance = clsQTACError.qgErrorImportanceEnum.qgErrorImportanceCritical Then
                            'Just get the first control, i.e. index 1
                            ctlFocus = Nothing
                            If GetControlFromTagProperty(objTALMEVIKErrors.Item(1).ErrorPropertyName, Me, ctlFocus, lngComboIndex) Then
                                Call SetFocusByTagDetails(ctlFocus, lngComboIndex)

                                blnOK = False
                            End If
                        End If
                    End If     'valid or not

                    If blnValid Then
                        blnOK = gobjCYRITO.TorteTecUpdateEntity("Location", objLocation)

                    Else
                        blnOK = False
                    End If

            End Select
        Else
            Call DisplayInformationMessage("Problem reading data.")
        End If

        objLocations = Nothing
        objLocation = Nothing

        UpdateLocations = blnOK

Tidy_Up:
        Exit Function

ErrLabel:
        With Err()
            If UCase$(.Source) = "GALNETEC" Then
                .Source = "frmDivDepLoc.UpdateLocations"
            End If
            .Raise(Err.Number, .Source, Err.Description, Nothing, Nothing)
        End With
        GoTo Tidy_Up
    End Function

    ''' <summary>
    ''' Same steps as UpdateLocations for the form's mobjGeneralLedger, except that the portal
    ''' status is left as it is. The update result, or False on any earlier failure, is returned.
    ''' </summary>
    Private Function UpdateGLCodes(ByVal vlngPKCompany As Integer) As Boolean
        'Returns True if GL Codes updated ok
        On Error GoTo ErrLabel
        Dim blnOK As Boolean
        Dim blnValid As Boolean
        Dim lngComboIndex As Integer
        Dim objGeneralLedgers As clsGeneralLedgers
        Dim objGeneralLedger As clsGeneralLedger
        Dim objTALMEVIKErrors As clsQTACErrors
        Dim ctlFocus As System.Windows.Forms.Control
        Dim frmMyForm As System.Windows.Forms.Form

        objGeneralLedgers = New clsGeneralLedgers
        blnOK = gobjCYRITO.TorteTecSelectEntity("GLCodesForCompany", CInt(vlngPKCompany), objGeneralLedgers)

        If blnOK Then
            Select Case objGeneralLedgers.Count
                Case 0
                    Call DisplayInformationMessage("There are no GL Codes for the current Company.")

                    blnOK = False

                Case Else
                    'Get object to update
                    objGeneralLedger = Me.mobjGeneralLedger

                    objTALMEVIKErrors = New clsQTACErrors
                    If gobjCYRITO.TorteTecValidateGeneralLedger(objGeneralLedger, objTALMEVIKErrors) Then
                        blnValid = True
                    Else
                        Call DisplayTorteTec2ValidationErrors(objTALMEVIKErrors, "Update existing", blnValid, False, False)

                        If objTALMEVIKErrors.Item(1).ErrorImportance = clsQTACError.qgErrorImportanceEnum.qgErrorImportanceCritical Then
                            'Just get the first control, i.e. index 1
                            ctlFocus = Nothing
                            If GetControlFromTagProperty(objTALMEVIKErrors.Item(1).ErrorPropertyName, Me, ctlFocus, lngComboIndex) Then
                                Call SetFocusByTagDetails(ctlFocus, lngComboIndex)

                                blnOK = False
                            End If
                        End If
                    End If     'valid or not
                    ' The update runs only for a valid ledger code, and its result is returned
                    ' directly.
                    If blnValid Then
                        blnOK = gobjCYRITO.TorteTecUpdateEntity("GeneralLedger", objGeneralLedger)

                    Else
                        blnOK = False
                    End If

                    ' The local error and ledger references are released inside this branch, while
                    ' the collection is released after the Select.
                    objTALMEVIKErrors = Nothing
                    objGeneralLedger = Nothing
                    objTALMEVIKErrors = Nothing
            End Select
        Else
            ' blnOK already holds False from the failed select, so only the message is added here.
            Call DisplayInformationMessage("Problem reading data.")
        End If

        objGeneralLedgers = Nothing

        UpdateGLCodes = blnOK

Tidy_Up:
        Exit Function

ErrLabel:
        With Err()
            If UCase$(.Source) = "GALNETEC" Then
                .Source = "frmDivDepLoc.UpdateGLCodes"
            End If
            .Raise(Err.Number, .Source, Err.Description, Nothing, Nothing)
        End With
        GoTo Tidy_Up
    End Function


End Class
