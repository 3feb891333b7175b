' Handles the main form's events: start-up, the company picker and tree, the search bar, and the
' pay-entry boxes for basic hours, rate and pay and the P45 check figures. Picking a company or
' clicking a tree node loads the current company and employee into the shared gobjGlobalData, then
' pushes their settings into combo boxes on the MDI parent form. Most text boxes follow one
' pattern: Enter selects the text, KeyPress filters keys, TextChanged sets Dirty once Populated is
' true, and Validating formats the value and cancels when a check fails. Errors go through On
' Error labels to DisplayErrorMessage.
Imports GALNETEC.clsGlobalData
Imports GALNETEC.modGeneric
Imports CYRITO

Partial Friend Class frmMain
   Inherits System.Windows.Forms.Form

#Region "Constants"
#End Region

#Region "Members"
#End Region

#Region "Form Events"
   Private Sub frmMain_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
      ' F1 anywhere on the form opens help, because the form's own KeyDown handler catches it.
      If e.KeyCode = Keys.F1 Then
         ShowHelp(Me)
      End If
   End Sub

   ''' <summary>Its close (CloseMDIForm) validates only the field being edited, as .NET's does, not every field (see frmMDI).</summary>
   Public Overrides Function ValidateChildren() As Boolean
      Return frmMDI.ValidateEditedControl(Me)
   End Function

Private Sub frmMain_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

   ' Any error raised during Initialise jumps to the label below, so the form still loads and the
   ' user sees the message.
   On Error GoTo Form_Load_Error

   Call Initialise()

   Exit Sub

Form_Load_Error:

   With Err
      ' Errors raised with the source GALNETEC are given this method's name as their source, so
      ' DisplayErrorMessage reports where they happened. Errors from other sources keep their own
      ' source. Every handler in this form uses the same pattern.
      If UCase(.Source) = "GALNETEC" Then
         .Source = "frmMain.Form_Load"
      End If

      DisplayErrorMessage(Err)
   End With

End Sub


#End Region

#Region "Combo Search Fields Control"

#Region "Search Comparison Text Changed"
Private Sub cboSearchComparison_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboSearchComparison.TextChanged
   ' The search is reset only when Populated is true, so filling the combo while the form loads
   ' does not clear a search.
   If Populated Then
      ResetSearch()
   End If
End Sub

#End Region

#Region "Search Comparison Selected Index Changed"
Private Sub cboSearchComparison_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboSearchComparison.SelectedIndexChanged

   If Populated Then
      ResetSearch()
   End If
End Sub

#End Region

#Region "Search Field Text Changed"
Private Sub cboSearchField_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboSearchField.TextChanged
   ' A new search field clears both the search and the search value combo, because values kept for
   ' the old field would not apply to the new one.
   ResetSearch()
   ResetCboSearch()
End Sub

#End Region

#Region "Search Field Selected Index Changed"
Private Sub cboSearchField_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboSearchField.SelectedIndexChanged
   ResetSearch()
   ' A new field selection also updates the comparison combo through EnablecboSearchComparison.
   EnablecboSearchComparison()
End Sub

#End Region

#Region "Search Button Click"
''' <summary>
''' Shows the wait cursor while Search runs and sets the arrow back afterwards.
''' </summary>
Private Sub cmdSearch_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSearch.Click

   'Start hour glass
   Cursor.Current = Cursors.WaitCursor
   'Do Search
   Call Search()
   'Reinstate cursor
   Cursor.Current = Cursors.Arrow
End Sub

#End Region

