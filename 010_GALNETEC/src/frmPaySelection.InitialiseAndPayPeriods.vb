' Prepares the pay selection form and keeps its pay period choices consistent. Initialise lays the
' form out for either all-companies or single-company mode, loads the current company's employees
' and fills sections and pay periods only when employees exist. It then warns about an unprocessed
' batch, restores the worker-type option and applies the control lock. PopulatePayPeriodCombo
' fills the From/To combos in steps set by the chosen frequency and selects a period from the most
' popular one. The Populated flag stops the section handler from acting while Initialise is still
' filling controls, and the combo handlers keep To from falling below From.
Imports GALNETEC.modGeneric
Imports GALNETEC.modDeclarations
Imports CYRITO.modEnums
Imports GALNETEC.modMain

Partial Friend Class frmPaySelection
    Inherits System.Windows.Forms.Form

    Public WithEvents fraPayslipdate As System.Windows.Forms.GroupBox
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents radAnnual As System.Windows.Forms.RadioButton
    Public WithEvents radHalfYearly As System.Windows.Forms.RadioButton
    Public WithEvents radQuarterly As System.Windows.Forms.RadioButton
    Public WithEvents cmdCloseAll As System.Windows.Forms.Button

    Public Property DirtyCompanies() As Boolean
        Get
            Return mblnDirtyCompanies
        End Get
        Set(value As Boolean)
            mblnDirtyCompanies = value
        End Set
    End Property
    ''' <summary>
    ''' Backed by mblnPopulated; Initialise holds it False while filling controls so
    ''' cboSection_SelectedIndexChanged only updates the description and does not switch sections or
    ''' reload lists until the form is ready.
    ''' </summary>
    Public Property Populated() As Boolean
        Get
            Return mblnPopulated
        End Get
        Set(value As Boolean)
            mblnPopulated = value
        End Set
    End Property
    ''' <summary>
    ''' Copied into Me.Text by Initialise, so it must be set before Initialise is called.
    ''' </summary>
    Public Property FormCaption() As String
        Get
            Return mstrFormCaption
        End Get
        Set(value As String)
            mstrFormCaption = value
        End Set
    End Property
    Public Function Initialise() As Boolean

        Dim objDataRow As CYRITO.clsTempBatchInput
        Dim objEmployeesForCompany As New CYRITO.clsEmployeesForCompanys
        On Error GoTo PROC_ERR

        Dim objOldCursor As Cursor

        objOldCursor = System.Windows.Forms.Cursor.Current
        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor


        ' The global flag is taken from the current company here because PopulateForm later sets
        ' chkExcludeOnHold from this global value.
        gobjGlobalData.ExcludeOnHold = gobjGlobalData.CurrentCompany.ExcludeOnHold


        Call DisplayFormIcon(Me)
        ' In all-companies mode the company list is shown and the period becomes a Start/End
        ' range; otherwise the section controls and the To combo are hidden and the form is shrunk
        ' to 425 by 520 pixels with its buttons moved inside.
        If gobjGlobalData.PayAllCompanies Then
            PopulateCompanyListFaster()
            lstCompany.Visible = True
            Call ShowControlColourTextBox(txtCompaniesCount, qgControlTypeEnum.qgControlTypedisplay)
            lblTaxPeriodEnd.Visible = True
            cboToPayPeriod.Visible = True
            lblPayPeriod.Text = "Start"
        Else
            lblSection.Visible = False
            lblDesc.Visible = False
            cboSection.Visible = False
            txtDescription.Visible = False
            lstCompany.Visible = False
            fraPaySelection.Left = 50
            fraProcess.Left = fraPaySelection.Left
            fraProcess.Width = fraPaySelection.Width
            fraPaySelection.Height = 400
            cmdContinue.Height = 40
            cmdContinue.Left = 80
            cmdContinue.Top = 325
            cmdCancel.Height = 40
            cmdCancel.Left = 180
            cmdCancel.Top = 325

            prgEmployeesProcessed.Left = 12
            prgEmployeesProcessed.Top = 360

            lblCompanyCount.Top = 500
            txtCompaniesCount.Top = 500
            lblInfo.Top = 500
            lblInfo.Left = lblCompanyCount.Left

            Me.Width = 425
            Me.Height = 520


            lblTaxPeriodEnd.Visible = False
            cboToPayPeriod.Visible = False
            lblPayPeriod.Text = "Pay Period"

        End If
        Me.Text = FormCaption

        'reposition this label to appear immediately below the form header
        lblTitle2.Top = TwipsToPixelsYNET(PixelsToTwipsYNET(lblTitle.Height) + 100)
        lblTitle2.Text = "Select the action to be performed on all employees that can be processed for the required pay period."

        ' Cleared here and set True only after the option buttons and locks are applied, so
        ' selection-change events fired during setup are ignored.
        Me.Populated = False
        Call DisplayFormIcon(Me)

        ' Loads every worker of the current company sorted by staff name, with no search or
        ' display-level filter; sections and pay periods are filled only when this call succeeds
        ' and returns at least one employee, and a failed call shows no message.
        If gobjCYRITO.TorteTecSelectEmployeesForCompany(gobjGlobalData.CurrentCompany.PKCompany, gobjGlobalData.CurrentUser.QPayMode, objEmployeesForCompany, gobjGlobalData.CurrentUser.PKUser, _
                CYRITO.clsQTACBL.TorteTecSortEmployeeField.qgSortStaffName, True, _
                CYRITO.clsQTACBL.TorteTecSearchField.qgSearchFieldNone, CYRITO.clsQTACBL.TorteTecSearchComparison.qgSearchComparisonNone, "", _
                CYRITO.clsQTACBL.qgDisplayLevelsEnum.qgDisplayLevelNone, -1, _
                CYRITO.clsQTACBL.qgDisplayLevelsEnum.qgDisplayLevelNone, -1, _
                CYRITO.clsQTACBL.qgDisplayLevelsEnum.qgDisplayLevelNone, -1, _
                CYRITO.clsQTACBL.qgDisplayLevelsEnum.qgDisplayLevelNone, 0, _
                CYRITO.clsQTACBL.enmEmployeeTypeSelection.enmAllWorkers) Then

            If objEmployeesForCompany.Count > 0 Then
                PopulateForm()
            Else
                DisplayWarningMessage("There are no employees to process")
            End If
        End If

        ' Only one warning is shown however many batch rows are unprocessed, because the loop
        ' exits at the first.
        Dim objBatchInputs As New CYRITO.clsTempBatchInputs
        If gobjCYRITO.TorteTecSelectTempBatchInputByCompany(gobjGlobalData.CurrentCompany.PKCompany, objBatchInputs) = True Then
            For Each objDataRow In objBatchInputs.CollectionObj
                If objDataRow.Processed = False Then
                    DisplayWarningMessage("There is an unprocessed batch for this company.")
                    Exit For
                End If
            Next
        End If

        ' The progress bar stays hidden until processing starts; docking it at the bottom
        ' overrides the single-company position set above.
        prgEmployeesProcessed.Dock = System.Windows.Forms.DockStyle.Bottom
        prgEmployeesProcessed.Visible = False
        ' Restores the last worker-type choice; any other value leaves all three options as the
        ' designer set them.
        Select Case gobjGlobalData.EmployeeSelectionType
            Case EmployeeSelectionTypeEnum.CISEmployees
                optProcessCISOnly.Checked = True


            Case EmployeeSelectionTypeEnum.PAYEEmployees
                optProcessPAYEOnly.Checked = True
            Case EmployeeSelectionTypeEnum.All
                optProcessAllWorkers.Checked = True

        End Select


        ' Runs after the option buttons are set so that a locked configuration always ends with
        ' Close All selected and Pay All disabled.
        Call LockControls()
        Me.Populated = True

        Cursor.Current = objOldCursor

