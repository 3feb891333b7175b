' Builds the MDI form's pension export menu items, fills its tax year, pay frequency, NI method
' and calculation method combo boxes from lookup data, and opens the employee, absence, display
' preference and back-processing dialogs. CreateMenu records the drop-down's starting item count
' in mlngLastPensionExportMenuCount, so that RemoveMenu can strip only the items CreateMenu
' appended before a rebuild. PopulateForm calls the four combo fillers in order, and each filler
' shows a wait cursor and puts the previous cursor back before returning normally. Every routine
' follows the same error pattern: an error whose Source is "GALNETEC" in any case is re-tagged
' with the routine's name, and every error is re-raised to the caller with its number and
' description. The dialog openers read and set shared state in gobjGlobalData, such as the current
' company, employee and pay frequency.
Imports TALMEVIK.clsCompanys
Imports System.Windows.Forms.Form
Imports System.Windows.Forms.ToolBar
Imports TALMEVIKControls
Imports GalneRen.Generic

Partial Friend Class frmMDI
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Removes drop-down items from the end until the count equals mlngLastPensionExportMenuCount,
    ''' so the items that were present before CreateMenu ran stay in place. For example, with a
    ''' baseline of 3 and 5 items, it removes index 4 and then index 3. Returns True boxed as
    ''' Object.
    ''' </summary>
    Public Function RemoveMenu() As Object

        Do Until PensionExportsToolStripMenuItem.DropDown.Items.Count = mlngLastPensionExportMenuCount
            PensionExportsToolStripMenuItem.DropDown.Items.RemoveAt(PensionExportsToolStripMenuItem.DropDown.Items.Count - 1)
        Loop

        Return True

    End Function

    Public Function CreateMenu() As Object

        Dim blnBeneficiaryExists As Boolean
        Dim objBeneficiarys As CYRITO.clsBeneficiarys
        Dim objFundBeneficiarys As CYRITO.clsBeneficiarys
        Dim objPensionFunds As CYRITO.clsPensionFunds
        Dim mnuExport As System.Windows.Forms.ToolStripMenuItem
        Dim objBeneficiary As CYRITO.clsBeneficiary
        Dim objPensionFund As CYRITO.clsPensionFund

        ' A non-zero baseline means an earlier call appended items, so those are removed first.
        ' The baseline is then taken again from the cleaned list, so repeated calls never stack
        ' duplicate export items. On the first call the baseline is 0, nothing is removed, and
        ' whatever items are present become the baseline.
        If mlngLastPensionExportMenuCount <> 0 Then RemoveMenu()
        mlngLastPensionExportMenuCount = PensionExportsToolStripMenuItem.DropDown.Items.Count

        objPensionFunds = New CYRITO.clsPensionFunds
        objBeneficiarys = New CYRITO.clsBeneficiarys

        ' The menu is built only when the company's pension funds can be selected. The function
        ' returns True either way, and if the selection fails the menu is left at the baseline.
        If gobjCYRITO.TorteTecSelectPensionFundsForCompany(CInt(gobjGlobalData.CurrentCompany.PKCompany), objPensionFunds) Then

            For Each objPensionFund In objPensionFunds.CollectionObj
                If objPensionFund.PapdisFormat Then
                    objFundBeneficiarys = New CYRITO.clsBeneficiarys
                    ' Each PAPDIS-format fund's beneficiary is loaded into a fresh collection, and
                    ' item (1) of that result is used as the fund's beneficiary.
                    If gobjCYRITO.TorteTecSelectEntity("Beneficiary", CInt(objPensionFund.FKBeneficiary), objFundBeneficiarys) Then
                        blnBeneficiaryExists = False
                        ' Beneficiaries are matched by their Beneficiary value, not by
                        ' PKBeneficiary, through a linear scan of those already gathered. For
                        ' example, if funds A and B both point to beneficiary X, fund A adds X and
                        ' fund B finds the match and skips it.
                        For Each objBeneficiary In objBeneficiarys.CollectionObj
                            If objBeneficiary.Beneficiary = objFundBeneficiarys(1).Beneficiary Then
                                blnBeneficiaryExists = True
                            End If
                        Next objBeneficiary
                        If Not blnBeneficiaryExists Then objBeneficiarys.CollectionObj.Add(objFundBeneficiarys(1))
                    End If
                End If
            Next objPensionFund

            ' One menu item per distinct beneficiary. Tag carries PKBeneficiary, so the single
            ' shared ExportPAPDISFile_Click handler has the key on whichever item was clicked.
            For Each objBeneficiary In objBeneficiarys.CollectionObj
                mnuExport = New System.Windows.Forms.ToolStripMenuItem
                mnuExport.Name = "mnu" & Trim(objBeneficiary.Beneficiary.ToString())
                mnuExport.Text = "Export " & objBeneficiary.Beneficiary.ToString() & " file"
                mnuExport.Tag = objBeneficiary.PKBeneficiary
                AddHandler mnuExport.Click, AddressOf ExportPAPDISFile_Click
                PensionExportsToolStripMenuItem.DropDown.Items.Add(mnuExport)
            Next objBeneficiary

        End If

        Return True

    End Function

    ''' <summary>
    ''' Fills the form's combos by calling the four populate routines in turn. An error raised in
    ''' any of them arrives at PROC_ERR here and is passed on.
    ''' </summary>
    Private Sub PopulateForm()

        On Error GoTo PROC_ERR

        ' These message boxes appear only when a "TALMEVIK DEV MSG" folder exists beside the
        ' executable.
        If System.IO.Directory.Exists(My.Application.Info.DirectoryPath & "\TALMEVIK DEV MSG") Then
            MsgBox("frmMDI.PopulateForm - Start")
        End If

        Call PopulateTaxYearCombo()

        Call PopulatePayFrequencyCombo()

        Call PopulateNIMethodCombo()

        ' Runs last. Its list depends on optCyneTec and on the current company's calculation type
        ' rather than on the lists filled above.
        Call PopulateCalculationMethodCombo()