#End Region

    Private Sub cboCompany_MouseDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cboCompany.MouseDoubleClick

    End Sub

    Private Sub cboCompany_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboCompany.SelectedIndexChanged


        On Error GoTo cboCompany_Click_Error

        Dim CurCursor As Cursor

        ' The block below switches company only when this condition holds. Otherwise the company
        ' is not changed, but the caption, name label, portal job, button refresh and tree
        ' selection further down still run.
        If Mid("100000LP9004HX01", 9, 4) <> 9005 Or gobjGlobalData.RegistrationDetails.RegistrationPINGroup3 = 8005 Or gobjGlobalData.RegistrationDetails.RegistrationPINGroup3 = 8007 Or gobjGlobalData.CurrentConfiguration.PayrollLiteDemo Then

            ' The current cursor is saved so that the same cursor is put back once the company
            ' switch finishes.
            CurCursor = Cursor.Current
            Cursor.Current = Cursors.WaitCursor

            mstrCompanyName = cboCompany.Text

            If Me.Populated Then

                ' Outside QPay mode, the surname, staff number and NI number of the current
                ' employee are blanked. The previous company's employee then does not stay current
                ' under the new company.
                If Not gobjGlobalData.CurrentUser.QPayMode Then
                    'Reset current employee
                    gobjGlobalData.CurrentEmployee.Surname = ""
                    gobjGlobalData.CurrentEmployee.StaffNo = ""
                    gobjGlobalData.CurrentEmployee.NINumber = ""
                End If

                ' SetNewCompany loads the chosen company by name. The calculation method combo is
                ' then rebuilt to match it.
                Call SetNewCompany(mstrCompanyName, False)

                ' Set the calc type combo box
                ' populate as appropriate
                PopulateCalculationMethodCombo()
            End If
            Cursor.Current = CurCursor
        End If

        ' Bureau takes precedence over Specialist. Only one of the two caption routines runs.
        If gobjGlobalData.Bureau Then
            'Set the caption bar of the pay to show the company.
            SetApplicationCaptionForBureau()
        Else
            If gobjGlobalData.Specialist Then
                'Set the caption bar of the pay to show the company.
                SetApplicationCaptionForSpecialist()
            End If
        End If

        With gobjGlobalData.CurrentCompany
            ' When the company hides its tree view, the label takes over showing the current
            ' employee, as "Surname , Forenames - StaffNo". If the employee was just blanked
            ' above, only the forenames part has text.
            If .SuppressTreeView Then
                lblName.Text = gobjGlobalData.CurrentEmployee.Surname & " , " & gobjGlobalData.CurrentEmployee.Forenames & " - " & gobjGlobalData.CurrentEmployee.StaffNo
                lblName.Visible = True
            End If
        End With

        'Check for any pending portal jobs
        'Do this once a company is selected ( not necessarily when employees are selected )
        mdtPortalJob = GetPendingPortalJob(gobjGlobalData.CurrentCompany.PKCompany)

        'TD-28453 Enable/Disable submit EPS button.
        'TD-41115 Amend code PAYE09005
        'TD-51790 Change view
        Call EnableRunP32ReportOrSubmitEPSorPeriodOfInactivity()

        ' Selecting the first tree node gives the tree a defined starting point after the company
        ' changes. An empty tree is left as it is.
        If tvwCompany.Nodes.Count > 0 Then
            tvwCompany.SelectedNode = tvwCompany.Nodes.Item(0)
        End If

        ' Focus goes back to the company combo so the user can keep moving through companies.
        Me.cboCompany.Focus()

        Exit Sub

cboCompany_Click_Error:

        With Err
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmMain.cboCompany_SelectedIndexChanged"
            End If

            DisplayErrorMessage(Err)
        End With

    End Sub

#Region "Dirty Flagging"
#Region "mecDirectorStartDate_ Events"
   Private Sub mecDirectorStartDate_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles mecDirectorStartDate.GotFocus
      ' In QPay mode the director start date box is disabled as soon as it gets focus, so it
      ' cannot be edited. Leave enables it again so the box is not left greyed out.
      If gobjGlobalData.CurrentUser.QPayMode Then
         mecDirectorStartDate.Enabled = False
      End If
      SelectMaskedEditText(mecDirectorStartDate, 0)
   End Sub

   Private Sub mecDirectorStartDate_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mecDirectorStartDate.TextChanged
      ' Any change to the date, including one made by code, marks the form as changed. There is no
      ' Populated check here.
      Dirty = True
   End Sub
   Private Sub mecDirectorStartDate_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mecDirectorStartDate.Leave
      If gobjGlobalData.CurrentUser.QPayMode Then
         mecDirectorStartDate.Enabled = True
      End If
   End Sub

   Private Sub mecDirectorStartDate_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles mecDirectorStartDate.Validating
      Dim Cancel As Boolean = eventArgs.Cancel

      ' ValidateControl looks up its rule by the control's name. A failed check sets Cancel, which
      ' keeps focus in the box.
      If Not ValidateControl("mecDirectorStartDate") Then
         Cancel = True
      End If
      eventArgs.Cancel = Cancel
   End Sub

#End Region

