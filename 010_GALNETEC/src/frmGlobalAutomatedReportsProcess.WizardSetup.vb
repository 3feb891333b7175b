' Sets up and drives a two-step wizard for processing automated reports. On load, Initialise
' applies the form design and calls PopulateForm, which fills the section combo, the companies for
' the current user and section, and the start and end pay period combos; SetDefaultValues then
' picks a popular start period for the current company. NavigateWizard switches panels and buttons
' between the selection step and the results step, filling the grid when moving forward.
' SelectionActivity, when set, supplies the pay frequency and start period in place of the radio
' buttons and the popular-period default.
Imports System.Data.SqlClient
Imports IXVENOR
Imports GalneRen.Payroll
Imports TelreNia

Partial Friend Class frmGlobalAutomatedReportsProcess
    Inherits System.Windows.Forms.Form

    Private WithEvents pnlFooter As System.Windows.Forms.Panel
    Private WithEvents pnlHR As System.Windows.Forms.Panel
    Private WithEvents btnNext As System.Windows.Forms.Button
    Private WithEvents btnProcessReports As System.Windows.Forms.Button
    Private WithEvents btnClose As System.Windows.Forms.Button
    Private WithEvents btnBack As System.Windows.Forms.Button
    Private WithEvents lblHeaderTitle As System.Windows.Forms.Label
    Private WithEvents lblNotificationDescription As System.Windows.Forms.Label
    Private WithEvents btnExportResults As System.Windows.Forms.Button

#Region "Properties"

