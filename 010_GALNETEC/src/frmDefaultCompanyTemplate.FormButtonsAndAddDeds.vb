' Manages the default company template form. It edits the ordered GL code category list, fills the
' tax district and payslip type combos, and shows pay period dates. It also handles the load,
' close and save buttons, and writes the addition and deduction check boxes into default addition
' and deduction rows. The list editors set the shared Dirty flag, which FormClosing reads to
' decide whether to ask before discarding changes. Each row written is tied to the company through
' the shared mlngPKDefaultCompany key. Every error handler checks the Source case-insensitively
' and renames it when it is "GALNETEC". Event handlers then display the error, while helper
' routines raise it again so the calling handler shows it.
Option Strict Off
Option Explicit On

Imports CYRITO

Imports VALRAVAN
Imports IXVENOR
Imports IXVENOR.Datasets.Standard
Partial Friend Class frmDefaultCompanyTemplate
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Removes every selected GL code category and returns True. Only the first-level Source
	''' "GALNETEC" is renamed before the error is raised again to the caller.
	''' </summary>
	Public Function RemoveCategory() As Object
		'UPGRADE_NOTE: intIndex was upgraded to intIndex_Renamed. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="A9E4979A-37FA-4718-9994-97DD76ED70A7"'
		Dim intIndex_Renamed As Integer
		' Walks the list from the end, using a one-based counter, so each list position is the
		' counter minus one.
		Dim intSelectedIndex As Integer

		On Error GoTo ErrLabel
		
		txtCategory.Text = ""
		txtCategoryLength.Text = ""
		
		' Removing from the end backwards keeps the positions of unvisited items fixed. For
		' example, with items 0 to 4 and positions 1 and 3 selected, position 3 is removed first
		' and position 1 is still valid afterwards.
		For intSelectedIndex = lstGLCodeFormat.Items.Count To 1 Step -1
			If lstGLCodeFormat.GetSelected(intSelectedIndex - 1) Then
				' InStr searches the item text from the first character. A removed item containing
				' "Company" means no company segment remains, so the company GL code box is
				' cleared and disabled with its label.
				If InStr(1, GetItemStringNET(lstGLCodeFormat, intSelectedIndex - 1), "Company") > 0 Then
					txtCompanyGLCode.Text = ""
					txtCompanyGLCode.Enabled = False
					lblGLCodeForCompany.Enabled = False
				End If
				' Because the loop runs downwards, the value left after the loop is the lowest
				' removed position. If nothing was selected it stays 0.
				intIndex_Renamed = intSelectedIndex - 1
				lstGLCodeFormat.Items.RemoveAt(intSelectedIndex - 1)
			End If
		Next 
		
		' The guard avoids setting a selection on an empty list. The item just above the lowest
		' removed one is selected, so removing position 2 selects 1, and removing position 0, or
		' nothing, selects 0.
		If lstGLCodeFormat.Items.Count > 0 Then
			If intIndex_Renamed > 0 Then
				lstGLCodeFormat.SelectedIndex = intIndex_Renamed - 1
			Else
				lstGLCodeFormat.SelectedIndex = 0
			End If
		End If

		' The result is a boxed True, because the function is declared As Object.
		RemoveCategory = True
		Exit Function

