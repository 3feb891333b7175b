' Edits one automated report setup for a company: which report runs, how it is delivered, who
' receives it or how it is split, the payroll group, up to three grouping levels and one division,
' department or location filter. On load, Initialise fills every combo in a fixed order. It then
' either copies the record named by FKCompanyAutomatedReport into the controls or leaves the
' defaults for a new record. Selection-change handlers keep the combos consistent: the category
' drives the report list, the report and action drive the recipient choices, and the grouping and
' division/department/location choices lock each other. Saving copies the controls into a
' business-layer entity, which is inserted inside a transaction or written over the stored one,
' depending on ModificationMode. The Populated and Dirty flags are shared between loading and
' editing, so changes made while the form is being filled do not alter the mode.
Imports IXVENOR.Datasets.Standard

Friend Class frmGlobalAutomatedReportsSetupRecord
    ''' <summary>
    ''' Prefix for the error Source when this form's procedures re-raise errors whose source is
    ''' "GALNETEC", so the displayed error names the procedure that failed.
    ''' </summary>
    Private Const mstr_MODULE_NAME As String = "frmGlobalAutomatedReportsSetupRecord"

    Private Const mbln_DEBUG_MODE As Boolean = False
    Private Const mstr_DATE_MASK As String = "##/##/####"
    Private Const mlng_GLCODE_MAXLEN As Integer = 16


    ''' <summary>
    ''' Backing flag for Dirty; it is only changed through the Dirty setter, which ignores every
    ''' change while Populated is False.
    ''' </summary>
    Private mblnDirty As Boolean
    ''' <summary>
    ''' False while PopulateForm is filling controls and their change events fire; the Dirty setter
    ''' reads it to ignore those changes.
    ''' </summary>
    Private mblnPopulated As Boolean
    ''' <summary>
    ''' Insert or Update. PopulateForm chooses it, the Dirty setter can switch it, and
    ''' ModificationSave reads it to decide between InsertData and updating the stored entity.
    ''' </summary>
    Private mlngModificationMode As modEnums.qgModificationModeEnum
    Private mstrConnection As String = gobjGlobalData.ConnectionString
    ''' <summary>
    ''' Key of the record being edited; -1 makes PopulateForm treat the form as a new record.
    ''' Callers must set it before the form loads, because Load reads it.
    ''' </summary>
    Private mintFKCompanyAutomatedReport As Integer
    ''' <summary>
    ''' Pay frequency for the setup. Report 82 is listed only when this is 1, and the value is
    ''' written into new records by CopyControlsToCompanyAutomatedReportsObject.
    ''' </summary>
    Private mintFKPayFrequency As Integer
    ''' <summary>
    ''' Company whose payroll groups, divisions, departments, locations and company row are loaded.
    ''' When it is not above zero, a new record takes the current company's key instead.
    ''' </summary>
    Private mintFKCompany As Integer

    ''' <summary>
    ''' Company row read in PopulateForm; its blnUsePayrollGroupsForReportDistribution flag decides
    ''' whether the payroll group controls can be used.
    ''' </summary>
    Private mdrCompany As dstCompany.tblCompanyRow

#Region "Form table adapters & datasets"


    Private data As New DataSet

    Dim connection As System.Data.SqlClient.SqlConnection
    Dim masterDataAdapter As System.Data.SqlClient.SqlDataAdapter
    Dim commandbuilder As System.Data.SqlClient.SqlCommandBuilder
