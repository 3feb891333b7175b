' Runs the form's edit state for divisions, departments, locations, GL codes and payroll groups of
' the selected company, in five tabs indexed 0 to 4. Setting Dirty is the central switch: when
' editing starts in Update mode it tries to lock the company record, and then it calls
' EnableControls, EnableTabs and EnableRecord in that order to refresh buttons, tab pages and
' fields. Populated gates the Dirty setter, so loads done while Populated is False change no
' state. Initialise builds the collections, fills the form, picks the starting company and ends by
' clearing Dirty; TidyForm releases the business objects.
Option Strict On
Option Explicit On

Imports Crystal = CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared
Imports CYRITO
Imports IXVENOR.Datasets.Standard


Partial Friend Class frmDivDepLoc
    Inherits System.Windows.Forms.Form

    Public WithEvents cmdUndo As System.Windows.Forms.Button
    Public WithEvents cmdSave As System.Windows.Forms.Button
    Public WithEvents cmdDelete As System.Windows.Forms.Button
    Public WithEvents cmdAddNew As System.Windows.Forms.Button
    Public WithEvents cmdDivisionLogoBrowse As System.Windows.Forms.Button
    Public WithEvents txtDivisionLogo As System.Windows.Forms.TextBox
    Public WithEvents lblDivisionLogo As System.Windows.Forms.Label
    Public WithEvents fraPayrollGroup As System.Windows.Forms.Panel
    Public WithEvents lstPayrollGroup As System.Windows.Forms.ListBox
    Public WithEvents txtPayrollGroup As System.Windows.Forms.TextBox

    ''' <summary>
    ''' Company key to select when Initialise runs; -1 means no particular company, so the first
    ''' list entry is taken.
    ''' </summary>
    Public Property StartPKCompany() As Integer
        Get
            StartPKCompany = mlngStartPKCompany
        End Get
        Set(ByVal Value As Integer)
            mlngStartPKCompany = Value
        End Set
    End Property

    ''' <summary>
    ''' While False the Dirty setter does nothing at all, which lets the form load data into
    ''' controls without starting an edit or taking a lock.
    ''' </summary>
    Public Property Populated() As Boolean
        Get
            Populated = mblnPopulated
        End Get
        Set(ByVal Value As Boolean)
            mblnPopulated = Value
        End Set
    End Property

    Public Property UpdateTreeView() As Boolean
        Get
            UpdateTreeView = mblnUpdateTreeView
        End Get
        Set(ByVal Value As Boolean)
            mblnUpdateTreeView = Value
        End Set
    End Property

    ''' <summary>
    ''' Insert or Update; decides whether starting an edit needs a company lock and whether
    ''' EnableRecord may lock the fields of a non-modifiable record.
    ''' </summary>
    Public Property ModificationMode() As modEnums.qgModificationModeEnum
        Get
            ModificationMode = mlngModificationMode
        End Get
        Set(ByVal NewValue As modEnums.qgModificationModeEnum)
            mlngModificationMode = NewValue
        End Set
    End Property

    Public Property Dirty() As Boolean
        Get
            Dirty = mblnDirty
        End Get
        Set(ByVal Value As Boolean)

            ' Any failure is re-raised to whoever set Dirty, so the flag and the enabled controls
            ' may be left out of step if a later step fails.
            On Error GoTo Err_Handler

            If Populated Then

                Dim blnLocked As Boolean
                Dim strLockedBy As String
                Dim dtmLockedDate As DateTime

                ' The lock is tried only on the move from clean to dirty; setting True again while
                ' already dirty skips straight to refreshing the controls.
                If Not mblnDirty Then
                    If (Value = True) Then
                        ' An empty list on the current tab means there is nothing to update, so
                        ' the edit becomes an insert and the lock below is skipped. For example,
                        ' typing on the Division tab with no divisions listed sets Insert mode.
                        Select Case tabDivDepLocGL.SelectedIndex
                            Case 0 ' Division
                                If lstDivision.Items.Count = 0 Then
                                    'there are no items currently for the the control(s) to be processed
                                    Me.ModificationMode = modEnums.qgModificationModeEnum.qgModificationModeInsert
                                End If
                            Case 1 ' Department
                                If lstDepartment.Items.Count = 0 Then
                                    'there are no items currently for the the control(s) to be processed
                                    Me.ModificationMode = modEnums.qgModificationModeEnum.qgModificationModeInsert
                                End If
                            Case 2 ' Location
                                If lstLocation.Items.Count = 0 Then
                                    'there are no items currently for the the control(s) to be processed
                                    Me.ModificationMode = modEnums.qgModificationModeEnum.qgModificationModeInsert
                                End If
                            Case 3 ' GL Codes
                                If lvwGLCodes.Items.Count = 0 Then
                                    'there are no items currently for the the control(s) to be processed
                                    Me.ModificationMode = modEnums.qgModificationModeEnum.qgModificationModeInsert
                                End If
                            Case 4 ' Payroll Group
                                If lstPayrollGroup.Items.Count = 0 Then
                                    'there are no items currently for the the control(s) to be processed
                                    Me.ModificationMode = modEnums.qgModificationModeEnum.qgModificationModeInsert
                                End If
                        End Select

                        ' Only edits to existing records take the company lock; LockUnlockCompany
                        ' fills strLockedBy and dtmLockedDate, which on failure name the holder of
                        ' the lock.
                        If Me.ModificationMode = modEnums.qgModificationModeEnum.qgModificationModeUpdate Then
                            strLockedBy = gobjGlobalData.CurrentUser.UserName
                            blnLocked = LockUnlockCompany(CInt(mobjCompany.PKCompany), CYRITO.clsQTACBL.TorteTecRecLockEnum.qgRecordLock, strLockedBy, dtmLockedDate)
                            If blnLocked Then
                                ' The lock details are kept on the company object so the form
                                ' knows it holds the lock.
                                mobjCompany.Locked = True
                                mobjCompany.LockedBy = strLockedBy
                                mobjCompany.LockedDate = dtmLockedDate
                            Else
                                Call DisplayWarningMessage("Company record was locked by " & strLockedBy & " at " & dtmLockedDate & ".")

                                ' Populated is cleared around the reload so any Dirty assignment
                                ' made while the company is refilled is ignored, and then set back
                                ' because this code only runs when Populated was True.
                                Populated = False
                                Call PopulateCurrentCompany(Me.lstCompany.SelectedIndex)
                                Populated = True

                                ' Forcing Value to False makes the rest of the setter treat the
                                ' refused edit as a cancel, returning the form to its default
                                ' state.
                                Value = False
                            End If
                        End If
                    End If
                End If

                Dim lngCurrentState As qgFormStateEnum
                ' The chosen state drives EnableControls; going clean also resets the mode to
                ' Update, so each new edit starts from Update unless an empty list turns it into
                ' an insert.
                If Value Then
                    lngCurrentState = qgFormStateEnum.qgFormStateModification
                Else
                    lngCurrentState = qgFormStateEnum.qgFormStateDefault
                    Me.ModificationMode = modEnums.qgModificationModeEnum.qgModificationModeUpdate
                End If

                ' The field must be stored before the enabling calls, because EnableTabs reads
                ' Me.Dirty to decide which tab pages stay usable.
                mblnDirty = Value

                EnableControls(lngCurrentState)
                EnableTabs(Me.tabDivDepLocGL.SelectedIndex)
                ' The tab index is cast straight to qgEntity, so the order of the tab pages has to
                ' match the order of that enum.
                EnableRecord(CType(Me.tabDivDepLocGL.SelectedIndex, qgEntity))

            End If

