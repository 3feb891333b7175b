' Maintains the divisions, departments, locations, GL codes and payroll groups of the company
' chosen in a list, using one tab per kind of record. Choosing a company or a list row fills the
' text boxes. From then on, each TextChanged handler writes the new text straight into the
' matching item of the in-memory collection and sets Dirty, and the Validating handlers copy
' edited names back into the visible lists. Every button passes its work to ModificationActions
' with an action code, and the CopyControlsTo* functions copy trimmed box values onto a business
' object. Closing with unsaved changes asks for confirmation, can release the company lock, and
' reverts or clears the current tab before tidying the form.
Option Strict Off
Option Explicit On

Imports GALNETEC.modDeclarations
Imports GALNETEC.modEnums
Imports GALNETEC.modGeneric
Imports VB = Microsoft.VisualBasic
Imports CYRITO.clsQTACBL
Imports GalneRen.Generic.Constants

Partial Friend Class frmDivDepLoc
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills the division passed by the caller from the division tab: it sets the current company's
    ''' key, marks the record modifiable, and copies the trimmed description, short code, GL code
    ''' and logo path. The result is True whenever the function returns normally; a failure is
    ''' raised to the caller instead of being reported as False.
    ''' </summary>
    Private Function CopyControlsToDivisionObject(ByRef robjDivision As CYRITO.clsDivision) As Boolean
        '---populate the object referred to by robjDivision with values held on the form

        On Error GoTo PROC_ERR

        With robjDivision
            .FKCompany = mobjCompany.PKCompany
            .Modifiable = True
            .DivisionName = Trim(txtDivisionDescription.Text)
            .ShortCode = Trim(txtDivisionShortCode.Text)
            .DivisionGLCode = Trim(txtDivisionGLCode.Text)
            .LogoLocation = Trim(txtDivisionLogo.Text)
            ' A portal status of 1 is moved to 2 when the form's values are copied in; any other
            ' status is left unchanged.
            If .enmPortalStatus = 1 Then
                .enmPortalStatus = 2
            End If
        End With

        CopyControlsToDivisionObject = True

PROC_EXIT:
        Exit Function

PROC_ERR:
        ' An error whose source is still the bare project name is relabelled with this method's
        ' name before being raised again, so the report shows where it started. Errors from other
        ' sources keep their own. UCase makes the name check ignore case.
        With Err()
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmDivDepLoc.CopyControlsToDivisionObject"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function

    ''' <summary>
    ''' Department version of the division copy: it sets the same company key and modifiable flag
    ''' and trims the same way, but there is no logo field. It returns True or raises.
    ''' </summary>
    Private Function CopyControlsToDepartmentObject(ByRef robjDepartment As CYRITO.clsDepartment) As Boolean
        '---populate the object referred to by robjDepartment with values held on the form

        On Error GoTo PROC_ERR

        With robjDepartment
            .FKCompany = mobjCompany.PKCompany
            .Modifiable = True
            .DepartmentName = Trim(txtDepartmentDescription.Text)
            .ShortCode = Trim(txtDepartmentShortCode.Text)
            .DepartmentGLCode = Trim(txtDepartmentGLCode.Text)
            ' Same portal status rule as for divisions: 1 becomes 2, and any other value stays.
            If .enmPortalStatus = 1 Then
                .enmPortalStatus = 2
            End If
        End With

        CopyControlsToDepartmentObject = True

PROC_EXIT:
        Exit Function

PROC_ERR:
        With Err()
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmDivDepLoc.CopyControlsToDepartmentObject"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function

    ''' <summary>
    ''' Location version of the copy: it sets the company key and modifiable flag and copies the
    ''' trimmed name, short code and GL code. It returns True or raises.
    ''' </summary>
    Private Function CopyControlsToLocationObject(ByRef robjLocation As CYRITO.clsLocation) As Boolean
        '---populate the object referred to by robjLocation with values held on the form

        On Error GoTo PROC_ERR

        With robjLocation
            .FKCompany = mobjCompany.PKCompany
            .Modifiable = True
            .LocationName = Trim(txtLocationDescription.Text)
            .ShortCode = Trim(txtLocationShortCode.Text)
            .LocationGLCode = Trim(txtLocationGLCode.Text)
            If .enmPortalStatus = 1 Then
                .enmPortalStatus = 2
            End If
        End With

        CopyControlsToLocationObject = True