PROC_EXIT:
        Exit Function

' Errors raised under the project name, compared case-insensitively, are relabelled with this
' method's name; every error is then re-raised to the caller.
PROC_ERR:

        With Err
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmPaySelection.Initialise"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With


    End Function

    ''' <summary>
    ''' When the configuration asks for locked controls, the user may only close, not pay; any
    ''' exception is rethrown unchanged.
    ''' </summary>
    Private Sub LockControls()
        Try
            If gobjGlobalData.CurrentConfiguration.enmLockControls = qgEnableControlsEnum.qgTrue Then
                optPayAll.Enabled = False
                optCloseAll.Checked = True

            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Fills the section combo starting at the user's current section, then the pay frequency and
    ''' periods, then mirrors the global ExcludeOnHold flag in the checkbox.
    ''' </summary>
    Private Sub PopulateForm()
        On Error GoTo PROC_ERR

        With Me
            .PopulateSections(gobjGlobalData.CurrentUser.FKCurrentSection)
            Call .SetPayPeriodandFrequency()
            If gobjGlobalData.ExcludeOnHold = True Then
                chkExcludeOnHold.CheckState = CheckState.Checked
            Else
                chkExcludeOnHold.CheckState = CheckState.Unchecked
            End If
        End With


PROC_EXIT:
        Exit Sub