ErrLabel: 
		With Err
			If UCase(.Source) = "GALNETEC" Then
				.Source = "frmDefaultCompany.RemoveCategory"
			End If
			
			
			.Raise(Number:=Err.Number, Source:=.Source, Description:=Err.Description)
		End With
	End Function
	
	
	
	'UPGRADE_WARNING: Event cmdMoveDown.Click may fire when form is initialized. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="88B12AE1-6DE0-48A0-86F1-60C0686C026A"'
	Private Sub cmdMoveDown_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdMoveDown.Click
		'UPGRADE_NOTE: intIndex was upgraded to intIndex_Renamed. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="A9E4979A-37FA-4718-9994-97DD76ED70A7"'
		Dim intIndex_Renamed As Integer
		Dim intIndex1 As Integer
		Dim intIndex2 As Integer
		Dim colTempList As Collection
		Dim strTempValue As String
		
		On Error GoTo ErrLabel
		
		strTempValue = ""
		
		' Both conditions are checked with And, not AndAlso. With no selection (-1), or the last
		' item selected, nothing changes and Dirty is not set.
		If lstGLCodeFormat.SelectedIndex >= 0 And lstGLCodeFormat.SelectedIndex < lstGLCodeFormat.Items.Count - 1 Then
			intIndex1 = lstGLCodeFormat.SelectedIndex
			intIndex2 = intIndex1 + 1
			colTempList = New Collection
			' Copies the list into a one-based Collection while swapping the selected item with
			' the one below. The selected text is held back and added straight after its
			' neighbour. For example, A,B,C,D with B selected gives A,C,B,D.
			For intIndex_Renamed = 0 To lstGLCodeFormat.Items.Count - 1
				If intIndex_Renamed = intIndex1 Then
					strTempValue = GetItemStringNET(lstGLCodeFormat, intIndex_Renamed)
				Else
					If intIndex_Renamed = intIndex2 Then
						colTempList.Add(GetItemStringNET(lstGLCodeFormat, intIndex_Renamed))
						colTempList.Add(strTempValue)
					Else
						colTempList.Add(GetItemStringNET(lstGLCodeFormat, intIndex_Renamed))
					End If
				End If
			Next 
			' The list is cleared and refilled from the Collection, whose indexes run from 1 to
			' Count.
			With lstGLCodeFormat
				.Items.Clear()
				For intIndex_Renamed = 1 To colTempList.Count
					.Items.Add(colTempList.Item(intIndex_Renamed))
				Next 
			End With
			' The selection follows the moved item to its new position, so repeated clicks keep
			' moving the same entry down.
			lstGLCodeFormat.SelectedIndex = intIndex2
			' Dirty records unsaved edits; FormClosing checks it before letting the form close.
			Dirty = True
		End If
		
		Exit Sub
		
' This handler is the top of the call chain, so the error is shown to the user rather than raised
' again.
ErrLabel: 
		With Err
			If UCase(.Source) = "GALNETEC" Then
				.Source = "frmDefaultCompany.cmdMoveDown_Click"
			End If
			
			DisplayErrorMessage(Err)
		End With
		
	End Sub
	
	'UPGRADE_WARNING: Event cmdMoveUp.Click may fire when form is initialized. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="88B12AE1-6DE0-48A0-86F1-60C0686C026A"'
	Private Sub cmdMoveUp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdMoveUp.Click
		'UPGRADE_NOTE: intIndex was upgraded to intIndex_Renamed. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="A9E4979A-37FA-4718-9994-97DD76ED70A7"'
		Dim intIndex_Renamed As Integer
		Dim intIndex1 As Integer
		Dim intIndex2 As Integer
		Dim colTempList As Collection
		Dim strTempValue As String
		
		On Error GoTo ErrLabel
		
		strTempValue = ""
		
		' Moving up needs a selection below the first item. Position 0 or no selection leaves the
		' list untouched.
		If lstGLCodeFormat.SelectedIndex > 0 Then
			intIndex1 = lstGLCodeFormat.SelectedIndex
			intIndex2 = intIndex1 - 1
			colTempList = New Collection
			' The item above the selection is held in strTempValue and added after the selected
			' item. For example, A,B,C with C selected: A is added, B is held, then C and B are
			' added, giving A,C,B.
			For intIndex_Renamed = 0 To lstGLCodeFormat.Items.Count - 1
				If intIndex_Renamed = intIndex2 Then
					strTempValue = GetItemStringNET(lstGLCodeFormat, intIndex_Renamed)
				Else
					If intIndex_Renamed = intIndex1 Then
						colTempList.Add(GetItemStringNET(lstGLCodeFormat, intIndex_Renamed))
						colTempList.Add(strTempValue)
					Else
						colTempList.Add(GetItemStringNET(lstGLCodeFormat, intIndex_Renamed))
					End If
				End If
			Next 
			With lstGLCodeFormat
				.Items.Clear()
				For intIndex_Renamed = 1 To colTempList.Count
					.Items.Add(colTempList.Item(intIndex_Renamed))
				Next 
			End With
			' intIndex2 is now the moved item's position, so it stays selected for further moves.
			lstGLCodeFormat.SelectedIndex = intIndex2
			Dirty = True
		End If
		
		Exit Sub
		