PROC_EXIT:
        Exit Function

PROC_ERR:
        With Err()
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmDivDepLoc.CopyControlsToLocationObject"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function

    ''' <summary>
    ''' General ledger records take only the trimmed code and description, and their portal status
    ''' is not touched.
    ''' </summary>
    Private Function CopyControlsToGeneralLedgerObject(ByRef robjGeneralLedger As CYRITO.clsGeneralLedger) As Boolean
        '---populate the object referred to by robjGeneralLedger with values held on the form

        On Error GoTo PROC_ERR

        With robjGeneralLedger
            .FKCompany = mobjCompany.PKCompany
            .Modifiable = True
            .GLCode = VB.Trim(txtGLCode.Text)
            .GLDescription = VB.Trim(txtGLCodeDescription.Text)
        End With

        CopyControlsToGeneralLedgerObject = True

PROC_EXIT:
        Exit Function

PROC_ERR:
        With Err()
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmDivDepLoc.CopyControlsToGeneralLedgerObject"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function

    ''' <summary>
    ''' Empties the boxes of whichever tab is showing, re-enables that tab's record controls through
    ''' EnableRecord, and puts focus on the tab's first box so a new entry can be typed.
    ''' </summary>
    Sub ClearCurrentTabControls()

        Dim lblnPopulated As Boolean

        On Error GoTo PROC_ERR

        ' Populated is switched off while the boxes are cleared and restored afterwards, so
        ' handlers that test it, such as the company list's selection handler, ignore changes made
        ' here.
        lblnPopulated = Populated
        Populated = False

        ' The selected tab index is compared directly with qgEntity values, so the tab order has
        ' to match that enum. A tab with no matching case clears nothing.
        Select Case tabDivDepLocGL.SelectedIndex
            Case frmDivDepLoc.qgEntity.qgEntityDivision
                EnableRecord(qgEntity.qgEntityDivision)
                ' Clearing a box fires its TextChanged handler, which writes the empty text into
                ' whichever list item is still selected and sets Dirty.
                txtDivisionDescription.Text = ""
                txtDivisionShortCode.Text = ""
                txtDivisionLogo.Text = ""
                txtDivisionDescription.Focus()
            Case frmDivDepLoc.qgEntity.qgEntityDepartment
                EnableRecord(qgEntity.qgEntityDepartment)
                txtDepartmentDescription.Text = ""
                txtDepartmentShortCode.Text = ""
                txtDepartmentDescription.Focus()
            Case frmDivDepLoc.qgEntity.qgEntityLocation
                EnableRecord(qgEntity.qgEntityLocation)
                txtLocationDescription.Text = ""
                txtLocationShortCode.Text = ""
                txtLocationDescription.Focus()
            Case frmDivDepLoc.qgEntity.qgEntityGLCodes
                EnableRecord(qgEntity.qgEntityGLCodes)
                txtGLCode.Text = ""
                txtGLCodeDescription.Text = ""
                txtGLCode.Focus()
            Case frmDivDepLoc.qgEntity.qgEntityPayrollGroup
                EnableRecord(qgEntity.qgEntityPayrollGroup)
                txtPayrollGroup.Text = ""
                txtPayrollGroup.Focus()
        End Select

        Populated = lblnPopulated

PROC_EXIT:
        Exit Sub

PROC_ERR:
        With Err()
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmDivDepLoc.ClearCurrentTabControls"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Sub

    ''' <summary>
    ''' Brings a control into view and gives it focus. When a tab index is given, that tab is
    ''' enabled and selected first, so the control sits on the visible page before Focus is called.
    ''' </summary>
    Private Function SetFocusByTagDetails(ByRef rctlCurrent As System.Windows.Forms.Control, ByVal vlngtab As Integer) As Boolean

        On Error GoTo PROC_ERR

        ' A tab index of -1 means the control is focused on whatever tab is already showing.
        If vlngtab <> -1 Then
            EnableTabs(vlngtab)
            tabDivDepLocGL.SelectedIndex = vlngtab
        End If
        rctlCurrent.Focus()

        SetFocusByTagDetails = True

PROC_EXIT:
        Exit Function