#Region "mecPayslipDate_ Events"

   Private Sub mecPayslipDate_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles mecPayslipDate.GotFocus
      SelectMaskedEditText(mecPayslipDate, 0)
   End Sub

   Private Sub mecPayslipDate_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mecPayslipDate.TextChanged
      Dirty = True
   End Sub

   Private Sub mecPayslipDate_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles mecPayslipDate.Validating
      Dim Cancel As Boolean = eventArgs.Cancel
      ' The payslip date is checked only while the calculations frame is visible. A hidden frame
      ' never blocks focus from moving.
      If fraCalculations.Visible Then
         If Not ValidateControl("mecPayslipDate") Then
            Cancel = True
         End If
      End If
      eventArgs.Cancel = Cancel
   End Sub

#End Region
#End Region

   Private Sub txtScrollTest_Validate(ByRef Cancel As Boolean)
   End Sub

#Region "TreeView Control"
   ''' <summary>
   ''' Called with the clicked node and whether the right button was used; this handler is not wired
   ''' to a tree event. A right click records the node as current before anything else happens. The
   ''' MDI parent is found among the open forms by the name frmMDI, so that form must be open. If it
   ''' is not, frmParent is Nothing and the first use of it ends in the error handler.
   ''' </summary>
   Private Sub tvwCompany_NodeClick(ByVal node As TreeNode, ByVal vblnRightButton As Boolean)
      On Error GoTo Show_Client_Error

      Dim blnRetVal As Boolean
      Dim clsEmployeesList As clsEmployees
      Dim fcolFormCollectionCurrent As FormCollection = Application.OpenForms
      Dim frmParent As frmMDI = CType(fcolFormCollectionCurrent.Item("frmMDI"), frmMDI)

      If vblnRightButton Then
         mNodCurrent = node
      End If

      ' Grouping nodes, whose names start with "Level", only enable the employee P45 menu.
      ' Employee nodes carry the employee key in Tag.
      If LeftString(node.Name, 5) = "Level" Then
         'TD-51790 Submit EPS
         'TD-55628 Submit EPS Button Disabled on companies without FPS or EPS -  Master Discussion(57427)
         frmParent.mnuReportsEmployeeP45.Enabled = True
      Else
         If node.Name <> "Company" Then
            clsEmployeesList = New clsEmployees

            ' Loads the employee matching node.Tag into the list. The list is read from index 1,
            ' so it counts from one. If nothing matches, the previous current employee is kept.
            blnRetVal = gobjCYRITO.TorteTecSelectEntity("Employee", node.Tag, clsEmployeesList)
            If clsEmployeesList.Count > 0 Then
               ' The QPay test reads the employee that is current before the replacement. Only in
               ' that case is the pay frequency looked up again for the new employee.
               If gobjGlobalData.CurrentEmployee.QPayMode Then
                  gobjGlobalData.CurrentEmployee = clsEmployeesList.Item(1)
                  gobjGlobalData.PayFrequency = ReturnPayFrequency(gobjGlobalData.CurrentEmployee.PKEmployee, "")
               Else
                  gobjGlobalData.CurrentEmployee = clsEmployeesList.Item(1)
               End If
            End If

            mNodCurrent = node

            With frmParent
               .EnableMenu()
               ' The MDI combos are set by looking up the list index whose item data matches the
               ' stored pay frequency and company NI method.
               .cboPayFrequency.SelectedIndex = GetListIndexFromItemDataCbo(frmParent.cboPayFrequency, gobjGlobalData.PayFrequency)
               .cboNICalc.SelectedIndex = GetListIndexFromItemDataCbo(frmParent.cboNICalc, gobjGlobalData.CurrentCompany.NICMethod)

               ' Slightly redundant code block here to force the combo box to 
               ' allow a change from employee to employee on either pay mode
               ' change the Calc combo to surpress unwanted calc and Rates Change Events.
               gobjGlobalData.CalcChangeTxtBox = False
               ' CalcChangeTxtBox is false while the calculation combo is rebuilt and true again
               ' afterwards. This stops the rebuild from firing text-change handling and setting
               ' the dirty flag only because another employee was selected.
               PopulateCalculationMethodCombo()
               'Fix to suppres textbox value change events on employee selection change,
               'this change prevented flagging of the dirty flag on employee change in manual
               'entry data
               gobjGlobalData.CalcChangeTxtBox = True
               ' This code block is needed for employee by employee selection to work
               If gobjGlobalData.CurrentCompany.CalculationType = 2 Then
                  ' When the company's calculation type is 2, the first entry is always chosen.
                  ' Otherwise the employee's own calculation type selects the entry.
                  .cboCalcType.SelectedIndex = 0
               Else
                  .cboCalcType.SelectedIndex = GetListIndexFromItemDataCbo(frmParent.cboCalcType, gobjGlobalData.CurrentEmployee.CalculationType)
               End If
            End With
         Else
            ' When the company node is clicked and the current employee is a subcontractor, the
            ' P45 menu is disabled.
            If gobjGlobalData.CurrentEmployee.Subcontractor Then
               'TD-51790 Submit EPS
               frmParent.mnuReportsEmployeeP45.Enabled = False
            End If
         End If
      End If

      frmParent = Nothing
      Exit Sub