#End Region

    Private Enum qgFormStateEnum As Integer
        qgFormStateDefault = 0
        qgFormStateModification = 1
    End Enum

    Public Property Populated() As Boolean
        Get
            Populated = mblnPopulated
        End Get
        Set(ByVal Value As Boolean)
            mblnPopulated = Value
        End Set
    End Property
    ''' <summary>
    ''' Set by the caller before the form is shown; -1 means a new record, and any other value is
    ''' loaded by PopulateRecord.
    ''' </summary>
    Public Property FKCompanyAutomatedReport() As Integer
        Get
            '   Exceptions are handled by the calling procedure
            FKCompanyAutomatedReport = mintFKCompanyAutomatedReport
        End Get
        Set(ByVal Value As Integer)
            '   Exceptions are handled by the calling procedure
            mintFKCompanyAutomatedReport = Value
        End Set
    End Property
    ''' <summary>
    ''' Exposes mintFKPayFrequency under a different name; it must be set before load, because
    ''' PopulateReportCbo reads it while the report list is built.
    ''' </summary>
    Public Property FKLUPayFrequency() As Integer
        Get
            '   Exceptions are handled by the calling procedure
            FKLUPayFrequency = mintFKPayFrequency
        End Get
        Set(ByVal Value As Integer)
            '   Exceptions are handled by the calling procedure
            mintFKPayFrequency = Value
        End Set
    End Property
    Public Property FKCompany() As Integer
        Get
            '   Exceptions are handled by the calling procedure
            FKCompany = mintFKCompany
        End Get
        Set(ByVal Value As Integer)
            '   Exceptions are handled by the calling procedure
            mintFKCompany = Value
        End Set
    End Property
    Public Property ModificationMode() As modEnums.qgModificationModeEnum
        Get
            '   Exceptions are handled by the calling procedure
            ModificationMode = mlngModificationMode
        End Get
        Set(ByVal Value As modEnums.qgModificationModeEnum)
            '   Exceptions are handled by the calling procedure
            mlngModificationMode = Value
        End Set
    End Property

    ''' <summary>
    ''' Runs from the Load event. The function never assigns its return value, so callers receive
    ''' the default False.
    ''' </summary>
    Private Function Initialise() As Boolean
        '-------------------------------------------------------------
        '   Purpose : Function initialises the form
        '
        '   Inputs  : None
        '   Outputs : True if successful
        '-------------------------------------------------------------
        Dim lclsDesign As New VALDEVEL.Design.clsDesign

        Try
            Call lclsDesign.SetFormDesign(Me)

            ' Populated stays False while the controls are filled, so the Dirty setter exits early
            ' for every change event raised during population.
            Populated = False

            Call DisplayFormIcon(Me)
            Call PopulateForm()
            Call AdjustFormControls(Me)

            Populated = True
            ' Dirty is raised only after Populated is True, otherwise the setter would exit
            ' without effect. For a new record (key below 1), this first change from clean to
            ' dirty puts the form in Insert mode; an existing record keeps the Update mode chosen
            ' by PopulateForm.
            Dirty = True

        Catch excExcepton As Exception
            '   Unexpected Error
            Call gobjMessage.DisplayExceptionError(excExcepton)

        End Try

    End Function

    ''' <summary>
    ''' Also run by ModificationUndo to discard edits by reloading the stored record, or the
    ''' defaults for a new one.
    ''' </summary>
    Private Sub PopulateForm()
        '-------------------------------------------------------------
        '   Purpose : Procedure populates the form with the 
        '             appropriate data depending on
        '             the modification mode
        '
        '   Inputs  : None
        '   Outputs : None
        '-------------------------------------------------------------
        Dim dtCompany As New dstCompany.tblCompanyDataTable
        Dim blnReturn As Boolean
        Dim objClsCompany As New VALRAVAN.clsCompany
        Dim lclsReportDataItem As DataItem
        Try
            Populated = False
            ' Order matters. Setting the category combo's first entry raises its
            ' SelectedIndexChanged, whose handler fills cboReport, so PopulateActionCbo can then
            ' read the selected report to decide whether Export is offered.
            Call PopulateReportCategoryCbo(cboReportCategory)
            Call PopulateActionCbo(cboAction)

            ' The report list is rebuilt for the first category's ID; this is the same list the
            ' category event produced.
            lclsReportDataItem = CType(cboReportCategory.SelectedItem, DataItem)
            Call PopulateReportCbo(cboReport, CInt(lclsReportDataItem.ID))
            ' The recipient choices depend on the action text selected just above: three options
            ' for "Email Report" and two for any other action.
            Call PopulateRecipientCbo()
            Call PopulatePayrollGroupCbo()
            Call PopulateGroupingLevels()
            Call PopulateDivDepLocCbo()


            ' -1 marks a new record; any other key is loaded into the controls.
            If FKCompanyAutomatedReport <> -1 Then
                ' If loading fails because the record is not found, the business layer is missing
                ' or an error occurs, the form falls back to adding a new record with the default
                ' selections.
                If PopulateRecord(FKCompanyAutomatedReport) = True Then
                    '   Once the report details have been read from the table, a user can modify the selected 
                    '   report. Initialise controls accordingly
                    ModificationMode = modEnums.qgModificationModeEnum.qgModificationModeUpdate
                    btnAdd.Text = "Update"
                    lblHeaderTitle.Text = "Automated Reports - Update Report"
                Else
                    '   Populate record failed, set to insert mode
                    ModificationMode = modEnums.qgModificationModeEnum.qgModificationModeInsert
                    btnAdd.Text = "Add"
                    lblHeaderTitle.Text = "Automated Reports - Add Report"
                End If
            Else
                ModificationMode = modEnums.qgModificationModeEnum.qgModificationModeInsert
                btnAdd.Text = "Add"
                Dirty = True
            End If

            ' The company row is read after the record. If the lookup fails, mdrCompany keeps its
            ' previous value, which is Nothing on the first load.
            blnReturn = objClsCompany.GetCompanyRow(mintFKCompany, dtCompany)

            If blnReturn = True Then
                ' Only the first returned row is used.
                mdrCompany = CType(dtCompany.Rows(0), dstCompany.tblCompanyRow)
            End If

            ' Runs after the record is loaded, so for a company that does not use payroll groups
            ' any loaded group is replaced by "(None)".
            Call EnablePayrollGroup()

            Populated = True

        Catch excExcepton As Exception
            '   Unexpected Error
            Call gobjMessage.DisplayExceptionError(excExcepton)

        End Try

    End Sub
    ''' <summary>
    ''' Fills all three grouping-level combos from one helper: its cboControl is pointed at each
    ''' combo in turn, and the helper passes itself to the populate call.
    ''' </summary>
    Private Sub PopulateGroupingLevels()

        Dim clscombo As New VALDEVEL.clsComboBox
        Try
            With clscombo
                .cboControl = cboGroupLevel1
                Call .PopulateReportGroupingLevels(clscombo)
                .cboControl = cboGroupLevel2
                Call .PopulateReportGroupingLevels(clscombo)
                .cboControl = cboGroupLevel3
                Call .PopulateReportGroupingLevels(clscombo)
            End With
        Catch ex As Exception
            '   Unexpected Error
            Call gobjMessage.DisplayExceptionError(ex)

        End Try

    End Sub

    ''' <summary>
    ''' Allows narrowing by only one of division, department or location. Once one of them holds a
    ''' specific value (any text other than its "All ..." entry), the other two are disabled. The
    ''' checks run in the order division, department, location. Example: division "All Divisions"
    ''' with a specific department enables only the department; setting it back to "All Departments"
    ''' enables all three again.
    ''' </summary>
    Private Sub EnableDisableDivDepLoc()
        Try ' Fault 5352 - Added missing try...catch block.
            If cboDivision.Text <> "All Divisions" Then
                cboDepartment.Enabled = False
                cboLocation.Enabled = False
                cboDivision.Enabled = True

            Else
                If cboDepartment.Text <> "All Departments" Then
                    cboDepartment.Enabled = True
                    cboDivision.Enabled = False
                    cboLocation.Enabled = False
                Else
                    If cboLocation.Text <> "All Locations" Then
                        cboDepartment.Enabled = False
                        cboLocation.Enabled = True
                        cboDivision.Enabled = False
                    Else
                        cboDepartment.Enabled = True
                        cboLocation.Enabled = True
                        cboDivision.Enabled = True
                    End If
                End If
            End If
        Catch eX As Exception
            '   Unexpected Error
            Call gobjMessage.DisplayExceptionError(eX)
        End Try
    End Sub

    ''' <summary>
    ''' Shows and enables the payroll group controls when the company uses payroll groups for report
    ''' distribution. Otherwise it puts "(None)" into the combo and disables the combo and its
    ''' checkbox, leaving their visibility unchanged. If mdrCompany is Nothing, reading the flag
    ''' throws and the catch displays the error.
    ''' </summary>
    Private Sub EnablePayrollGroup()
        Try

            If mdrCompany.blnUsePayrollGroupsForReportDistribution = True Then
                cboPayrollGroup.Enabled = True
                chkOnlyDisplayEmployeesBelonging.Visible = True
                cboPayrollGroup.Visible = True
                lblPayrollGroup.Visible = True


            Else
                ' Text is set only when the combo has entries to choose from.
                If cboPayrollGroup.Items.Count > 0 Then
                    cboPayrollGroup.Text = "(None)"
                End If
                cboPayrollGroup.Enabled = False
                chkOnlyDisplayEmployeesBelonging.Enabled = False
            End If

        Catch eX As Exception
            '   Unexpected Error
            Call gobjMessage.DisplayExceptionError(eX)

        End Try
    End Sub

    ''' <summary>
    ''' "Company" is treated as the widest grouping. Chosen at level 1, it fills and locks levels 2
    ''' and 3; chosen at level 2, it fills and locks level 3. In every other case, levels 2 and 3
    ''' copy level 1's enabled state, so they stay disabled while grouping is switched off for the
    ''' report. Example: level 1 "Department" with level 2 "Company" sets level 3 to "Company" and
    ''' disables it, while level 2 follows level 1.
    ''' </summary>
    Private Sub EnableDisableGroupLevels()

        If cboGroupLevel1.Text = "Company" Then

            cboGroupLevel2.Text = "Company"
            cboGroupLevel2.Enabled = False

            cboGroupLevel3.Text = "Company"
            cboGroupLevel3.Enabled = False
        ElseIf cboGroupLevel2.Text = "Company" Then
            cboGroupLevel3.Text = "Company"
            cboGroupLevel2.Enabled = cboGroupLevel1.Enabled

            cboGroupLevel3.Enabled = False
        Else

            cboGroupLevel2.Enabled = cboGroupLevel1.Enabled
            cboGroupLevel3.Enabled = cboGroupLevel1.Enabled

        End If

    End Sub
    ''' <summary>
    ''' Reads the stored setup through the business layer and sets every control from it. The result
    ''' is False when the business layer object is missing, the record is not found or an exception
    ''' occurs; True is set only after every control has been filled.
    ''' </summary>
    Private Function PopulateRecord(ByVal lngFKCompanyAutomatedReport As Integer) As Boolean
        '-------------------------------------------------------------
        '   Purpose : Function populates the form for the 
        '             automated report selected
        '
        '   Inputs  : lngFKCompanyAutomatedReport (Primary Key of the automated report)
        '   Outputs : True if successful
        '-------------------------------------------------------------
        Dim clsCompanyAutomatedReports As New CYRITO.clsCompanyAutomatedReports
        Dim clsCompanyAutomatedReportBo As New CYRITO.clsCompanyAutomatedReport

        Dim clsReportBO As New CYRITO.clsReports
        Dim clsReportListBO As New CYRITO.clsReport
        Dim clsReportBL As New VALRAVAN.clsReport

        Try
            PopulateRecord = False


            '   Check that gclsQTACBL has been instantiated
            If gobjCYRITO Is Nothing Then
                Call gobjMessage.DisplayMessage("The Business Layer class is not instantiated.")
                Exit Function
            End If

            If gobjCYRITO.TorteTecSelectEntity("CompanyAutomatedReport", lngFKCompanyAutomatedReport, clsCompanyAutomatedReports) = True Then

                clsCompanyAutomatedReportBo = clsCompanyAutomatedReports.Item(1)
                ' The report's category comes from tblReport, looked up by report number. The
                ' category combo is set first and the report list is rebuilt for that category, so
                ' the saved report number can then be found in cboReport.
                If gobjCYRITO.TorteTecSelectEntityBylng("Report", "ReportNumber", CInt(clsCompanyAutomatedReportBo.ReportNumber), clsReportBO) = True Then
                    clsReportListBO = clsReportBO.Item(1)
                    cboReportCategory.SelectedIndex = GetListIndexFromItemDataCbo(cboReportCategory, CInt(clsReportListBO.enmReportCategory))

                End If


                ' Rebuilding here does not depend on the category event, so cboReport holds the
                ' category's reports before the saved report is selected.
                Call PopulateReportCbo(cboReport, CInt(clsReportListBO.enmReportCategory))

                cboReport.SelectedIndex = GetListIndexFromItemDataCbo(cboReport, CInt(clsCompanyAutomatedReportBo.ReportNumber))
                cboAction.SelectedIndex = GetListIndexFromItemDataCbo(cboAction, CInt(clsCompanyAutomatedReportBo.EnumAction))


                ' A company-only report always shows the Company recipient, whatever recipient is
                ' stored.
                If clsReportBL.IsCompanyOnlyReport(CType(clsCompanyAutomatedReportBo.ReportNumber, Integer)) = True Then
                    cboRecipient.SelectedIndex = GetListIndexFromItemDataCbo(cboRecipient, CInt(modEnums.qgReportRecipientEnum.qgReportRecipientCompany))
                Else
                    cboRecipient.SelectedIndex = GetListIndexFromItemDataCbo(cboRecipient, CInt(clsCompanyAutomatedReportBo.enmRecipient))
                End If


                ' A stored key of zero or below means no payroll group, so the first entry is
                ' selected.
                If clsCompanyAutomatedReportBo.FKPayrollGroup > 0 Then
                    cboPayrollGroup.SelectedValue = clsCompanyAutomatedReportBo.FKPayrollGroup
                Else
                    cboPayrollGroup.SelectedIndex = 0
                End If

                ' Stored grouping enums are converted to display constants and set by text, so
                ' each text must match an entry loaded by PopulateGroupingLevels.
                cboGroupLevel1.Text = GalneRen.Reports.EnumConversion.clsEnumConversion.GetReportGroupingLevelConstantFromEnum(CType(clsCompanyAutomatedReportBo.enmGroupLevel1, GalneRen.Reports.Enums.ReportGroupingLevels))
                cboGroupLevel2.Text = GalneRen.Reports.EnumConversion.clsEnumConversion.GetReportGroupingLevelConstantFromEnum(CType(clsCompanyAutomatedReportBo.enmGroupLevel2, GalneRen.Reports.Enums.ReportGroupingLevels))
                cboGroupLevel3.Text = GalneRen.Reports.EnumConversion.clsEnumConversion.GetReportGroupingLevelConstantFromEnum(CType(clsCompanyAutomatedReportBo.enmGroupLevel3, GalneRen.Reports.Enums.ReportGroupingLevels))

                ' Division, department and location follow the same rule as the payroll group: a
                ' key above zero selects by value, otherwise the first entry is used.
                If clsCompanyAutomatedReportBo.FKDivision > 0 Then
                    cboDivision.SelectedValue = clsCompanyAutomatedReportBo.FKDivision
                Else
                    cboDivision.SelectedIndex = 0
                End If

                If clsCompanyAutomatedReportBo.FKDepartment > 0 Then
                    cboDepartment.SelectedValue = clsCompanyAutomatedReportBo.FKDepartment
                Else
                    cboDepartment.SelectedIndex = 0
                End If

                If clsCompanyAutomatedReportBo.FKLocation > 0 Then
                    cboLocation.SelectedValue = clsCompanyAutomatedReportBo.FKLocation
                Else
                    cboLocation.SelectedIndex = 0
                End If

                ' Both flags load as stored; btnSave_Click refuses to save unless at least one of
                ' them is checked.
                chkChecking.Checked = clsCompanyAutomatedReportBo.CheckingReport
                chkFinalReport.Checked = clsCompanyAutomatedReportBo.FinalReport

                chkOnlyDisplayEmployeesBelonging.Checked = clsCompanyAutomatedReportBo.RestrictToEmployeesWithinPayrollGroup

                PopulateRecord = True

            Else
                '   Browse failed. Reports to be modified has not been found
                PopulateRecord = False

            End If

        Catch excExcepton As Exception
            '   Unexpected Error
            PopulateRecord = False
            Call gobjMessage.DisplayExceptionError(excExcepton)

        End Try

    End Function

    Private Sub frmGlobalAutomatedReportsSetupRecord_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call Initialise()
    End Sub
    ''' <summary>
    ''' Each entry's ID is the category enum as a string, and its text comes from
    ''' GetReportCategoryFromEnum. PopulateReportCbo later receives that ID as the category filter.
    ''' Returns True even when an exception has been displayed.
    ''' </summary>
    Private Function PopulateReportCategoryCbo(ByVal vcboReportCategory As System.Windows.Forms.ComboBox) As Boolean

        Try
            With vcboReportCategory
                .Items.Clear()

                .Items.Add(New DataItem(CStr(modEnums.qgReportCategoryEnum.qgReportCategoryCompany), GetReportCategoryFromEnum(modEnums.qgReportCategoryEnum.qgReportCategoryCompany)))
                .Items.Add(New DataItem(CStr(modEnums.qgReportCategoryEnum.qgReportCategoryEmployee), GetReportCategoryFromEnum(modEnums.qgReportCategoryEnum.qgReportCategoryEmployee)))
                .Items.Add(New DataItem(CStr(modEnums.qgReportCategoryEnum.qgReportCategoryPension), GetReportCategoryFromEnum(modEnums.qgReportCategoryEnum.qgReportCategoryPension)))
                ' The User Defined category is offered only when the Bureau or Specialist flag is
                ' set.
                If gobjGlobalData.Bureau = True Or gobjGlobalData.Specialist = True Then
                    .Items.Add(New DataItem(CStr(modEnums.qgReportCategoryEnum.qgReportCategoryUserDefined), GetReportCategoryFromEnum(modEnums.qgReportCategoryEnum.qgReportCategoryUserDefined)))
                End If

                .Items.Add(New DataItem(CStr(modEnums.qgReportCategoryEnum.qgReportCategoryCustom), GetReportCategoryFromEnum(modEnums.qgReportCategoryEnum.qgReportCategoryCustom)))


                ' Selecting the first entry raises the category change handler, which fills
                ' cboReport for this category.
                .SelectedIndex = 0
            End With

        Catch excExcepton As Exception
            '   Unexpected Error
            Call gobjMessage.DisplayExceptionError(excExcepton)

        End Try

        Return True

    End Function
    ''' <summary>
    ''' Entry IDs are recipient enum values, stored later as EnumAction; the display text is filled
    ''' into lstrEnum by reference by each conversion call. The action handlers compare
    ''' cboAction.Text with literal strings, so this text decides which handler branch runs. Returns
    ''' True even after an error.
    ''' </summary>
    Private Function PopulateActionCbo(ByVal vcboAction As System.Windows.Forms.ComboBox) As Boolean


        Dim clsEnumConversion As New GalneRen.Payroll.EnumConversion.clsEnumConversion
        Dim lstrEnum As String = ""
        Dim lclsReportDataItem As DataItem
        Try
            With vcboAction
                .Items.Clear()


                ' The portal action is offered only for the consultancy, combined and bureau
                ' feature sets.
                If gobjGlobalData.CurrentConfiguration.EnumFeatureSet = qgFeatureTypeAvailabilityEnum.qgFeatureTypeConsultancy _
                        Or gobjGlobalData.CurrentConfiguration.EnumFeatureSet = qgFeatureTypeAvailabilityEnum.qgFeatureTypeCombined _
                        Or gobjGlobalData.CurrentConfiguration.EnumFeatureSet = qgFeatureTypeAvailabilityEnum.qgFeatureTypeBureau Then
                    clsEnumConversion.GetGlobalAutomatedReportActionFromEnum(qgReportRecipientEnum.qgReportRecipientPortal, lstrEnum)
                    .Items.Add(New DataItem(CStr(modEnums.qgReportRecipientEnum.qgReportRecipientPortal), lstrEnum))
                End If


                ' Reads the report already selected in cboReport by the category event. If no
                ' report is selected, reading its ID throws, the error is displayed, and the
                ' remaining actions are not added.
                lclsReportDataItem = CType(cboReport.SelectedItem, DataItem)

                ' Report 218 is not offered the Export action.
                If CDbl(lclsReportDataItem.ID) <> 218 Then

                    clsEnumConversion.GetGlobalAutomatedReportActionFromEnum(qgReportRecipientEnum.qgReportRecipientExport, lstrEnum)
                    .Items.Add(New DataItem(CStr(modEnums.qgReportRecipientEnum.qgReportRecipientExport), lstrEnum))

                End If

                ' Email and Printer actions are always added, after the optional portal and export
                ' entries.
                clsEnumConversion.GetGlobalAutomatedReportActionFromEnum(qgReportRecipientEnum.qgReportRecipientEmail, lstrEnum)
                .Items.Add(New DataItem(CStr(modEnums.qgReportRecipientEnum.qgReportRecipientEmail), lstrEnum))

                clsEnumConversion.GetGlobalAutomatedReportActionFromEnum(qgReportRecipientEnum.qgReportRecipientPrinter, lstrEnum)
                .Items.Add(New DataItem(CStr(modEnums.qgReportRecipientEnum.qgReportRecipientPrinter), lstrEnum))

                ' Selecting the first action raises cboAction_SelectedIndexChanged, which sets the
                ' recipient label, visibility and choices to match it.
                .SelectedIndex = 0
            End With

        Catch excExcepton As Exception
            '   Unexpected Error
            Call gobjMessage.DisplayExceptionError(excExcepton)

        End Try

        Return True

    End Function
    ''' <summary>
    ''' Loads the company's payroll groups through the combo helper and selects the first entry when
    ''' there is one.
    ''' </summary>
    Private Sub PopulatePayrollGroupCbo()
        Dim clsCbo As New VALDEVEL.clsComboBox
        Try

            With clsCbo
                .cboControl = cboPayrollGroup
                Call .PopulatePayrollGroups(clsCbo, mintFKCompany)
                If cboPayrollGroup.Items.Count > 0 Then
                    cboPayrollGroup.SelectedIndex = 0
                End If
            End With
        Catch ex As Exception
            Call gobjMessage.DisplayExceptionError(ex)
        End Try
    End Sub
    ''' <summary>
    ''' EnableDisableDivDepLoc treats the texts "All Divisions", "All Departments" and "All
    ''' Locations" as no filter and compares the combo texts against them.
    ''' </summary>
    Private Sub PopulateDivDepLocCbo()
        Dim clsCbo As New VALDEVEL.clsComboBox

        Try
            With clsCbo

                .cboControl = cboDepartment
                Call .PopulateDepartmentsWithAll(mintFKCompany, clsCbo)

                .cboControl = cboDivision
                Call .PopulateDivisionsWithAll(mintFKCompany, clsCbo)


                .cboControl = cboLocation
                Call .PopulateLocationsWithAll(mintFKCompany, clsCbo)


            End With
        Catch ex As Exception
            '   Unexpected Error
            Call gobjMessage.DisplayExceptionError(ex)

        End Try
    End Sub
    ''' <summary>
    ''' Lists reports flagged for automation from tblReport, filtered by category unless the
    ''' category is 0. Each item's ID is the report number and its text is the report name. The
    ''' result is always True, even after a displayed error.
    ''' </summary>
    Private Function PopulateReportCbo(ByVal vcboReport As System.Windows.Forms.ComboBox, ByVal venmReportCategory As Integer) As Boolean

        Dim clsReportBO As CYRITO.clsReport
        Dim lrstListData As ADODB.Recordset
        Dim lstrSQL As String = ""
        Dim lstrReportName As String = ""

        Try
            ' Example: category 2 gives "SELECT * FROM tblReport WHERE blnAutomatedReport = 'True'
            ' AND lngenmReportCategory = 2"; category 0 leaves out the category filter.
            lstrSQL = "WHERE blnAutomatedReport = 'True' "

            If venmReportCategory <> 0 Then
                lstrSQL = lstrSQL & "AND lngenmReportCategory = " & venmReportCategory.ToString
            End If

            lrstListData = New ADODB.RecordsetClass
            Call gobjCYRITO.TorteTecSelectRecordset("SELECT * FROM tblReport " & lstrSQL, lrstListData, 1)

            cboReport.Items.Clear()

            ' A recordset with both BOF and EOF set has no rows, so the combo stays empty.
            If Not (lrstListData.BOF And lrstListData.EOF) Then
                lrstListData.MoveFirst()

                While Not lrstListData.EOF

                    ' "Payslip QC01" is listed as "Payslip"; SetReportRecipient maps the name back
                    ' before looking the report up.
                    If lrstListData.Fields("strReportName").Value = "Payslip QC01" Then
                        lstrReportName = "Payslip"
                    Else
                        lstrReportName = CStr(lrstListData.Fields("strReportName").Value)
                    End If

                    With cboReport

                        ' Report 82 is listed only when the form's pay frequency is 1; every other
                        ' report is always added.
                        If lrstListData.Fields("lngReportNumber").Value = 82 Then
                            If Me.mintFKPayFrequency = 1 Then ' send to portal for QC01
                                .Items.Add(New DataItem(CStr(lrstListData.Fields("lngReportNumber").Value), lstrReportName))
                            End If
                        Else
                            .Items.Add(New DataItem(CStr(lrstListData.Fields("lngReportNumber").Value), lstrReportName))
                        End If
                    End With

                    ' The first entry is selected as soon as one exists; later passes through the
                    ' loop set the same index again.
                    If cboReport.Items.Count > 0 Then
                        cboReport.SelectedIndex = 0
                    End If

                    lrstListData.MoveNext()
                End While

            End If

            lrstListData.Close()

        Catch excExcepton As Exception
            '   Unexpected Error
            Call gobjMessage.DisplayExceptionError(excExcepton)

        End Try

        Return True

    End Function
    ''' <summary>
    ''' Picks the recipient list by action text: the three-option email list for "Email Report", and
    ''' the two-option list for any other action.
    ''' </summary>
    Private Function PopulateRecipientCbo() As Boolean

        Dim blnReturn As Boolean = True
        Try
            If cboAction.Text = "Email Report" Then ' changed for #24415 issue #6
                Call PopulateEmailRecipientCbo()
            Else
                Call PopulateExportRecipientCbo()
            End If

        Catch excExcepton As Exception
            '   Unexpected Error
            Call gobjMessage.DisplayExceptionError(excExcepton)

        End Try

    End Function

    ''' <summary>
    ''' IDs are recipient enum values stored as enmRecipient. SetReportRecipient selects entries by
    ''' these exact texts.
    ''' </summary>
    Private Function PopulateEmailRecipientCbo() As Boolean

        Dim clsReportBO As CYRITO.clsReport
        Dim lrstListData As ADODB.Recordset
        Dim lstrActionStr As String = ""

        Try


            With cboRecipient
                .Items.Clear()

                .Items.Add(New DataItem(CStr(modEnums.qgReportRecipientEnum.qgReportRecipientCompanyAndEmployee), "Company & Employee"))
                .Items.Add(New DataItem(CStr(modEnums.qgReportRecipientEnum.qgReportRecipientCompany), "Company"))
                .Items.Add(New DataItem(CStr(modEnums.qgReportRecipientEnum.qgReportRecipientEmployee), "Employee"))

                .SelectedIndex = 0

            End With

        Catch excExcepton As Exception
            '   Unexpected Error
            Call gobjMessage.DisplayExceptionError(excExcepton)

        End Try

        Return True

    End Function

    ''' <summary>
    ''' Used for Export, where cboAction_SelectedIndexChanged relabels the recipient as "Split By",
    ''' and for every non-email action.
    ''' </summary>
    Private Function PopulateExportRecipientCbo() As Boolean

        Dim clsReportBO As CYRITO.clsReport
        Dim lrstListData As ADODB.Recordset
        Dim lstrActionStr As String = ""

        Try

            With cboRecipient
                .Items.Clear()

                .Items.Add(New DataItem(CStr(modEnums.qgReportRecipientEnum.qgReportRecipientCompany), "Company"))
                .Items.Add(New DataItem(CStr(modEnums.qgReportRecipientEnum.qgReportRecipientEmployee), "Employee"))

                .SelectedIndex = 0

            End With

        Catch excExcepton As Exception
            '   Unexpected Error
            Call gobjMessage.DisplayExceptionError(excExcepton)

        End Try

        Return True

    End Function
    ''' <summary>
    ''' A category change rebuilds the report list using the selected entry's ID as the category
    ''' filter.
    ''' </summary>
    Private Sub cboReportType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboReportCategory.SelectedIndexChanged
        Dim lclsReportDataItem As DataItem

        lclsReportDataItem = CType(cboReportCategory.SelectedItem, DataItem)

        Call PopulateReportCbo(cboReport, CInt(lclsReportDataItem.ID))
    End Sub
    ''' <summary>
    ''' Errors are re-raised with the source renamed to this procedure when it was "GALNETEC", so the
    ''' caller can display them. Dirty is cleared only when the save reports success.
    ''' </summary>
    Private Sub ModificationActions(ByVal vlngAction As modEnums.qgModificationActionEnum)
        Dim lvntReturn As Object
        Dim lblnReturn As Boolean

        On Error GoTo PROC_ERR

        ' Select which modification action to complete
        Select Case vlngAction

            Case modEnums.qgModificationActionEnum.qgModificationActionSave
                lvntReturn = ModificationSave()
                If lvntReturn = True Then
                    ' Dirty is cleared only on success; clearing it also switches ModificationMode
                    ' to Update through the Dirty setter.
                    Dirty = False

                End If

            ' Undo reloads the form through PopulateForm and then clears Dirty, which also sets
            ' Update mode.
            Case modEnums.qgModificationActionEnum.qgModificationActionUndo
                Call ModificationUndo()
                Dirty = False

            Case modEnums.qgModificationActionEnum.qgModificationActionClose
                Call Me.Close()

        End Select


PROC_EXIT:
        Exit Sub

PROC_ERR:
        With Err()
            If UCase(.Source) = "GALNETEC" Then .Source = mstr_MODULE_NAME & ".ModificationActions"
            .Raise(Err.Number, .Source, Err.Description, Nothing, Nothing)
        End With
        Exit Sub

    End Sub
    ''' <summary>
    ''' Insert mode goes through InsertData and its transaction. Update mode re-reads the stored
    ''' entity by key, overwrites the editable fields from the controls and writes it back. Any
    ''' other mode returns True without saving. Errors are not caught here and reach the caller's
    ''' handler.
    ''' </summary>
    Public Function ModificationSave()

        Dim clsCompanyAutomatedReports As New CYRITO.clsCompanyAutomatedReports
        Dim clsCompanyAutomatedReportBo As New CYRITO.clsCompanyAutomatedReport
        Dim lblnReturn As Boolean
        Dim lclsDataItem As DataItem

        ModificationSave = True

        Select Case ModificationMode

            Case qgModificationModeEnum.qgModificationModeInsert

                If InsertData() Then

                    ModificationSave = True
                Else

                    ModificationSave = False
                End If

            Case qgModificationModeEnum.qgModificationModeUpdate
                ' Re-reading the entity keeps the stored values of fields this path does not set,
                ' such as the company and pay frequency.
                If gobjCYRITO.TorteTecSelectEntity("CompanyAutomatedReport", mintFKCompanyAutomatedReport, clsCompanyAutomatedReports) = True Then

                    clsCompanyAutomatedReportBo = clsCompanyAutomatedReports.Item(1)

                    ' Items(SelectedIndex) throws when nothing is selected (index -1); the error
                    ' travels through ModificationActions to btnSave_Click, which displays it.
                    lclsDataItem = CType(cboAction.Items(cboAction.SelectedIndex), DataItem)
                    clsCompanyAutomatedReportBo.EnumAction = CLng(lclsDataItem.ID)

                    lclsDataItem = CType(cboReport.Items(cboReport.SelectedIndex), DataItem)
                    clsCompanyAutomatedReportBo.ReportNumber = CLng(lclsDataItem.ID)

                    lclsDataItem = CType(cboRecipient.Items(cboRecipient.SelectedIndex), DataItem)
                    clsCompanyAutomatedReportBo.enmRecipient = CLng(lclsDataItem.ID)



                    clsCompanyAutomatedReportBo.FinalReport = chkFinalReport.Checked
                    clsCompanyAutomatedReportBo.CheckingReport = chkChecking.Checked


                    ' Payroll group, grouping levels and division/department/location are taken
                    ' from SelectedValue, the combo's bound value, while PopulateRecord sets the
                    ' grouping levels by display text.
                    clsCompanyAutomatedReportBo.FKPayrollGroup = CLng(cboPayrollGroup.SelectedValue)


                    clsCompanyAutomatedReportBo.enmGroupLevel1 = CLng(cboGroupLevel1.SelectedValue)
                    clsCompanyAutomatedReportBo.enmGroupLevel2 = CLng(cboGroupLevel2.SelectedValue)
                    clsCompanyAutomatedReportBo.enmGroupLevel3 = CLng(cboGroupLevel3.SelectedValue)


                    clsCompanyAutomatedReportBo.FKDepartment = CLng(cboDepartment.SelectedValue)
                    clsCompanyAutomatedReportBo.FKDivision = CLng(cboDivision.SelectedValue)
                    clsCompanyAutomatedReportBo.FKLocation = CLng(cboLocation.SelectedValue)
                    clsCompanyAutomatedReportBo.RestrictToEmployeesWithinPayrollGroup = chkOnlyDisplayEmployeesBelonging.Checked

                    lblnReturn = gobjCYRITO.TorteTecUpdateEntity("CompanyAutomatedReport", clsCompanyAutomatedReportBo)

                    If lblnReturn = True Then
                        ModificationSave = True
                    Else
                        ModificationSave = False
                    End If

                Else
                    ModificationSave = False

                End If
        End Select

        Return ModificationSave

    End Function
    ''' <summary>
    ''' Wraps the insert in a business-layer transaction: commit when the insert succeeds, roll back
    ''' when it fails. A message is shown only for transaction failures, so an insert that returns
    ''' False is rolled back silently.
    ''' </summary>
    Private Function InsertData() As Boolean
        '-------------------------------------------------------------
        '   Purpose : Function inserts data to the related tables
        '
        '   Inputs  : None
        '   Outputs : True if successful
        '-------------------------------------------------------------
        Dim lblnReturn As Boolean
        Dim llngPKCompanyAutomatedReport As Integer

        Dim lstrInsertFailureMessage As String = ""
        Dim lblnTransactionOpen As Boolean = False
        Dim llngErrNumber As Integer
        Dim lstrErrSource As String = ""
        Dim lstrErrDescription As String = ""

        On Error GoTo PROC_ERR

        lblnReturn = False

        '   Check that gclsQTACBL has been instantiated
        If gobjCYRITO Is Nothing Then
            Call gobjMessage.DisplayMessage("The Business Layer class is not instantiated.")
            ' Without the business layer object the function exits with its default False after
            ' the message.
            Exit Function
        End If

        lblnReturn = gobjCYRITO.TorteTecBeginTransaction

        If lblnReturn = True Then
            lblnTransactionOpen = True

            ' The new key is returned through llngPKCompanyAutomatedReport but not used further
            ' here.
            If InsertCompanyAutomatedReport(llngPKCompanyAutomatedReport) = True Then
                lblnReturn = True
            Else
                lblnReturn = False
                lstrInsertFailureMessage = ""
            End If

            If lblnReturn = True Then
                ' Commit transaction if the insert is successful
                If gobjCYRITO.TorteTecCommitTransaction = False Then
                    lstrInsertFailureMessage = "Failed to commit transaction"
                    lblnReturn = False
                End If
            Else
                ' RollBack transaction if the insert fails
                If gobjCYRITO.TorteTecRollbackTransaction = False Then
                    lstrInsertFailureMessage = "Failed to rollback the transaction"
                    lblnReturn = False
                End If
            End If
            ' The transaction counts as closed once the commit or rollback has been attempted, so
            ' the error handler does not roll it back again.
            lblnTransactionOpen = False

        Else
            lstrInsertFailureMessage = "Failed to open transaction"
        End If


        ' An empty message means the failure was already handled, so nothing is shown.
        If lblnReturn = False And lstrInsertFailureMessage <> "" Then
            Call DisplayInformationMessage(lstrInsertFailureMessage)

        End If

        ' Returning here keeps the normal path out of the error handler below.
        Return lblnReturn