PROC_ERR:
        With Err()
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmDivDepLoc.SetFocusByTagDetails"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function

    ''' <summary>
    ''' Asks before discarding unsaved edits when the form closes. Answering No cancels the close.
    ''' Answering Yes can release the company lock, reverts or clears the current tab, and tidies
    ''' the form before the close goes ahead.
    ''' </summary>
    Private Sub frmDivDepLoc_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        '---clean up
        On Error GoTo PROC_ERR

        Dim lintAnswer As Integer
        Dim lintCurrentTab As Integer
        Dim lstrMessage As String
        Dim lintcount As Integer
        Dim lstrLockedBy As String
        Dim lobjCompany As CYRITO.clsCompany
        Dim ldtmLockedSince As Date
        Dim lintPKCompany As Integer

        If Dirty Then
            lintCurrentTab = tabDivDepLocGL.SelectedIndex

            ' The prompt names the company selected in the list, followed by the kind of record on
            ' the current tab. On the Locations tab for company X it reads "...to company: X
            ' Locations ?".
            lstrMessage = "Are you sure you want to lose changes you have made to company: " & Trim(GetItemStringNET(lstCompany, lstCompany.SelectedIndex))

            ' The matching collection's count decides later whether the tab can be refilled. The
            ' payroll group tab has no case here, so on that tab lintcount stays 0 and the
            ' question ends after the company name.
            Select Case lintCurrentTab
                Case qgEntity.qgEntityDivision
                    lintcount = mcolDivisions.Count()
                    lstrMessage = lstrMessage & " Divisions ?"
                Case qgEntity.qgEntityDepartment
                    lintcount = mcolDepartments.Count()
                    lstrMessage = lstrMessage & " Departments ?"
                Case qgEntity.qgEntityLocation
                    lintcount = mcolLocations.Count()
                    lstrMessage = lstrMessage & " Locations ?"
                Case qgEntity.qgEntityGLCodes
                    lintcount = mcolGeneralLedgers.Count
                    lstrMessage = lstrMessage & " GL Codes ?"
            End Select

            lintAnswer = MsgBox(lstrMessage, MsgBoxStyle.Question + MsgBoxStyle.YesNo, gobjGlobalData.CurrentVariant.ApplicationTitle)

            If lintAnswer = MsgBoxResult.Yes Then
                ' The lock call is made only when the form is updating an existing company.
                ' LockUnlockCompany receives the current user and lock value 1, and may change
                ' lstrLockedBy and ldtmLockedSince.
                If ModificationMode = qgModificationModeEnum.qgModificationModeUpdate Then
                    lstrLockedBy = gobjGlobalData.CurrentUser.UserName
                    lintPKCompany = mobjCompany.PKCompany
                    ' When the call succeeds, the form's company object has its lock flag, locker
                    ' name and lock date reset to defaults.
                    If LockUnlockCompany(lintPKCompany, CType(1, TorteTecRecLockEnum), lstrLockedBy, ldtmLockedSince) = True Then
                        lobjCompany = mobjCompany
                        With lobjCompany
                            .Locked = False
                            .LockedBy = ""
                            .LockedDate = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
                        End With
                    Else
                        ' When the call fails, the warning shows the locker and time returned
                        ' through the by-reference arguments; the close still goes ahead.
                        DisplayWarningMessage("Company record was locked by " & lstrLockedBy & " at " & ldtmLockedSince & ".")
                    End If
                End If
                ' With items on the tab, the company is reloaded from its list position, which
                ' throws away the edits that were written into the collections. With none, the
                ' boxes are just emptied.
                If lintcount > 0 Then
                    Call PopulateCurrentCompany(lstCompany.SelectedIndex)
                Else
                    Call ClearCurrentTabControls()
                End If
                Call TidyForm()
                e.Cancel = False
            Else
                ' Setting Cancel keeps the form open with its edits intact.
                e.Cancel = True
            End If
        Else
            ' Without unsaved changes the form is tidied and closes without asking.
            Call TidyForm()
        End If
        Exit Sub

' This handler reports the error to the user instead of raising it, because an event handler has
' no caller to pass it to.
PROC_ERR:
        With Err()
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmDivDepLoc.Form_Unload"
            End If
            DisplayErrorMessage(Err)
        End With

    End Sub

    ''' <summary>
    ''' All setup of the form happens in Initialise when the form loads; any error it raises is
    ''' shown to the user.
    ''' </summary>
    Private Sub frmDivDepLoc_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        On Error GoTo PROC_ERR

        Call Initialise()

PROC_EXIT:
        Exit Sub

PROC_ERR:
        With Err()
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmDivDepLoc.Form_Load"
            End If
            DisplayErrorMessage(Err)
        End With

    End Sub

    Private Sub frmDivDepLoc_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

    End Sub

    ''' <summary>
    ''' The Add New, Delete, Save, Undo and Close buttons all hand their work to ModificationActions
    ''' with a different action code, and each handler shows its own errors.
    ''' </summary>
    Private Sub cmdAddNew_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdAddNew.Click

        On Error GoTo PROC_ERR

        Call ModificationActions(qgModificationActionEnum.qgModificationActionAddNew)

PROC_EXIT:
        Exit Sub

PROC_ERR:
        With Err()
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmDivDepLoc.cmdAddNew_Click"
            End If
            DisplayErrorMessage(Err)
        End With

    End Sub

    ''' <summary>
    ''' Delete is passed on unchanged; any confirmation is left to ModificationActions.
    ''' </summary>
    Private Sub cmdDelete_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdDelete.Click

        On Error GoTo PROC_ERR

        Call ModificationActions(qgModificationActionEnum.qgModificationActionDelete)

