Option Explicit On

Imports CYRITO

Partial Friend Class frmDefaultCompanyTemplate
    Inherits System.Windows.Forms.Form

    '------------------------------------------------------------
    'properties
    '------------------------------------------------------------
    Public Property Populated() As Boolean
        Get
            '   *** GENERATED CODE ***
            'return value
            '*******************************************************************************
            ' *** ROUTINE: Populated *** [Property Get]
            Populated = mblnPopulated

        End Get
        Set(ByVal NewValue As Boolean)
            '   *** GENERATED CODE ***
            'set value
            '*******************************************************************************
            ' *** ROUTINE: Populated *** [Property Let]
            mblnPopulated = NewValue

        End Set
    End Property

    Public Property CheckBoxesSet() As Boolean
        Get
            CheckBoxesSet = mblnCheckBoxesSet
        End Get
        Set(ByVal blnNewValue As Boolean)

            mblnCheckBoxesSet = blnNewValue

        End Set
    End Property

    Public Property ModificationMode() As qgModificationModeEnum
        Get
            '   *** GENERATED CODE ***
            'return value
            '*******************************************************************************
            ' *** ROUTINE: ModificationMode *** [Property Get]
            '
            ' *** Description:
            '   A Long - may be one of three state enumerations:
            '   qgSSPModeNone, qgSSPModeInsert or qgSSPModeUpdate (see enumerations)
            '*******************************************************************************
            ModificationMode = mlngModificationMode

        End Get
        Set(ByVal NewValue As qgModificationModeEnum)
            mlngModificationMode = NewValue
            '   *** GENERATED CODE ***
            'set value
            '*******************************************************************************
            ' *** ROUTINE: ModificationMode *** [Property Let]
            '
            ' *** Description:
            '   A Long - may be one of three state enumerations:
            '   qgSSPModeNone, qgSSPModeInsert or qgSSPModeUpdate (see enumerations)
            '*******************************************************************************

        End Set
    End Property

    Public Property Dirty() As Boolean
        Get
            '   *** GENERATED CODE ***
            'update cmdSave Enabled based on state of Dirty
            '*******************************************************************************
            ' *** ROUTINE: Dirty ***
            '
            ' *** Description:
            '   Set cmdSave enabled if the form is dirty...
            '   regardless of wheher in modify (and therefore data valid) or modify (and therefore default)
            '   - and if not Populated then don't do anything
            '*******************************************************************************

            Dirty = mblnDirty

        End Get
        Set(ByVal NewValue As Boolean)
            Dim eFormState As qgFormStateEnum

            On Error GoTo DirtyErrTrap

            ' Changes made before Populated is True are ignored, so control events fired while
            ' filling the form cannot mark it dirty.
            If Populated Then

                If mblnDirty = False Then

                    If NewValue Then
                    End If

                End If

                ' True puts the form in modification state (Save on, Apply To All off). False
                ' returns it to default state (Save off).
                If NewValue Then
                    eFormState = qgFormStateEnum.qgFormStateModification
                Else
                    eFormState = qgFormStateEnum.qgFormStateDefault
                End If
                mblnDirty = NewValue

                EnableControls(eFormState)

            End If

            Exit Property