#Region "SelectionActivityWorkingSet"

    ''' <summary>
    ''' Backed by mobjSelection. When it is Nothing, PopulatePayPeriodsByFrequency reads the
    ''' frequency from the radio buttons and selects the popular period; otherwise both come from
    ''' this object.
    ''' </summary>
    Public Property SelectionActivity() As clsSelectionActivity
        Get
            Return mobjSelection
        End Get
        Set(ByVal Value As clsSelectionActivity)
            mobjSelection = Value
        End Set
    End Property

#End Region

#End Region

#Region "Methods"

    Private Function Initialise() As Boolean
        ' The result starts as True and only the Catch sets it to False, so any exception in the
        ' setup steps reports failure after showing the error.
        Initialise = True
        Dim clsDesign As New VALDEVEL.Design.clsDesign
        Dim clsDirtyHandler As New VALDEVEL.clsDirtyHandler(pnlFooter)

        Try
            clsDesign.SetFormDesign(Me)

            'Adjust datagrid
            clsDesign.AdjustDataGridViewToNoSelection(dgvAutomatedReports)

            'Set the icon
            DisplayFormIcon(Me)

            'Populate form
            PopulateForm()

            'Assign values if required
            mblnPopulated = True
            ' Runs after PopulateForm and after mblnPopulated is set, so the start combo already
            ' holds periods when the popular one is chosen.
            SetDefaultValues()
        Catch ex As Exception
            Initialise = False
            gobjMessage.DisplayExceptionError(ex)
        End Try
    End Function

    Private Function PopulateForm() As Boolean
        Dim clsDataGridView As New VALDEVEL.clsListBox
        Dim clsComboBox As New VALDEVEL.clsComboBox
        Try
            AdjustFormControls(Me)
            ' Resets the wizard to its first view before any data is loaded.
            NavigateWizard(0)

            'Sections
            clsComboBox.cboControl = cboSection
            clsComboBox.PopulateSections(clsComboBox)

            'Set the default value to the current company section
            cboSection.SelectedValue = CInt(gobjGlobalData.CurrentCompany.FKSection)

            'Companies
            clsDataGridView.lstControl = lstCompanies
            ' Lists only the companies in the selected section that the current user has, by
            ' PKUser.
            clsDataGridView.PopulateCompaniesByUserAndSection(clsDataGridView, cboSection.SelectedValue, gobjGlobalData.CurrentUser.PKUser)
            ' Clears any selection left by population so that only the current company ends up
            ' selected.
            lstCompanies.ClearSelected()
            lstCompanies.SelectedValue = CInt(gobjGlobalData.CurrentCompany.PKCompany)

            'Set visibility
            pnlNotification.Visible = False
            btnProcessReports.Visible = False

            'Periods on the basis of company and default pay frequency
            PopulatePayPeriodsByFrequency()

            ' Specialist users may pick several companies; others stay with the list's default
            ' selection mode.
            If gobjGlobalData.Specialist Then
                lstCompanies.SelectionMode = SelectionMode.MultiExtended
            End If

        Catch ex As Exception
            PopulateForm = False
            gobjMessage.DisplayExceptionError(ex)
        End Try
    End Function

    Private Function SetDefaultValues() As Boolean
        Dim clsSelection As New clsSelection
        Dim clsComboBox As New VALDEVEL.clsComboBox
        SetDefaultValues = True
        Try
            clsSelection.intFKCompany = gobjGlobalData.CurrentCompany.PKCompany
            clsComboBox.cboControl = cboStart
            ' Only the company is set on the selection here, so the popular period is chosen
            ' without a pay frequency.
            clsComboBox.SetPopularPayPeriod(clsComboBox, clsSelection)
        Catch ex As Exception
            SetDefaultValues = False
            gobjMessage.DisplayExceptionError(ex)
        End Try
    End Function

    Private Sub PopulatePayrollGroups()
        Dim clsComboBox As New VALDEVEL.clsComboBox
        clsComboBox.cboControl = cboPayrollGroup

        ' Payroll groups come from the first selected company's first column only, and nothing is
        ' loaded when no company is selected.
        If lstCompanies.SelectedItems.Count > 0 Then
            Dim lstBoxItem As DataRowView = CType(lstCompanies.SelectedItems(0), System.Data.DataRowView)
            clsComboBox.PopulatePayrollGroupsWithAll(clsComboBox, lstBoxItem(0))
        End If

    End Sub

    Private Function PopulatePayPeriodsByFrequency() As Boolean
        Dim clsComboBox As New VALDEVEL.clsComboBox
        Dim clsPayFrequency As New clsPayFrequency
        Dim clsSelection As New clsSelection

        Try
            'PayFrequency
            clsPayFrequency.radWeekly = radWeekly
            clsPayFrequency.radMonthly = radMonthly
            clsPayFrequency.rad2Weekly = radTwoWeekly
            clsPayFrequency.rad4Weekly = radFourWeekly
            clsPayFrequency.radQuarterly = radQuarterly
            clsPayFrequency.radHalfYearly = radHalfYearly
            clsPayFrequency.radAnnually = radAnnually

            ' Holds the frequency used to fill both period combos and to choose the popular
            ' period.
            Dim enmPayFrequency As Enums.PayFrequency
            If SelectionActivity Is Nothing Then
                clsPayFrequency.GetPayFrequencyEnumFromControls(clsPayFrequency, enmPayFrequency)
            Else
                ' The activity's stored frequency is passed to the helper together with the radio
                ' controls, and that stored value is then used for the combos.
                clsPayFrequency.GetPayFrequencyEnumFromControls(clsPayFrequency, SelectionActivity.enmPayFrequency)
                enmPayFrequency = SelectionActivity.enmPayFrequency
            End If

            'StartPayPeriod
            clsComboBox.cboControl = cboStart
            ' The same helper and frequency fill both combos by pointing cboControl at each in
            ' turn.
            clsComboBox.PopulatePayPeriods(clsComboBox, enmPayFrequency, Nothing)

            'EndPayPeriod
            clsComboBox.cboControl = cboEnd
            clsComboBox.PopulatePayPeriods(clsComboBox, enmPayFrequency, Nothing)

            'Set Popular Pay Period
            clsSelection.intFKCompany = gobjGlobalData.CurrentCompany.PKCompany
            clsSelection.enmPayFrequency = enmPayFrequency

            ' Without a stored activity the popular period for the current company and frequency
            ' is chosen; with one, its start pay period is written as the combo text.
            If SelectionActivity Is Nothing Then
                clsComboBox.SetPopularPayPeriod(clsComboBox, clsSelection)
            Else
                clsComboBox.cboControl.Text = CType(SelectionActivity, clsSelection).intStartPayPeriod
            End If

            Return True

        Catch ex As Exception
            ' On failure the error is shown and the caller receives False.
            PopulatePayPeriodsByFrequency = False
            gobjMessage.DisplayExceptionError(ex)
        End Try
    End Function

#End Region

#Region "Loaders"

    Private Sub frmGlobalAutomatedReportsSetupRecord_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Initialise()
    End Sub

#End Region

#Region "EventsHandlers"

    ''' <summary>
    ''' The requested action is compared with clsNavigation.WizardAction values. Next from step 1
    ''' runs the company password check, shows step 2 with Back, Export and Process, fills the grid
    ''' and renames Close to Finish; Previous from step 2 restores the step 1 layout and the Close
    ''' caption.
    ''' </summary>
    Private Function NavigateWizard(qgWizardAction As Integer) As Boolean
        Dim blnProceed As Boolean = True
        Dim objDialog As New VALDEVEL.frmDisplayQuestion

        Try

            If qgWizardAction = clsNavigation.WizardAction.Initialise Then
                pnlStep1.Visible = True
                pnlStep2.Visible = False
                pnlStep3.Visible = False
                btnBack.Visible = False
                btnExportResults.Visible = False
            ElseIf qgWizardAction = clsNavigation.WizardAction.NextStep Then
                If pnlStep1.Visible Then
                    ' Runs before the grid is filled, so it acts on the companies selected in step
                    ' 1.
                    CheckAndSetPasswordsForCompany()
                    blnProceed = True
                    If blnProceed Then
                        pnlStep1.Visible = False
                        pnlStep2.Visible = True
                        pnlStep3.Visible = False
                        btnBack.Visible = True
                        btnNext.Visible = False
                        btnExportResults.Visible = True
                        btnProcessReports.Visible = True
                        PopulateDGV()
                        btnClose.Text = "Finish"
                    End If
                ElseIf pnlStep2.Visible Then
                    'Do nothing.
                End If
            ElseIf qgWizardAction = clsNavigation.WizardAction.PreviousStep Then
                If pnlStep2.Visible Then

                    pnlStep1.Visible = True
                    pnlStep2.Visible = False
                    pnlStep3.Visible = False
                    btnBack.Visible = False
                    btnNext.Visible = True
                    btnProcessReports.Visible = False
                    btnExportResults.Visible = False
                    btnClose.Text = "Close"
                End If
            End If
        Catch ex As Exception
            gobjMessage.DisplayExceptionError(ex)
        End Try
    End Function

    ''' <summary>
    ''' Returns the configuration state reported by clsEmailMessage; if that check throws, the error
    ''' is shown and the function falls through to its default of False.
    ''' </summary>
    Private Function IsEmailMessageConfigured() As Boolean
        Dim objEmailMessage As New VALRAVAN.clsEmailMessage

        Try
            If objEmailMessage.IsEmailMessageConfigured Then Return True Else Return False
        Catch ex As Exception
            gobjMessage.DisplayExceptionError(ex)
        End Try

    End Function

    ''' <summary>
    ''' One handler serves all seven frequency radio buttons. A switch raises CheckedChanged on both
    ''' the button being cleared and the button being checked, so the period combos are refilled
    ''' twice.
    ''' </summary>
    Private Sub radFrequencyChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles radMonthly.CheckedChanged, radTwoWeekly.CheckedChanged, radFourWeekly.CheckedChanged, radQuarterly.CheckedChanged, radHalfYearly.CheckedChanged, radAnnually.CheckedChanged, radWeekly.CheckedChanged
        PopulatePayPeriodsByFrequency()
    End Sub

#End Region

End Class