PROC_ERR:
        With Err()
            If UCase(.Source) = "GALNETEC" Then .Source = mstr_MODULE_NAME & ".InsertData"
            ' An error while the transaction is open is rolled back first. The error's number,
            ' source and description are saved beforehand, so the original error is re-raised even
            ' if the rollback call changes Err.
            If lblnTransactionOpen = True Then
                llngErrNumber = .Number
                lstrErrSource = .Source
                lstrErrDescription = .Description
                lblnTransactionOpen = False
                lblnReturn = gobjCYRITO.TorteTecRollbackTransaction
                .Raise(llngErrNumber, lstrErrSource, lstrErrDescription, Nothing, Nothing)
            End If
            .Raise(Err.Number, .Source, Err.Description, Nothing, Nothing)
        End With

    End Function

    ''' <summary>
    ''' Copies the controls into a new entity and inserts it, passing the new primary key back by
    ''' reference. Errors from the copy or the insert are re-raised with this procedure as the
    ''' source, which lets InsertData roll back.
    ''' </summary>
    Private Function InsertCompanyAutomatedReport(ByRef rlngPKCompanyAutomatedReport As Integer) As Boolean
        '-------------------------------------------------------------
        '   Purpose : Function inserts/updates a record into 
        '             the CompanyAutomatedReport table.
        '
        '   Inputs  : rlngPKCompanyAutomatedReport - Primary Key of CompanyAutomatedReport Record to update if appropriate
        '   Outputs : True if successful
        '
        '-------------------------------------------------------------

        Dim clsCompanyAutomatedReport As New CYRITO.clsCompanyAutomatedReport
        Dim clsCompanyAutomatedReports As CYRITO.clsCompanyAutomatedReports
        Dim clsQTACErrors As CYRITO.clsQTACErrors

        InsertCompanyAutomatedReport = False

        On Error GoTo PROC_ERR

        '   populate & update the CompanyAutomatedReport table
        If CopyControlsToCompanyAutomatedReportsObject(clsCompanyAutomatedReport) = True Then
            InsertCompanyAutomatedReport = True
        Else
            InsertCompanyAutomatedReport = False
        End If

        If InsertCompanyAutomatedReport = True Then
            ' The business layer fills rlngPKCompanyAutomatedReport with the key of the inserted
            ' row.
            If gobjCYRITO.TorteTecInsertEntity("CompanyAutomatedReport", clsCompanyAutomatedReport, rlngPKCompanyAutomatedReport) = True Then
                InsertCompanyAutomatedReport = True
            Else
                InsertCompanyAutomatedReport = False
            End If
        Else
            InsertCompanyAutomatedReport = False
        End If

        clsCompanyAutomatedReport = Nothing
        clsCompanyAutomatedReports = Nothing
        clsQTACErrors = Nothing


PROC_EXIT:
        Exit Function

PROC_ERR:
        With Err()
            If UCase(.Source) = "GALNETEC" Then .Source = mstr_MODULE_NAME & ".InsertCompanyAutomatedReport"
            .Raise(Err.Number, .Source, Err.Description, Nothing, Nothing)
        End With
        Resume PROC_EXIT

    End Function

    ''' <summary>
    ''' Fills a new entity from the controls and the form's fields. A combo with no selection makes
    ''' Items(-1) throw; the handler re-raises it, so InsertData rolls the transaction back. Returns
    ''' True once every field is copied.
    ''' </summary>
    Private Function CopyControlsToCompanyAutomatedReportsObject(ByRef robjCompanyAutomatedReport As CYRITO.clsCompanyAutomatedReport) As Boolean
        '-------------------------------------------------------------
        '   Purpose : Copies the values from the controls on screen
        '             to a CompanyAutomatedReport object
        '   Inputs  : robjCompanyAutomatedReports - The CompanyAutomatedReports
        '   object
        '   Outputs : True if successful
        '
        '-------------------------------------------------------------
        Dim lclsDataItem As DataItem

        On Error GoTo PROC_ERR

        With robjCompanyAutomatedReport
            ' Example: a form opened with FKCompany 0 saves the record under the current company's
            ' PKCompany.
            If mintFKCompany > 0 Then
                .FKCompany = CLng(mintFKCompany)
            Else
                .FKCompany = gobjGlobalData.CurrentCompany.PKCompany
            End If

            '   Obtain the selected value from the control
            lclsDataItem = CType(cboReport.Items(cboReport.SelectedIndex), DataItem)
            .ReportNumber = CLng(lclsDataItem.ID)

            lclsDataItem = CType(cboAction.Items(cboAction.SelectedIndex), DataItem)
            .EnumAction = CLng(lclsDataItem.ID)

            lclsDataItem = CType(cboRecipient.Items(cboRecipient.SelectedIndex), DataItem)
            .enmRecipient = CLng(lclsDataItem.ID)

            .CheckingReport = chkChecking.Checked
            .FinalReport = chkFinalReport.Checked
            ' Pay frequency is not editable here; it comes from the value the caller set before
            ' load.
            .FKLUPayFrequency = mintFKPayFrequency

            .FKPayrollGroup = CLng(cboPayrollGroup.SelectedValue)

            .enmGroupLevel1 = CLng(cboGroupLevel1.SelectedValue)
            .enmGroupLevel2 = CLng(cboGroupLevel2.SelectedValue)
            .enmGroupLevel3 = CLng(cboGroupLevel3.SelectedValue)

            .FKDivision = CLng(cboDivision.SelectedValue)
            .FKDepartment = CLng(cboDepartment.SelectedValue)
            .FKLocation = CLng(cboLocation.SelectedValue)

            .RestrictToEmployeesWithinPayrollGroup = chkOnlyDisplayEmployeesBelonging.Checked

        End With

        Return True