PROC_EXIT:

        If System.IO.Directory.Exists(My.Application.Info.DirectoryPath & "\TALMEVIK DEV MSG") Then
            MsgBox("frmMDI.PopulateForm - End")
        End If

        Exit Sub

PROC_ERR:

        ' Because the error is re-raised from inside the handler, control leaves at once and the
        ' PROC_EXIT message is not shown after an error.
        With Err()
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmMDI.PopulateForm"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Sub
    ''' <summary>
    ''' Loads every LUTaxYear row in ascending lngSortOrder and lists each one as a DataItem keyed
    ''' by the PK as a string. Bureau and Specialist users, and registrations whose
    ''' RegistrationPINGroup3 has 802 at characters 2 to 4, see every year. Other users see only the
    ''' years whose TaxYear starts with the year part of the fixed date literal. If the lookup
    ''' fails, a message is shown and the combo is left untouched.
    ''' </summary>
    Public Sub PopulateTaxYearCombo()

        On Error GoTo PROC_ERR

        Dim colTaxYear As Collection
        Dim objTaxYear As CYRITO.clsLUTaxYear
        Dim objTaxYears As CYRITO.clsLUTaxYears
        Dim cboTY As System.Windows.Forms.ComboBox
        Dim curPrevious As System.Windows.Forms.Cursor = System.Windows.Forms.Cursor.Current

        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        colTaxYear = New Collection
        ' The collection holds the name of the field to sort by, and TorteTecSelectEntities
        ' receives it along with the ascending sort order.
        colTaxYear.Add("lngSortOrder")

        objTaxYear = New CYRITO.clsLUTaxYear
        objTaxYears = New CYRITO.clsLUTaxYears
        If gobjCYRITO.TorteTecSelectEntities("LUTaxYear", CYRITO.clsQTACBL.TorteTecFieldSelectionEnum.qgFieldsAll, _
                                              objTaxYears, colTaxYear, CYRITO.clsQTACBL.TorteTecSortOrderEnum.qgAscending) = True Then
            cboTY = Me.cboTaxYear
            With cboTY
                .Items.Clear()

                For Each objTaxYear In objTaxYears.CollectionObj

                    If gobjGlobalData.Bureau = True Or gobjGlobalData.Specialist = True Or Mid(gobjGlobalData.RegistrationDetails.RegistrationPINGroup3, 2, 3) = 802 Then
                        .Items.Add(New DataItem(CStr(objTaxYear.PKLUTaxYear), objTaxYear.TaxYear))
                    Else
                        ' Only the first four characters of TaxYear are compared, so the text must
                        ' begin with a four-digit year. A TaxYear shorter than four characters
                        ' raises an error, which leaves through PROC_ERR.
                        If objTaxYear.TaxYear.Substring(0, 4) = Year("06/04/2018") Then
                            .Items.Add(New DataItem(CStr(objTaxYear.PKLUTaxYear), objTaxYear.TaxYear))
                        End If
                    End If

                Next objTaxYear

                ' The check reads cboTaxYear, the same control as cboTY. Selecting index 0 picks
                ' the earliest row in sort order, and the check skips the selection when filtering
                ' left the list empty.
                If cboTaxYear.Items.Count > 0 Then
                    .SelectedIndex = 0
                End If

            End With
        Else

            DisplayInformationMessage("Couldn't obtain list of Tax years")

        End If

        System.Windows.Forms.Cursor.Current = curPrevious

PROC_EXIT:

        Exit Sub

PROC_ERR:

        With Err()
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmMDI.PopulateTaxYearCombo"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Sub
    ''' <summary>
    ''' Lists pay frequencies in lngSortOrder, matching names without regard to case and keying each
    ''' DataItem with a fixed code from 1 to 7. When vblnP45Check is True, only Monthly and Weekly
    ''' are listed. The entry matching gobjGlobalData.PayFrequency is preselected.
    ''' </summary>
    Public Function PopulatePayFrequencyCombo(Optional ByVal vblnP45Check As Boolean = False) As Boolean

        On Error GoTo PROC_ERR

        Dim colPayFrequency As Collection
        Dim objPayFrequency As CYRITO.clsLUPayFrequency
        Dim objPayFrequencys As CYRITO.clsLUPayFrequencys
        Dim cboPF As System.Windows.Forms.ComboBox
        ' Holds the index at which the item matching the global pay frequency was added, and stays
        ' 0 if no item matches. For example, with rows Weekly then Monthly and a global value of
        ' Monthly, Weekly lands at 0 and Monthly at 1, so index 1 is selected.
        Dim intSelectedIndex As Integer
        Dim curPrevious As System.Windows.Forms.Cursor = System.Windows.Forms.Cursor.Current

        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        colPayFrequency = New Collection
        colPayFrequency.Add("lngSortOrder")

        objPayFrequency = New CYRITO.clsLUPayFrequency
        objPayFrequencys = New CYRITO.clsLUPayFrequencys
        If gobjCYRITO.TorteTecSelectEntities("LUPayFrequency", CYRITO.clsQTACBL.TorteTecFieldSelectionEnum.qgFieldsAll, objPayFrequencys, colPayFrequency, CYRITO.clsQTACBL.TorteTecSortOrderEnum.qgAscending) = True Then
            cboPF = Me.cboPayFrequency
            With cboPF
                .Items.Clear()

                For Each objPayFrequency In objPayFrequencys.CollectionObj

                    Select Case UCase(objPayFrequency.PayFrequency)

                        Case "MONTHLY"
                            .Items.Add(New DataItem(1, objPayFrequency.PayFrequency))
                            If gobjGlobalData.PayFrequency = qgPayFrequencyEnum.qgPayFrequencyMonthly Then intSelectedIndex = .Items.Count - 1
                        Case "WEEKLY"
                            .Items.Add(New DataItem(2, objPayFrequency.PayFrequency))
                            If gobjGlobalData.PayFrequency = qgPayFrequencyEnum.qgPayFrequencyWeekly Then intSelectedIndex = .Items.Count - 1
                        Case "2-WEEKLY"
                            If Not vblnP45Check Then
                                .Items.Add(New DataItem(3, objPayFrequency.PayFrequency))
                                If gobjGlobalData.PayFrequency = qgPayFrequencyEnum.qgPayFrequency2Weekly Then intSelectedIndex = .Items.Count - 1
                            End If
                        Case "4-WEEKLY"
                            If Not vblnP45Check Then
                                .Items.Add(New DataItem(4, objPayFrequency.PayFrequency))
                                If gobjGlobalData.PayFrequency = qgPayFrequencyEnum.qgPayFrequency4Weekly Then intSelectedIndex = .Items.Count - 1
                            End If
                        Case "QUARTERLY"
                            If Not vblnP45Check Then
                                .Items.Add(New DataItem(5, objPayFrequency.PayFrequency))
                                If gobjGlobalData.PayFrequency = qgPayFrequencyEnum.qgPayFrequencyQuarterly Then intSelectedIndex = .Items.Count - 1
                            End If
                        Case "HALF-YEARLY"
                            If Not vblnP45Check Then
                                .Items.Add(New DataItem(6, objPayFrequency.PayFrequency))
                                If gobjGlobalData.PayFrequency = qgPayFrequencyEnum.qgPayFrequencyHalfYearly Then intSelectedIndex = .Items.Count - 1
                            End If
                        Case "ANNUAL"
                            If Not vblnP45Check Then
                                .Items.Add(New DataItem(7, objPayFrequency.PayFrequency))
                                If gobjGlobalData.PayFrequency = qgPayFrequencyEnum.qgPayFrequencyAnnually Then intSelectedIndex = .Items.Count - 1
                            End If
                        ' An unrecognised name still adds a blank entry with key 0, even during a
                        ' P45 check. That entry takes a slot and shifts the indexes of every item
                        ' after it.
                        Case Else
                            .Items.Add(New DataItem(0, ""))
                    End Select

                Next objPayFrequency

                If .Items.Count > 0 Then
                    ' When no pay frequency is set globally, the first listed item is chosen,
                    ' whatever intSelectedIndex holds.
                    If gobjGlobalData.PayFrequency = qgPayFrequencyEnum.qgPayFrequencyNone Then
                        .SelectedIndex = 0
                    Else
                        ' Selects the position recorded when the matching frequency was added, or
                        ' the first item when that frequency is not in the list.
                        .SelectedIndex = intSelectedIndex
                    End If
                End If
            End With
        Else

            DisplayInformationMessage("Couldn't obtain list of Pay Frequencies")

        End If

        System.Windows.Forms.Cursor.Current = curPrevious