Show_Client_Error:
      With Err
         If UCase(.Source) = "GALNETEC" Then
            .Source = "frmMain.tvwCompany_NodeClick"
         End If
         DisplayErrorMessage(Err)
      End With
   End Sub
#End Region

   Private Sub txtBasicHours_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtBasicHours.GotFocus

   End Sub

#Region "txtBasicHours Events"
   Private Sub txtBasicHours_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtBasicHours.TextChanged
      ' Edits count as changes only after Populated is true, so loading the form does not mark it
      ' as changed.
      If Populated Then
         Dirty = True
      End If
   End Sub

   Private Sub txtBasicHours_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtBasicHours.Enter
      SelectText(txtBasicHours, 0)
   End Sub

   Private Sub txtBasicHours_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtBasicHours.KeyPress
      Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
      Dim Message As String

      ' ValidDigit returns 0 for a key it rejects. The key is then marked as handled, so it never
      ' reaches the box.
      KeyAscii = ValidDigit(KeyAscii, (False), True)
      eventArgs.KeyChar = Chr(KeyAscii)
      If KeyAscii = 0 Then
         eventArgs.Handled = True
      ElseIf (txtBasicHours.Text.IndexOf(".") >= 0) And eventArgs.KeyChar = "." Then
         Message = "Only one decimal place may be entered."
         Call DisplayValidationMessage(Message)
         eventArgs.Handled = True
      End If
   End Sub

   Private Sub txtBasicHours_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles txtBasicHours.Validating
      Dim Cancel As Boolean = eventArgs.Cancel

      On Error GoTo Show_Validate_Error

      Dim dblDefaultRate As Double
      Dim curBasicPay As Double
      Dim Message As String

      ' A blank box becomes "0.00". Any other value is reformatted to two decimal places before it
      ' is used below.
      If txtBasicHours.Text = "" Then
         txtBasicHours.Text = "0.00"
      Else
         FormatNumber_Renamed(txtBasicHours, 2)
      End If

      ' the following section of code is set to update
      ' the basic pay of a company level default when
      ' the hours or rate is updated by the user. It does
      ' not set the basicpay text box when set on the basis of
      ' a default read from the employee or previous period record
      If Not (mblnCarryForward) Then
         If Len(txtBasicRate.Text) > 0 Then
            ' Under late binding, text that is not numeric raises an error here, which goes to the
            ' error label.
            dblDefaultRate = txtBasicRate.Text
         Else
            dblDefaultRate = 0
         End If

         ' For example, 37.50 hours at a rate of 12.0000 gives 450, which is written in the
         ' currency format.
         curBasicPay = txtBasicHours.Text * dblDefaultRate

         ' For Gross to Net and Umbrella the product goes into basic pay. For every other
         ' calculation type it becomes the target net pay.
         If frmMDI.cboCalcType.Text = "Gross to Net" Or frmMDI.cboCalcType.Text = "Umbrella" Then
            txtBasicPay.Text = FormatString(CType(curBasicPay, String), mstr_CURRENCY_FORMAT)
         Else
            txtTargetNetPay.Text = FormatString(CType(curBasicPay, String), mstr_CURRENCY_FORMAT)
         End If

      Else
         mblnCarryForward = False
      End If

      ' The text is compared as a number. Values over 999999 show a message and set Cancel, which
      ' the exit label passes back to the event.
      If txtBasicHours.Text > 999999 Then
         Message = "999999 is the maximum Basic Hours."
         Call DisplayValidationMessage(Message)
         Cancel = True
         GoTo Show_Validate_Exit
      End If
      Exit Sub
