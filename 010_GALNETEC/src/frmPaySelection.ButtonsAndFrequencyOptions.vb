' Runs the pay-selection dialog. It has radio buttons for the pay frequency and for paying or
' closing, a multi-select company list, and a Continue button that starts the pay run. The
' frequency handlers find the most used pay period for the chosen frequency, fill the period
' combos and refresh the company counts, but only once the form's Populated flag is set. Continue
' checks the licence and the trial, then either pays the current company alone or makes each
' selected company gobjGlobalData.CurrentCompany in turn and calls PayCompany. The company list is
' filled from the mrstCompanys recordset, and the selection is saved on both Continue and Cancel.
Partial Friend Class frmPaySelection
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Runs the pay for the chosen companies. While it runs, gobjGlobalData.PaySelection is True,
	''' Continue is disabled and Cancel reads "Cancel". On a normal exit all three are reset and the
	''' company selection is saved.
	''' </summary>
	Private Sub cmdContinue_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdContinue.Click
		'======================================================================================================================
		'   INPUT   (None)
		'   OUTPUT  (None)
		'   DESCRIPTION: - Pre Process 
		'                - Calculate Totals for each Company
		'                - Do Check if All Companies selected
		'                - If not All Compnies selected then process selected employees
		'======================================================================================================================
		On Error GoTo PROC_ERR

		Dim intLoop As Integer
		Dim intEmployees As Integer
		Dim intEmployeesEmployers As Integer
		Dim intNoNationalInsurance As Integer
		Dim intNoPay As Integer
		Dim intPayEmployees As Integer
		Dim intPayEmployeesEmployers As Integer
		Dim intPayNoNationalInsurance As Integer
		Dim intPayNoPay As Integer
		Dim intCount As Integer
		Dim intCurrentCompanyPK As Integer
		Dim blnOK As Boolean
		Dim objCompanys As CYRITO.clsCompanys
		Dim dtmAsAt As Date
		Dim strMessage As String
		Dim lngErrorNumber As Integer
		Dim objDataItem As DataItem
		Dim lngCompanyID As Integer
		' Filled by TorteTecUpdateConfiguration when the trial end date is written back.
		Dim lngReturnValue As Integer = 0
		' If none of the three worker options is checked, this local keeps its zero default and
		' the global EmployeeSelectionType is left unchanged.
		Dim pintEmployeeTypeSelection As CYRITO.clsQTACBL.enmEmployeeTypeSelection

		' The choice is stored in two places: the local value is passed to PayCompany, and the
		' global copy is there for code that reads gobjGlobalData.
		If optProcessAllWorkers.Checked Then
			pintEmployeeTypeSelection = CYRITO.clsQTACBL.enmEmployeeTypeSelection.enmAllWorkers
			gobjGlobalData.EmployeeSelectionType = CYRITO.clsQTACBL.enmEmployeeTypeSelection.enmAllWorkers
		ElseIf optProcessPAYEOnly.Checked Then
			pintEmployeeTypeSelection = CYRITO.clsQTACBL.enmEmployeeTypeSelection.qenmPAYEOnly
			gobjGlobalData.EmployeeSelectionType = CYRITO.clsQTACBL.enmEmployeeTypeSelection.qenmPAYEOnly
		ElseIf optProcessCISOnly.Checked Then
			pintEmployeeTypeSelection = CYRITO.clsQTACBL.enmEmployeeTypeSelection.enmCISOnly
			gobjGlobalData.EmployeeSelectionType = CYRITO.clsQTACBL.enmEmployeeTypeSelection.enmCISOnly
		End If
		cmdCancel.Text = "&Cancel"
		cmdContinue.Enabled = False
		' Today's date is used for both the licence check and the trial check.
		dtmAsAt = Today
		blnOK = True
		gobjGlobalData.PaySelection = True

		' The licence expiry check is skipped when the first character of registration PIN group 3
		' is 9.
		If LeftString(gobjGlobalData.RegistrationDetails.RegistrationPINGroup3, 1) <> 9 Then
			' Year and month are compared separately, so an expiry anywhere in month 3 of year Y
			' blocks a run made in month 4 of year Y but not one made in month 3. A zero expiry
			' date (#12:00:00 AM#) means none is recorded, and the check is skipped.
			If Year(dtmAsAt) >= Year(gobjGlobalData.RegistrationDetails.LicenseExpiryDate) And Month(dtmAsAt) > Month(gobjGlobalData.RegistrationDetails.LicenseExpiryDate) And gobjGlobalData.RegistrationDetails.LicenseExpiryDate <> #12:00:00 AM# Then
				LicenseExpiredMessage()
				Exit Sub
			End If
		End If

		' The trial counts as ended when the demo end date's Julian value is before today's, or
		' when the end date is at or below the default checking constant. If the trial has ended,
		' no pay is run.
		If gobjGlobalData.DemoMode() And (CDate2Julian(gobjGlobalData.CurrentConfiguration.DemoEndDate) < CDate2Julian(dtmAsAt) Or gobjGlobalData.CurrentConfiguration.DemoEndDate <= GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_CHECKING) Then
			strMessage = "Your trial period has now ended. " & vbNewLine & vbNewLine _
			& "In order to continue to use this software you " & vbNewLine & _
			"will need to purchase and enter a registration PIN."
			DisplayInformationMessage(strMessage)
			' Reloads the configuration and sets DemoEndDate to the default setting value. Only
			' that field is written back, and blnOK holds the result.
			gobjCYRITO.TorteTecSelectConfiguration(gobjGlobalData.CurrentConfiguration)
			gobjGlobalData.CurrentConfiguration.DemoEndDate = GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING
			blnOK = gobjCYRITO.TorteTecUpdateConfiguration(gobjGlobalData.CurrentConfiguration, CYRITO.clsQTACBL.enmConfigurationUpdateFields.DemoEndDate, lngReturnValue)
		Else

			' The multi-company path is taken when PayAllCompanies is set. Otherwise only
			' gobjGlobalData.CurrentCompany is paid.
			If gobjGlobalData.PayAllCompanies Then
				If lstCompany.SelectedItems.Count > 0 Then

					' Clears this user's stored anomaly records before the loop, so the report
					' only holds the anomalies raised by this batch.
					blnOK = gobjCYRITO.TorteTecPurgeAnomalies(gobjGlobalData.CurrentUser.PKUser, lngErrorNumber)
					gobjGlobalData.PayAllCompanies = True
					' The loop overwrites CurrentCompany, so its key is kept here and the company
					' is reloaded after the loop.
					intCurrentCompanyPK = gobjGlobalData.CurrentCompany.PKCompany

					If optWeekly.Checked Or opt2Weekly.Checked Or opt4Weekly.Checked Or optMonthly.Checked Then
						' The period range is taken only for the four frequency options. CInt
						' raises an error on non-numeric combo text, which sends control to
						' PROC_ERR.
						gobjGlobalData.TaxPeriodStart = CInt(cboFromPayPeriod.Text)
						gobjGlobalData.TaxPeriodEnd = CInt(cboToPayPeriod.Text)
					End If

					With prgEmployeesProcessed
						.Minimum = 0
						' The maximum is the number of selected companies, matching intCount,
						' which only counts selected rows.
						.Maximum = lstCompany.SelectedItems.Count
						.Visible = True
						.Value = .Minimum
					End With

					For intLoop = 0 To lstCompany.Items.Count - 1
						If lstCompany.GetSelected(intLoop) = True Then
							intCount = intCount + 1
							objDataItem = CType(lstCompany.Items(intLoop), DataItem)
							lngCompanyID = CType(objDataItem.ID, Integer)
							objCompanys = New CYRITO.clsCompanys
							' Loads the selected company by its list key and makes it current.
							' Item(1) is the first entry of the returned collection.
							blnOK = gobjCYRITO.TorteTecSelectEntity("Company", lngCompanyID, objCompanys)
							If blnOK Then
								gobjGlobalData.CurrentCompany = objCompanys.Item(1)
							End If
							lblInfo.Text = "Pay company " & gobjGlobalData.CurrentCompany.ClientNumber & " " & gobjGlobalData.CurrentCompany.CompanyName
							' In QPayMode, a company whose pay periods are not accepted is not
							' paid. It is counted in intPayNoPay and gets an anomaly record
							' telling the user to accept the calendar dates.
							If gobjGlobalData.CurrentCompany.PayPeriodsAccepted = False And gobjGlobalData.CurrentUser.QPayMode Then
								'... do not process this company
								intPayNoPay = intPayNoPay + 1
								blnOK = InsertReportPayAnomalyRecord("", "", "Please check then Accept all Dates in the Calendar tab of the Company maintenance form before performing a calculation.", gobjGlobalData.CurrentCompany.CompanyName, gobjGlobalData.CurrentCompany.ClientNumber, "")
							Else
								' After the call, the four intPay counters are read and added to
								' the running totals for the batch.
								PayCompany(intPayNoPay, intPayEmployees, intPayNoNationalInsurance, intPayEmployeesEmployers, pintEmployeeTypeSelection)
								intNoPay = intNoPay + intPayNoPay
								intEmployees = intEmployees + intPayEmployees
								intNoNationalInsurance = intNoNationalInsurance + intPayNoNationalInsurance
								intEmployeesEmployers = intEmployeesEmployers + intPayEmployeesEmployers
							End If
						End If
						' This sits outside the selected check, so it runs on every row but only
						' advances when a selected row has been counted.
						prgEmployeesProcessed.Value = intCount
					Next intLoop

					' Reloads the company that was current before the loop, so later screens see
					' it again.
					objCompanys = New CYRITO.clsCompanys
					blnOK = gobjCYRITO.TorteTecSelectEntity("Company", intCurrentCompanyPK, objCompanys)
					If blnOK Then
						gobjGlobalData.CurrentCompany = objCompanys.Item(1)
					End If

					lblInfo.Text = "Preparing anomaly report"

					' Builds the anomaly report from the counter values passed here.
					ShowAnomalyMessages(intPayNoPay, intPayEmployees, intPayNoNationalInsurance, intPayEmployeesEmployers)

					lblInfo.Text = ""
				Else
					DisplayValidationMessage("You must select at least one company.")
				End If

			Else   'running one company

				' On the single-company path, unaccepted pay periods stop the run with a warning
				' instead of writing an anomaly record.
				If gobjGlobalData.CurrentCompany.PayPeriodsAccepted = False And gobjGlobalData.CurrentUser.QPayMode Then
					blnOK = False
					DisplayWarningMessage("Payslip Dates and Pay Period End Dates have not been accepted" & vbCrLf & vbCrLf & "Please check then Accept all Dates in the Calendar tab of the Company maintenance form before performing a calculation")
				Else
					' The wait cursor is shown during PayCompany and the previous cursor is put
					' back afterwards.
					Dim objCursor As System.Windows.Forms.Cursor = System.Windows.Forms.Cursor.Current
					System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
					PayCompany(intPayNoPay, intPayEmployees, intPayNoNationalInsurance, intPayEmployeesEmployers, pintEmployeeTypeSelection)
					System.Windows.Forms.Cursor.Current = objCursor
					' Close does not leave the sub, so the reset lines after the If blocks still
					' run on the closing form.
					Me.Close()
				End If
			End If
		End If

		' Reached by every path except the licence exit and the error handler.
		gobjGlobalData.PaySelection = False
		cmdContinue.Enabled = True
		SaveSelectCompanies()
		cmdCancel.Text = "&Close"

		Exit Sub

' Errors whose Source is GALNETEC are given this handler's name before they are shown. The form
' stays open.
PROC_ERR:
		With Err
			If UCase(.Source) = "GALNETEC" Then
				.Source = "frmPaySelection.cmdContinue_Click"
			End If
			DisplayErrorMessage(Err)
		End With
	End Sub

	''' <summary>
	''' Toggles every row, so selected rows become unselected and the rest become selected.
	''' </summary>
	Private Sub cmdInverseSelection_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdInverseSelection.Click
		'======================================================================================================================
		'   INPUT   (None)
		'   OUTPUT  (None)
		'   DESCRIPTION: Inverse the current selection
		'======================================================================================================================
		On Error GoTo ERROR_HANDLER

		Dim intLoop As Integer

		For intLoop = 0 To lstCompany.Items.Count - 1
			If Not lstCompany.GetSelected(intLoop) Then
				lstCompany.SetSelected(intLoop, True)
			Else
				lstCompany.SetSelected(intLoop, False)
			End If
		Next intLoop

		Exit Sub