PROC_EXIT:

        Exit Function

PROC_ERR:

        With Err()
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmMDI.PopulatePayFrequencyCombo"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function
    ''' <summary>
    ''' Fills the NI combo with two fixed entries, key 0 for Exact and key 1 for Table, and defaults
    ''' to Exact. No lookup data is read.
    ''' </summary>
    Private Sub PopulateNIMethodCombo()

        On Error GoTo PROC_ERR

        Dim curPrevious As System.Windows.Forms.Cursor = System.Windows.Forms.Cursor.Current
        Dim cboNIM As System.Windows.Forms.ComboBox

        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        cboNIM = Me.cboNICalc
        With cboNIM
            .Items.Clear()

            .Items.Add(New DataItem(0, "Exact"))
            .Items.Add(New DataItem(1, "Table"))

            If .Items.Count > 0 Then
                .SelectedIndex = 0
            End If

        End With

        System.Windows.Forms.Cursor.Current = curPrevious

PROC_EXIT:

        Exit Sub

PROC_ERR:

        With Err()
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmMDI.PopulateNIMethodCombo"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Sub
    ''' <summary>
    ''' Keys are 0 for Gross to Net, 1 for Net to Gross, 2 for Umbrella and 3 for P45 Check, but the
    ''' list order differs from the key order, so the selected index is not the key. For example,
    ''' for an enhanced company with optCyneTec checked, index 0 is Umbrella, with key 2. The first
    ''' entry is always selected.
    ''' </summary>
    Public Sub PopulateCalculationMethodCombo()

        Dim vlngQuery As Integer

        On Error GoTo PROC_ERR

        Dim cboCM As System.Windows.Forms.ComboBox

        If System.IO.Directory.Exists(My.Application.Info.DirectoryPath & "\TALMEVIK DEV MSG") Then
            MsgBox("frmMDI.PopulateCalculationMethodCombo - Start")
        End If

        Dim curPrevious As System.Windows.Forms.Cursor = System.Windows.Forms.Cursor.Current
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        cboCM = Me.cboCalcType
        With cboCM

            .Items.Clear()

            ' With no current company, vlngQuery keeps its default of 0 and is compared with the
            ' enhanced type as that value.
            If Not (gobjGlobalData.CurrentCompany Is Nothing) Then vlngQuery = CInt(gobjGlobalData.CurrentCompany.CalculationType)
            If vlngQuery = qgCalculationType.qgCalculationTypeEnhanced Then
                If optCyneTec.Checked = True Then
                    .Items.Add(New DataItem(2, "Umbrella"))
                    .Items.Add(New DataItem(0, "Gross to Net"))
                    .Items.Add(New DataItem(1, "Net to Gross"))
                    .Items.Add(New DataItem(3, "P45 Check"))
                Else
                    ' Unless optCyneTec is checked, Umbrella is the only method for an enhanced
                    ' company.
                    .Items.Add(New DataItem(2, "Umbrella"))
                End If
            Else
                .Items.Add(New DataItem(0, "Gross to Net"))
                .Items.Add(New DataItem(1, "Net to Gross"))

                ' P45 Check is offered only while optCyneTec is checked. PopulatePayFrequencyCombo's
                ' vblnP45Check then restricts the frequencies to Monthly and Weekly.
                If optCyneTec.Checked = True Then
                    .Items.Add(New DataItem(3, "P45 Check"))
                End If
            End If

            If .Items.Count > 0 Then .SelectedIndex = 0

        End With

        System.Windows.Forms.Cursor.Current = curPrevious

