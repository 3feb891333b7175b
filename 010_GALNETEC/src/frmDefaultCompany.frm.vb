Imports GALNETEC.modEnums
Imports CYRITO
Imports CYRITO.clsQTACBL
Imports CYRITO.clsQTACBL.TorteTecFieldSelectionEnum
Imports CYRITO.clsQTACBL.TorteTecSortOrderEnum

Partial Friend Class frmDefaultCompanyTemplate
    Inherits System.Windows.Forms.Form

    Private mcolSections As clsSections
    Private mlngPKDefaultCompany As Integer

    Public WithEvents chkDeductionNI As System.Windows.Forms.CheckBox
    Public WithEvents chkDeductionTax As System.Windows.Forms.CheckBox
    Public WithEvents chkDeductionBACS As System.Windows.Forms.CheckBox


    ''' <summary>
    ''' The month combo is enabled only while the annual option is checked. Both key and mouse
    ''' release are handled because either can change the radio button.
    ''' </summary>
    Private Sub optAnnual_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles optAnnual.KeyUp
        If optAnnual.Checked = True Then
            cboPaidTaxMonth.Enabled = True
        Else
            cboPaidTaxMonth.Enabled = False
        End If
    End Sub

    Private Sub optAnnual_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles optAnnual.MouseUp

        ' Same rule as the KeyUp handler, applied after a mouse click.
        If optAnnual.Checked = True Then
            cboPaidTaxMonth.Enabled = True
        Else
            cboPaidTaxMonth.Enabled = False
        End If
    End Sub
    Private Sub chkOnePageCalcAuditReport_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkOnePageCalcAuditReport.CheckedChanged

        ' set the dirty flag 
        Dirty = True

    End Sub

    Private Sub chkPayDirect_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkPayDirect.Click

        ' set the dirty flag 
        Dirty = True

    End Sub

    Private Function PopulateSections(ByRef vlngCurrentSection As Integer) As Boolean

        On Error GoTo err_PopulateSections

        Dim objCurrentCursor As Cursor
        Dim icolReturnFields As Collection
        Dim icolSortOrders As Collection
        Dim objSection As clsSection
        Dim lngSectionID As Long
        Dim intLineCount As Integer
        Dim objItem As DataItem

        ' set the cursor to the hourglass
        objCurrentCursor = Cursor.Current
        Cursor.Current = Cursors.WaitCursor

        ' instantiate a new collection of sections
        mcolSections = Nothing
        ' A new collection replaces the old one, so sections from an earlier load are not carried
        ' over.
        mcolSections = New clsSections

        ' Get all the sections in the collection
        icolSortOrders = New Collection
        ' The sections are sorted by name, so the combo lists them alphabetically.
        icolSortOrders.Add("strSection")

        ' instantiate the collection returnfields
        icolReturnFields = New Collection

        objSection = New clsSection

        ' Add the fields to be returned to the collection
        With objSection

            ' Add the description property only
            ' as the section PK is automatically selected.
            icolReturnFields.Add(objSection.Description)

        End With

        PopulateSections = gobjCYRITO.TorteTecSelectEntities("Section", CYRITO.clsQTACBL.TorteTecFieldSelectionEnum.qgFieldsMain, mcolSections, icolSortOrders, CYRITO.clsQTACBL.TorteTecSortOrderEnum.qgAscending)

        With cboSection

            ' clear the items collection
            .Items.Clear()

            ' if the sections could not be selected, return the failure
            If PopulateSections = False Then
                Cursor.Current = objCurrentCursor
                Exit Function
            End If

            ' Add the rows
            If mcolSections.Count > 0 Then

                ' Cycle through the collection of sections
                For Each objSection In mcolSections.CollectionObj

                    ' instantiate a dataitem
                    ' add the section PK as the ID and the section text as the string value for the combobox

                    .Items.Add(New DataItem(CStr(objSection.PKSection), objSection.Section))

                Next

            End If

            '  select the first item
            If .Items.Count > 0 Then cboSection.SelectedIndex = 0

            ' The loop selects the item whose ID matches vlngCurrentSection. If no item matches,
            ' the first item stays selected.
            For intLineCount = 0 To cboSection.Items.Count - 1

                ' Retrieve the DataItem stored in the combo
                objItem = cboSection.Items.Item(intLineCount)

                ' The ID is stored as a string, so a non-numeric ID makes CLng throw.
                lngSectionID = CLng(objItem.ID)

                ' if the dataitem ID is the current section
                If lngSectionID = vlngCurrentSection Then

                    ' currently displayed value, select it
                    cboSection.SelectedIndex = intLineCount

                End If

            Next


        End With

        ' set the cursor back to the default
        Cursor.Current = objCurrentCursor
        PopulateSections = True

        Exit Function