ERROR_HANDLER:

		With Err
			' Unlike the Continue handler, this compares Source with the application title. Errors
			' are then re-raised to the caller instead of being shown.
			If UCase(.Source) = UCase(My.Application.Info.Title) Then
				.Source = "frmPaySelection.cmdInverseSelection_Click"
			End If

			.Raise(Err.Number, .Source, Err.Description)

		End With
	End Sub

	''' <summary>
	''' Only delegates to RecalculateTotals. Its errors are re-raised with this handler's name when
	''' the Source is GALNETEC.
	''' </summary>
	Private Sub cmdRecalculate_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdRecalculate.Click
		'======================================================================================================================
		'   INPUT   (None)
		'   OUTPUT  (None)
		'   DESCRIPTION: Recalculate Totals of picked company
		'======================================================================================================================
		On Error GoTo PROC_ERR

		RecalculateTotals()

		Exit Sub

PROC_ERR:
		With Err
			If UCase(.Source) = "GALNETEC" Then
				.Source = "frmPaySelection.cmdRecalculate_Click"
			End If
			.Raise(Err.Number, .Source, Err.Description)
		End With
	End Sub

	''' <summary>
	''' Selects every row one by one. An empty list does nothing.
	''' </summary>
	Private Sub cmdSelectAll_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSelectAll.Click
		'======================================================================================================================
		'   INPUT   (None)
		'   OUTPUT  (None)
		'   DESCRIPTION: Select all companies in the listview
		'======================================================================================================================
		On Error GoTo ERROR_HANDLER

		Dim intLoop As Integer

		For intLoop = 0 To lstCompany.Items.Count - 1
			lstCompany.SetSelected(intLoop, True)
		Next intLoop

		Exit Sub

ERROR_HANDLER:

		With Err
			If UCase(.Source) = UCase(My.Application.Info.Title) Then
				.Source = "frmPaySelection.cmdSelectAll_Click"
			End If

			.Raise(Err.Number, .Source, Err.Description)

		End With
	End Sub

	''' <summary>
	''' F1 opens help for this form.
	''' </summary>
	Private Sub frmPaySelection_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
		If e.KeyCode = System.Windows.Forms.Keys.F1 Then
			ShowHelp(Me)
		End If
	End Sub

	''' <summary>
	''' All setup is done in Initialise. Errors are shown to the user, not re-raised.
	''' </summary>
	Private Sub frmPaySelection_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		'======================================================================================================================
		'   INPUT   (None)
		'   OUTPUT  (None)
		'   DESCRIPTION: Pre Process 
		'======================================================================================================================
		On Error GoTo PROC_ERR

		Call Initialise()

		Exit Sub

PROC_ERR:
		With Err
			If UCase(.Source) = "GALNETEC" Then
				.Source = "frmPaySelection.Form_Load"
			End If
			DisplayErrorMessage(Err)
		End With
	End Sub

	''' <summary>
	''' Saves the company selection before closing, in the same way as the end of the Continue path.
	''' </summary>
	Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click

		SaveSelectCompanies()
		Me.Close()

	End Sub

	''' <summary>
	''' CheckedChanged fires both when the option is checked and when it is unchecked. Only the
	''' checked side does any work.
	''' </summary>
	Private Sub opt2Weekly_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles opt2Weekly.CheckedChanged
		'======================================================================================================================
		'   INPUT   (None)
		'   OUTPUT  (None)
		'   DESCRIPTION: Pre Process 
		'======================================================================================================================
		If eventSender.Checked Then
			Dim intLastPayPeriod As Integer
			Dim optPayActionType As qgPayActionEnum
			Dim blnOK As Boolean
			' These dates are passed to GetCompanyCount.
			Dim dtmLastClosedDate As Date = CDate("01/01/1800")
			Dim dtmLastPaidDate As Date = CDate("01/01/1800")

			On Error GoTo PROC_ERR

			' Populated guards against the event firing while the form is still being set up,
			' before the lookups can run.
			If Me.Populated = True Then
				If optCloseAll.Checked = True Then
					' The pay or close action decides which most used period is returned and how
					' the combos are filled.
					optPayActionType = qgPayActionEnum.qgPayActionClose
				Else
					optPayActionType = qgPayActionEnum.qgPayActionPay
				End If

				blnOK = GetMostPopularPayPeriodForPayFreq("2-weekly", intLastPayPeriod, optPayActionType, 0)

				' A result of -1 means no most used period was found, so period 2 is used as the
				' default.
				If intLastPayPeriod = -1 Then
					intLastPayPeriod = 2
				End If

				Call PopulatePayPeriodCombo(optPayActionType, intLastPayPeriod)

				' Refreshes the company count for this frequency, action, period and the user's
				' current section.
				Call GetCompanyCount(optPayActionType, intLastPayPeriod, "2-weekly", gobjGlobalData.CurrentUser.FKCurrentSection, dtmLastClosedDate, dtmLastPaidDate)

				' Frequency runs pick periods rather than payslip dates, so the payslip frame is
				' disabled and the period frame enabled.
				fraPayslipdate.Enabled = False
				fraPayPeriod.Enabled = True
			End If

			Exit Sub