PROC_EXIT:
        Exit Sub

PROC_ERR:
        With Err()
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmDivDepLoc.cmdDelete_Click"
            End If
            DisplayErrorMessage(Err)
        End With

    End Sub

    Private Sub cmdSave_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSave.Click
        On Error GoTo _ErrorHandler
        ' The save action runs only after ValidateControl, called with an empty control name,
        ' returns True; otherwise nothing is saved and the form keeps its state.
        If ValidateControl("") Then

            Call ModificationActions(qgModificationActionEnum.qgModificationActionSave)
        End If
        Exit Sub
' Every error raised while validating or saving is reported with its own details.
_ErrorHandler:
        With Err()
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmDivDepLoc.cmdSave_Click"
            End If
            DisplayErrorMessage(Err)
        End With
    End Sub


    ''' <summary>
    ''' Undo is passed on with its own action code.
    ''' </summary>
    Private Sub cmdUndo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdUndo.Click

        On Error GoTo PROC_ERR

        Call ModificationActions(qgModificationActionEnum.qgModificationActionUndo)

PROC_EXIT:
        Exit Sub

PROC_ERR:
        With Err()
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmDivDepLoc.cmdUndo_Click"
            End If
            DisplayErrorMessage(Err)
        End With

    End Sub

    ''' <summary>
    ''' Close is passed on with its own action code.
    ''' </summary>
    Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click

        On Error GoTo PROC_ERR

        Call ModificationActions(qgModificationActionEnum.qgModificationActionClose)

PROC_EXIT:
        Exit Sub