Show_Validate_Exit:
      eventArgs.Cancel = Cancel
      Exit Sub
Show_Validate_Error:
      With Err
         If UCase(.Source) = "GALNETEC" Then
            .Source = "frmMain.txtBasicHours_Validate"
         End If
         ' Errors here are shown to the user.
         DisplayErrorMessage(Err)
      End With

   End Sub

#End Region

#Region "txtBasicPay Events"

   Private Sub txtBasicPay_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtBasicPay.GotFocus

   End Sub

   Private Sub txtBasicPay_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtBasicPay.TextChanged

      On Error GoTo Show_Change_Error

      ' The form is marked as changed only for Gross to Net or Umbrella. For other calculation
      ' types, basic pay is filled by code from hours and rate.
      If UCase(frmMDI.cboCalcType.Text) = "GROSS TO NET" Or UCase(frmMDI.cboCalcType.Text) = "UMBRELLA" Then
         Me.Dirty = True
      End If

      ' ClearArithmeticText runs on every change to the box.
      ClearArithmeticText(txtBasicPay)

      Exit Sub

Show_Change_Error:
      With Err
         If UCase(.Source) = "GALNETEC" Then
            .Source = "frmMain.txtBasicPay_Change"
         End If
         DisplayErrorMessage(Err)
      End With

   End Sub

   Private Sub txtBasicPay_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtBasicPay.Enter
      SelectText(txtBasicPay, 0)
   End Sub

   Private Sub txtBasicPay_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtBasicPay.KeyPress

      Dim CalculationText As String = ""
      Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
      Dim Message As String

      On Error GoTo Show_KeyPress_Error

      ' Let the minus key through without arithmetic key press processing
      ' when the employee is not in QPay mode
      If (KeyAscii = 45) And (gobjGlobalData.CurrentEmployee.QPayMode = False) Then
      Else
         ' If ArithmeticCalcSetup does not accept the key as part of a calculation, the key falls
         ' back to plain digit filtering. The calculation text it builds becomes the box's
         ' tooltip.
         If Not ArithmeticCalcSetup(txtBasicPay, KeyAscii, CalculationText) Then

            KeyAscii = ValidDigit(KeyAscii, (False), True)
         End If
      End If
      ToolTip1.SetToolTip(txtBasicPay, CalculationText)

      ' This test still sees the key as typed, because the filtered key is written back only at
      ' the exit label.
      If (txtBasicPay.Text.IndexOf(".") >= 0) And eventArgs.KeyChar = "." Then
         Message = "Only one decimal place may be entered."
         Call DisplayValidationMessage(Message)
         eventArgs.Handled = True
      End If

      GoTo Show_KeyPress_Exit
Show_KeyPress_Error:

      With Err
         If UCase(.Source) = "GALNETEC" Then
            .Source = "frmMain.txtBasicPay_KeyPress"
         End If
         DisplayErrorMessage(Err)
      End With
Show_KeyPress_Exit:

      ' Both the normal path and the error path reach this label, so the filtered key is always
      ' written back. A key reduced to 0 is then suppressed.
      eventArgs.KeyChar = Chr(KeyAscii)

      If KeyAscii = 0 Then
         eventArgs.Handled = True
      End If

   End Sub

   Private Sub txtBasicPay_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtBasicPay.Leave
      ' Leaving the box always leaves it holding a formatted two-decimal amount.
      If txtBasicPay.Text = "" Then
         txtBasicPay.Text = "0.00"
      Else
         FormatNumber_Renamed(txtBasicPay, 2)
      End If

   End Sub

   Private Sub txtBasicPay_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles txtBasicPay.Validating

      Dim blnRetval As Boolean
      Dim Cancel As Boolean = eventArgs.Cancel
      Dim Message As String
      Dim CalculationText As String = ""

      On Error GoTo Show_Validate_Error

      ' ArithmeticCalculation works on the box's text before it is checked for blank and
      ' formatted. The calculation text it returns becomes the tooltip.
      blnRetval = ArithmeticCalculation(txtBasicPay, CalculationText)

      If txtBasicPay.Text = "" Then
         txtBasicPay.Text = "0.00"
      Else
         ' If no error then reformat number
         FormatNumber_Renamed(txtBasicPay, 2)
      End If

      ToolTip1.SetToolTip(txtBasicPay, CalculationText)

      ' Pay above 999999999999 shows a message and cancels, which keeps focus in the box.
      If txtBasicPay.Text > 999999999999 Then
         Message = "999999999999  is the maximum basic pay."
         Call DisplayValidationMessage(Message)
         Cancel = True
      End If


      GoTo Show_Validate_Exit