PROC_ERR:

        With Err
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmPaySelection.PopulateForm"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With
    End Sub

    ''' <summary>
    ''' Returns False only when the pay action meets the last period; Continue and blnLastPayPeriod
    ''' follow the result. For quarterly, half-yearly or annual options the combos are left
    ''' untouched and the result stays True.
    ''' </summary>
    Private Function PopulatePayPeriodCombo(ByVal vlngPayAction As qgPayActionEnum, ByVal vlngMostPopularPayPeriod As Integer) As Boolean
        Dim blnQuarterlyAnnunalCo As Boolean
        On Error GoTo PROC_ERR

        Dim i As Integer

        Dim intStart As Integer
        Dim intEnd As Integer
        Dim intStep As Integer
        Dim strPayFrequencyLabel As String

        Dim iCurrentPayPeriod As Integer
        Dim iPayPeriodCount As Integer

        PopulatePayPeriodCombo = True

        Select Case True
            Case optMonthly.Checked
                'treat monthly pay periods as weekly for combo
                mlngPayFrequency = qgPayFrequencyEnum.qgPayFrequencyMonthly
                intStart = 1
                intEnd = 12
                intStep = 1
                strPayFrequencyLabel = "Monthly"
                blnQuarterlyAnnunalCo = False
            Case optWeekly.Checked
                mlngPayFrequency = qgPayFrequencyEnum.qgPayFrequencyWeekly
                intStart = 1
                intEnd = 53
                intStep = 1    'weeks
                strPayFrequencyLabel = "Weekly"
                blnQuarterlyAnnunalCo = False
            Case opt2Weekly.Checked
                mlngPayFrequency = qgPayFrequencyEnum.qgPayFrequency2Weekly
                ' Items run 2, 4 ... 54 (27 entries), so an item's index is its period divided by
                ' 2, minus one.
                intStart = 2    'divide current pay period by 2
                intEnd = 54     'rounding up the no of pay periods for 2 weekly
                intStep = 2
                strPayFrequencyLabel = "2-weekly"
                blnQuarterlyAnnunalCo = False
            Case opt4Weekly.Checked
                mlngPayFrequency = qgPayFrequencyEnum.qgPayFrequency4Weekly
                ' Items run 4, 8 ... 56 (14 entries).
                intStart = 4
                intEnd = 56
                intStep = 4
                strPayFrequencyLabel = "4-weekly"
                blnQuarterlyAnnunalCo = False
            Case radQuarterly.Checked, radAnnual.Checked, radHalfYearly.Checked
                blnQuarterlyAnnunalCo = True
        End Select

        If blnQuarterlyAnnunalCo = False Then
            Call cboFromPayPeriod.Items.Clear()
            Call cboToPayPeriod.Items.Clear()

            For i = intStart To intEnd Step intStep
                Call cboFromPayPeriod.Items.Add(CStr(i))
                Call cboToPayPeriod.Items.Add(CStr(i))
            Next i

            iCurrentPayPeriod = vlngMostPopularPayPeriod

            ' Converts the period into an item count; "/" gives a fraction and CInt rounds half to
            ' even, so 4-weekly period 6 gives 1.5 and then 2, while 2-weekly period 5 gives 2.5
            ' and then 2.
            iPayPeriodCount = CInt(iCurrentPayPeriod / intStep)
            ' Caps an out-of-range period; weekly 60 becomes 52, which selects "53" for paying.
            If iPayPeriodCount > intEnd Then
                iPayPeriodCount = intEnd - 1
            End If
            ' Closing selects the most popular period itself, while paying selects the next one;
            ' weekly period 10 gives index 9 ("10") to close and index 10 ("11") to pay.
            If vlngPayAction = qgPayActionEnum.qgPayActionClose Then
                cboFromPayPeriod.SelectedIndex = iPayPeriodCount - 1
            Else
                ' intEnd / intStep is the number of items, so equality means the most popular
                ' period is already the last one (weekly 53, monthly 12); the last item stays
                ' selected and Continue is disabled.
                If iPayPeriodCount = intEnd / intStep Then
                    DisplayWarningMessage("Employee has reached last pay period.")
                    PopulatePayPeriodCombo = False
                    iPayPeriodCount = intEnd \ intStep - 1
                    cboFromPayPeriod.SelectedIndex = iPayPeriodCount
                Else
                    cboFromPayPeriod.SelectedIndex = iPayPeriodCount
                End If
            End If

            ' A close with a count of zero sets the index to -1, which clears the selection; this
            ' falls back to the first item.
            If cboFromPayPeriod.SelectedIndex = -1 Then
                cboFromPayPeriod.SelectedIndex = 0
            End If
            ' Starts with a single-period range; the combo handlers keep To at or above From after
            ' that.
            cboToPayPeriod.SelectedIndex = cboFromPayPeriod.SelectedIndex

        End If

        If PopulatePayPeriodCombo = False Then
            cmdContinue.Enabled = False
            blnLastPayPeriod = True
        Else
            cmdContinue.Enabled = True
            blnLastPayPeriod = False
        End If
        ' The Pay All and Close All options follow the action passed in, not the user's earlier
        ' choice.
        If vlngPayAction = qgPayActionEnum.qgPayActionClose Then
            optCloseAll.Checked = True
        Else
            optPayAll.Checked = True

        End If


PROC_EXIT:
        Exit Function
PROC_ERR:
        With Err
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmPaySelection.PopulatePayPeriodCombo"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With
    End Function
    ''' <summary>
    ''' Clears every selection in the company list. Here errors are relabelled only when their
    ''' source matches the application title.
    ''' </summary>
    Private Sub chkDeselectAll_Click()
        On Error GoTo chkDeselectAll_Click_Error

        Dim i As Integer

        For i = 0 To lstCompany.Items.Count - 1
            Call lstCompany.SetSelected(i, False)
        Next i

        Exit Sub

chkDeselectAll_Click_Error:


        With Err
            If UCase(.Source) = UCase(My.Application.Info.Title) Then
                .Source = "frmPaySelection.chkDeselectAll"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Sub



    ''' <summary>
    ''' Flips the selection of each company in the list, one item at a time.
    ''' </summary>
    Private Sub chkInverseSelection_Click()
        On Error GoTo chkInverseSelection_Click_Error

        Dim i As Integer

        For i = 0 To lstCompany.Items.Count - 1
            If Not lstCompany.GetSelected(i) Then
                Call lstCompany.SetSelected(i, True)
            Else
                Call lstCompany.SetSelected(i, False)
            End If
        Next i

        Exit Sub