PROC_ERR:
			With Err
				If UCase(.Source) = "GALNETEC" Then
					.Source = "frmPaySelection.opt2Weekly_Click"
				End If
				.Raise(Err.Number, .Source, Err.Description)
			End With
		End If
	End Sub

	''' <summary>
	''' Works like the 2-weekly handler, but with the 4-weekly frequency and a default period of 4.
	''' </summary>
	Private Sub opt4Weekly_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles opt4Weekly.CheckedChanged
		'======================================================================================================================
		'   INPUT   (None)
		'   OUTPUT  (None)
		'   DESCRIPTION: Pre Process 
		'======================================================================================================================
		If eventSender.Checked Then
			Dim intLastPayPeriod As Integer
			Dim optPayActionType As qgPayActionEnum
			Dim blnOK As Boolean
			Dim dtmLastClosedDate As Date = CDate("01/01/1800")
			Dim dtmLastPaidDate As Date = CDate("01/01/1800")

			On Error GoTo PROC_ERR

			If Me.Populated = True Then
				If optCloseAll.Checked = True Then
					optPayActionType = qgPayActionEnum.qgPayActionClose
				Else
					optPayActionType = qgPayActionEnum.qgPayActionPay
				End If

				blnOK = GetMostPopularPayPeriodForPayFreq("4-weekly", intLastPayPeriod, optPayActionType, 0)

				' With no most used period found (-1), the default becomes 4.
				If intLastPayPeriod = -1 Then
					intLastPayPeriod = 4
				End If

				Call PopulatePayPeriodCombo(optPayActionType, intLastPayPeriod)

				Call GetCompanyCount(optPayActionType, intLastPayPeriod, "4-weekly", gobjGlobalData.CurrentUser.FKCurrentSection, dtmLastClosedDate, dtmLastPaidDate)

				fraPayslipdate.Enabled = False
				fraPayPeriod.Enabled = True
			End If

			Exit Sub

PROC_ERR:
			With Err
				If UCase(.Source) = "GALNETEC" Then
					.Source = "frmPaySelection.opt4Weekly_Click"
				End If
				.Raise(Err.Number, .Source, Err.Description)
			End With
		End If
	End Sub

	''' <summary>
	''' With CloseAllFaster set, cmdCloseAll is moved onto Continue's position, shown in its place
	''' and made the Enter-key button. Otherwise Continue is relabelled "Close All".
	''' </summary>
	Private Sub optCloseAll_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optCloseAll.CheckedChanged
		'======================================================================================================================
		'   INPUT   (None)
		'   OUTPUT  (None)
		'   DESCRIPTION: Pre Process 
		'======================================================================================================================
		Dim blnFasterCloseAll As Boolean

		If eventSender.Checked Then

			blnFasterCloseAll = gobjGlobalData.CloseAllFaster
			If blnFasterCloseAll Then
				cmdCloseAll.Location = cmdContinue.Location
				cmdCloseAll.Visible = True
				cmdContinue.Visible = False
				Me.AcceptButton = cmdCloseAll
			Else
				cmdCloseAll.Visible = False
				cmdContinue.Visible = True
				cmdContinue.Text = "Close All"
				' When blnLastPayPeriod is set, Close All enables Continue, while Pay All disables
				' it.
				If blnLastPayPeriod Then
					cmdContinue.Enabled = True
				End If
				Me.AcceptButton = cmdContinue

			End If
		End If
	End Sub

	''' <summary>
	''' Works like the other frequency handlers, with a default period of 1. It also re-checks
	''' optCloseAll when the action is Close.
	''' </summary>
	Private Sub optMonthly_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optMonthly.CheckedChanged
		'======================================================================================================================
		'   INPUT   (None)
		'   OUTPUT  (None)
		'   DESCRIPTION: Pre Process 
		'======================================================================================================================
		If eventSender.Checked Then
			Dim intLastPayPeriod As Integer
			Dim optPayActionType As qgPayActionEnum
			Dim blnOK As Boolean
			Dim dtmLastClosedDate As Date = CDate("01/01/1800")
			Dim dtmLastPaidDate As Date = CDate("01/01/1800")

			On Error GoTo PROC_ERR

			If Me.Populated = True Then
				If optCloseAll.Checked = True Then
					optPayActionType = qgPayActionEnum.qgPayActionClose
				Else
					optPayActionType = qgPayActionEnum.qgPayActionPay
				End If

				blnOK = GetMostPopularPayPeriodForPayFreq("Monthly", intLastPayPeriod, optPayActionType, 0)

				If intLastPayPeriod = -1 Then
					intLastPayPeriod = 1
				End If

				Call PopulatePayPeriodCombo(optPayActionType, intLastPayPeriod)

				If optPayActionType = qgPayActionEnum.qgPayActionClose Then
					optCloseAll.Checked = True
				ElseIf optPayActionType = qgPayActionEnum.qgPayActionClose Then
					optPayAll.Checked = True
				End If

				Call GetCompanyCount(optPayActionType, intLastPayPeriod, "Monthly", gobjGlobalData.CurrentUser.FKCurrentSection, dtmLastClosedDate, dtmLastPaidDate)

				fraPayslipdate.Enabled = False
				fraPayPeriod.Enabled = True
			End If

			Exit Sub

PROC_ERR:
			With Err
				If UCase(.Source) = "GALNETEC" Then
					.Source = "frmPaySelection.optMonthly_Click"
				End If
				.Raise(Err.Number, .Source, Err.Description)
			End With
		End If

	End Sub

	''' <summary>
	''' Hides the fast Close All button and relabels Continue "Pay All". It does not move the
	''' AcceptButton back.
	''' </summary>
	Private Sub optPayAll_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optPayAll.CheckedChanged
		'======================================================================================================================
		'   INPUT   (None)
		'   OUTPUT  (None)
		'   DESCRIPTION: Pre Process 
		'======================================================================================================================
		If eventSender.Checked Then
			cmdCloseAll.Visible = False
			cmdContinue.Visible = True
			cmdContinue.Text = "Pay All"
			If blnLastPayPeriod Then
				cmdContinue.Enabled = False
			End If
		End If

	End Sub

	''' <summary>
	''' Works like the other frequency handlers, with the weekly frequency and a default period of
	''' 1.
	''' </summary>
	Private Sub optWeekly_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optWeekly.CheckedChanged
		'======================================================================================================================
		'   INPUT   (None)
		'   OUTPUT  (None)
		'   DESCRIPTION: Pre Process 
		'======================================================================================================================
		If eventSender.Checked Then
			Dim intLastPayPeriod As Integer
			Dim optPayActionType As qgPayActionEnum
			Dim blnOK As Boolean
			Dim dtmLastClosedDate As Date = CDate("01/01/1800")
			Dim dtmLastPaidDate As Date = CDate("01/01/1800")

			On Error GoTo PROC_ERR

			If Me.Populated = True Then
				If optCloseAll.Checked = True Then
					optPayActionType = qgPayActionEnum.qgPayActionClose
				Else
					optPayActionType = qgPayActionEnum.qgPayActionPay
				End If

				blnOK = GetMostPopularPayPeriodForPayFreq("Weekly", intLastPayPeriod, optPayActionType, 0)

				' When no weekly period is found (-1), period 1 is used.
				If intLastPayPeriod = -1 Then
					intLastPayPeriod = 1
				End If

				Call PopulatePayPeriodCombo(optPayActionType, intLastPayPeriod)

				Call GetCompanyCount(optPayActionType, intLastPayPeriod, "Weekly", gobjGlobalData.CurrentUser.FKCurrentSection, dtmLastClosedDate, dtmLastPaidDate)

				fraPayslipdate.Enabled = False
				fraPayPeriod.Enabled = True
			End If

			Exit Sub

PROC_ERR:
			With Err
				If UCase(.Source) = "GALNETEC" Then
					.Source = "frmPaySelection.optWeekly_Click"
				End If
				.Raise(Err.Number, .Source, Err.Description)
			End With
		End If

	End Sub
	''' <summary>
	''' Fills lstCompany from the recordset returned by ReturnCompaniesUserCanViewFaster and keeps
	''' that recordset in mrstCompanys. It then loads the first record's company into mobjCompany.
	''' </summary>
	Private Sub PopulateCompanyListFaster()
		'======================================================================================================================
		'   INPUT   (None)
		'   OUTPUT  (None)
		'   DESCRIPTION: Pre Process 
		'======================================================================================================================
		Dim intIndex As Integer
		Dim blnOK As Boolean
		Dim objCompanies As CYRITO.clsCompanys
		Dim strDispCompanyInfo As String = ""
		Dim strCompanyName As String = ""
		Dim lngCurrentCompanyPK As Integer

		objCompanies = New CYRITO.clsCompanys

		On Error GoTo PROC_ERR

		Dim objCursor As System.Windows.Forms.Cursor = System.Windows.Forms.Cursor.Current
		System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

		mrstCompanys = New ADODB.Recordset
		blnOK = ReturnCompaniesUserCanViewFaster(mrstCompanys, False)

		With lstCompany
			.Items.Clear()

			' BOF and EOF are both true only for an empty recordset. In that case the list stays
			' empty and no rows are read.
			If Not (mrstCompanys.BOF And mrstCompanys.EOF) Then
				mrstCompanys.MoveFirst()
				' The first record's key is captured here and used after the loop to load
				' mobjCompany.
				lngCurrentCompanyPK = mrstCompanys.Fields("lngPKCompany").Value
				Do While Not mrstCompanys.EOF
					' In client-code mode, rows with an empty client number are skipped, so the
					' list can have fewer rows than the recordset.
					If gobjGlobalData.CompanyClientCode() Then
						strDispCompanyInfo = mrstCompanys.Fields("strClientNumber").Value
						If Len(strDispCompanyInfo) > 0 Then
							intIndex = .Items.Add(New DataItem(mrstCompanys.Fields("lngPKCompany").Value, strDispCompanyInfo))
						End If
					Else
						' Otherwise, the text is either the client number and name joined by a
						' space, or the name alone, depending on the CompRefInCompCbo setting.
						If gobjGlobalData.CurrentConfiguration.CompRefInCompCbo() Then
							strDispCompanyInfo = mrstCompanys.Fields("strClientNumber").Value & " " & mrstCompanys.Fields("strCompanyName").Value
							If Len(strDispCompanyInfo) > 0 Then

								intIndex = .Items.Add(New DataItem(mrstCompanys.Fields("lngPKCompany").Value, strDispCompanyInfo))
							End If
						Else
							strCompanyName = mrstCompanys.Fields("strCompanyName").Value
							intIndex = .Items.Add(New DataItem(mrstCompanys.Fields("lngPKCompany").Value, strCompanyName))
						End If
					End If

					' Selects the row just added. If a row was skipped, intIndex still points at
					' the previous row.
					.SelectedIndex = intIndex

					mrstCompanys.MoveNext()
				Loop
			End If

			' After the loop, the selection is reset to the first row whenever the list has any
			' rows.
			If .Items.Count > 0 Then
				.SelectedIndex() = 0
			End If
		End With

		If mrstCompanys.RecordCount > 0 Then

			objCompanies = New CYRITO.clsCompanys
			' mobjCompany changes only when the select succeeds. Otherwise it keeps its previous
			' value.
			If gobjCYRITO.TorteTecSelectEntity("Company", lngCurrentCompanyPK, objCompanies) Then
				mobjCompany = objCompanies.Item(1)
			End If
		End If

		System.Windows.Forms.Cursor.Current = objCursor

		Exit Sub

PROC_ERR:
		With Err
			If UCase(.Source) = "GALNETEC" Then
				.Source = "frmPaySelection.PopulateCompanyListFaster"
			End If
			.Raise(Err.Number, .Source, Err.Description)
		End With
	End Sub

End Class