Show_Validate_Error:
      With Err
         If UCase(.Source) = "GALNETEC" Then
            .Source = "frmMain.txtBasicPay_Validate"
         End If
         DisplayErrorMessage(Err)
      End With

Show_Validate_Exit:
      eventArgs.Cancel = Cancel

   End Sub

#End Region

#Region "txtBasicRate Events"

   Private Sub txtBasicRate_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtBasicRate.TextChanged
      If Populated Then
         Dirty = True
      End If
   End Sub

   Private Sub txtBasicRate_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtBasicRate.Enter
      SelectText(txtBasicRate, 0)
   End Sub

   Private Sub txtBasicRate_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtBasicRate.KeyPress

      Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
      Dim Message As String

      KeyAscii = ValidDigit(KeyAscii, (False), True)
      eventArgs.KeyChar = Chr(KeyAscii)
      If KeyAscii = 0 Then
         eventArgs.Handled = True
      ElseIf (txtBasicRate.Text.IndexOf(".") >= 0) And eventArgs.KeyChar = "." Then
         Message = "Only one decimal place may be entered."
         Call DisplayValidationMessage(Message)
         eventArgs.Handled = True
      End If
   End Sub

   Private Sub txtBasicRate_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles txtBasicRate.Validating
      Dim Cancel As Boolean = eventArgs.Cancel
      On Error GoTo Show_Validate_Error

      Dim dblBasicPay As Double
      Dim Message As String

      If txtBasicRate.Text = "" Then
         ' A blank rate becomes "0.0000". Rates are kept to four decimal places, while hours and
         ' pay use two.
         txtBasicRate.Text = "0.0000"
      Else
         FormatNumber_Renamed(txtBasicRate, 4)
      End If

      ' Unlike the hours box, a change of rate always recalculates. There is no carry-forward
      ' check. For example, 40.00 hours at 15.2500 gives 610.
      dblBasicPay = txtBasicHours.Text * txtBasicRate.Text

      If frmMDI.cboCalcType.Text = "Gross to Net" Or frmMDI.cboCalcType.Text = "Umbrella" Then
         txtBasicPay.Text = FormatString(CType(dblBasicPay, String), mstr_CURRENCY_FORMAT)
      Else
         txtTargetNetPay.Text = FormatString(CType(dblBasicPay, String), mstr_CURRENCY_FORMAT)
      End If

      ' The limit is checked after the pay has been written, so an over-limit rate still updates
      ' the pay before Cancel holds focus in the box.
      If txtBasicRate.Text > 99999999 Then
         Message = "99999999  is the maximum basic rate."
         Call DisplayValidationMessage(Message)
         Cancel = True
      End If

      GoTo Show_Validate_Exit
Show_Validate_Error:
      With Err
         If UCase(.Source) = "GALNETEC" Then
            .Source = "frmMain.txtBasicRate_Validate"
         End If
         DisplayErrorMessage(Err)
      End With

Show_Validate_Exit:
      eventArgs.Cancel = Cancel

   End Sub

#End Region

   Private Sub mecDirectorStartDate_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mecDirectorStartDate.Enter

      ' This matches GotFocus: in QPay mode, focus entering the director start date disables the
      ' box.
      If gobjGlobalData.CurrentUser.QPayMode Then
         mecDirectorStartDate.Enabled = False
      End If

      SelectMaskedEditText(mecDirectorStartDate, 0)

   End Sub

   Private Sub txtCompany_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtCompany.TextChanged

      ' Any edit to the box is overwritten at once. The box shows the company's client number when
      ' it has one, and the company name otherwise.
      If Len(gobjGlobalData.CurrentCompany.ClientNumber) > 0 Then
         txtCompany.Text = gobjGlobalData.CurrentCompany.ClientNumber
      Else
         txtCompany.Text = gobjGlobalData.CurrentCompany.CompanyName
      End If

   End Sub