PROC_EXIT:

        If System.IO.Directory.Exists(My.Application.Info.DirectoryPath & "\TALMEVIK DEV MSG") Then
            MsgBox("frmMDI.PopulateCalculationMethodCombo - End")
        End If

        Exit Sub

PROC_ERR:

        With Err()
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmMDI.PopulateCalculationMethodCombo"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Sub

    ''' <summary>
    ''' Opens frmEmployeeChanges modally, but only when objCompany.CompaniesExist reports at least
    ''' one company; the count read just before it does not affect the branch. After the dialog
    ''' closes, the main form's tree is rebuilt if the employee was saved, and otherwise the current
    ''' employee is refreshed. Returns True unless an error is raised.
    ''' </summary>
    Public Function EmployeeMaintenance(ByVal vlngStartMode As qgModificationModeEnum) As Boolean

        Dim lngFKBankAccount As Integer
        Dim lngFKLUPaymentMethod As Integer
        Dim objLUPayFrequencys As New CYRITO.clsLUPayFrequencys
        Dim objLUPaymentMethods As CYRITO.clsLUPaymentMethods
        Dim frmEmployeeChanges As frmEmployeeChanges
        Dim frmMain As frmMain
        Dim lngCount As Long
        Dim objCompany As New VALRAVAN.clsCompany
        Dim strSelectedPayFrequency As String

        On Error GoTo PROC_ERR

        ' Check first that there are some Employers on the system else we have no-where to put the
        ' Employees
        lngCount = gobjCYRITO.TorteTecSelectEntityCount("Company", gobjGlobalData.CurrentUser.QPayMode)
        If objCompany.CompaniesExist Then

            frmEmployeeChanges = New frmEmployeeChanges
            With frmEmployeeChanges
                ' The dialog starts on a new record (-1) when there is no current employee or the
                ' mode is insert. Otherwise it starts on the current employee's key.
                If gobjGlobalData.CurrentEmployee.PKEmployee = -1 Then
                    .StartPKEmployee = -1
                Else
                    If vlngStartMode = qgModificationModeEnum.qgModificationModeInsert Then
                        .StartPKEmployee = -1
                    Else
                        .StartPKEmployee = CInt(gobjGlobalData.CurrentEmployee.PKEmployee)
                    End If
                End If
                .StartMode = vlngStartMode

                ' Before an insert, the global defaults for the new employee are set: the payment
                ' method identified by "N/A", the blank bank account key, and the pay frequency
                ' taken from the company's FKLUPayFrequency.
                If .StartMode = qgModificationModeEnum.qgModificationModeInsert Then
                    objLUPaymentMethods = New CYRITO.clsLUPaymentMethods

                    SelectLUPaymentMethodRecords(objLUPaymentMethods)
                    IdentifyLUPaymentMethodRecord("N/A", objLUPaymentMethods, lngFKLUPaymentMethod)
                    gobjGlobalData.FKLUPaymentMethod = lngFKLUPaymentMethod

                    ReturnBlankFKBankAccount(lngFKBankAccount)
                    gobjGlobalData.FKBankAccount = lngFKBankAccount

                    ' The lookup uses the same names as PopulatePayFrequencyCombo, and an unknown
                    ' name maps to qgPayFrequencyNone. If the lookup fails,
                    ' gobjGlobalData.PayFrequency keeps its earlier value.
                    If gobjCYRITO.TorteTecSelectEntity("LUPayFrequency", CInt(gobjGlobalData.CurrentCompany.FKLUPayFrequency), objLUPayFrequencys) = True Then
                        strSelectedPayFrequency = UCase(objLUPayFrequencys(1).PayFrequency)
                        Select Case strSelectedPayFrequency
                            Case "MONTHLY"
                                gobjGlobalData.PayFrequency = qgPayFrequencyEnum.qgPayFrequencyMonthly
                            Case "WEEKLY"
                                gobjGlobalData.PayFrequency = qgPayFrequencyEnum.qgPayFrequencyWeekly
                            Case "2-WEEKLY"
                                gobjGlobalData.PayFrequency = qgPayFrequencyEnum.qgPayFrequency2Weekly
                            Case "4-WEEKLY"
                                gobjGlobalData.PayFrequency = qgPayFrequencyEnum.qgPayFrequency4Weekly
                            Case "QUARTERLY"
                                gobjGlobalData.PayFrequency = qgPayFrequencyEnum.qgPayFrequencyQuarterly
                            Case "HALF-YEARLY"
                                gobjGlobalData.PayFrequency = qgPayFrequencyEnum.qgPayFrequencyHalfYearly
                            Case "ANNUAL"
                                gobjGlobalData.PayFrequency = qgPayFrequencyEnum.qgPayFrequencyAnnually
                            Case Else
                                gobjGlobalData.PayFrequency = qgPayFrequencyEnum.qgPayFrequencyNone
                        End Select
                    End If

                End If

                .ShowDialog()

                ' frmMain is looked up by name among the open forms only after the modal dialog
                ' has closed, so the tree refresh sees any data the dialog saved.
                With Application.OpenForms
                    frmMain = .Item("frmMain")
                End With

                If .EmployeeChangedandSaved Then
                    frmMain.PopulateTreeView(CStr(gobjGlobalData.CurrentCompany.CompanyName))
                Else
                    Call UpdateCurrentEmployee()
                End If

            End With
            ' A form shown with ShowDialog is not disposed when it closes, so it is disposed here
            ' explicitly.
            frmEmployeeChanges.Dispose()
            frmEmployeeChanges = Nothing
            frmMain = Nothing

        Else

            DisplayInformationMessage("No Companies have been defined" & vbNewLine & vbNewLine & _
                                "Employee Details can only be entered once a Company has been defined")

        End If

        EmployeeMaintenance = True