ErrLabel: 
		With Err
			If UCase(.Source) = "GALNETEC" Then
				.Source = "frmDefaultCompany.cmdMoveUp_Click"
			End If
			DisplayErrorMessage(Err)
		End With
		
	End Sub
	
	
	'UPGRADE_WARNING: Event cmdRemove.Click may fire when form is initialized. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="88B12AE1-6DE0-48A0-86F1-60C0686C026A"'
	Private Sub cmdRemove_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdRemove.Click
		On Error GoTo ErrLabel
		
		' RemoveCategory raises its errors again, and they are displayed here. Dirty is set even
		' when no item was selected.
		RemoveCategory()
		Dirty = True
		
		Exit Sub
ErrLabel: 
		With Err
			If UCase(.Source) = "GALNETEC" Then
				.Source = "frmDefaultCompany.cmdRemoveAll_Click"
			End If
			DisplayErrorMessage(Err)
		End With
	End Sub
	
	'UPGRADE_WARNING: Event cmdRemoveAll.Click may fire when form is initialized. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="88B12AE1-6DE0-48A0-86F1-60C0686C026A"'
	Private Sub cmdRemoveAll_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdRemoveAll.Click
		' Clears every category and resets the company GL code box and category edit boxes. This
		' matches what RemoveCategory does when a "Company" item is removed.
		On Error GoTo ErrLabel
		With lstGLCodeFormat
			.Items.Clear()
		End With
		txtCompanyGLCode.Text = ""
		txtCategory.Text = ""
		txtCategoryLength.Text = ""
		txtCompanyGLCode.Enabled = False
		lblGLCodeForCompany.Enabled = False
		Dirty = True

		Exit Sub
ErrLabel: 
		With Err
			If UCase(.Source) = "GALNETEC" Then
				.Source = "frmDefaultCompany.cmdRemoveAll_Click"
			End If
			DisplayErrorMessage(Err)
		End With
	End Sub
	
	Private Sub cmdTaxDistrict_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdTaxDistrict.Click
        On Error GoTo ErrLabel

        ' The tax district editor runs as a modal dialog, so the code below waits until it closes.
        Dim frmTaxDistrict As New frmTaxDistrict

        With frmTaxDistrict
            .ShowDialog()
            .Dispose()
        End With

        ' Release project form object.
        'UPGRADE_NOTE: Object frmTaxDistrict may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
        frmTaxDistrict = Nothing
        ' Reloads the tax districts after the dialog closes, so edits made there are reflected on
        ' this form.
        RefreshTaxDistricts()

        Exit Sub