Desired_Exit:
            Exit Property

' Only the generic "GALNETEC" source is replaced, so an error raised deeper keeps its own more
' specific location as it is re-raised upward.
Err_Handler:
            With Err
                If UCase(.Source) = "GALNETEC" Then .Source = "frmDivDepLoc.Dirty (Property Let)"

                .Raise(.Number, .Source, .Description)
            End With
        End Set
    End Property

    Private Function Initialise() As Boolean

        On Error GoTo Err_Handler

        ' Clearing Populated first keeps the Dirty setter inert while PopulateForm fills the
        ' controls.
        Me.Populated = False

        Call DisplayFormIcon(Me)

        mcolCompanys = New clsCompanys
        mcolDivisions = New clsDivisions
        mcolDepartments = New clsDepartments
        mcolLocations = New clsLocations
        mcolGeneralLedgers = New clsGeneralLedgers

        ' The payroll group table is held as a typed DataTable, unlike the other entities, which
        ' use collection classes.
        _dtPayrollGroup = New dstPayrollGroup.tblPayrollGroupDataTable

        UpdateTreeView = False

        Call PopulateForm()

        ' From here on Dirty assignments take effect, so the company selection below runs with the
        ' form treated as live.
        Me.Populated = True

        Dim lngIndex As Long

        ' With no start company the first entry is chosen; otherwise the list entry whose item
        ' data matches the key is looked up.
        If StartPKCompany = -1 Then
            lstCompany.SelectedIndex = 0
        Else
            lngIndex = GetListIndexFromItemDataListBox(lstCompany, StartPKCompany)
            lstCompany.SelectedIndex = CInt(lngIndex)
        End If

        '20030630 Fault 5762
        If lstCompany.SelectedIndex = -1 Then
            lstCompany.SelectedIndex = 0
        End If

        '20030927 Fault 6132
        Me.tabDivDepLocGL.SelectTab(0)

        ' Setting Dirty to False with Populated now True runs the full enabling chain, so the
        ' buttons, tabs and fields match a clean form on the first tab.
        Me.Dirty = False