#Region "txtP45CheckTaxableGross Events"

   Private Sub txtP45CheckTaxableGross_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtP45CheckTaxableGross.Enter
      SelectText(txtP45CheckTaxableGross, 0)
   End Sub

   Private Sub txtP45CheckTaxableGross_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtP45CheckTaxableGross.KeyPress
      Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

      KeyAscii = ValidDigit(KeyAscii, (False), True)
      eventArgs.KeyChar = Chr(KeyAscii)
      If KeyAscii = 0 Then eventArgs.Handled = True
   End Sub

   Private Sub txtP45CheckTaxableGross_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles txtP45CheckTaxableGross.Validating
      Dim Cancel As Boolean = eventArgs.Cancel
      ' The value is only reformatted to two decimals. Cancel is passed back unchanged, so this
      ' box never blocks focus from moving.
      FormatNumber_Renamed(txtP45CheckTaxableGross, 2)
      eventArgs.Cancel = Cancel
   End Sub

#End Region

#Region "txtP45CheckTaxCode Events"

   Private Sub txtP45CheckTaxCode_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtP45CheckTaxCode.Enter
      SelectText(txtP45CheckTaxCode, 0)
   End Sub

   Private Sub txtP45CheckTaxCode_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtP45CheckTaxCode.KeyPress
      Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
      ' Tax codes go through ValidAlphaNumeric, not ValidDigit, because they mix letters and
      ' digits.
      KeyAscii = ValidAlphaNumeric(KeyAscii, (True), (False))
      eventArgs.KeyChar = Chr(KeyAscii)
      If KeyAscii = 0 Then eventArgs.Handled = True
   End Sub

   Private Sub txtP45CheckTaxCode_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles txtP45CheckTaxCode.Validating
      Dim Cancel As Boolean = eventArgs.Cancel
      ' An empty tax code is accepted. Only a non-empty code is checked by ValidateControl.
      If Not (txtP45CheckTaxCode.Text = "") Then
         If Not ValidateControl("txtP45CheckTaxCode") Then
            Cancel = True
         End If
      End If
      eventArgs.Cancel = Cancel
   End Sub

#End Region


#Region "txtP45CheckTaxPaid Events"

   Private Sub txtP45CheckTaxPaid_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtP45CheckTaxPaid.Enter
      SelectText(txtP45CheckTaxPaid, 0)
   End Sub

   Private Sub txtP45CheckTaxPaid_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtP45CheckTaxPaid.KeyPress
      Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

      KeyAscii = ValidDigit(KeyAscii, (False), True)
      eventArgs.KeyChar = Chr(KeyAscii)
      If KeyAscii = 0 Then eventArgs.Handled = True
   End Sub

   Private Sub txtP45CheckTaxPaid_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles txtP45CheckTaxPaid.Validating
      Dim Cancel As Boolean = eventArgs.Cancel
      FormatNumber_Renamed(txtP45CheckTaxPaid, 2)
      eventArgs.Cancel = Cancel
   End Sub

#End Region


#Region "txtP45CheckTaxWM Events"
   Private Sub txtP45CheckTaxWM_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtP45CheckTaxWM.Enter
      SelectText(txtP45CheckTaxWM, 0)
   End Sub

   Private Sub txtP45CheckTaxWM_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtP45CheckTaxWM.KeyPress
      Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

      ' This box passes False as the last argument to ValidDigit, where the other numeric boxes in
      ' this file pass True.
      KeyAscii = ValidDigit(KeyAscii, (False), False)
      eventArgs.KeyChar = Chr(KeyAscii)
      If KeyAscii = 0 Then eventArgs.Handled = True
   End Sub

   Private Sub txtP45CheckTaxWM_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtP45CheckTaxWM.Leave

      On Error GoTo Show_LostFocus_Error

      ' The work on leaving the box is done in txtP45CheckTaxWMLeave. Any error it raises is shown
      ' under this handler's name.
      Call txtP45CheckTaxWMLeave()

      Exit Sub

Show_LostFocus_Error:
      With Err
         If UCase(.Source) = "GALNETEC" Then
            .Source = "frmMain.txtP45CheckTaxWM_LostFocus"
         End If
         ' Errors here are shown to the user.
         DisplayErrorMessage(Err)
      End With

   End Sub

#End Region

End Class