err_PopulateSections:

        With Err()
            ' The source is replaced only while it still holds the generic project name. A more
            ' specific source set deeper in the call chain is kept.
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmDefaultCompany.PopulateSections"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Function

    ''' <summary>
    ''' SelectionChangeCommitted is raised only when the user commits a choice, not when
    ''' SelectedIndex is set in code. Setting the index in PopulateSections therefore does not load
    ''' a record.
    ''' </summary>
    Private Sub cboSection_SelectionChangeCommitted(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboSection.SelectionChangeCommitted

        Dim intStartTime As Integer
        Dim intStopTime As Integer
        Dim icolDefaultCompanys As clsDefaultCompanys
        Dim lngSectionPK As Integer

        On Error GoTo err_cboSection_Click

        ' get the PK from the combo
        lngSectionPK = ReturnSectionPKFromCbo()

        ' instantiate a collection of company properties
        icolDefaultCompanys = New clsDefaultCompanys

        ' select the company properties for the selected Section
        If gobjCYRITO.TorteTecSelectEntityByFK("DefaultCompany", "Section", lngSectionPK, icolDefaultCompanys, "") = True Then

            ' there are company properties, set the mode to update
            ModificationMode = qgModificationModeEnum.qgModificationModeUpdate

            ' set Populated to false otherwise the dirty flag is set
            Populated = False

            ' set the current PK
            mlngPKDefaultCompany = icolDefaultCompanys.Item(1).PKDefaultCompany

            ' populate the controls with the field values
            PopulateCompanyControls(icolDefaultCompanys.Item(1))

            ' Populated is set back to True only after every control has been filled. From then
            ' on, user edits set the dirty flag.
            ModificationMode = qgModificationModeEnum.qgModificationModeUpdate
            Populated = True

        Else
            ' else user is setting default providers for first time
            ' user did not set the values in the Default options section
            ' if no values are selected in the Default options then populate the vallues with defaults 
            SetDefaultValues()
            ' No stored record exists for this section, so the next save is an insert. Dirty is
            ' forced to True so the defaults are saved even if the user changes nothing.
            ModificationMode = qgModificationModeEnum.qgModificationModeInsert
            Dirty = True

        End If

        Exit Sub

err_cboSection_Click:

        With Err()
            If UCase(.Source) = "GALNETEC" Then
                .Source = "frmDefaultCompany.cboSection_SelectionChangeCommitted"
            End If
            .Raise(Err.Number, .Source, Err.Description)
        End With

    End Sub
    Private Function ReturnSectionPKFromCbo() As Integer

        ' returns the section PK of the item selected in the combo

        Dim intCurrentSectionPK As Integer
        Dim lngLineCount As Integer
        Dim objItem As DataItem
        Dim intStartTime As Integer
        Dim intStopTime As Integer

        Try

            ' get the PK from the combo
            If Me.cboSection.SelectedIndex >= 0 Then
                ' get the Selected Item in the cbo
                objItem = Me.cboSection.Items.Item(Me.cboSection.SelectedIndex)
            Else
                ' Cast the first item
                objItem = Me.cboSection.Items.Item(0)
            End If

            ' CInt throws if the stored ID is not numeric or does not fit in an Integer.
            ReturnSectionPKFromCbo = CInt(objItem.ID)

        Catch objException As Exception

            Throw

        End Try

    End Function


    Private Function SetDefaultDeductions() As Integer

        ' Set the values for the deductions

        Try

            ' Clear all the automatically added deduction controls

            chkDeductionTax.CheckState = CheckState.Unchecked
            chkDeductionNI.CheckState = CheckState.Unchecked
            chkDeductionPension.CheckState = CheckState.Unchecked
            chkDeductionHoliday.CheckState = CheckState.Unchecked
            chkDeductionHolidayCredit.CheckState = CheckState.Unchecked
            chkDeductionQualifyingEarnings.CheckState = CheckState.Unchecked
            chkDeductionBACS.CheckState = CheckState.Unchecked


        Catch objException As Exception

            Throw

        End Try

    End Function


    Private Sub SetDefaultAdditions()


        Try

            ' Set the default automatically added addition controls

            chkAdditionTax.CheckState = CheckState.Checked
            chkAdditionNI.CheckState = CheckState.Checked
            chkAdditionPension.CheckState = CheckState.Unchecked
            chkAdditionGrossUp.CheckState = CheckState.Unchecked
            chkAdditionHoliday.CheckState = CheckState.Unchecked
            chkAdditionHolidayCredit.CheckState = CheckState.Unchecked
            chkAdditionCISDeduction.CheckState = CheckState.Unchecked
            chkAdditionUmbrellaExpense.CheckState = CheckState.Unchecked
            chkAdditionVariableRate.CheckState = CheckState.Unchecked
            ' Attachable earnings is ticked by default along with tax and NI. Every other addition
            ' starts unchecked.
            chkAdditionAttachableEarnings.CheckState = CheckState.Checked
            chkAdditionQualifyingEarnings.CheckState = CheckState.Unchecked
            ' The payment type is reset to the first entry only when the list has entries.
            ' Otherwise the selection is left as it is.
            If Me.cboPaymentType.Items.Count > 0 Then cboPaymentType.SelectedIndex = 0


        Catch objException As Exception


            Throw

        End Try


    End Sub


    Private Sub radEffectiveDateStartDate_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)

        ' set the dirty flag 
        Dirty = True

    End Sub
    Private Sub radEffectiveDateDayBefore_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)

        ' set the dirty flag 
        Dirty = True

    End Sub

    Private Sub radEffectiveDateStartDate_CheckedChanged_1(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles radEffectiveDateStartDate.CheckedChanged

        ' Set the dirty flag when any of the radio buttons have been selected
        Dirty = True


    End Sub

    Private Sub radEffectiveDateDayBefore_CheckedChanged_1(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles radEffectiveDateDayBefore.CheckedChanged

        ' Set the dirty flag when any of the radio buttons have been selected
        Dirty = True


    End Sub
    Private Sub radEffectiveDateStartOfPayPeriod_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles radEffectiveDateStartOfPayPeriod.CheckedChanged


        ' Set the dirty flag when any of the radio buttons have been selected
        Dirty = True


    End Sub

    Private Sub cboPayMethod_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboPayMethod.SelectedIndexChanged

        ' Set the dirty flag
        Dirty = True

    End Sub

    Private Sub btnEmailConfigureMessage_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnEmailConfigureMessage.Click

        ' open the help page for the email messages
        System.Diagnostics.Process.Start("https://www.payroll-help.example/knowledgebase/email-message-maintenance/")

    End Sub

    Private Sub btnConfigureCompanyMessage_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnConfigureCompanyMessage.Click

        ' open the help page for the email messages

        Try

            ' Passing a URL to Process.Start opens it in the default browser. A failure is shown
            ' to the user instead of being raised.
            System.Diagnostics.Process.Start("https://www.payroll-help.example/knowledgebase/email-message-maintenance/")

        Catch objException As Exception

            gobjMessage.DisplayExceptionError(objException)

        End Try

    End Sub


    Private Sub _optMonthRepeatedType_1_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _optMonthRepeatedType_1.CheckedChanged


        ' Set the dirty flag when any of the radio buttons have been selected
        Dirty = True


    End Sub

    Private Sub _optMonthRepeatedType_0_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _optMonthRepeatedType_0.CheckedChanged


        ' Set the dirty flag when any of the radio buttons have been selected
        Dirty = True


    End Sub

    ''' <summary>
    ''' MaskInputRejected is raised when a typed character does not fit the mask.
    ''' </summary>
    Private Sub mecMonthPayslipDate_MaskInputRejected(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MaskInputRejectedEventArgs) Handles mecMonthPayslipDate.MaskInputRejected


        ' Set the dirty flag
        Dirty = True


    End Sub

    ''' <summary>
    ''' A radio button raises CheckedChanged both when it is checked and when it is unchecked, so
    ''' one switch can set the flag twice.
    ''' </summary>
    Private Sub radLastDayOfMonth_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles radLastDayOfMonth.CheckedChanged


        ' Set the dirty flag when any of the radio buttons have been selected
        Dirty = True


    End Sub

    Private Sub chkAdditionTax_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkAdditionTax.CheckedChanged

        ' Check whether there is a tax and ni on cis deduction
        Try

            ' This runs only when CheckBoxesSet is True. While the CIS or umbrella routines are
            ' clearing tax, NI and gross-up, the resulting events do not cascade or mark the form
            ' dirty.
            If CheckBoxesSet = True Then

                SetCISDeductionWhenCheckBoxesTicked()
                SetUmbrellaExpensWhenCheckBoxesTicked()
                ' set the dirty flag 
                Dirty = True

            End If

        Catch objException As Exception

            gobjMessage.DisplayExceptionError(objException)

        End Try
    End Sub

    Private Sub chkAdditionNI_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkAdditionNI.CheckedChanged

        ' Check whether there is a tax and ni on cis deduction
        Try

            If CheckBoxesSet = True Then

                SetCISDeductionWhenCheckBoxesTicked()
                SetUmbrellaExpensWhenCheckBoxesTicked()
                ' set the dirty flag 
                Dirty = True

            End If

        Catch objException As Exception

            gobjMessage.DisplayExceptionError(objException)

        End Try

    End Sub
    Private Sub chkAdditionPension_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkAdditionPension.CheckedChanged

        ' set the dirty flag 
        Dirty = True

    End Sub
    Private Sub chkAdditionHolidayCredit_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkAdditionHolidayCredit.CheckedChanged

        ' set the dirty flag 
        Dirty = True

    End Sub

    Private Sub chkAdditionCISDeduction_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkAdditionCISDeduction.CheckStateChanged

        ' Spin through the controls and check that only appropriate tax and ni boxes are checked
        Try


            ' This runs on both ticking and unticking. Only ticking clears the other boxes, but
            ' the dirty flag is set either way.
            SetCheckBoxesForCISDeduction()

            ' set the dirty flag 
            Dirty = True

        Catch objException As Exception

            gobjMessage.DisplayExceptionError(objException)

        End Try


    End Sub

    Public Function SetCheckBoxesForCISDeduction() As Integer

        ' Spin through the controls and check that only appropriate tax and ni boxes are checked
        Try

            If Me.chkAdditionCISDeduction.CheckState = CheckState.Checked Then

                ' Clearing the flag stops the tax, NI and gross-up handlers from running their own
                ' CIS and umbrella checks while these boxes are cleared here. It is set back to
                ' True once all four boxes have been changed.
                CheckBoxesSet = False


                Me.chkAdditionTax.Checked = False


                Me.chkAdditionNI.Checked = False

                Me.chkAdditionGrossUp.Checked = False
                ' If CIS deduction is ticked uncheck the umbrella expense

                Me.chkAdditionUmbrellaExpense.Checked = False
                CheckBoxesSet = True
            End If

        Catch objException As Exception

            Throw

        End Try

    End Function

    Public Function SetCheckBoxesForUmbrellaExpense() As Integer

        ' Spin through the controls and check that only appropriate tax and ni boxes are checked
        Try

            If Me.chkAdditionUmbrellaExpense.CheckState = CheckState.Checked Then

                ' The flag is cleared for the same reason as in SetCheckBoxesForCISDeduction.
                ' Without it, each uncheck below would call back into the CIS and umbrella
                ' clearing routines.
                CheckBoxesSet = False


                Me.chkAdditionTax.Checked = False


                Me.chkAdditionNI.Checked = False

                Me.chkAdditionGrossUp.Checked = False
                ' If umbrella expense is ticked uncheck the cis deduction

                Me.chkAdditionCISDeduction.Checked = False

                CheckBoxesSet = True
            End If

        Catch objException As Exception

            Throw

        End Try

    End Function

    Public Function SetCISDeductionWhenCheckBoxesTicked() As Integer

        ' If the tax and ni or grossup check boxes are ticked then cis deduction should be unchecked
        Try


            ' Any one of tax, NI or gross-up being ticked is enough to clear CIS deduction.
            ' Setting CheckState raises the CIS handler, which then leaves the other boxes alone.
            If Me.chkAdditionTax.Checked = True Or chkAdditionNI.Checked = True Or chkAdditionGrossUp.Checked = True Then

                ' If a tax, ni or grossup is ticked uncheck the cis deduction

                Me.chkAdditionCISDeduction.CheckState = CheckState.Unchecked

            End If

        Catch objException As Exception

            Throw

        End Try

    End Function

    Public Function SetUmbrellaExpensWhenCheckBoxesTicked() As Integer

        ' check that condition of umbrella expense pay element requires tax and ni 

        ' If the tax and ni or grossup check boxes are ticked then umbrella expense should be unchecked
        Try


            ' Same rule as for CIS deduction. Ticking tax, NI or gross-up always clears umbrella
            ' expense.
            If Me.chkAdditionTax.Checked = True Or chkAdditionNI.Checked = True Or chkAdditionGrossUp.Checked = True Then

                ' If a tax, ni or grossup is ticked uncheck the umbrella expense

                Me.chkAdditionUmbrellaExpense.CheckState = CheckState.Unchecked

            End If

        Catch objException As Exception

            Throw

        End Try

    End Function

    Private Sub chkAdditionVariableRate_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkAdditionVariableRate.CheckedChanged


        ' Set the dirty flag
        Dirty = True


    End Sub

    Private Sub chkAdditionAttachableEarnings_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkAdditionAttachableEarnings.CheckedChanged


        ' Set the dirty flag
        Dirty = True


    End Sub
    Private Sub chkAdditionQualifyingEarnings_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkAdditionQualifyingEarnings.CheckedChanged


        ' Set the dirty flag
        Dirty = True


    End Sub

    Private Sub cboPaymentType_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboPaymentType.SelectedIndexChanged


        ' Set the dirty flag
        Dirty = True


    End Sub

    Private Sub chkDeductionTax_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkDeductionTax.CheckedChanged

        ' Set the dirty flag 
        Dirty = True


    End Sub

    Private Sub chkDeductionNI_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkDeductionNI.CheckedChanged


        ' Set the dirty flag 
        Dirty = True


    End Sub
    Private Sub chkDeductionPension_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkDeductionPension.CheckedChanged


        ' Set the dirty flag 
        Dirty = True

    End Sub

    Private Sub chkDeductionHoliday_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkDeductionHoliday.CheckedChanged


        ' Set the dirty flag 
        Dirty = True

    End Sub
    Private Sub chkDeductionHolidayCredit_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkDeductionHolidayCredit.CheckedChanged


        ' Set the dirty flag 
        Dirty = True

    End Sub

    Private Sub chkDeductionQualifyingEarnings_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkDeductionQualifyingEarnings.CheckedChanged


        ' Set the dirty flag 
        Dirty = True

    End Sub

    Private Sub chkDeductionBACS_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkDeductionBACS.CheckedChanged


        ' Set the dirty flag 
        Dirty = True

    End Sub

    Private Sub chkAdditionUmbrellaExpense_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkAdditionUmbrellaExpense.CheckStateChanged


        Try

            ' Ticking umbrella expense clears tax, NI, gross-up and CIS deduction.
            SetCheckBoxesForUmbrellaExpense()

            ' set the dirty flag 
            Dirty = True


        Catch objException As Exception

            Throw

        End Try

    End Sub

    Private Sub chkAdditionGrossUp_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkAdditionGrossUp.CheckStateChanged


        ' Check whether there is a tax and ni on cis deduction
        Try

            If CheckBoxesSet = True Then

                SetCISDeductionWhenCheckBoxesTicked()
                SetUmbrellaExpensWhenCheckBoxesTicked()
                ' set the dirty flag 
                Dirty = True

            End If

        Catch objException As Exception

            gobjMessage.DisplayExceptionError(objException)

        End Try


    End Sub
    Private Sub chkAdditionHoliday_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkAdditionHoliday.CheckedChanged


        ' Set the dirty flag
        Dirty = True


    End Sub

    Private Sub chkTriAnnualReEnrolmentType_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkTriAnnualReEnrolmentType.CheckedChanged


        ' Set the dirty flag
        Dirty = True


    End Sub

    ''' <summary>
    ''' Default is 0 and Modification is 1.
    ''' </summary>
    Private Enum qgFormStateEnum As Integer
        qgFormStateDefault = 0
        qgFormStateModification = 1
    End Enum

End Class