ErrLabel:
        With Err
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmDefaultCompany.cmdTaxDistrict_Click"
            End If
            DisplayErrorMessage(Err)
        End With
    End Sub
	
	
	Private Sub frmDefaultCompanyTemplate_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
		On Error GoTo ErrLabel
		
		Dim intConfirmation As Integer
		Dim strMessage As String
		Dim strUserName As String
		
		' Only unsaved edits trigger the confirmation prompt; an unchanged form is just tidied and
		' closes.
		If Dirty Then
			strMessage = "Are you sure you want to lose the changes you have made to Default Company ?"
			' MsgBox returns a MsgBoxResult, which is stored as an Integer and compared with Yes.
			' The title comes from the global application title.
			intConfirmation = MsgBox(Prompt:=strMessage, Buttons:=MsgBoxStyle.YesNo + MsgBoxStyle.Question, Title:=gobjGlobalData.CurrentVariant.ApplicationTitle)
			If intConfirmation = MsgBoxResult.Yes Then
				' When discarding in update mode, the form is reloaded from stored data and tidied
				' before closing. In other modes e.Cancel keeps its incoming value and neither
				' call runs.
				If Me.ModificationMode = modEnums.qgModificationModeEnum.qgModificationModeUpdate Then
					strUserName = gobjGlobalData.CurrentUser.UserName
					PopulateForm()
					TidyForm()
					e.Cancel = False
				End If
			Else
				' Answering No cancels the close, keeping the form and its edits open.
				e.Cancel = True
			End If
		Else
			TidyForm()
		End If
		
		Exit Sub
		
ErrLabel: 
		With Err
			If UCase(.Source) = "GALNETEC" Then
				.Source = "frmDefaultCompany.Form_Unload"
			End If
			DisplayErrorMessage(Err)
		End With
	End Sub
	
	'UPGRADE_WARNING: Event frmDefaultCompanyTemplate.Load may fire when form is initialized. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="88B12AE1-6DE0-48A0-86F1-60C0686C026A"'
	Private Sub frmDefaultCompanyTemplate_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		On Error GoTo ErrLabel
		
		' All form setup is done in Initialise; any error it raises is displayed by this handler.
		Call Initialise()
		
		Exit Sub
		
ErrLabel: 
		With Err
			If UCase(.Source) = "GALNETEC" Then
				.Source = "frmDefaultCompany.Form_Load"
			End If
			DisplayErrorMessage(Err)
		End With
	End Sub
	
	Private Sub frmDefaultCompanyTemplate_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
	End Sub
	
	Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click
		On Error GoTo ErrLabel
		
		' Closing goes through ModificationActions with the Close action rather than calling
		' Me.Close directly.
		Me.ModificationActions(modEnums.qgModificationActionEnum.qgModificationActionClose)
		
		Exit Sub
		
ErrLabel: 
		With Err
			If UCase(.Source) = "GALNETEC" Then
				.Source = "frmDefaultCompany.cmdClose_Click"
			End If
			DisplayErrorMessage(Err)
		End With
	End Sub
	
	Private Sub cmdSave_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSave.Click
		On Error GoTo ErrLabel
		
		' Saving goes through the same ModificationActions dispatcher, with the Save action.
		Me.ModificationActions(modEnums.qgModificationActionEnum.qgModificationActionSave)
		
		Exit Sub
		
ErrLabel: 
		With Err
			If UCase(.Source) = "GALNETEC" Then
				.Source = "frmDefaultCompany.cmdSave_Click"
			End If
			DisplayErrorMessage(Err)
		End With
	End Sub


    Private Function PopulateTaxDistrictCombo() As Object

        Dim objOldCursor As Cursor
        Dim objTaxDistrict As CYRITO.clsTaxDistrict

        On Error GoTo ErrLabel

        ' The current cursor is saved so it can be restored once the combo is filled.
        objOldCursor = Cursor.Current
        Cursor.Current = Cursors.WaitCursor

        With cboTaxDistrict2
            .Items.Clear()
            ' Each tax district becomes a DataItem whose ID is its primary key as a string and
            ' whose text is the district name. Selections can then be mapped back to keys.
            For Each objTaxDistrict In mcolTaxDistricts.CollectionObj
                .Items.Add(New DataItem(CStr(objTaxDistrict.PKTaxDistrict), objTaxDistrict.TaxDistrict))
            Next
        End With

        ' The result is a boxed True. On error the cursor-restoring line below is skipped and the
        ' error is raised again.
        PopulateTaxDistrictCombo = True

        Cursor.Current = objOldCursor

        Exit Function