DirtyErrTrap:
            ' The source is renamed only when it is the bare project name (in any case). Errors
            ' already tagged by a deeper routine keep their source, and all errors are raised
            ' again to the caller.
            With Err
                If UCase(.Source) = "GALNETEC" Then
                    .Source = "frmDefaultCompany.Dirty (Property Let)"
                End If
                .Raise(Err.Number, .Source, Err.Description)
            End With

        End Set
    End Property

    '------------------------------------------------------------
    'procedures
    '------------------------------------------------------------
    Private Function Initialise() As Boolean

        ' Populated is held False while the form is filled and set True only at the end, so
        ' filling the controls does not mark the form dirty.
        On Error GoTo Initialise_Error

        'setting Populated to true (here at the start) causes
        'the control change events to set dirty when chanhed -
        'things are set false/true in teh correct order to
        'achieve this

        Populated = False

        '*** GENERATED CODE - Display the appropriate form logo ***
        '*** To turn OFF, change this variable in the GENERATOR ***
        Call DisplayFormIcon(Me)

        'populate user data and seutp datatabes
        PopulateSections(gobjGlobalData.CurrentUser.FKCurrentSection)

        'populate the form
        Call PopulateForm()

        ' The form always opens on the first tab, whatever tab was last selected in the designer.
        tabCompany.SelectedIndex = 0

        '*** GENERATED CODE ***
        'SSP is populated now...
        'when one of the control change events in INITIALISE, e.g. radbtnEmployer_Click,
        'fires that sets dirty it's going to alter the data on the form (mcolselected of PAyeschemEmployers say)
        'incorrectly - so set Populated to true just before exiting  ... but be aware of this, any
        'additional control events that are raised as part of initialisation need to be coded to
        'account for Populated
        Populated = True
        ' Populated must already be True here, because the Dirty setter does nothing while
        ' Populated is False. This call runs EnableControls in the default state, which turns Save
        ' off.
        Dirty = False

        ' This comes after the Dirty call, which enables Apply To All for bureau users; so Apply
        ' To All stays off once the form opens, until Dirty later goes back to False.
        btnApplyToAllCompanies.Enabled = False

        Exit Function

Initialise_Error:
        With Err
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmDefaultCompany.Initialise"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function

    ''' <summary>
    ''' This sets the buttons and visibility for the given state and the user's edition. It is
    ''' called on every change to Dirty once the form is populated.
    ''' </summary>
    Private Sub EnableControls(ByVal vlngState As qgFormStateEnum)

        On Error GoTo EnableControlsError

        Select Case vlngState

            Case qgFormStateEnum.qgFormStateDefault
                cmdSave.Enabled = False
                cmdClose.Enabled = True

            Case qgFormStateEnum.qgFormStateModification
                cmdSave.Enabled = True
                cmdClose.Enabled = True

        End Select

        ' Outside bureau and specialist, holiday credits stay hidden and Apply To All stays off.
        ' Otherwise Apply To All is only on in default state, so unsaved changes can't be pushed
        ' to all companies.
        If gobjGlobalData.Bureau = False And gobjGlobalData.Specialist = False Then

            'the following only applies to a bureau version
            chkShowHolidayCredits.Visible = False
            btnApplyToAllCompanies.Enabled = False
        Else
            'the following only applies to a bureau version
            Select Case vlngState

                Case qgFormStateEnum.qgFormStateDefault
                    'default
                    btnApplyToAllCompanies.Enabled = True

                Case qgFormStateEnum.qgFormStateModification
                    'not yet saved
                    btnApplyToAllCompanies.Enabled = False

            End Select

        End If
        ' The paid tax month can only be picked when the annual option is checked; this check runs
        ' on every state change.
        If optAnnual.Checked = True Then
            cboPaidTaxMonth.Enabled = True
        Else
            cboPaidTaxMonth.Enabled = False
        End If

        ' The section chooser is shown only for bureau or specialist users in QPay mode; otherwise
        ' the section comes from the user's current section alone.
        If (gobjGlobalData.Bureau = True Or gobjGlobalData.Specialist = True) And gobjGlobalData.CurrentUser.QPayMode = True Then

            lblSection.Visible = True
            cboSection.Visible = True

        Else
            lblSection.Visible = False
            cboSection.Visible = False

        End If

        If gobjGlobalData.CurrentConfiguration.EnumFeatureSet = 1 Or gobjGlobalData.CurrentConfiguration.EnumFeatureSet = 2 Or gobjGlobalData.CurrentConfiguration.EnumFeatureSet = 3 Or gobjGlobalData.CurrentConfiguration.EnumFeatureSet = 4 Then

        Else
        End If

        Exit Sub

EnableControlsError:
        With Err
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmDefaultCompany.EnableControls"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Sub

    Private Sub TidyForm()

        On Error GoTo TidyFormError