Desired_Exit:
        Exit Function

' The error goes back to the caller with its number and description unchanged; only the generic
' source is replaced.
Err_Handler:
        With Err
            If UCase(.Source) = "GALNETEC" Then .Source = "frmDivDepLoc.Initialise"

            .Raise(.Number, .Source, .Description)
        End With

    End Function

    ''' <summary>
    ''' Turns the form state into button and list states. In Default the current tab's list is
    ''' usable and Delete depends on whether that list has items; in Modification Add and Delete are
    ''' off, Save and Undo are on and the current list is frozen.
    ''' </summary>
    Private Sub EnableControls(ByVal vlngState As qgFormStateEnum)

        On Error GoTo Err_Handler

        Dim lngCurrentPage As Integer

        ' A state outside these two cases falls through with no button changes, and only the
        ' rights and payroll checks below apply.
        Select Case vlngState
            Case qgFormStateEnum.qgFormStateDefault
                cmdAddNew.Enabled = True

                lngCurrentPage = tabDivDepLocGL.SelectedIndex
                Select Case lngCurrentPage
                    Case 0
                        lstDivision.Enabled = True

                        ' Delete is offered only when something can be selected, for example a
                        ' Department list with 0 items leaves Delete disabled.
                        If lstDivision.Items.Count > 0 Then
                            cmdDelete.Enabled = True
                        Else
                            cmdDelete.Enabled = False
                        End If
                    Case 1
                        lstDepartment.Enabled = True

                        If lstDepartment.Items.Count > 0 Then
                            cmdDelete.Enabled = True
                        Else
                            cmdDelete.Enabled = False
                        End If
                    Case 2
                        lstLocation.Enabled = True

                        If lstLocation.Items.Count > 0 Then
                            cmdDelete.Enabled = True
                        Else
                            cmdDelete.Enabled = False
                        End If
                    Case 3
                        lvwGLCodes.Enabled = True

                        If lvwGLCodes.Items.Count > 0 Then
                            cmdDelete.Enabled = True
                        Else
                            cmdDelete.Enabled = False
                        End If
                    Case 4
                        lstPayrollGroup.Enabled = True

                        If lstPayrollGroup.Items.Count > 0 Then
                            cmdDelete.Enabled = True
                        Else
                            cmdDelete.Enabled = False
                        End If

                        ' A company that does not use payroll groups for report distribution gets
                        ' neither Add nor Delete on this tab, whatever the list holds.
                        If mobjCompany.UsePayrollGroupsForReportDistribution = False Then
                            cmdAddNew.Enabled = False
                            cmdDelete.Enabled = False
                        End If
                End Select

                ' With nothing changed there is nothing to save or undo, so only the close button
                ' and the company list stay open to the user.
                cmdSave.Enabled = False
                cmdUndo.Enabled = False
                cmdClose.Enabled = True
                lstCompany.Enabled = True
            Case qgFormStateEnum.qgFormStateModification
                cmdAddNew.Enabled = False
                cmdDelete.Enabled = False

                cmdSave.Enabled = True
                cmdUndo.Enabled = True
                cmdClose.Enabled = True

                lngCurrentPage = tabDivDepLocGL.SelectedIndex
                Select Case lngCurrentPage
                    Case 0
                        lstDivision.Enabled = False
                    Case 1
                        lstDepartment.Enabled = False
                    Case 2
                        lstLocation.Enabled = False
                    Case 3
                        lvwGLCodes.Enabled = False
                    Case 4
                        lstPayrollGroup.Enabled = False
                End Select

                ' The company list stays usable during an edit only when it already has the focus;
                ' otherwise it is disabled so the company cannot change under an unsaved edit.
                If Me.ActiveControl.Name = "lstCompany" Then
                    lstCompany.Enabled = True
                Else
                    lstCompany.Enabled = False
                End If
        End Select

        '20020403 Fault 4338
        If Not gobjGlobalData.CurrentUserCompany Is Nothing Then
            If gobjGlobalData.CurrentUserCompany.CompanyEdit = False Then
                cmdAddNew.Enabled = qgEnabled.qgDisabled
                cmdDelete.Enabled = qgEnabled.qgDisabled
                cmdSave.Enabled = qgEnabled.qgDisabled
            End If
        End If

        ' The payroll group panel is shown and enabled only for companies that use payroll groups
        ' for report distribution.
        If mobjCompany.UsePayrollGroupsForReportDistribution = False Then
            fraPayrollGroup.Visible = False
            fraPayrollGroup.Enabled = False
        Else
            fraPayrollGroup.Visible = True
            fraPayrollGroup.Enabled = True
        End If

Desired_Exit:
        Exit Sub

Err_Handler:
        With Err
            If UCase(.Source) = "GALNETEC" Then .Source = "frmDivDepLoc.EnableControls"

            .Raise(.Number, .Source, .Description)
        End With

    End Sub

    ''' <summary>
    ''' While an edit is pending only the current tab page stays enabled, which keeps the user on
    ''' the record being changed; when clean all five pages are enabled. In either case only the
    ''' frame of the current tab is enabled.
    ''' </summary>
    Private Function EnableTabs(ByVal vlngCurrentTab As Integer) As Boolean

        On Error GoTo Err_Handler

        Select Case vlngCurrentTab
            Case 0 'Division
                ' Reads the Dirty property, so it relies on the setter having stored the new value
                ' before calling this function.
                If Me.Dirty = True Then
                    tabDivDepLocGL.TabPages(0).Enabled = True
                    tabDivDepLocGL.TabPages(1).Enabled = False
                    tabDivDepLocGL.TabPages(2).Enabled = False
                    tabDivDepLocGL.TabPages(3).Enabled = False
                    tabDivDepLocGL.TabPages(4).Enabled = False
                Else
                    tabDivDepLocGL.TabPages(0).Enabled = True
                    tabDivDepLocGL.TabPages(1).Enabled = True
                    tabDivDepLocGL.TabPages(2).Enabled = True
                    tabDivDepLocGL.TabPages(3).Enabled = True
                    tabDivDepLocGL.TabPages(4).Enabled = True
                End If

                fraDivision.Enabled = True
                fraDepartment.Enabled = False
                fraLocation.Enabled = False
                fraGLCode.Enabled = False
                fraPayrollGroup.Enabled = False
            Case 1 'Department
                If Me.Dirty = True Then
                    tabDivDepLocGL.TabPages(0).Enabled = False
                    tabDivDepLocGL.TabPages(1).Enabled = True
                    tabDivDepLocGL.TabPages(2).Enabled = False
                    tabDivDepLocGL.TabPages(3).Enabled = False
                    tabDivDepLocGL.TabPages(4).Enabled = False
                Else
                    tabDivDepLocGL.TabPages(0).Enabled = True
                    tabDivDepLocGL.TabPages(1).Enabled = True
                    tabDivDepLocGL.TabPages(2).Enabled = True
                    tabDivDepLocGL.TabPages(3).Enabled = True
                    tabDivDepLocGL.TabPages(4).Enabled = True
                End If

                fraDivision.Enabled = False
                fraDepartment.Enabled = True
                fraLocation.Enabled = False
                fraGLCode.Enabled = False
                fraPayrollGroup.Enabled = False
            Case 2 'Location
                If Me.Dirty = True Then
                    tabDivDepLocGL.TabPages(0).Enabled = False
                    tabDivDepLocGL.TabPages(1).Enabled = False
                    tabDivDepLocGL.TabPages(2).Enabled = True
                    tabDivDepLocGL.TabPages(3).Enabled = False
                    tabDivDepLocGL.TabPages(4).Enabled = False
                Else
                    tabDivDepLocGL.TabPages(0).Enabled = True
                    tabDivDepLocGL.TabPages(1).Enabled = True
                    tabDivDepLocGL.TabPages(2).Enabled = True
                    tabDivDepLocGL.TabPages(3).Enabled = True
                    tabDivDepLocGL.TabPages(4).Enabled = True
                End If

                fraDivision.Enabled = False
                fraDepartment.Enabled = False
                fraLocation.Enabled = True
                fraGLCode.Enabled = False
                fraPayrollGroup.Enabled = False
            Case 3 'GL Codes
                If Me.Dirty = True Then
                    tabDivDepLocGL.TabPages(0).Enabled = False
                    tabDivDepLocGL.TabPages(1).Enabled = False
                    tabDivDepLocGL.TabPages(2).Enabled = False
                    tabDivDepLocGL.TabPages(3).Enabled = True
                    tabDivDepLocGL.TabPages(4).Enabled = False
                Else
                    tabDivDepLocGL.TabPages(0).Enabled = True
                    tabDivDepLocGL.TabPages(1).Enabled = True
                    tabDivDepLocGL.TabPages(2).Enabled = True
                    tabDivDepLocGL.TabPages(3).Enabled = True
                    tabDivDepLocGL.TabPages(4).Enabled = True
                End If

                fraDivision.Enabled = False
                fraDepartment.Enabled = False
                fraLocation.Enabled = False
                fraPayrollGroup.Enabled = False

                '08/01/2003 - Allow the GL Code to be added or deleted even if no events have been defined
                If mobjCompany.GLCodeEventLength > 0 Then
                    fraGLCode.Enabled = True
                Else
                    fraGLCode.Enabled = False
                    Call DisplayWarningMessage("GL Codes can not be added because the GL Code Format does not contain the element category." & vbNewLine & vbNewLine & _
                                                "In order to define this select the GL Codes tab from the Company Maintenance form.")
                End If
        Case 4 'Payroll Group
                If Me.Dirty = True Then
                    tabDivDepLocGL.TabPages(0).Enabled = False
                    tabDivDepLocGL.TabPages(1).Enabled = False
                    tabDivDepLocGL.TabPages(2).Enabled = False
                    tabDivDepLocGL.TabPages(3).Enabled = False
                    tabDivDepLocGL.TabPages(4).Enabled = True
                Else
                    tabDivDepLocGL.TabPages(0).Enabled = True
                    tabDivDepLocGL.TabPages(1).Enabled = True
                    tabDivDepLocGL.TabPages(2).Enabled = True
                    tabDivDepLocGL.TabPages(3).Enabled = True
                    tabDivDepLocGL.TabPages(4).Enabled = True
                End If

                fraDivision.Enabled = False
                fraDepartment.Enabled = False
                fraLocation.Enabled = False
                fraGLCode.Enabled = False
                fraPayrollGroup.Enabled = True

        End Select

        ' Runs after the tab-specific settings, so for a company without payroll groups the fifth
        ' page is disabled and its caption blanked even if the code above had enabled it.
        If mobjCompany.UsePayrollGroupsForReportDistribution = False Then
            tabDivDepLocGL.TabPages(4).Enabled = False
            tabDivDepLocGL.TabPages(4).Text = ""
        Else
            tabDivDepLocGL.TabPages(4).Enabled = True
            tabDivDepLocGL.TabPages(4).Text = "Payroll Group"
        End If

        ' Only a run with no error reaches this return, so True means the tab settings were fully
        ' applied.
        Return True