ErrLabel:
        With Err
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmDefaultCompany.PopulateTaxDistrictCombo"
            End If
            .Raise(Number:=Err.Number, Source:=.Source, Description:=Err.Description)
        End With

    End Function

    Private Sub PopulatePayslipType()

        Dim colReports As clsReports
        Dim objReport As CYRITO.clsReport
        Dim objOldCursor As Cursor

        On Error GoTo ErrLabel

        colReports = New clsReports
        objOldCursor = Cursor.Current
        Cursor.Current = Cursors.WaitCursor

        ' SelectReportRecords fills colReports, which is then filtered into the combo.
        SelectReportRecords(colReports)

        With cboPayslipType
            .Items.Clear()
            For Each objReport In colReports.CollectionObj
                ' Only reports flagged as payslip reports are considered. Two named reports appear
                ' only for Bureau or Specialist users, a fixed set of names and report numbers is
                ' always left out, and every other payslip report is added.
                If objReport.PayslipReport Then
                    If objReport.ReportName = "Multi Period Payslip" Then
                        If gobjGlobalData.Bureau Or gobjGlobalData.Specialist Then
                            .Items.Add(New DataItem(CStr(objReport.PKReport), objReport.ReportName))
                        End If
                    ElseIf objReport.ReportName = "Custom Monthly Payslip" Then
                        If gobjGlobalData.Bureau Or gobjGlobalData.Specialist Then
                            .Items.Add(New DataItem(CStr(objReport.PKReport), objReport.ReportName))
                        End If
                    ElseIf objReport.ReportName = "Cynetec Payslip" Or objReport.ReportName = "Payslip Summary" Or objReport.ReportName = "Payslip Summary Div Dept Loc" Or objReport.ReportNumber = 92 Or objReport.ReportNumber = 93 Or objReport.ReportNumber = 35 Then
                    Else
                        .Items.Add(New DataItem(CStr(objReport.PKReport), objReport.ReportName))
                    End If

                End If
            Next
        End With
        ' Selects the first entry. With an empty combo, setting index 0 throws and the handler
        ' raises the error again.
        cboPayslipType.SelectedIndex = 0

        Cursor.Current = objOldCursor

        Exit Sub

ErrLabel:
        With Err
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmDefaultCompany.PopulatePayslipType"
            End If
            .Raise(Number:=Err.Number, Source:=.Source, Description:=Err.Description)
        End With

    End Sub

    Private Function PopulateCompanyMonthControls(ByVal vcolCompanyMonths As clsCompanyMonths, ByVal vlngElement As Integer) As Boolean

        Dim objCompanyMonth As CYRITO.clsCompanyMonth

        On Error GoTo ErrLabel

        ' Takes the month at position vlngElement through the collection's default member. Its pay
        ' date and month end date are shown using the application's date format.
        objCompanyMonth = vcolCompanyMonths(vlngElement)
        With objCompanyMonth
            mecMonthPayslipDate.Text = FormatString(.PayDate, DateFormat())
            mecMonthPayPeriodEnd.Text = FormatString(.MonthEndDate, DateFormat())
        End With
        PopulateCompanyMonthControls = True

        Exit Function

ErrLabel:
        With Err
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmDefaultCompany.PopulateCompanyMonthControls"
            End If
            .Raise(Number:=Err.Number, Source:=.Source, Description:=Err.Description)
        End With

    End Function

    Private Function PopulateCompanyWeekControls(ByVal vcolCompanyWeeks As clsCompanyWeeks, ByVal vlngElement As Integer) As Boolean

        Dim objCompanyWeek As CYRITO.clsCompanyWeek

        On Error GoTo ErrLabel

        ' Same as the month version, but for weeks, using the week end date as the period end.
        objCompanyWeek = vcolCompanyWeeks(vlngElement)
        With objCompanyWeek
            mecWeekPayslipDate.Text = FormatString(.PayDate, DateFormat())
            mecWeekPayPeriodEnd.Text = FormatString(.WeekEndDate, DateFormat())
        End With
        PopulateCompanyWeekControls = True

        Exit Function