TidyFormExit:

        '*** GENERATED CODE ***
        '*******************************************************************************
        ' *** ROUTINE: TidyForm *** [procedure]
        ' release objects for the form
        '*******************************************************************************
        'this increases memory available to the application
        'whilst the Form is still open - these are not
        'set to nothing as the garbage collector is potentially
        'more efficient than the programmer at reclaiming this
        'resource
        Exit Sub

TidyFormError:
        With Err
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmDefaultCompany.TidyForm"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Sub

    ''' <summary>
    ''' CInt is applied to the key, so a key that cannot be converted to Integer, or is out of its
    ''' range, raises an error.
    ''' </summary>
    Private Function LockUnlockUser(ByVal vlngPKUser As Object, ByVal vlngAction As clsQTACBL.TorteTecRecLockEnum, ByRef rstrUserName As String, ByRef rdtmLockDate As Date) As Boolean

        On Error GoTo LockUnlockUserLockUnlockUserError

        '*** GENERATED CODE ***
        'locks or unlocks the passed user to the passed action
        '*******************************************************************************
        ' *** ROUTINE: Function LockUnlockUser *** [procedure]
        '
        ' *** Parameters:
        '   [in]vlngPKUser
        '       the primary key of the user to lock or unlock
        '   [in]vlngAction
        '       an enumeration to describe the action to be taken - valid options
        '       qgRecLockOpLock, qgRecLockOpUnlock
        '   [in]rstrUserName
        '       the current user name
        '   [in]rdtmLockDate
        '       the current lock date
        ' *** Returns:
        '   the result of the lock or unlock request
        '*******************************************************************************

        '*** GENERATED CODE - Specialised function
        LockUnlockUser = gobjCYRITO.TorteTecLockUnlockUser(CInt(vlngPKUser), vlngAction)

        Exit Function

