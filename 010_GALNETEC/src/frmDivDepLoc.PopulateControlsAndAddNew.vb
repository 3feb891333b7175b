' Fills the maintenance text boxes for one of five entity kinds (division, department, location,
' general ledger code, payroll group) from the record selected in that kind's list, and dispatches
' modification actions. PopulateControls takes the selected row from a module-level collection or
' data table, keeps it in a module-level current-record field, shows its values, then calls
' EnableRecord. It holds the Populated flag False while it fills the boxes. ModificationActions
' sends add, delete, cancel, close and save to their handlers and keeps the Dirty and
' UpdateTreeView flags in step with the results. Each method tags errors whose source is GALNETEC
' with a method-specific source and re-raises them to its caller.
Imports CYRITO
Imports GALNETEC.modGeneric
Imports GALNETEC.modCPLEnums
Imports GALNETEC.modEnums

Partial Friend Class frmDivDepLoc
    Inherits System.Windows.Forms.Form

#Region " Division Variables "

#End Region

#Region " Department Variables "

#End Region

#Region " Location Variables "

#End Region

#Region " General Ledger Variables "

#End Region

#Region " Payroll Group Variables "

#End Region

	''' <summary>
	''' Returns True only on success. On an error, the handler re-raises it, so the caller gets the
	''' error rather than a False result.
	''' </summary>
	Private Function PopulateControls(ByVal vlngEntityType As qgEntity) As Boolean

		'** Populate the entities maintenance details controls for the entity type.
		'** Called from: ValidatedPopulateControls, Form.Open.

		On Error GoTo PopulateControls_Error

        ' Keeps the caller's Populated value so it can be put back after the fill.
        Dim lblnPopulated As Boolean

        lblnPopulated = Populated
		' Code that reads Populated sees False for as long as the boxes are being filled.
		Populated = False

		Select Case vlngEntityType

            Case qgEntity.qgEntityDivision
                If mcolDivisions.Count > 0 Then
                    ' The collection is 1-based and the list is 0-based, so the first list row
                    ' (SelectedIndex 0) maps to Item(1).
                    mobjDivision = mcolDivisions.Item(lstDivision.SelectedIndex + 1)

                    If Not mobjDivision Is Nothing Then

                        ' A blank name shows "(None)" in the description and short code. The GL
                        ' code and logo boxes show the stored values of the selected division.
                        If Trim$(mobjDivision.DivisionName) = "" Then
                            txtDivisionDescription.Text = "(None)"
                            txtDivisionShortCode.Text = "(None)"
                            txtDivisionGLCode.Text = Trim$(mobjDivision.DivisionGLCode)
                            txtDivisionLogo.Text = mobjDivision.LogoLocation
                        Else
                            txtDivisionDescription.Text = Trim$(mobjDivision.DivisionName)
                            txtDivisionShortCode.Text = Trim$(mobjDivision.ShortCode)
                            txtDivisionGLCode.Text = Trim$(mobjDivision.DivisionGLCode)
                            ' An empty stored logo path clears the box and skips the path check
                            ' below.
                            If mobjDivision.LogoLocation = "" Then
                                txtDivisionLogo.Text = ""
                            Else
                                '** Check if we are executing from the development path.
                                If System.IO.Directory.Exists("C:\TALMEVIK Developer") Then
                                    '** Do we have read access to the location specified?
                                    '** If not, pick up the filename and add it to the datafiles subdirectory.
                                    If Not DriveExists(mobjDivision.LogoLocation) Then
                                        Dim lstrFileName As String
                                        lstrFileName = GetFileNameFromFileSpec(mobjDivision.LogoLocation)
                                        ' This rewrites the division object's own LogoLocation,
                                        ' not just the text box. For example, if
                                        ' GetFileNameFromFileSpec returns a.bmp, the path becomes
                                        ' StartupPath\datafiles\a.bmp.
                                        mobjDivision.LogoLocation = Application.StartupPath & "\" & "datafiles" & "\" & lstrFileName
                                    End If
                                End If
                                txtDivisionLogo.Text = mobjDivision.LogoLocation
                            End If

                        End If

                        '** Set enabling of command buttons.
                        EnableRecord(vlngEntityType)

                    End If
                Else
                    ' With no divisions, only these three boxes are cleared. txtDivisionLogo keeps
                    ' whatever it last showed, and EnableRecord is not called.
                    txtDivisionDescription.Text = ""
                    txtDivisionShortCode.Text = ""
                    txtDivisionGLCode.Text = ""
                End If
            Case qgEntity.qgEntityDepartment
                If mcolDepartments.Count > 0 Then
                    ' Same 1-based mapping as divisions: list row n maps to Item(n + 1).
                    mobjDepartment = mcolDepartments.Item(lstDepartment.SelectedIndex + 1)

                    If Not mobjDepartment Is Nothing Then

                        ' A blank name shows "(None)" in the description and short code, while the
                        ' GL code box still shows the stored value.
                        If Trim$(mobjDepartment.DepartmentName) = "" Then
                            txtDepartmentDescription.Text = "(None)"
                            txtDepartmentShortCode.Text = "(None)"
                            txtDepartmentGLCode.Text = Trim$(mobjDepartment.DepartmentGLCode)
                        Else
                            txtDepartmentDescription.Text = Trim$(mobjDepartment.DepartmentName)
                            txtDepartmentShortCode.Text = Trim$(mobjDepartment.ShortCode)
                            txtDepartmentGLCode.Text = Trim$(mobjDepartment.DepartmentGLCode)
                        End If

                        '** Set enabling of command buttons.
                        EnableRecord(vlngEntityType)

                    End If
                Else
                    txtDepartmentDescription.Text = ""
                    txtDepartmentShortCode.Text = ""
                    txtDepartmentGLCode.Text = ""
                End If
            Case qgEntity.qgEntityLocation
                If mcolLocations.Count > 0 Then
                    ' Same 1-based mapping as divisions, from lstLocation.
                    mobjLocation = mcolLocations.Item(lstLocation.SelectedIndex + 1)

                    If Not mobjLocation Is Nothing Then

                        If Trim$(mobjLocation.LocationName) = "" Then
                            txtLocationDescription.Text = "(None)"
                            txtLocationShortCode.Text = "(None)"
                            txtLocationGLCode.Text = Trim$(mobjLocation.LocationGLCode)
                        Else
                            txtLocationDescription.Text = Trim$(mobjLocation.LocationName)
                            txtLocationShortCode.Text = Trim$(mobjLocation.ShortCode)
                            txtLocationGLCode.Text = Trim$(mobjLocation.LocationGLCode)
                        End If

                        '** Set enabling of command buttons.
                        EnableRecord(vlngEntityType)

                    End If
                Else
                    txtLocationDescription.Text = ""
                    txtLocationShortCode.Text = ""
                    txtLocationGLCode.Text = ""
                End If
            Case qgEntity.qgEntityGLCodes
                If mcolGeneralLedgers.Count > 0 Then

                    ' The 0 set here is always overwritten before use, because the lookup below
                    ' runs only when an item has focus.
                    Dim llngIndex As Long
                    llngIndex = 0

                    ' The GL list uses the focused item, not a selection. If no item has focus,
                    ' nothing is updated: the boxes keep their old text and EnableRecord is not
                    ' called.
                    If Not lvwGLCodes.FocusedItem Is Nothing Then
                        llngIndex = lvwGLCodes.FocusedItem.Index

                        mobjGeneralLedger = mcolGeneralLedgers.Item(llngIndex + 1)
                        If Not mobjGeneralLedger Is Nothing Then
                            ' Here the blank test is on the code itself, and "(None)" goes in both
                            ' boxes.
                            If Trim$(mobjGeneralLedger.GLCode) = "" Then
                                txtGLCode.Text = "(None)"
                                txtGLCodeDescription.Text = "(None)"
                            Else
                                txtGLCode.Text = Trim$(mobjGeneralLedger.GLCode)
                                txtGLCodeDescription.Text = Trim$(mobjGeneralLedger.GLDescription)
                            End If

                            '** Set enabling of command buttons.
                            EnableRecord(vlngEntityType)

                        End If
                    End If
                Else
                    txtGLCode.Text = ""
                    txtGLCodeDescription.Text = ""
                End If

            Case qgEntity.qgEntityPayrollGroup

                If _dtPayrollGroup.Rows.Count > 0 Then

                    ' A DataTable is 0-based, so SelectedIndex is used without the +1 that the
                    ' collections need.
                    _drPayrollGroup = _dtPayrollGroup.Item(lstPayrollGroup.SelectedIndex)

                    ' There is no null check on the row here, unlike the other entity kinds.
                    If Trim$(_drPayrollGroup.strPayrollGroupName) = "" Then
                        txtPayrollGroup.Text = "(None)"
                    Else
                        txtPayrollGroup.Text = Trim$(_drPayrollGroup.strPayrollGroupName)
                    End If

                    '** Set enabling of command buttons.
                    EnableRecord(vlngEntityType)
                Else
                    txtPayrollGroup.Text = ""
                End If
		End Select

		' Restores Populated to exactly the value saved on entry.
		If Not lblnPopulated Then
			Populated = False
		Else
			Populated = True
		End If

		PopulateControls = True
		Exit Function