PROC_EXIT:

        Exit Function

PROC_ERR:

        With Err()
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmMDI.EmployeeMaintenance"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function
    ''' <summary>
    ''' Opens frmAbsenceRecording when ReturnCompaniesUserCanView fills at least one company. The
    ''' dialog's return flag is ignored, and only the collection's count decides.
    ''' </summary>
    Public Function AbsenceMaintenance() As Boolean

        On Error GoTo PROC_ERR

        Dim objCompanys As New CYRITO.clsCompanys
        Dim blnReturn As Boolean

        blnReturn = ReturnCompaniesUserCanView(objCompanys)
        If objCompanys.Count > 0 Then

            With New frmAbsenceRecording
                If gobjGlobalData.CurrentEmployee.PKEmployee = -1 Then
                    .StartPKEmployee = -1
                Else
                    .StartPKEmployee = CInt(gobjGlobalData.CurrentEmployee.PKEmployee)
                End If

                ' A join date at or before the default-value sentinel is treated as missing. In
                ' that case a warning is shown and the absence dialog is not opened at all.
                If gobjGlobalData.CurrentEmployee.JoinDate <= GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_CHECKING Then
                    DisplayWarningMessage("Warning: " & vbNewLine & vbNewLine & "This employee does not have a joined date. A joined date is compulsory in order to claim statuory absence payments (SAP, SMP, SPP). Please enter a joined date in the Employee Maintenance screen.")
                Else
                    .ShowDialog()
                End If

            End With

        Else

            DisplayInformationMessage("No Companies have been defined" & vbNewLine & vbNewLine & _
                                    "Employee Details can only be entered once a Company has been defined")

        End If

        objCompanys = Nothing

        AbsenceMaintenance = True