PROC_ERR:
        With Err()
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmDivDepLoc.cmdClose_Click"
            End If
            DisplayErrorMessage(Err)
        End With

    End Sub

    ''' <summary>
    ''' Reloads every tab's data for the chosen company, then re-enables the tabs for the current
    ''' page and puts the buttons back in their default state.
    ''' </summary>
    Private Sub lstCompany_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lstCompany.SelectedIndexChanged
        '---when a company is selected populate the divisions and departments lists

        If Populated Then
            ' The Populated guard stops this from running while the lists are being filled or
            ' cleared. A SelectedIndex of -1, meaning nothing is selected, is ignored.
            If lstCompany.SelectedIndex >= 0 Then
                Call PopulateCurrentCompany(lstCompany.SelectedIndex)
                EnableTabs(tabDivDepLocGL.SelectedIndex)
                EnableControls(qgFormStateEnum.qgFormStateDefault)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Each list row selection refills its tab's boxes through PopulateControls; a cleared
    ''' selection (-1) leaves the boxes as they are.
    ''' </summary>
    Private Sub lstDivision_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lstDivision.SelectedIndexChanged

        If lstDivision.SelectedIndex >= 0 Then PopulateControls(qgEntity.qgEntityDivision)

    End Sub

    Private Sub lstDepartment_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lstDepartment.SelectedIndexChanged

        If lstDepartment.SelectedIndex >= 0 Then PopulateControls(qgEntity.qgEntityDepartment)

    End Sub

    Private Sub lstLocation_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lstLocation.SelectedIndexChanged

        If lstLocation.SelectedIndex >= 0 Then PopulateControls(qgEntity.qgEntityLocation)

    End Sub

    ''' <summary>
    ''' When the tab changes, the buttons follow the unsaved state: modification state while Dirty
    ''' is set, default state otherwise. Then tabs and record controls are enabled for the new page,
    ''' and its index is passed to EnableRecord as an entity value.
    ''' </summary>
    Private Sub tabDivDepLocGL_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles tabDivDepLocGL.SelectedIndexChanged

        Static lintLastTab As Short = tabDivDepLocGL.SelectedIndex

        EnableControls(If(Dirty, qgFormStateEnum.qgFormStateModification, qgFormStateEnum.qgFormStateDefault))
        EnableTabs(tabDivDepLocGL.SelectedIndex)
        EnableRecord(tabDivDepLocGL.SelectedIndex)
        lintLastTab = tabDivDepLocGL.SelectedIndex
    End Sub

    Private Sub tabDivDepLocGL_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles tabDivDepLocGL.DoubleClick

        EnableTabs(tabDivDepLocGL.SelectedIndex)

    End Sub

    Private Sub Text1_Change()

    End Sub

    ''' <summary>
    ''' Edits go straight into the department collection. The list is indexed from 0 and the
    ''' collection from 1, so list row 0 maps to item 1.
    ''' </summary>
    Private Sub txtDepartmentDescription_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtDepartmentDescription.TextChanged
        Dim lintCurrent As Integer

        If lstDepartment.SelectedIndex >= 0 Then
            lintCurrent = lstDepartment.SelectedIndex + 1
            mcolDepartments.Item(lintCurrent).DepartmentName = txtDepartmentDescription.Text
        End If

        ' Dirty is set even when no department is selected, so typing into an empty tab still
        ' counts as an unsaved change.
        Dirty = True

    End Sub

    Private Sub txtDepartmentDescription_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtDepartmentDescription.Enter
        Call SelectText(txtDepartmentDescription, 0)
    End Sub

    ''' <summary>
    ''' In update mode, with unsaved changes and at least one department, the list's text is set to
    ''' the edited description so the list shows the new name. Cancel is never set, so focus always
    ''' moves on.
    ''' </summary>
    Private Sub txtDepartmentDescription_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles txtDepartmentDescription.Validating

        Dim Cancel As Boolean = eventArgs.Cancel

        If Dirty Then
            If mcolDepartments.Count > 0 Then
                If ModificationMode = qgModificationModeEnum.qgModificationModeUpdate Then
                    '---if we are modifying then update the department list in case the
                    '---user has changed the description
                    lstDepartment.Text = txtDepartmentDescription.Text
                End If
            End If
        End If

        eventArgs.Cancel = Cancel
    End Sub

    Private Sub txtDepartmentGLCode_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtDepartmentGLCode.TextChanged
        Dim lintCurrent As Integer

        If lstDepartment.SelectedIndex >= 0 Then
            lintCurrent = lstDepartment.SelectedIndex + 1
            mcolDepartments.Item(lintCurrent).DepartmentGLCode = txtDepartmentGLCode.Text
        End If

        Dirty = True
    End Sub

    Private Sub txtDepartmentGLCode_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtDepartmentGLCode.Enter
        Call SelectText(txtDepartmentGLCode, 0)
    End Sub

    ''' <summary>
    ''' ValidDigit returns 0 for a key it rejects, and Handled then stops that key from reaching the
    ''' box; an accepted key is passed on in the form ValidDigit returns.
    ''' </summary>
    Private Sub txtDepartmentGLCode_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtDepartmentGLCode.KeyPress
        Dim KeyAscii As Short = VB.Asc(eventArgs.KeyChar)

        KeyAscii = modGeneric.ValidDigit(KeyAscii, False, False)
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' A non-empty department GL code is padded on the left with "0" to the company's department GL
    ''' length when the box loses focus. With a length of 4, "12" becomes "0012". An empty box is
    ''' left empty.
    ''' </summary>
    Private Sub txtDepartmentGLCode_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles txtDepartmentGLCode.Validating
        Dim Cancel As Boolean = eventArgs.Cancel

        If txtDepartmentGLCode.Text <> "" Then
            txtDepartmentGLCode.Text = Pad(txtDepartmentGLCode.Text, "0", mobjCompany.GLCodeDepartmentLength, qgPadDirectionEnum.qgPadDirectionleft)
        End If

        eventArgs.Cancel = Cancel
    End Sub

    Private Sub txtDepartmentShortCode_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtDepartmentShortCode.TextChanged
        Dim lintCurrent As Integer

        If lstDepartment.SelectedIndex >= 0 Then
            lintCurrent = lstDepartment.SelectedIndex + 1
            mcolDepartments.Item(lintCurrent).ShortCode = txtDepartmentShortCode.Text
        End If

        Dirty = True
    End Sub

    Private Sub txtDepartmentShortCode_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtDepartmentShortCode.Enter
        Call SelectText(txtDepartmentShortCode, 0)
    End Sub


    ''' <summary>
    ''' Division edits are written to the division collection at list row plus 1, and Dirty is set
    ''' whether or not a row is selected.
    ''' </summary>
    Private Sub txtDivisionDescription_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtDivisionDescription.TextChanged
        Dim lintCurrent As Integer

        If lstDivision.SelectedIndex >= 0 Then
            lintCurrent = lstDivision.SelectedIndex + 1
            mcolDivisions.Item(lintCurrent).DivisionName = txtDivisionDescription.Text
        End If

        Dirty = True

    End Sub

    Private Sub txtDivisionDescription_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtDivisionDescription.Enter
        Call SelectText(txtDivisionDescription, 0)
    End Sub


    ''' <summary>
    ''' Copies an edited division name back into the list under the same conditions as the
    ''' department version: unsaved changes, a non-empty collection and update mode.
    ''' </summary>
    Private Sub txtDivisionDescription_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles txtDivisionDescription.Validating

        Dim Cancel As Boolean = eventArgs.Cancel

        If Dirty Then
            If mcolDivisions.Count > 0 Then
                If ModificationMode = qgModificationModeEnum.qgModificationModeUpdate Then
                    '---if we are modifying then update the division list in case the
                    '---user has changed the description
                    lstDivision.Text = txtDivisionDescription.Text
                End If
            End If
        End If

        eventArgs.Cancel = Cancel
    End Sub

    Private Sub txtDivisionGLCode_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtDivisionGLCode.TextChanged
        Dim lintCurrent As Integer

        If lstDivision.SelectedIndex >= 0 Then
            lintCurrent = lstDivision.SelectedIndex + 1
            mcolDivisions.Item(lintCurrent).DivisionGLCode = txtDivisionGLCode.Text
        End If

        Dirty = True
    End Sub

    Private Sub txtDivisionGLCode_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtDivisionGLCode.Enter
        Call SelectText(txtDivisionGLCode, 0)
    End Sub

    ''' <summary>
    ''' Division GL code keys are filtered through ValidDigit like the department box; a return of 0
    ''' drops the key.
    ''' </summary>
    Private Sub txtDivisionGLCode_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtDivisionGLCode.KeyPress
        Dim KeyAscii As Short = VB.Asc(eventArgs.KeyChar)

        KeyAscii = modGeneric.ValidDigit(KeyAscii, False, False)
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Pads a non-empty division GL code with leading zeros to the company's division GL length, as
    ''' the department box does with its own length.
    ''' </summary>
    Private Sub txtDivisionGLCode_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles txtDivisionGLCode.Validating
        Dim Cancel As Boolean = eventArgs.Cancel

        If txtDivisionGLCode.Text <> "" Then
            txtDivisionGLCode.Text = Pad(txtDivisionGLCode.Text, "0", mobjCompany.GLCodeDivisionLength, qgPadDirectionEnum.qgPadDirectionleft)
        End If

        eventArgs.Cancel = Cancel
    End Sub

    ''' <summary>
    ''' Short code edits go to the selected division at list row plus 1, and Dirty is always set.
    ''' </summary>
    Private Sub txtDivisionShortCode_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtDivisionShortCode.TextChanged
        Dim lintCurrent As Integer


        If lstDivision.SelectedIndex >= 0 Then
            lintCurrent = lstDivision.SelectedIndex + 1
            mcolDivisions.Item(lintCurrent).ShortCode = txtDivisionShortCode.Text
        End If

        Dirty = True
    End Sub

    Private Sub txtDivisionShortCode_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtDivisionShortCode.Enter
        Call SelectText(txtDivisionShortCode, 0)
    End Sub

    ''' <summary>
    ''' GL codes are shown in a list view, so the item edited is the focused row rather than a list
    ''' selection. Its 0-based index plus 1 finds the collection item.
    ''' </summary>
    Private Sub txtGLCode_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtGLCode.TextChanged
        Dim lintCurrent As Integer

        ' Nothing is written when the list view is empty or has no focused row, but Dirty is still
        ' set.
        If Not lvwGLCodes.Items.Count < 1 Then

            If Not lvwGLCodes.FocusedItem Is Nothing Then
                lintCurrent = lvwGLCodes.FocusedItem.Index + 1
                mcolGeneralLedgers.Item(lintCurrent).GLCode = txtGLCode.Text
            End If

        End If

        Dirty = True
    End Sub

    Private Sub txtGLCode_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtGLCode.Enter
        Call SelectText(txtGLCode, 0)
    End Sub

    Private Sub txtGLCode_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtGLCode.KeyPress
        Dim KeyAscii As Short = VB.Asc(eventArgs.KeyChar)

        KeyAscii = modGeneric.ValidDigit(KeyAscii, False, False)
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' In update mode with unsaved changes and stored GL codes, the edited code becomes the text of
    ''' the focused list view row.
    ''' </summary>
    Private Sub txtGLCode_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles txtGLCode.Validating
        Dim Cancel As Boolean = eventArgs.Cancel

        If Dirty Then
            If mcolGeneralLedgers.Count > 0 Then
                If ModificationMode = qgModificationModeEnum.qgModificationModeUpdate Then
                    ' With no focused row, the first row of the list view receives the text.
                    If lvwGLCodes.FocusedItem Is Nothing Then
                        lvwGLCodes.Items(0).Text = txtGLCode.Text
                    Else
                        lvwGLCodes.Items(lvwGLCodes.FocusedItem.Index).Text = txtGLCode.Text
                    End If
                End If
            End If
        End If

        eventArgs.Cancel = Cancel
    End Sub

    ''' <summary>
    ''' The GL description follows the same focused-row rule as the GL code box; only the collection
    ''' item's description changes here.
    ''' </summary>
    Private Sub txtGLCodeDescription_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtGLCodeDescription.TextChanged
        Dim lintCurrent As Integer

        If Not lvwGLCodes.Items.Count < 1 Then
            If Not lvwGLCodes.FocusedItem Is Nothing Then
                lintCurrent = lvwGLCodes.FocusedItem.Index + 1
                mcolGeneralLedgers.Item(lintCurrent).GLDescription = txtGLCodeDescription.Text
            End If
        End If

        Dirty = True
    End Sub
    Private Sub txtGLCodeDescription_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtGLCodeDescription.Enter
        Call SelectText(txtGLCodeDescription, 0)
    End Sub

    ''' <summary>
    ''' ValidateControl is called with this box's name; a False result cancels the move so focus
    ''' stays on the description.
    ''' </summary>
    Private Sub txtGLCodeDescription_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles txtGLCodeDescription.Validating
        Dim Cancel As Boolean = eventArgs.Cancel
        Dim lstrControl As String = "txtGLCodeDescription"

        If Not ValidateControl(lstrControl) Then
            Cancel = True
        End If

        eventArgs.Cancel = Cancel
    End Sub
    ''' <summary>
    ''' Location edits are written to the location collection at list row plus 1, and Dirty is set
    ''' whether or not a row is selected.
    ''' </summary>
    Private Sub txtLocationDescription_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtLocationDescription.TextChanged
        Dim lintCurrent As Integer

        If lstLocation.SelectedIndex >= 0 Then
            lintCurrent = lstLocation.SelectedIndex + 1
            mcolLocations.Item(lintCurrent).LocationName = txtLocationDescription.Text
        End If

        Dirty = True
    End Sub

    Private Sub txtLocationDescription_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtLocationDescription.Enter
        Call SelectText(txtLocationDescription, 0)
    End Sub

    ''' <summary>
    ''' Copies an edited location name back into the location list only in update mode, with unsaved
    ''' changes and at least one location. Cancel is never set, so focus always moves on.
    ''' </summary>
    Private Sub txtLocationDescription_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles txtLocationDescription.Validating
        Dim Cancel As Boolean = eventArgs.Cancel

        If Dirty Then
            If mcolLocations.Count > 0 Then
                If ModificationMode = qgModificationModeEnum.qgModificationModeUpdate Then
                    '---if we are modifying then update the location list in case the
                    '---user has changed the description
                    lstLocation.Text = txtLocationDescription.Text
                End If
            End If
        End If

        eventArgs.Cancel = Cancel
    End Sub

End Class