ErrLabel:
        With Err
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmDefaultCompany.PopulateCompanyWeekControls"
            End If
            .Raise(Number:=Err.Number, Source:=.Source, Description:=Err.Description)
        End With

    End Function

    ' Copy variables to properties.
    Public Sub CopyControlsToDefaultAddition(ByRef drDefaultAddition As dstDefaultAddition.tblDefaultAdditionRow)

        Dim objDataItem As DataItem

        Try

            'UPGRADE_WARNING: Couldn't resolve default property of object drDefaultAddition.lngFKDefaultCompany. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            drDefaultAddition.lngFKDefaultCompany = mlngPKDefaultCompany
            ' Each flag is True only when its box is Checked; Unchecked and Indeterminate both
            ' store False.
            If chkAdditionTax.CheckState = CheckState.Checked Then
                drDefaultAddition.blnTax = True
            Else
                drDefaultAddition.blnTax = False
            End If
            If chkAdditionNI.CheckState = CheckState.Checked Then
                drDefaultAddition.blnNIC = True
            Else
                drDefaultAddition.blnNIC = False
            End If
            If chkAdditionPension.CheckState = CheckState.Checked Then
                drDefaultAddition.blnPension = True
            Else
                drDefaultAddition.blnPension = False
            End If
            If Me.chkAdditionGrossUp.CheckState = CheckState.Checked Then
                drDefaultAddition.blnGrossUp = True
            Else
                drDefaultAddition.blnGrossUp = False
            End If
            If Me.chkAdditionHoliday.CheckState = CheckState.Checked Then
                drDefaultAddition.blnHoliday = True
            Else
                drDefaultAddition.blnHoliday = False
            End If
            If Me.chkAdditionHolidayCredit.CheckState = CheckState.Checked Then
                drDefaultAddition.blnHolidayCredits = True
            Else
                drDefaultAddition.blnHolidayCredits = False
            End If
            If Me.chkAdditionCISDeduction.CheckState = CheckState.Checked Then
                drDefaultAddition.blnCISDedn = True
            Else
                drDefaultAddition.blnCISDedn = False
            End If
            If Me.chkAdditionUmbrellaExpense.CheckState = CheckState.Checked Then
                drDefaultAddition.blnUmbrellaExp = True
            Else
                drDefaultAddition.blnUmbrellaExp = False
            End If
            If Me.chkAdditionVariableRate.CheckState = CheckState.Checked Then
                'UPGRADE_WARNING: Couldn't resolve default property of object drDefaultAddition.blnVar. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                drDefaultAddition.blnVar = True
            Else
                'UPGRADE_WARNING: Couldn't resolve default property of object drDefaultAddition.blnVar. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                drDefaultAddition.blnVar = False
            End If
            If Me.chkAdditionAttachableEarnings.CheckState = CheckState.Checked Then
                drDefaultAddition.blnAttachableEarnings = True
            Else
                drDefaultAddition.blnAttachableEarnings = False
            End If
            If Me.chkAdditionQualifyingEarnings.CheckState = CheckState.Checked Then
                drDefaultAddition.blnQualifyingEarnings = True
            Else
                drDefaultAddition.blnQualifyingEarnings = False
            End If
            ' The payment type is the selected DataItem's ID converted with CInt. With no
            ' selection the row stores 0.
            If cboPaymentType.SelectedIndex >= 0 Then
                objDataItem = cboPaymentType.Items(cboPaymentType.SelectedIndex)

                'UPGRADE_WARNING: Couldn't resolve default property of object drDefaultAddition.lngenmPaymentType. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                drDefaultAddition.lngenmPaymentType = CInt(objDataItem.ID)
            Else
                drDefaultAddition.lngenmPaymentType = 0
            End If
        Catch ex As Exception
            ' Throw with no operand raises the caught exception again with its original stack
            ' trace.
            Throw
        End Try

    End Sub

    Public Sub InsertDefaultAdditionDeductions()
        Try
            ' The addition is written before the deduction; if the addition fails, the deduction
            ' is not attempted.
            InsertDefaultAddition()
            InsertDefaultDeduction()
        Catch ex As System.Exception
            Throw
        End Try

    End Sub

    Public Sub InsertDefaultAddition()

        Dim drDefaultAddition As dstDefaultAddition.tblDefaultAdditionRow
        Dim dtDefaultAddition As dstDefaultAddition.tblDefaultAdditionDataTable

        ' A fresh table supplies a new row, not yet added to the table. SaveDefaultAddition fills
        ' it from the controls and passes it to SaveRow.
        dtDefaultAddition = New dstDefaultAddition.tblDefaultAdditionDataTable
        'UPGRADE_WARNING: Couldn't resolve default property of object drDefaultAddition. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
        drDefaultAddition = dtDefaultAddition.NewRow
        SaveDefaultAddition(drDefaultAddition)

    End Sub

    Public Sub InsertDefaultDeduction()

        Dim drDefaultDeduction As dstDefaultDeduction.tblDefaultDeductionRow
        Dim dtDefaultDeduction As dstDefaultDeduction.tblDefaultDeductionDataTable

        ' Same pattern as InsertDefaultAddition, for the deduction row.
        dtDefaultDeduction = New dstDefaultDeduction.tblDefaultDeductionDataTable
        'UPGRADE_WARNING: Couldn't resolve default property of object drDefaultDeduction. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
        drDefaultDeduction = dtDefaultDeduction.NewRow
        SaveDefaultDeduction(drDefaultDeduction)

    End Sub

    Public Sub UpdateDefaultAdditionDeductions()

        Dim drDefaultAddition As dstDefaultAddition.tblDefaultAdditionRow
        Dim drDefaultDeduction As dstDefaultDeduction.tblDefaultDeductionRow
        Dim dtDefaultAddition As dstDefaultAddition.tblDefaultAdditionDataTable
        Dim dtDefaultDeduction As dstDefaultDeduction.tblDefaultDeductionDataTable
        Dim objDefaultAddition As New VALRAVAN.clsDefaultAddition
        Dim objDefaultDeduction As New VALRAVAN.clsDefaultDeduction

        Try

            dtDefaultAddition = New dstDefaultAddition.tblDefaultAdditionDataTable

            ' GetRowsByFKDefaultCompany fills the table with this company's rows. When it returns
            ' True, only the first row is updated; otherwise a new row is inserted.
            If objDefaultAddition.GetRowsByFKDefaultCompany(mlngPKDefaultCompany, dtDefaultAddition) Then
                'UPGRADE_WARNING: Couldn't resolve default property of object drDefaultAddition. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                drDefaultAddition = dtDefaultAddition.Rows(0)
                SaveDefaultAddition(drDefaultAddition)
            Else
                InsertDefaultAddition()
            End If

            dtDefaultDeduction = New dstDefaultDeduction.tblDefaultDeductionDataTable

            ' Deductions are handled the same way and independently, so one can be updated while
            ' the other is inserted.
            If objDefaultDeduction.GetRowsByFKDefaultCompany(mlngPKDefaultCompany, dtDefaultDeduction) Then
                'UPGRADE_WARNING: Couldn't resolve default property of object drDefaultDeduction. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                drDefaultDeduction = dtDefaultDeduction.Rows(0)
                SaveDefaultDeduction(drDefaultDeduction)
            Else
                InsertDefaultDeduction()
            End If

        Catch ex As Exception
            Throw
        End Try

    End Sub


    Public Sub SaveDefaultAddition(ByVal drDefaultAddition As dstDefaultAddition.tblDefaultAdditionRow)

        Dim objDefaultAddition As New VALRAVAN.clsDefaultAddition
        Dim lngAdditionID As Integer
        Dim colMessages As New List(Of VALRAVAN.clsBLLMessage)

        Try
            ' The controls are copied into the row before saving, so the caller only supplies a
            ' new or existing row. SaveRow reports failure through its return value and the
            ' messages list.
            CopyControlsToDefaultAddition(drDefaultAddition)
            If Not objDefaultAddition.SaveRow(drDefaultAddition, lngAdditionID, colMessages) Then
                ' Only the first message returned by the business layer is shown, as a warning.
                ' The save failure is not raised to the caller.
                DisplayWarningMessage(colMessages(0).MessageDescription)
            End If
        Catch ex As Exception
            Throw
        End Try

    End Sub

    Public Sub SaveDefaultDeduction(ByVal drDefaultDeduction As dstDefaultDeduction.tblDefaultDeductionRow)

        Dim objDefaultDeduction As New VALRAVAN.clsDefaultDeduction
        Dim lngAdditionID As Integer
        Dim colMessages As New List(Of VALRAVAN.clsBLLMessage)


        Try
            ' Fills the row from the deduction check boxes, then saves it with the same
            ' warning-on-failure handling as additions.
            CopyControlsToDefaultDeduction(drDefaultDeduction)
            If Not objDefaultDeduction.SaveRow(drDefaultDeduction, lngAdditionID, colMessages) Then
                DisplayWarningMessage(colMessages(0).MessageDescription)
            End If
        Catch ex As Exception
            Throw
        End Try

    End Sub


    Public Sub CopyControlsToDefaultDeduction(ByRef drDefaultDeduction As dstDefaultDeduction.tblDefaultDeductionRow)

        Dim objDataItem As DataItem

        Try

            'UPGRADE_WARNING: Couldn't resolve default property of object drDefaultDeduction.lngFKDefaultCompany. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            drDefaultDeduction.lngFKDefaultCompany = mlngPKDefaultCompany
            ' Deductions follow the same Checked-means-True rule as additions, but have no payment
            ' type.
            If Me.chkDeductionTax.CheckState = CheckState.Checked Then
                'UPGRADE_WARNING: Couldn't resolve default property of object drDefaultDeduction.blnTax. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                drDefaultDeduction.blnTax = True
            Else
                'UPGRADE_WARNING: Couldn't resolve default property of object drDefaultDeduction.blnTax. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                drDefaultDeduction.blnTax = False
            End If
            If Me.chkDeductionNI.CheckState = CheckState.Checked Then
                'UPGRADE_WARNING: Couldn't resolve default property of object drDefaultDeduction.blnNIC. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                drDefaultDeduction.blnNIC = True
            Else
                'UPGRADE_WARNING: Couldn't resolve default property of object drDefaultDeduction.blnNIC. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                drDefaultDeduction.blnNIC = False
            End If
            If Me.chkDeductionPension.CheckState = CheckState.Checked Then
                drDefaultDeduction.blnPension = True
            Else
                drDefaultDeduction.blnPension = False
            End If
            If Me.chkDeductionHoliday.CheckState = CheckState.Checked Then
                drDefaultDeduction.blnHoliday = True
            Else
                drDefaultDeduction.blnHoliday = False
            End If
            If Me.chkDeductionHolidayCredit.CheckState = CheckState.Checked Then
                drDefaultDeduction.blnHolidayCredits = True
            Else
                drDefaultDeduction.blnHolidayCredits = False
            End If

            If Me.chkDeductionQualifyingEarnings.CheckState = CheckState.Checked Then
                drDefaultDeduction.blnQualifyingEarnings = True
            Else
                drDefaultDeduction.blnQualifyingEarnings = False
            End If

            ' The BACS flag exists only on deductions; there is no addition check box for it.
            If Me.chkDeductionBACS.CheckState = CheckState.Checked Then
                drDefaultDeduction.blnBACSDeduction = True
            Else
                drDefaultDeduction.blnBACSDeduction = False
            End If
        Catch ex As Exception
            Throw
        End Try

    End Sub

End Class