PROC_EXIT:

        Exit Function

PROC_ERR:

        With Err()
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmMDI.AbsenceMaintainence"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function
    ''' <summary>
    ''' Opens the display preferences dialog when the recordset from
    ''' ReturnCompaniesUserCanViewFaster has at least one row. The dialog starts on the current
    ''' company, or on -1 when none is set.
    ''' </summary>
    Public Function DisplayPreferences() As Boolean

        On Error GoTo PROC_ERR

        Dim rs As New ADODB.Recordset
        Dim blnReturn As Boolean

        blnReturn = ReturnCompaniesUserCanViewFaster(rs, False)
        If rs.RecordCount > 0 Then

            With New frmDisplayPreferences

                If Not (gobjGlobalData.CurrentCompany Is Nothing) Then
                    .StartPKCompany = CInt(gobjGlobalData.CurrentCompany.PKCompany)
                Else
                    .StartPKCompany = -1
                End If

                .ShowDialog()

            End With

        Else

            DisplayInformationMessage("No Companies have been defined" & vbNewLine & vbNewLine & _
                                    "Display Preferences can only be entered once a Company has been defined")

        End If

        DisplayPreferences = True

PROC_EXIT:

        Exit Function

PROC_ERR:

        With Err()
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmMDI.DisplayPreferences"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function

    ''' <summary>
    ''' The warning is shown on every call, before the company check, so it appears even when no
    ''' companies exist. vblnBackProcessCompany is passed to the dialog's BackProcessCompany.
    ''' </summary>
    Public Function BackProcess(ByVal vblnBackProcessCompany As Boolean) As Boolean

        On Error GoTo PROC_ERR

        Dim objCompanys As New CYRITO.clsCompanys
        Dim blnReturn As Boolean
        Dim frmMain As frmMain

        ' frmMain is fetched before the dialog opens, and its tree is rebuilt for the current
        ' company once the dialog closes, whatever the dialog did.
        With Application.OpenForms
            frmMain = .Item("frmMain")
        End With

        DisplayWarningMessage("Any Decrementing Balances or Benefits in Kind should be checked.")

        ' Check that Employees have been defined
        blnReturn = ReturnCompaniesUserCanView(objCompanys)
        If objCompanys.Count > 0 Then

            With New frmBackProcessing
                .BackProcessCompany = vblnBackProcessCompany
                .ShowDialog()
                frmMain.PopulateTreeView(CStr(gobjGlobalData.CurrentCompany.CompanyName))
            End With

        Else

            DisplayInformationMessage("No Companies have been defined" & vbNewLine & vbNewLine & _
                                    "Employee Back Processing can only be performed once a Company and Employee have been defined")

        End If

        objCompanys = Nothing
        BackProcess = True

PROC_EXIT:

        ' Clears the frmMain reference on normal exit; an error leaves through PROC_ERR instead.
        frmMain = Nothing
        Exit Function

PROC_ERR:

        With Err()
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmMDI.BackProcess"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function

End Class