Desired_Exit:
        Exit Function

Err_Handler:
        With Err
            If UCase(.Source) = "GALNETEC" Then .Source = "frmDivDepLoc.EnableTabs"

            .Raise(.Number, .Source, .Description)
        End With

    End Function

    ''' <summary>
    ''' Sets which fields of the current record can be edited. A record marked not modifiable is
    ''' locked only in Update mode, because an insert is always a new record; each GL code part
    ''' field is enabled only when the company's format gives it a length.
    ''' </summary>
    Private Function EnableRecord(ByVal vlngEntityType As qgEntity) As Boolean

        On Error GoTo Err_Handler

        Select Case vlngEntityType

            Case qgEntity.qgEntityDivision
                If mobjDivision.Modifiable = False And Me.ModificationMode = modEnums.qgModificationModeEnum.qgModificationModeUpdate Then
                    txtDivisionDescription.Enabled = False
                    txtDivisionShortCode.Enabled = False
                    cmdDelete.Enabled = qgEnabled.qgDisabled
                    txtDivisionLogo.Enabled = False
                    cmdDivisionLogoBrowse.Enabled = False
                Else
                    txtDivisionDescription.Enabled = True
                    txtDivisionShortCode.Enabled = True
                    cmdDelete.Enabled = True
                    If gobjGlobalData.Specialist Then
                        txtDivisionLogo.Enabled = True
                        cmdDivisionLogoBrowse.Enabled = True
                    End If
                End If

                ' The division's GL part length from the company format also caps the text box; a
                ' length of 3 sets MaxLength to 3, and a length of 0 disables the field and its
                ' label.
                If mobjCompany.GLCodeDivisionLength > 0 Then
                    lblDivisionGLCode.Enabled = True
                    txtDivisionGLCode.Enabled = True
                    txtDivisionGLCode.MaxLength = CInt(mobjCompany.GLCodeDivisionLength)
                Else
                    lblDivisionGLCode.Enabled = False
                    txtDivisionGLCode.Enabled = False
                End If

                ' The logo label follows the specialist flag; the logo box and browse button are
                ' switched on by the specialist check above.
                If gobjGlobalData.Specialist Then
                    lblDivisionLogo.Enabled = True
                Else
                    lblDivisionLogo.Enabled = False
                End If

                ' Applied after the mode check, so a non-modifiable division can never be deleted,
                ' even while in Insert mode.
                If mobjDivision.Modifiable = False Then
                    cmdDelete.Enabled = False
                End If

            Case qgEntity.qgEntityDepartment
                ' Same pattern as divisions: fields are locked only for a non-modifiable
                ' department that already exists.
                If mobjDepartment.Modifiable = False And Me.ModificationMode = modEnums.qgModificationModeEnum.qgModificationModeUpdate Then
                    txtDepartmentDescription.Enabled = False
                    txtDepartmentShortCode.Enabled = False
                    cmdDelete.Enabled = False
                Else
                    txtDepartmentDescription.Enabled = True
                    txtDepartmentShortCode.Enabled = True
                    cmdDelete.Enabled = True
                End If

                If mobjCompany.GLCodeDepartmentLength > 0 Then
                    lblDepartmentGLCode.Enabled = True
                    txtDepartmentGLCode.Enabled = True
                    txtDepartmentGLCode.MaxLength = CInt(mobjCompany.GLCodeDepartmentLength)
                Else
                    lblDepartmentGLCode.Enabled = False
                    txtDepartmentGLCode.Enabled = False
                End If

                If mobjDepartment.Modifiable = False Then
                    cmdDelete.Enabled = False
                End If

            Case qgEntity.qgEntityLocation
                If mobjLocation.Modifiable = False And Me.ModificationMode = modEnums.qgModificationModeEnum.qgModificationModeUpdate Then
                    txtLocationDescription.Enabled = False
                    txtLocationShortCode.Enabled = False
                    cmdDelete.Enabled = False
                Else
                    txtLocationDescription.Enabled = True
                    txtLocationShortCode.Enabled = True
                    cmdDelete.Enabled = True
                End If

                ' The company's location part length sets the box's MaxLength, and a length of 0
                ' disables the location GL code entry.
                If mobjCompany.GLCodeLocationLength > 0 Then
                    lblLocationGLCode.Enabled = True
                    txtLocationGLCode.Enabled = True
                    txtLocationGLCode.MaxLength = CInt(mobjCompany.GLCodeLocationLength)
                Else
                    lblLocationGLCode.Enabled = False
                    txtLocationGLCode.Enabled = False
                End If

                If mobjLocation.Modifiable = False Then
                    cmdDelete.Enabled = False
                End If

            Case qgEntity.qgEntityGLCodes
                If mobjGeneralLedger.Modifiable = False And Me.ModificationMode = modEnums.qgModificationModeEnum.qgModificationModeUpdate Then
                    txtGLCode.Enabled = False
                    txtGLCodeDescription.Enabled = False
                    cmdDelete.Enabled = False
                Else
                    txtGLCode.Enabled = True
                    txtGLCodeDescription.Enabled = True
                    cmdDelete.Enabled = True
                End If

                ' A GL code can only be entered when the company format has an event part, and its
                ' length caps the code box; this check runs after the modifiable check and can
                ' turn fields back on that it locked.
                If mobjCompany.GLCodeEventLength > 0 Then
                    lblLocationGLCode.Enabled = True
                    txtGLCode.Enabled = True
                    txtGLCodeDescription.Enabled = True
                    txtGLCode.MaxLength = CInt(mobjCompany.GLCodeEventLength)
                Else
                    txtGLCode.Enabled = False
                    txtGLCodeDescription.Enabled = False
                End If

                '20031216 Fault 9006
                If Not Me.ModificationMode = modEnums.qgModificationModeEnum.qgModificationModeInsert Then
                    If txtGLCode.Text = "(None)" Then
                        txtGLCode.Enabled = False
                        txtGLCodeDescription.Enabled = False
                    End If
                End If

                ' A non-modifiable GL code is never deletable, whatever the mode.
                If mobjGeneralLedger.Modifiable = False Then
                    cmdDelete.Enabled = False
                End If

            Case qgEntity.qgEntityPayrollGroup
                ' The payroll group named "(None)" is fixed in Update mode; its name cannot be
                ' changed and it cannot be deleted. In Insert mode the name box stays open.
                If _drPayrollGroup.strPayrollGroupName = "(None)" And Me.ModificationMode = modEnums.qgModificationModeEnum.qgModificationModeUpdate Then
                    txtPayrollGroup.Enabled = False
                    cmdDelete.Enabled = False
                Else
                    txtPayrollGroup.Enabled = True
                    cmdDelete.Enabled = True
                End If

        End Select

        '20020403 Fault 4338
        If Not gobjGlobalData.CurrentUserCompany Is Nothing Then
            If gobjGlobalData.CurrentUserCompany.CompanyEdit = False Then
                cmdDelete.Enabled = qgEnabled.qgDisabled
            End If
        End If

Desired_Exit:
        Exit Function

Err_Handler:
        With Err
            If UCase(.Source) = "GALNETEC" Then .Source = "frmDivDepLoc.EnableRecord"

            .Raise(.Number, .Source, .Description)
        End With

    End Function

    ''' <summary>
    ''' Drops the form's references to the current company, division, department, location and GL
    ''' code objects and to their collections.
    ''' </summary>
    Private Sub TidyForm()

        On Error GoTo Err_Handler

        mobjCompany = Nothing
        mcolCompanys = Nothing

        mobjDivision = Nothing
        mcolDivisions = Nothing

        mobjDepartment = Nothing
        mcolDepartments = Nothing

        mobjLocation = Nothing
        mcolLocations = Nothing


        mobjGeneralLedger = Nothing
        mcolGeneralLedgers = Nothing


Desired_Exit:
        Exit Sub

Err_Handler:
        ' The generic source is replaced with this method's name so the error shows where tidying
        ' failed.
        With Err
            If UCase(.Source) = "GALNETEC" Then .Source = "frmDivDepLoc.TidyForm"

            .Raise(.Number, .Source, .Description)
        End With
    End Sub

End Class