chkInverseSelection_Click_Error:
        With Err
            If UCase(.Source) = UCase(My.Application.Info.Title) Then
                .Source = "frmPaySelection.chkInverseSelection"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With
    End Sub

    ''' <summary>
    ''' Keeps the range ordered: if From moves to or past To, To follows it (From 12, To 10 gives To
    ''' 12), and a blank To is filled from From.
    ''' </summary>
    Private Sub cboFromPayPeriod_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboFromPayPeriod.SelectedIndexChanged
        On Error GoTo PROC_ERR

        ' Added the blank check
        If Not (cboFromPayPeriod.Text = "") And Not (cboToPayPeriod.Text = "") Then
            If CInt(cboFromPayPeriod.Text) >= CInt(cboToPayPeriod.Text) Then
                cboToPayPeriod.Text = cboFromPayPeriod.Text
            End If
        End If
        If cboToPayPeriod.Text = "" Then
            cboToPayPeriod.Text = cboFromPayPeriod.Text
        End If


PROC_EXIT:
        Exit Sub

PROC_ERR:

        With Err
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmPaySelection.cboFromPayPeriod_Click"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With
    End Sub

    Private Sub cboSection_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboSection.SelectedIndexChanged
        On Error GoTo PROC_ERR
        Dim objSection As New CYRITO.clsSections
        Dim oDataItem As DataItem
        '-- Populate desc text box
        oDataItem = cboSection.Items.Item(cboSection.SelectedIndex)
        If gobjCYRITO.TorteTecSelectEntity("Section", oDataItem.ID, objSection) Then
            ' Shows the description of the first matching section only.
            txtDescription.Text = objSection.Item(1).Description
        End If


        ' Once the form is populated, a section change switches the current section and then
        ' rebuilds the company list and pay periods for it, in that order.
        If Populated Then

            '-- Switch the section
            oDataItem = cboSection.Items.Item(cboSection.SelectedIndex)
            Call SetNewCurrentSection(oDataItem.ID, False)


            '-- Redisplay the company list
            Call PopulateCompanyListFaster()

            '-- Set the pay frequency and pay periods allowed
            Call SetPayPeriodandFrequency()

        End If


PROC_EXIT:
        Exit Sub

PROC_ERR:

        With Err
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmPaySelection.cboSection_Click"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With
    End Sub

    ''' <summary>
    ''' Resets To to From when the user picks a lower To period, so the range never runs backwards.
    ''' </summary>
    Private Sub cboToPayPeriod_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboToPayPeriod.SelectedIndexChanged
        On Error GoTo PROC_ERR


        ' Added the blank check
        If Not (cboFromPayPeriod.Text = "") And Not (cboToPayPeriod.Text = "") Then
            If CInt(cboToPayPeriod.Text) < CInt(cboFromPayPeriod.Text) Then
                cboToPayPeriod.Text = cboFromPayPeriod.Text
            End If
        End If



PROC_EXIT:
        Exit Sub

' Unlike the other handlers, this one shows the error to the user instead of re-raising it, so a
' failure here does not reach the caller.
PROC_ERR:

        With Err
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmPaySelection.cboToPayPeriod_Click"
            End If
            DisplayErrorMessage(Err)
        End With

    End Sub

End Class