PROC_EXIT:
        Exit Function

PROC_ERR:
        With Err()
            If UCase(.Source) = "GALNETEC" Then .Source = mstr_MODULE_NAME & ".CopyControlsToCompanyAutomatedReportsObject"
            .Raise(Err.Number, .Source, Err.Description, Nothing, Nothing)
        End With
        Resume PROC_EXIT

    End Function

    ''' <summary>
    ''' Discards edits by running PopulateForm again, which re-reads the stored record or resets the
    ''' controls to the defaults for a new one. Returns True unless an error is re-raised.
    ''' </summary>
    Public Function ModificationUndo()

        On Error GoTo PROC_ERR

        PopulateForm()

        Return True

PROC_EXIT:
        Exit Function

PROC_ERR:
        With Err()
            If UCase(.Source) = "GALNETEC" Then .Source = mstr_MODULE_NAME & ".ModificationUndo"
            .Raise(Err.Number, .Source, Err.Description, Nothing, Nothing)
        End With
        Resume PROC_EXIT

    End Function


    ''' <summary>
    ''' Saving needs at least one of the checking and final flags. Errors re-raised by the save
    ''' chain land in PROC_ERR and are displayed, and the form then stays open.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click

        On Error GoTo PROC_ERR


        If chkChecking.Checked = False And chkFinalReport.Checked = False Then
            Call DisplayInformationMessage("You must select whether the report is a checking or final report.")

        Else

            Call ModificationActions(modEnums.qgModificationActionEnum.qgModificationActionSave)
            ' The form closes once ModificationActions returns, whether or not the save reported
            ' success.
            Call Me.Close()
        End If

        Exit Sub

PROC_ERR:
        With Err()
            If UCase(.Source) = "GALNETEC" Then .Source = mstr_MODULE_NAME & ".btnSave_Click"
            Call DisplayErrorMessage(Err)
        End With
        Exit Sub


    End Sub
    ''' <summary>
    ''' Tracks unsaved changes and moves ModificationMode with them: the first change on a record
    ''' without a key selects Insert, and clearing the flag selects Update.
    ''' </summary>
    Public Property Dirty() As Boolean
        'Exceptions handled by calling procedure
        Get
            Dirty = mblnDirty
        End Get
        Set(ByVal Value As Boolean)
            '----------------------------------------------------
            '   Purpose : Used to update the form state 
            '             and modification mode
            '
            '   Inputs  : Value - True if the form has been modified
            '   Outputs : None
            '
            '   Subroutines called : None
            '	Functions called : None
            '

            '	Called By : None
            '-----------------------------------------------------
            Dim lintState As qgFormStateEnum

            On Error GoTo PROC_ERR

            'Exit the sub if the class is not fully constructed (ie codes not populated)
            If Me.Populated = False Then Exit Property
            If mblnDirty = False Then
                If Value = True Then
                    ' Checked only on the change from clean to dirty: a key below 1, such as -1
                    ' for a new record, selects Insert, and existing keys keep their mode.
                    If Me.FKCompanyAutomatedReport < 1 Then
                        ModificationMode = modEnums.qgModificationModeEnum.qgModificationModeInsert
                    End If


                End If

            End If

            'Update the form state, restricting some function keys if update is required
            '(ie we are in modification mode)
            If Value = True Then
                lintState = qgFormStateEnum.qgFormStateModification
            Else
                lintState = qgFormStateEnum.qgFormStateDefault

                'If the cancel button is pressed change to update mode
                ModificationMode = modEnums.qgModificationModeEnum.qgModificationModeUpdate

            End If

            ' Set mblnDirty to the value passed in
            mblnDirty = Value


            Exit Property

PROC_ERR:
            With Err()
                If UCase(.Source) = "GALNETEC" Then .Source = mstr_MODULE_NAME & ".Dirty (Property Let)"
                Call .Raise(Err.Number, .Source, Err.Description, Nothing, Nothing)
            End With
            Exit Property

        End Set


    End Property

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Call Me.Close()
    End Sub


    ''' <summary>
    ''' A report change first presets the recipient for the report, then enables all three grouping
    ''' levels or disables them, according to whether the report supports grouping.
    ''' </summary>
    Private Sub cboReport_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboReport.SelectedIndexChanged
        SetReportRecipient(cboReport.Text)
        If DoesReportSupportGrouping() = True Then
            cboGroupLevel1.Enabled = True
            cboGroupLevel2.Enabled = True
            cboGroupLevel3.Enabled = True
        Else
            cboGroupLevel1.Enabled = False
            cboGroupLevel2.Enabled = False
            cboGroupLevel3.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' No selection and report 2001 both return False, the default. Otherwise
    ''' grouping is offered when the selection code contains "09".
    ''' </summary>
    Private Function DoesReportSupportGrouping() As Boolean
        Dim ldataitem As DataItem

        ' gObjReportValues is shared and created on first use; its ReportId is set to the selected
        ' report before the selection code is built.
        If gObjReportValues Is Nothing Then
            gObjReportValues = New clsReportValues
        End If

        If cboReport.SelectedIndex >= 0 Then
            ldataitem = CType(cboReport.Items(cboReport.SelectedIndex), DataItem)
            gObjReportValues.ReportId = CInt(ldataitem.ID)


            ' Report 2001 skips the selection code check.
            If CDbl(ldataitem.ID) <> 2001.0 Then

                If BuildReportSelectionCode().Contains("09") Then
                    DoesReportSupportGrouping = True
                Else
                    DoesReportSupportGrouping = False
                End If
            End If
        End If

    End Function

    ''' <summary>
    ''' For "Send to Portal", hides the recipient controls and calls SetReportRecipient. When the
    ''' report is found, that call sets the hidden recipient to Company, so a portal setup is saved
    ''' with the Company recipient.
    ''' </summary>
    Private Sub TogglePortalVisibility()
        Try
            If cboAction.Text = "Send to Portal" Then
                cboRecipient.Visible = False
                lblRecipient.Visible = False
                SetReportRecipient(cboReport.Text)


            End If
        Catch eX As Exception
            Call gobjMessage.DisplayExceptionError(eX)

        End Try
    End Sub
    'Added for RD06631
    Private Function SetReportRecipient(ByVal vstrReportName As String) As Boolean
        Dim lobjReportBO As New VALRAVAN.clsReport
        Dim ldtReport As New dstReport.tblReportDataTable
        Dim llngReportNumber As Integer
        Dim lrowReport As dstReport.tblReportRow

        Dim blnReturn As Boolean = True

        Try

            ' Reverses the display name that PopulateReportCbo gives to "Payslip QC01", so the
            ' lookup finds the stored report name.
            If vstrReportName = "Payslip" Then
                vstrReportName = "Payslip QC01"
            End If

            lobjReportBO.GetPKFromReportName(ldtReport, vstrReportName, llngReportNumber)

            If ldtReport.Rows.Count > 0 Then

                lrowReport = CType(ldtReport.Rows(0), dstReport.tblReportRow)

                If cboAction.Text = "Email Report" Then


                    If lrowReport.lngEnumReportType = qgReportRecipientEnum.qgReportRecipientEmployee Then
                        cboRecipient.Text = "Employee"
                        cboRecipient.Enabled = False

                    ElseIf lrowReport.lngEnumReportType = qgReportRecipientEnum.qgReportRecipientCompany Then
                        cboRecipient.Text = "Company"
                        cboRecipient.Enabled = False

                    ElseIf lrowReport.lngEnumReportType = qgReportRecipientEnum.qgReportRecipientCompanyAndEmployee Then
                        cboRecipient.Text = "Company & Employee"
                        cboRecipient.Enabled = True
                    End If

                ElseIf cboAction.Text = "Send to Portal" Then
                    cboRecipient.Text = "Company"
                    cboRecipient.Enabled = False
                ElseIf cboAction.Text = "Export" Then

                    If lrowReport.lngEnumReportType = qgReportRecipientEnum.qgReportRecipientEmployee Then
                        cboRecipient.Text = "Employee"
                        cboRecipient.Enabled = False

                    ElseIf lrowReport.lngEnumReportType = qgReportRecipientEnum.qgReportRecipientCompany Then
                        cboRecipient.Text = "Company"
                        cboRecipient.Enabled = False

                    ElseIf lrowReport.lngEnumReportType = qgReportRecipientEnum.qgReportRecipientCompanyAndEmployee Then
                        cboRecipient.Text = "Company & Employee"
                        cboRecipient.Enabled = True
                    End If

                End If
            End If

        Catch ex As System.Exception
            Call gobjMessage.DisplayExceptionError(ex)
        End Try

        Return blnReturn

    End Function

    ''' <summary>
    ''' Email shows the recipient combo labelled "Recipient", Export shows it labelled "Split By";
    ''' both refill the choices and preset them for the report. Any other action hides it.
    ''' TogglePortalVisibility then applies the portal case.
    ''' </summary>
    Private Sub cboAction_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboAction.SelectedIndexChanged
        Try ' changed for #24415 issue #6
            If cboAction.Text = "Email Report" Then
                cboRecipient.Visible = True
                lblRecipient.Visible = True
                lblRecipient.Text = "Recipient"
                PopulateRecipientCbo()
                SetReportRecipient(cboReport.Text)

            ElseIf cboAction.Text = "Export" Then
                cboRecipient.Visible = True
                lblRecipient.Visible = True
                lblRecipient.Text = "Split By"
                PopulateRecipientCbo()
                SetReportRecipient(cboReport.Text)
            Else
                cboRecipient.Visible = False
                lblRecipient.Visible = False
            End If

            TogglePortalVisibility()
        Catch ex As Exception
            Call gobjMessage.DisplayExceptionError(ex)

        End Try
    End Sub

    ''' <summary>
    ''' Shared by all three grouping combos, so changing any level re-applies the Company lock
    ''' rules.
    ''' </summary>
    Private Sub cboGroupLevel1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboGroupLevel1.SelectedIndexChanged, cboGroupLevel2.SelectedIndexChanged, cboGroupLevel3.SelectedIndexChanged
        '##ModelId=3C28082E02DE
        Call EnableDisableGroupLevels()
    End Sub


    ''' <summary>
    ''' Rejects a level repeated at another position, except "Company", which the lock rules copy
    ''' down on purpose. Setting Cancel keeps focus in the combo. Example: level 1 "Department" with
    ''' level 3 "Department" shows the message and keeps focus on level 1.
    ''' </summary>
    Private Sub cboGroupLevel1_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles cboGroupLevel1.Validating

        Dim Cancel As Boolean = eventArgs.Cancel

        '   Check duplicate entry - the same level can not be selected twice
        If (cboGroupLevel1.Text <> "Company") Then
            If (cboGroupLevel1.Text = cboGroupLevel2.Text) Or (cboGroupLevel1.Text = cboGroupLevel3.Text) Then
                Call DisplayValidationMessage("You can not select " & cboGroupLevel1.Text & " twice.")
                Cancel = True
            End If
        End If

        eventArgs.Cancel = Cancel

    End Sub

    Private Sub cboGroupLevel2_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles cboGroupLevel2.Validating

        Dim Cancel As Boolean = eventArgs.Cancel
        ' Same duplicate rule as level 1, checked against levels 1 and 3.
        If (cboGroupLevel2.Text <> "Company") Then
            If (cboGroupLevel2.Text = cboGroupLevel1.Text) Or (cboGroupLevel2.Text = cboGroupLevel3.Text) Then
                Call DisplayValidationMessage("You can not select " & cboGroupLevel2.Text & " twice.")
                Cancel = True
            End If

        End If

        eventArgs.Cancel = Cancel
    End Sub

    Private Sub cboGroupLevel3_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles cboGroupLevel3.Validating

        Dim Cancel As Boolean = eventArgs.Cancel
        ' Same duplicate rule, checked against levels 1 and 2.
        If (cboGroupLevel3.Text <> "Company") Then

            If (cboGroupLevel3.Text = cboGroupLevel1.Text) Or (cboGroupLevel3.Text = cboGroupLevel2.Text) Then
                Call DisplayValidationMessage("You can not select " & cboGroupLevel3.Text & " twice.")
                Cancel = True
            End If

        End If

        eventArgs.Cancel = Cancel
    End Sub

    ''' <summary>
    ''' Division, department and location changes all call the same lock rule, so selecting a
    ''' specific value in any one of them disables the other two.
    ''' </summary>
    Private Sub cboDivision_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboDivision.SelectedIndexChanged

        Call EnableDisableDivDepLoc()

    End Sub

    Private Sub cboDepartment_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboDepartment.SelectedIndexChanged

        Call EnableDisableDivDepLoc()
    End Sub

    Private Sub cboLocation_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboLocation.SelectedIndexChanged
        Call EnableDisableDivDepLoc()
    End Sub

End Class