LockUnlockUserLockUnlockUserError:
        With Err
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmDefaultCompany.LockUnlockUser"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function

    ''' <summary>
    ''' The date masks and fixed lists are reset first, and the saved template is loaded only after
    ''' that. Loading a record needs every list already filled to select its values.
    ''' </summary>
    Private Sub PopulateForm()

        '*** GENERATED CODE ***
        'Populate the form - start here and then call into specific methods
        '*******************************************************************************
        ' *** ROUTINE: PopulateForm ***
        '
        ' *** Description:
        '       Populate the form - start here and then call into specific methods
        '*******************************************************************************
        Dim objDefaultCompanys As clsDefaultCompanys
        Dim objDefaultCompany As clsDefaultCompany
        Dim objLUBFFs As clsLUBACSFileFormats
        Dim objLUPayFrequencies As clsLUPayFrequencys
        Dim intLoop As Integer
        Dim lngSection As Integer

        On Error GoTo PopulateFormError

        lngSection = 0
        objLUPayFrequencies = New clsLUPayFrequencys
        objLUBFFs = New clsLUBACSFileFormats

        'these collections are used to lookup the combo boxes (match)
        mcolGLCodeCategories = New Collection

        ' Each name is padded to 11 characters, so matching against these needs the same trailing
        ' spaces.
        mcolGLCodeCategories.Add("Company    ")
        mcolGLCodeCategories.Add("Division   ")
        mcolGLCodeCategories.Add("Department ")
        mcolGLCodeCategories.Add("Location   ")
        mcolGLCodeCategories.Add("Element    ")

        'pre-set mask - this will be changed if the pre-defined date (payslip date or payperiod end) exists
        'set masks
        '*** NOTE: MIGRATION ***
        'VB5 allowed EmptyMask on a masked edit box, VB6 does not allow this
        'set to null, then change to proper mask
        mecWeekPayslipDate.Mask = ""
        mecWeekPayslipDate.Text = ""
        mecWeekPayslipDate.Mask = DateMask()

        mecTwoWeekPayslipDate.Mask = ""
        mecTwoWeekPayslipDate.Text = ""
        mecTwoWeekPayslipDate.Mask = DateMask()

        mecFourWeekPayslipDate.Mask = ""
        mecFourWeekPayslipDate.Text = ""
        mecFourWeekPayslipDate.Mask = DateMask()

        mecWeekPayPeriodEnd.Mask = ""
        mecWeekPayPeriodEnd.Text = ""
        mecWeekPayPeriodEnd.Mask = DateMask()

        mecTwoWeekPayPeriodEnd.Mask = ""
        mecTwoWeekPayPeriodEnd.Text = ""
        mecTwoWeekPayPeriodEnd.Mask = DateMask()

        mecFourWeekPayPeriodEnd.Mask = ""
        mecFourWeekPayPeriodEnd.Text = ""
        mecFourWeekPayPeriodEnd.Mask = DateMask()

        mecMonthPayslipDate.Mask = ""
        mecMonthPayslipDate.Text = ""
        mecMonthPayslipDate.Mask = DateMask()

        mecMonthPayPeriodEnd.Mask = ""
        mecMonthPayPeriodEnd.Text = ""
        mecMonthPayPeriodEnd.Mask = DateMask()

        'populate combos with fixed values
        Call PopulateFixedValueCombos()
        Call PopulateLUPayFrequencyCombo()
        Call PopulateLUBACSFileFormatCombo()
        Call PopulateLUBanks()
        Call PopulateTaxDistricts()

        'Populate the non-bound lookup combos for Tax District - collection and combo box
        Call PopulateTaxDistrictCombo()

        'populates non-bound LUPaayslipTypes, LUNICalcMethod and LUPayMeth combo boxes
        'populates collection
        Call PopulatePayslipType()
        Call PopulateCalculationMethodCombo()
        Call PopulatePaymentMethodCombo()

        'populates comob and collection
        Call PopulateNICode()

        'set up month List 1 - 12 for PAid Tax Month combo
        cboPaidTaxMonth.Items.Clear()

        ' The items are the integers 1 to 12, so month = SelectedIndex + 1; the default index 0 is
        ' month 1.
        For intLoop = 1 To 12
            cboPaidTaxMonth.Items.Add(intLoop)
        Next

        'set default
        cboPaidTaxMonth.SelectedIndex = 0

        'now get the department
        lngSection = ReturnSectionPKFromCbo()

        objDefaultCompanys = New clsDefaultCompanys

        ' One default template is held per section. If one is found, the form edits it; if none is
        ' found, it switches to insert and fills in default values.
        If gobjCYRITO.TorteTecSelectEntityByFK("DefaultCompany", "Section", lngSection, objDefaultCompanys, "") Then

            ModificationMode = qgModificationModeEnum.qgModificationModeUpdate

            ' Only the first record returned is used; the collection index starts at 1.
            objDefaultCompany = objDefaultCompanys(1)
            With objDefaultCompany
                ' A stored -1 is shown as 0, and the loaded object is changed before the controls
                ' are filled.
                If .BasicPayAdjustment = -1 Then
                    .BasicPayAdjustment = 0
                End If
                ' This PK stays 0 in insert mode, because the Integer field is never set.
                mlngPKDefaultCompany = CInt(.PKDefaultCompany)
                PopulateCompanyControls(objDefaultCompany)
            End With

        Else

            ModificationMode = qgModificationModeEnum.qgModificationModeInsert

            SetDefaultValues()

        End If

        Exit Sub