PopulateControls_Error: 
		'** Error handling.
		Dim objError As ErrObject
		objError = Err

		'** Return the error information.
		If UCase(objError.Source) = "GALNETEC" Then
			' Only errors raised under the bare GALNETEC source are renamed. Errors that already
			' carry a more specific source pass through unchanged.
			objError.Source = "frmDivDepLoc.PopulateDivisionControls"
		End If
		' Raising from inside the handler passes the error up to the caller of PopulateControls.
		objError.Raise(Err.Number, objError.Source, Err.Description)
		objError = Nothing
		Exit Function
    End Function

    Private Sub ModificationActions(ByVal vlngAction As qgModificationActionEnum)

        On Error GoTo ModificationActions_Error

        Select Case vlngAction
            Case qgModificationActionEnum.qgModActAdd
                ' Add switches to insert mode and marks the form dirty itself, so Dirty is not set
                ' here.
                ModificationAddNew()

            Case qgModificationActionEnum.qgModActDelete
                ' UpdateTreeView is flagged only when the delete reports success.
                If ModificationDeleteData() = True Then
                    UpdateTreeView = True
                End If
                ' Dirty is cleared after a delete whether it succeeded or not.
                Dirty = False

            Case qgModificationActionEnum.qgModActCancel
                ModificationUndo()
                ' After an undo the form holds no pending edits.
                Dirty = False

            Case qgModificationActionEnum.qgModActClose
                Me.Close()

            Case qgModificationActionEnum.qgModActSave
                ' If the save fails, Dirty stays True, so the edits still count as unsaved.
                If ModificationSave() = True Then
                    UpdateTreeView = True
                    Dirty = False
                End If

        End Select

        Exit Sub

ModificationActions_Error:

        Dim objError As ErrObject
        objError = Err

        ' Same error tagging as PopulateControls, with this method's name.
        If UCase(objError.Source) = "GALNETEC" Then
            objError.Source = "frmDivDepLoc.ModificationActions"
        End If
        objError.Raise(Err.Number, objError.Source, Err.Description)
        objError = Nothing

    End Sub

    Public Sub ModificationAddNew()

        '** Add a new record.
        '** Called from: Form.Open, ModificationActions.

        On Error GoTo ModificationAddNew_Error

        ' Insert mode must be set before the controls are cleared, so the next save treats the
        ' blank form as a new record.
        ModificationMode = qgModificationModeEnum.qgModificationModeInsert

        ClearCurrentTabControls()

        ' Marks the empty new record as a pending change.
        Dirty = True

        Exit Sub

ModificationAddNew_Error:

        Dim objError As ErrObject
        objError = Err

        ' Same error tagging, naming ModificationAddNew.
        If UCase(objError.Source) = "GALNETEC" Then
            objError.Source = "frmDivDepLoc.ModificationAddNew"
        End If
        objError.Raise(Err.Number, objError.Source, Err.Description)
        objError = Nothing

    End Sub

End Class