PopulateFormError:
        With Err
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmDefaultCompany.PopulateForm"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Sub
    ''' <summary>
    ''' Every list is cleared before it is filled, so running this again does not duplicate items.
    ''' </summary>
    Private Sub PopulateFixedValueCombos()

        '*** GENERATED CODE ***
        'Populate the fixed value combos - those populated on INITIALISE - 
        '*******************************************************************************
        ' *** ROUTINE: PopulateFixedValueCombos ***
        '
        ' *** Description:
        '       Populate the fixed value combos - those populated on INITIALISE - note 
        '       that these are the combos that are populated from programmed values
        '*******************************************************************************
        On Error GoTo PopulateFixedValueCombosError

        Call PopulateNIMethodCombo()

        Call PopulateCalculationMethodCombo()

        cboWeeks.Items.Clear()
        cboTwoWeeks.Items.Clear()
        cboFourWeeks.Items.Clear()
        cboMonthly.Items.Clear()

        '*** GENERATED CODE ***
        'the data passed is the numeric representation of the item concerned
        cboWeeks.Items.Add(New DataItem(0, "First Week"))
        cboWeeks.Items.Add(New DataItem(1, "Second Week"))
        cboWeeks.Items.Add(New DataItem(2, "Third Week"))
        cboWeeks.Items.Add(New DataItem(3, "Fourth Week"))
        cboWeeks.Items.Add(New DataItem(4, "Fifth Week"))
        cboWeeks.Items.Add(New DataItem(5, "Sixth Week"))
        cboWeeks.Items.Add(New DataItem(6, "Seventh Week"))
        cboWeeks.Items.Add(New DataItem(7, "Eighth Week"))
        cboWeeks.Items.Add(New DataItem(8, "Ninth Week"))
        cboWeeks.Items.Add(New DataItem(9, "Tenth Week"))
        cboWeeks.Items.Add(New DataItem(10, "Eleventh Week"))
        cboWeeks.Items.Add(New DataItem(11, "Twelfth Week"))

        ' The two-weekly values skip by 2 and equal week number minus 2, for example "Sixth Week"
        ' = 4. They line up with the same weeks on the weekly list's scale.
        cboTwoWeeks.Items.Add(New DataItem(0, "Second Week"))
        cboTwoWeeks.Items.Add(New DataItem(2, "Fourth Week"))
        cboTwoWeeks.Items.Add(New DataItem(4, "Sixth Week"))
        cboTwoWeeks.Items.Add(New DataItem(6, "Eighth Week"))
        cboTwoWeeks.Items.Add(New DataItem(8, "Tenth Week"))
        cboTwoWeeks.Items.Add(New DataItem(10, "Twelfth Week"))

        ' The four-weekly values equal week number minus 4: 0, 4 and 8 for the fourth, eighth and
        ' twelfth weeks.
        cboFourWeeks.Items.Add(New DataItem(0, "Fourth Week"))
        cboFourWeeks.Items.Add(New DataItem(4, "Eighth Week"))
        cboFourWeeks.Items.Add(New DataItem(8, "Twelfth Week"))

        ' The monthly value is the zero-based month offset, 0 to 2.
        cboMonthly.Items.Add(New DataItem(0, "First Month"))
        cboMonthly.Items.Add(New DataItem(1, "Second Month"))
        cboMonthly.Items.Add(New DataItem(2, "Third Month"))

        Call PopulateWeeksInMonthCombo()

        Call PopulateDaysCombo()

        ' The offices are plain strings; the position of each item is its index, 0 or 1.
        With cboAccountsOffice
            .Items.Clear()
            .Items.Add("Shipley")
            .Items.Add("Cumbernauld")

        End With
        Call PopulatePaymentTypes()


        Exit Sub

PopulateFixedValueCombosError:
        With Err
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmDefaultCompany.PopulateFixedValueCombos"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Sub

    Private Sub PopulateNIMethodCombo()

        Dim myCursor As Cursor

        ' The current cursor is kept so it can be put back after the list is filled.
        myCursor = Cursor.Current
        Cursor.Current = Cursors.WaitCursor

        On Error GoTo PopulateNIMethodComboError

        With Me.cboNIMethod
            .Items.Clear()
            .Items.Insert(0, "Exact")
            .Items.Insert(1, "Table")

        End With

        Cursor.Current = myCursor
        Exit Sub

PopulateNIMethodComboError:
        With Err
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmDefaultCompany.PopulateNIMethodCombo"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Sub

    Private Sub PopulatePaymentTypes()

        Dim myCursor As Cursor

        myCursor = Cursor.Current
        Cursor.Current = Cursors.WaitCursor

        On Error GoTo PopulatePaymentTypesError

        'do by hand... no need to use collections... but helps us later
        cboPaymentType.Items.Clear()
        ' Each value equals its list index, so 0 means no payment type.
        cboPaymentType.Items.Add(New DataItem(0, "None"))
        cboPaymentType.Items.Add(New DataItem(1, "Ordinary"))
        cboPaymentType.Items.Add(New DataItem(2, "Bonus"))
        cboPaymentType.Items.Add(New DataItem(3, "Termination"))

        Cursor.Current = myCursor
        Exit Sub

PopulatePaymentTypesError:
        With Err
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmDefaultCompany.PopulateDepartments"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Sub

    ''' <summary>
    ''' The result is the outcome of the NI code lookup. It is True even when every code is filtered
    ''' out and the list ends up empty.
    ''' </summary>
    Private Function PopulateNICode()

        '*** GENERATED CODE ***
        'As it's a lookup with code and description then the ID property on the combo is the PK and the
        '   strText property is the description (or a composite of these including the code)
        '*******************************************************************************
        ' *** ROUTINE: PopulateNICode ***
        '
        ' *** Description:
        '   Populate the Combo boxes ... one combo box is the non-bound lookup
        '*******************************************************************************
        '*** Local Variables:

        Dim blnOK As Boolean
        Dim blnToDisplay As Boolean
        Dim myCursor As Cursor
        Dim strCode As String
        Dim objLUNICodes As clsLUNICodes
        Dim objLUNICode As clsLUNICode
        Dim strDisplay As String = ""

        'Cursors - show and save the current pointer...
        myCursor = Cursor.Current
        'set to hour glass...
        Cursor.Current = Cursors.WaitCursor

        On Error GoTo PopulateNICodeError

        cboNICodeLetter.Items.Clear()

        objLUNICodes = New clsLUNICodes
        strCode = "NI Codes"

        'and in a separate case whether to lookup from those loaded in the current view of the databasse (e.g. CURRENT WORKING LEVEL)
        objLUNICodes = New clsLUNICodes
        'all the codes currently held in the current view
        blnOK = gobjCYRITO.TorteTecSelectEntitiesLookup("LUNICode", clsQTACBL.TorteTecFieldSelectionEnum.qgFieldsAll, objLUNICodes, False, False)

        ' Each code is tested against the year on the main form's tax year list, so changing that
        ' year needs this list filled again.
        For Each objLUNICode In objLUNICodes.CollectionObj
            'Code J and L are not shown before 2003, codes F, G and S are not shown from 2012
            'from 2016 only the listed letters are shown
            'code c - (COSR) C/out Employer Only Rate is never shown
            If objLUNICode.NICode = "c - (COSR) C/out Employer Only Rate" Then
            Else
                ' Val reads the leading digits of the tax year text, so "2015/16" gives 2015; text
                ' with no leading number gives 0 and counts as before 2003. And binds tighter than
                ' Or, so J and L are hidden before 2003, and F, G and S are hidden from 2012.
                If (CDbl(Val(LeftString(frmMDI.cboTaxYear.Text, 4)))) < CDbl("2003") And ((LeftString(objLUNICode.NICode, 1) = "J") Or (LeftString(objLUNICode.NICode, 1) = "L")) Or CDbl(Val(LeftString(frmMDI.cboTaxYear.Text, 4))) >= CDbl("2012") And ((LeftString(objLUNICode.NICode, 1) = "F") Or (LeftString(objLUNICode.NICode, 1) = "G") Or (LeftString(objLUNICode.NICode, 1) = "S")) Then
                    blnToDisplay = False
                Else
                    blnToDisplay = True
                End If

                strDisplay = LeftString(objLUNICode.NICode, 1)

                ' From 2016 this replaces the decision above, so only the letters in this list are
                ' shown. The test uses the first character only; InStr returns 1 for an empty
                ' search string, so a blank code is shown.
                If CDbl(Val(LeftString(frmMDI.cboTaxYear.Text, 4))) >= CDbl("2016") Then
                    If InStr("A|B|C|H|J|M|X|Z", strDisplay) > 0 Then
                        blnToDisplay = True
                    Else
                        blnToDisplay = False
                    End If
                End If

                If blnToDisplay Then
                    ' The item value is the lookup PK and the shown text is the full NI code, so a
                    ' save reads the PK, not the letter.
                    cboNICodeLetter.Items.Add(New DataItem(objLUNICode.PKLUNICode, objLUNICode.NICode))
                End If
            End If

        Next

        objLUNICodes = Nothing
        objLUNICode = Nothing

        'restore cursor status
        Cursor.Current = myCursor

        Return blnOK

PopulateNICodeError:
        With Err
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmDefaultCompany.PopulateNICode"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function

    Private Sub PopulateCalculationMethodCombo()

        '*** GENERATED CODE ***
        'Populate the Calculation method combo - this is currently a pre-populated
        'combobox which requires only the item loaded
        '*******************************************************************************
        ' *** ROUTINE: PopulateCalculationMethodCombo ***
        '
        ' *** Description:
        '       Populate the Calculation method combo - this is currently a pre-populated
        '       combobox which requires only the item loaded
        '*******************************************************************************

        '*** Local Variables:
        Dim myCursor As Cursor

        'show and save the current pointer...
        myCursor = Cursor.Current
        'set to hour glass...
        Cursor.Current = Cursors.WaitCursor

        On Error GoTo PopulateCalculationMethodComboError

        With Me.cboCoCalcMeth
            .Items.Clear()
            .Items.Insert(0, "Gross to Net")
            .Items.Insert(1, "Net to Gross")
            ' "Umbrella" only exists at index 2 for specialist users, so a stored index 2 has no
            ' item to select for other users.
            If gobjGlobalData.Specialist Then
                .Items.Insert(2, "Umbrella")
            End If

        End With

        'restore cursor status
        Cursor.Current = myCursor

        Exit Sub

PopulateCalculationMethodComboError:
        With Err
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmDefaultCompany.PopulateCalculationMethodCombo"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Sub

    Private Sub PopulateWeeksInMonthCombo()

        '*** GENERATED CODE ***
        'Populate the Week Number in Month combo - this is currently a pre-populated
        'combobox
        '*******************************************************************************
        ' *** ROUTINE: PopulateWeeksInMonthCombo ***
        '
        ' *** Description:
        '       Populate the Weeks In Month combo - this is currently a pre-populated
        '       combobox - no collection exists for this
        '*******************************************************************************
        '*** Local Variables:
        Dim myCursor As Cursor

        'show and save the current pointer...
        myCursor = Cursor.Current
        'set to hour glass...
        Cursor.Current = Cursors.WaitCursor

        On Error GoTo PopulateWeeksInMonthComboError

        ' Index 4 is "Last", so the index is not a week count for the fifth position.
        With Me.cboWeekNumber
            .Items.Clear()
            .Items.Add("First")
            .Items.Add("Second")
            .Items.Add("Third")
            .Items.Add("Fourth")
            .Items.Add("Last")

        End With

        'restore cursor status
        Cursor.Current = myCursor

        Exit Sub

PopulateWeeksInMonthComboError:
        With Err
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmDefaultCompany.PopulateWeeksInMonthCombo"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Sub


    Private Sub PopulateDaysCombo()

        '*** GENERATED CODE ***
        'Populate the Days of the weekCombo - this is currently a pre-populated
        'combobox and there is no cllection providing datafor this
        '*******************************************************************************
        ' *** ROUTINE: PopulateDaysCombo ***
        '
        ' *** Description:
        '       Populate the Days combo - this is currently a pre-populated
        '       combobox - no collection exists for this
        '*******************************************************************************
        '*** Local Variables:
        Dim myCursor As Cursor

        'show and save the current pointer...
        myCursor = Cursor.Current
        'set to hour glass...
        Cursor.Current = Cursors.WaitCursor

        On Error GoTo PopulateDaysComboError

        ' Sunday is at index 0, so the index runs Sunday 0 to Saturday 6.
        With Me.cboDay
            .Items.Clear()
            .Items.Add("Sunday")
            .Items.Add("Monday")
            .Items.Add("Tuesday")
            .Items.Add("Wednesday")
            .Items.Add("Thursday")
            .Items.Add("Friday")
            .Items.Add("Saturday")

        End With

        'restore cursor status
        Cursor.Current = myCursor

        Exit Sub

PopulateDaysComboError:
        With Err
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmDefaultCompany.PopulateDaysCombo"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Sub

End Class
