' Menu handlers of the main MDI form for EYU submission, auto-enrolment letters, statutory and
' year-end reports, FPS and EPS imports, pension exports and a bulk payroll ID update, plus the
' checks that gate an EYU. Most handlers do one of two things: set one or more properties on a
' dialog and show it modally, or pass a report enum to RunReportDll with the shared
' gObjReportValues object. The global report variants set GlobalReport on that object and pass
' True, and the company variants pass False. The current company comes from gobjGlobalData, and
' entities are read and written through gobjCYRITO. Errors are caught either by On Error blocks,
' which relabel a "GALNETEC" source and then re-raise or call DisplayErrorMessage, or by Try
' blocks that show a MsgBox prefixed with the handler name.
Option Explicit On
Imports CYRITO
Imports BraneLia

Partial Friend Class frmMDI
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns True only when the current company has a sender ID, a non-blank authentication
    ''' value, a tax district that can be found and has a non-empty name, a tax reference and an
    ''' accounts office reference. Otherwise it warns and opens frmCompany modally, and it still
    ''' returns False because nothing is re-checked after the dialog closes.
    ''' </summary>
    Public Function ValidateEYU() As Boolean
        Dim bValid As Boolean = False
        Dim bTaxDistrictMissing As Boolean = False
        Dim oTaxDistricts As clsTaxDistricts
        Dim iMissing, iPos As Integer
        Dim frm As frmCompany
        Dim oTaxDistrict As clsTaxDistrict
        Dim sMessage As String = ""
        Dim sFirstPart As String = ""
        iMissing = 0
        Try
            ' The district is fetched by the company's FKTaxDistrict. A failed lookup and a found
            ' district with an empty TaxDistrict value are both treated as a missing district
            ' number.
            oTaxDistricts = New clsTaxDistricts
            If gobjCYRITO.TorteTecSelectEntity("TaxDistrict", gobjGlobalData.CurrentCompany.FKTaxDistrict, oTaxDistricts) Then
                ' Only the item at index 1 of the returned collection is examined.
                oTaxDistrict = oTaxDistricts(1)
                If oTaxDistrict.TaxDistrict.Length = 0 Then bTaxDistrictMissing = True
            Else
                bTaxDistrictMissing = True
            End If
            ' Credentials are tested before the tax fields, so when both are incomplete only the
            ' credentials are reported on this call. Or does not short-circuit, so both operands
            ' are always evaluated.
            If gobjGlobalData.CurrentCompany.SenderId = "" Or gobjGlobalData.CurrentCompany.AuthenicationValue.Trim() = "" Then
                DisplayWarningMessage(gobjGlobalData.CurrentCompany.CompanyName & " File by Internet (FBI) User ID and Password are missing.")
                ' frmCompany is shown after the global CompanyTab is set, with 10 in this
                ' credentials case and 1 in the tax reference case below.
                gobjGlobalData.CompanyTab = 10
                frm = New frmCompany
                frm.ShowDialog(Me)
                frm = Nothing
            ElseIf bTaxDistrictMissing Or gobjGlobalData.CurrentCompany.TaxRef.Trim().Length = 0 Or gobjGlobalData.CurrentCompany.AccountOfficeRef.Trim().Length = 0 Then
                ' This branch is entered only when at least one of the three fields is blank, so
                ' iMissing ends at 1, 2 or 3. The names are joined with commas in a fixed order:
                ' district number, district reference, accounts office reference.
                If bTaxDistrictMissing Then
                    sMessage = "Tax district number"
                    iMissing = iMissing + 1
                End If
                If gobjGlobalData.CurrentCompany.TaxRef.Trim().Length = 0 Then
                    If iMissing = 0 Then
                        sMessage = "Tax district reference"
                    Else
                        sMessage &= ", Tax district reference"
                    End If
                    iMissing = iMissing + 1
                End If
                If gobjGlobalData.CurrentCompany.AccountOfficeRef.Trim().Length = 0 Then
                    If iMissing = 0 Then
                        sMessage = "Accounts office reference"
                    Else
                        sMessage &= ", Accounts office reference"
                    End If
                    iMissing = iMissing + 1
                End If
                ' A single name just gets " is missing." appended, for example "Accounts office
                ' reference is missing."
                If iMissing = 1 Then
                    sMessage &= " is missing."
                Else
                    ' With two or more names, only the last comma is swapped for "and". For
                    ' example, a blank district reference and a blank accounts office reference
                    ' produce "Tax district reference, Accounts office reference". That text is
                    ' split at the comma and rejoined around "and", then " are missing." is
                    ' appended. With three names, the first comma stays.
                    iPos = sMessage.LastIndexOf(",")
                    sFirstPart = sMessage.Substring(0, iPos)
                    sMessage = sFirstPart & " and " & sMessage.Substring(iPos + 1)
                    sMessage &= " are missing."
                End If
                DisplayWarningMessage(sMessage)
                gobjGlobalData.CompanyTab = 1
                frm = New frmCompany
                frm.ShowDialog(Me)
                frm = Nothing
            Else
                bValid = True
            End If
        Catch ex As Exception
            ' Any exception is shown with the method name. Because the Finally block assigns
            ' bValid, the function then returns False.
            MsgBox("ValidateEYU " & ex.Message)
        Finally
            ValidateEYU = bValid
        End Try
    End Function

    ''' <summary>
    ''' Counts the current company's employees by foreign key. frmEYU opens only when the count is
    ''' above zero; otherwise a warning explains why nothing was opened.
    ''' </summary>
    Public Function EYU() As Boolean
        On Error GoTo LocalErr
        Dim frm As frmEYU
        Dim iEmployeeCount As Integer
        iEmployeeCount = gobjCYRITO.TorteTecCountEntityByFK("Employee", "Company", gobjGlobalData.CurrentCompany.PKCompany)
        If iEmployeeCount > 0 Then
            frm = New frmEYU
            With frm
                .ShowDialog()
            End With
            frm = Nothing
        Else
            DisplayWarningMessage("An EYU cannot be submitted because there are no employees in the company.")
        End If
        Exit Function
LocalErr:
        ' An error whose source is "GALNETEC", compared case-insensitively, is relabelled with
        ' this method's name before being re-raised, so the caller handles it. Errors from other
        ' sources keep their own Source. The menu handlers below display errors themselves instead
        ' of re-raising.
        With Err()
            If UCase(.Source) = "GALNETEC" Then .Source = "frmMDI.EYU"
            .Raise(Err.Number, .Source, Err.Description)
        End With
    End Function

    ''' <summary>
    ''' Company-level EYU totals report: an empty DataSet and False are passed to RunReportDll, and
    ''' any exception is shown in a MsgBox.
    ''' </summary>
    Private Sub EYUTotalsToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles EYUTotalsToolStripMenuItem.Click
        Dim dSet As New DataSet
        Try
            RunReportDll(qgReportsEnum.qgrepEYUTotals, dSet, False, Nothing)
        Catch ex As Exception
            MsgBox("EYUTotalsToolStripMenuItem_Click " & ex.Message)
        End Try
    End Sub

    Private Sub _mnuProExports_2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles _mnuProExports_2.Click

    End Sub

    Private Sub _mnuProExports_3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles _mnuProExports_3.Click

    End Sub

    ''' <summary>
    ''' Global variant: the shared gObjReportValues is created if it is Nothing, and GlobalReport is
    ''' set to True on both paths before RunReportDll is called with True. Nothing in this file sets
    ''' GlobalReport back to False.
    ''' </summary>
    Private Sub EYUTotalsToolStripMenuItem1_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim dSet As New DataSet
        On Error GoTo LocalErr
        If gObjReportValues Is Nothing Then
            gObjReportValues = New clsReportValues
            gObjReportValues.GlobalReport = True
        Else
            gObjReportValues.GlobalReport = True
        End If
        RunReportDll(qgReportsEnum.qgrepEYUTotals, dSet, True, Nothing)
        Exit Sub
LocalErr:
        With Err()
            If UCase(.Source) = "GALNETEC" Then .Source = "frmMDI.mnuHMRCPayments"
            DisplayErrorMessage(Err)
        End With
    End Sub

    ''' <summary>
    ''' Company variant of the irregular payment summary. It only makes sure the shared object
    ''' exists and passes False, leaving GlobalReport as it already is on that object.
    ''' </summary>
    Private Sub IrregularPaymentToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles IrregularPaymentToolStripMenuItem.Click
        Dim dSet As New DataSet
        On Error GoTo LocalErr
        If gObjReportValues Is Nothing Then gObjReportValues = New clsReportValues
        RunReportDll(qgReportsEnum.qgrepIrregularPaymentSummary, dSet, False, Nothing)
        Exit Sub
LocalErr:
        With Err()
            If UCase(.Source) = "GALNETEC" Then .Source = "frmMDI.IrregularPaymentToolStripMenuItem"
            DisplayErrorMessage(Err)
        End With
    End Sub

    ''' <summary>
    ''' Global variant of the irregular payment summary: GlobalReport is forced to True and
    ''' RunReportDll receives True.
    ''' </summary>
    Private Sub IrregularPaymentToolStripMenuItem1_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim dSet As New DataSet
        On Error GoTo LocalErr
        If gObjReportValues Is Nothing Then
            gObjReportValues = New clsReportValues
            gObjReportValues.GlobalReport = True
        Else
            gObjReportValues.GlobalReport = True
        End If
        RunReportDll(qgReportsEnum.qgrepIrregularPaymentSummary, dSet, True, Nothing)
        Exit Sub
LocalErr:
        With Err()
            If UCase(.Source) = "GALNETEC" Then .Source = "frmMDI.IrregularPaymentToolStripMenuItem"
            DisplayErrorMessage(Err)
        End With
    End Sub

    ''' <summary>
    ''' The three import handlers all open frmCSVEmployeeImport and differ only in the flag they set
    ''' before ShowDialog: FPSXML here, EPSXML in the next and LiabilitySpreadsheet in the third.
    ''' ShowDialog blocks until the form closes, so the flag has to be set before that call.
    ''' </summary>
    Private Sub CompanyImportFromFPSXMLToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CompanyImportFromFPSXMLToolStripMenuItem.Click
        Dim f As frmCSVEmployeeImport
        On Error GoTo LocalErr
        f = New frmCSVEmployeeImport
        With f
            .FPSXML = True
            .ShowDialog()
        End With
        Exit Sub
LocalErr:
        With Err()
            If UCase(.Source) = "GALNETEC" Then .Source = "frmMDI.CompanyImportFromFPSXMLToolStripMenuItem_Click"
            DisplayErrorMessage(Err)
        End With
    End Sub

    ''' <summary>
    ''' Sets EPSXML, not FPSXML, even though the handler and its error label mention FPS.
    ''' </summary>
    Private Sub CompanyImportFromFPSXMLToolStripMenuItem1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles CompanyImportFromFPSXMLToolStripMenuItem1.Click
        Dim f As frmCSVEmployeeImport
        On Error GoTo LocalErr
        f = New frmCSVEmployeeImport
        With f
            .EPSXML = True
            .ShowDialog()
        End With
        Exit Sub
LocalErr:
        With Err()
            If UCase(.Source) = "GALNETEC" Then .Source = "frmMDI.CompanyImportFromFPSXMLToolStripMenuItem_Click"
            DisplayErrorMessage(Err)
        End With
    End Sub

    ''' <summary>
    ''' Opens the same import form with LiabilitySpreadsheet set instead of either XML flag.
    ''' </summary>
    Private Sub CreatedLiabilitySpreadsheetFromFPSToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles CreatedLiabilitySpreadsheetFromFPSToolStripMenuItem.Click
        Dim f As frmCSVEmployeeImport
        On Error GoTo LocalErr
        f = New frmCSVEmployeeImport()
        With f
            .LiabilitySpreadsheet = True
            .ShowDialog()
        End With
        Exit Sub
LocalErr:
        With Err()
            If UCase(.Source) = "GALNETEC" Then .Source = "frmMDI.CreatedLiabilitySpreadsheetFromFPS"
            DisplayErrorMessage(Err)
        End With
    End Sub

    Private Sub _mnuFBI_1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles _mnuFBI_1.Click

    End Sub


    ''' <summary>
    ''' Global auto-enrolment staging report, following the same GlobalReport-then-True pattern as
    ''' the other global handlers.
    ''' </summary>
    Private Sub AutoEnrolmentStagingListToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim dSet As New DataSet
        On Error GoTo LocalErr
        If gObjReportValues Is Nothing Then
            gObjReportValues = New clsReportValues
            gObjReportValues.GlobalReport = True
        Else
            gObjReportValues.GlobalReport = True
        End If
        RunReportDll(qgReportsEnum.qgrepAutoEnrolmentStaging, dSet, True, Nothing)
        Exit Sub
LocalErr:
        With Err()
            If UCase(.Source) = "GALNETEC" Then .Source = "frmMDI.mnuHMRCPayments"
            DisplayErrorMessage(Err)
        End With
    End Sub

    Private Sub _mnuBatchMaintenance_5_Click(ByVal sender As Object, ByVal e As EventArgs) Handles _mnuBatchMaintenance_5.Click

    End Sub

    Private Sub BulkEYUsToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' Company-level employee assessment report: the shared object is created only if it is
    ''' missing, and False is passed.
    ''' </summary>
    Private Sub AutoEnrolmentEmployeeAssessmentToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim dSet As New DataSet
        On Error GoTo LocalErr
        If gObjReportValues Is Nothing Then gObjReportValues = New clsReportValues
        RunReportDll(qgReportsEnum.qgrepAutoEnrolmentEmployeeAssessment, dSet, False, Nothing)
        Exit Sub
LocalErr:
        With Err()
            If UCase(.Source) = "GALNETEC" Then .Source = "frmMDI.mnuCompanyAutoEnrolmentEmployeeAssessmentMenu_Click"
            DisplayErrorMessage(Err)
        End With
    End Sub

    ''' <summary>
    ''' Delegates to ResubmitFPS. Any error raised there reaches LocalErr and is displayed here
    ''' rather than propagating.
    ''' </summary>
    Private Sub ResubmitFPSToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ResubmitFPSToolStripMenuItem.Click
        On Error GoTo LocalErr

        ResubmitFPS()
        Exit Sub
LocalErr:
        With Err()
            If UCase(.Source) = "GALNETEC" Then .Source = "frmMDI.ResubmitFPSToolStripMenuItem_Click"
            DisplayErrorMessage(Err)
        End With
    End Sub

    Private Sub PayslipCountExportToolStripMenuItem1_Click(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' Uses Try instead of On Error. After the modal dialog returns, Close is called on it and the
    ''' reference is cleared.
    ''' </summary>
    Private Sub SetEmploymentAllowanceToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles SetEmploymentAllowanceToolStripMenuItem.Click
        Try
            Dim frm As New frmBulkEmploymentAllowance
            frm.ShowDialog()
            frm.Close()
            frm = Nothing
        Catch ex As Exception
            MsgBox("SetEmploymentAllowanceToolStripMenuItem_Click " & ex.Message)
        End Try
    End Sub

    Private Sub StatutoryPaymentsSummaryToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' PensionMode is set to False before the modal call, so the form opens in its non-pension
    ''' mode.
    ''' </summary>
    Private Sub BeneficiaryMaintenanceToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BeneficiaryMaintenanceToolStripMenuItem.Click
        Dim f As frmBeneficiaries

        On Error GoTo LocalErr
        f = New frmBeneficiaries
        With f
            .PensionMode = False
            .ShowDialog()
        End With
        Exit Sub
LocalErr:
        With Err()
            If UCase(.Source) = "GALNETEC" Then .Source = "frmMDI.Admin-BeneficiaryMaintenance"
            DisplayErrorMessage(Err)
        End With
    End Sub

    ''' <summary>
    ''' Builds its own clsReportValues instead of using the shared gObjReportValues. It fills the
    ''' company, report ID and GlobalReport, then calls InitReport directly rather than going
    ''' through RunReportDll.
    ''' </summary>
    Private Sub ToolStripMenuItem14_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuGlobalReportStatutoryPaymentsSummary.Click
        Dim objReportValues As clsReportValues
        On Error GoTo LocalErr
        objReportValues = New clsReportValues
        objReportValues = New clsReportValues
        objReportValues.CompanyId = gobjGlobalData.CurrentCompany.PKCompany
        objReportValues.ReportId = qgReportsEnum.qgrepStatPaySummary
        objReportValues.GlobalReport = True
        InitReport(objReportValues, Nothing)
        objReportValues = Nothing
        Exit Sub
LocalErr:
        With Err()
            If UCase(.Source) = "GALNETEC" Then .Source = "frmMDI.Reports- Global - year end - StatutoryPaymentsSummaryMenuItem_Click"
            DisplayErrorMessage(Err)
        End With
    End Sub

    Private Sub SetOldPayrollIDFlagToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub
    ''' <summary>
    ''' Sets OldPayrollIDUnknown and a fixed OldIRPRNo text on every employee of the current company
    ''' and saves each one through TorteTecUpdateEntity. It has no declared return type, so its
    ''' result is an Object holding the Boolean.
    ''' </summary>
    Public Function SetOldPayrollIDFlag()
        On Error GoTo LocalErr
        Dim bUpdated As Boolean
        Dim bAllUpdated As Boolean = False
        Dim oEmployee As clsEmployee
        Dim oEmployees As New clsEmployees
        If gobjCYRITO.TorteTecSelectEntityByFK("Employee", "Company", gobjGlobalData.CurrentCompany.PKCompany, oEmployees, "") = True Then
            ' bAllUpdated becomes True only after a successful lookup. One failed update clears
            ' it, but the loop keeps going so later employees are still written. If the lookup
            ' succeeds with no employees, the loop is skipped and the result stays True.
            bAllUpdated = True
            For Each oEmployee In oEmployees.CollectionObj
                oEmployee.OldPayrollIDUnknown = True
                oEmployee.OldIRPRNo = "NewToTALMEVIK"
                bUpdated = gobjCYRITO.TorteTecUpdateEntity("Employee", oEmployee)
                If Not bUpdated Then bAllUpdated = False
            Next
        End If
        ' This message is shown only when the lookup and every update succeeded.
        If bAllUpdated Then
            DisplayInformationMessage("All Payroll ID flags have been set for every employee in the company.")
        Else
            DisplayWarningMessage("Payroll ID flags could not be set for every employee in the company.")
        End If
        Return bAllUpdated
' On an error the message is displayed and the function ends without reaching Return, so the
' caller receives Nothing.
LocalErr:
        With Err()
            If UCase(.Source) = "GALNETEC" Then .Source = "frmMDI.SetOldPayrollIDFlagToolStripMenuItem_Click"
            DisplayErrorMessage(Err)
        End With
    End Function
    ''' <summary>
    ''' The result of SetOldPayrollIDFlag is ignored here, because that function shows its own
    ''' information or warning message.
    ''' </summary>
    Private Sub SetOldPayrollIDFlagToolStripMenuItem_Click_1(ByVal sender As Object, ByVal e As EventArgs) Handles SetOldPayrollIDFlagToolStripMenuItem.Click
        On Error GoTo LocalErr
        SetOldPayrollIDFlag()
        Exit Sub
LocalErr:
        With Err()
            If UCase(.Source) = "GALNETEC" Then .Source = "frmMDI.SetOldPayrollIDFlagToolStripMenuItem_Click_1"
            DisplayErrorMessage(Err)
        End With
    End Sub

    ''' <summary>
    ''' Every letter handler follows one company-level pattern: ensure the shared gObjReportValues
    ''' exists, then call RunReportDll with that letter's enum, an empty DataSet and False. Only the
    ''' enum and the error label change from one handler to the next.
    ''' </summary>
    Private Sub Letter1PostponementToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Letter1PostponementToolStripMenuItem.Click
        Dim dSet As New DataSet
        On Error GoTo LocalErr
        If gObjReportValues Is Nothing Then gObjReportValues = New clsReportValues
        RunReportDll(qgReportsEnum.qgrepLetter1Postponement, dSet, False, Nothing)
        Exit Sub
LocalErr:
        With Err()
            If UCase(.Source) = "GALNETEC" Then .Source = "frmMDI.Letter1PostponementToolStripMenuItem_Click"
            DisplayErrorMessage(Err)
        End With
    End Sub

    ''' <summary>
    ''' Same letter pattern, with the enum for the 16th birthday letter.
    ''' </summary>
    Private Sub Letter216thBirthdayToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Letter216thBirthdayToolStripMenuItem.Click
        Dim dSet As New DataSet
        On Error GoTo LocalErr
        If gObjReportValues Is Nothing Then gObjReportValues = New clsReportValues
        RunReportDll(qgReportsEnum.qgerpLetter216thBirthday, dSet, False, Nothing)
        Exit Sub
LocalErr:
        With Err()
            If UCase(.Source) = "GALNETEC" Then .Source = "frmMDI.Letter216thBirthdayToolStripMenuItem_Click"
            DisplayErrorMessage(Err)
        End With
    End Sub

    Private Sub GeneralNoticeALetter1ToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles GeneralNoticeALetter1ToolStripMenuItem.Click
        Dim dSet As New DataSet
        On Error GoTo LocalErr
        If gObjReportValues Is Nothing Then gObjReportValues = New clsReportValues
        RunReportDll(qgReportsEnum.qgrepGeneralNoticeLetter1, dSet, False, Nothing)
        Exit Sub
LocalErr:
        With Err()
            If UCase(.Source) = "GALNETEC" Then .Source = "frmMDI.GeneralNoticeALetter1ToolStripMenuItem_Click"
            DisplayErrorMessage(Err)
        End With
    End Sub

    ''' <summary>
    ''' Same pattern for the non-postponement letters. The next two handlers differ only in the
    ''' letter number of the enum they pass.
    ''' </summary>
    Private Sub mnuLetter1NonPostponementToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuLetter1NonPostponementToolStripMenuItem.Click
        Dim dSet As New DataSet
        On Error GoTo LocalErr
        If gObjReportValues Is Nothing Then gObjReportValues = New clsReportValues
        RunReportDll(qgReportsEnum.qgrepLetter1NonPostponement, dSet, False, Nothing)
        Exit Sub
LocalErr:
        With Err()
            If UCase(.Source) = "GALNETEC" Then .Source = "frmMDI.mnuLetter1NonPostponementToolStripMenuItem_Click"
            DisplayErrorMessage(Err)
        End With
    End Sub

    Private Sub mnuLetter2NonPostponement_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuLetter2NonPostponement.Click
        Dim dSet As New DataSet
        On Error GoTo LocalErr
        If gObjReportValues Is Nothing Then gObjReportValues = New clsReportValues
        RunReportDll(qgReportsEnum.qgrepLetter2NonPostponement, dSet, False, Nothing)
        Exit Sub
LocalErr:
        With Err()
            If UCase(.Source) = "GALNETEC" Then .Source = "frmMDI.mnuLetter2NonPostponement_Click"
            DisplayErrorMessage(Err)
        End With
    End Sub

    Private Sub mnuLetter3NonPostponement_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuLetter3NonPostponement.Click
        Dim dSet As New DataSet
        On Error GoTo LocalErr
        If gObjReportValues Is Nothing Then gObjReportValues = New clsReportValues
        RunReportDll(qgReportsEnum.qgrepLetter3NonPostponement, dSet, False, Nothing)
        Exit Sub
LocalErr:
        With Err()
            If UCase(.Source) = "GALNETEC" Then .Source = "frmMDI.mnuLetter3NonPostponement_Click"
            DisplayErrorMessage(Err)
        End With
    End Sub

    ''' <summary>
    ''' Same pattern, passing the AE letter 4 enum.
    ''' </summary>
    Private Sub mnuAELetter4_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuAELetter4.Click
        Dim dSet As New DataSet
        On Error GoTo LocalErr
        If gObjReportValues Is Nothing Then gObjReportValues = New clsReportValues
        RunReportDll(qgReportsEnum.qgrepAELetter4, dSet, False, Nothing)
        Exit Sub
LocalErr:
        With Err()
            If UCase(.Source) = "GALNETEC" Then .Source = "frmMDI.mnuAELetter4_Click"
            DisplayErrorMessage(Err)
        End With
    End Sub

    ''' <summary>
    ''' The provider string must be set before ShowDialog so the export form sees it. There is no
    ''' error handler, so exceptions go straight to the event's caller.
    ''' </summary>
    Private Sub NESTToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles NESTToolStripMenuItem.Click
        Dim objSelectPensionExport As frmSelectPensionExport
        objSelectPensionExport = New frmSelectPensionExport
        With objSelectPensionExport
            .PensionProvider = "NEST"
            .ShowDialog()
        End With
    End Sub

    ''' <summary>
    ''' Identical to the handler above except that it passes "NOW" as the provider.
    ''' </summary>
    Private Sub NOWToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles NOWToolStripMenuItem.Click
        Dim objSelectPensionExport As frmSelectPensionExport
        objSelectPensionExport = New frmSelectPensionExport
        With objSelectPensionExport
            .PensionProvider = "NOW"
            .ShowDialog()
        End With
    End Sub

    ''' <summary>
    ''' Loads all PensionExport definitions in ascending order. A failed lookup and an empty result
    ''' both end in a warning, with different text.
    ''' </summary>
    Private Sub OtherPensionFilesToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles OtherPensionFilesToolStripMenuItem.Click
        Dim oPensionExports As New clsPensionExports
        Dim oPensionExport As clsPensionExport
        Dim bNotOK As Boolean
        If gobjCYRITO.TorteTecSelectEntities("PensionExport", clsQTACBL.TorteTecFieldSelectionEnum.qgFieldsAll, oPensionExports, Nothing, clsQTACBL.TorteTecSortOrderEnum.qgAscending) = True Then
            If oPensionExports.Count = 0 Then
                DisplayWarningMessage("No pension definitions exist.")

            Else
                bNotOK = False
                For Each oPensionExport In oPensionExports.CollectionObj
                    ' The loop stops at the first definition whose name is neither "NEST" nor
                    ' "NOW", so bNotOK ends True only when at least one other definition exists.
                    ' For example, {NEST, NOW} produces the warning, while {NEST, Payroll1} opens
                    ' the form in USERDEFINED mode.
                    If oPensionExport.FileDefinitionName = "NEST" Or oPensionExport.FileDefinitionName = "NOW" Then
                        bNotOK = False
                    Else
                        bNotOK = True
                        Exit For
                    End If
                Next
                If bNotOK Then
                    Dim objSelectPensionExport As frmSelectPensionExport
                    objSelectPensionExport = New frmSelectPensionExport
                    With objSelectPensionExport
                        .PensionProvider = "USERDEFINED"
                        .ShowDialog()
                    End With
                Else
                    DisplayWarningMessage("No Pension files have been created.")
                End If
            End If

        Else
            DisplayWarningMessage("No Pension files have been created.")
        End If
        oPensionExports = Nothing
    End Sub

    ''' <summary>
    ''' Rebuilds the statutory payment values for the current company before showing the statutory
    ''' payments summary report.
    ''' </summary>
    Private Sub SummaryOfPaymentsToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles SummaryOfPaymentsToolStripMenuItem.Click
        Dim zEOYTotals As New clsEOYTotals
        Dim reportValues As clsReportValues
        On Error GoTo LocalErr
        reportValues = New clsReportValues
        ' FBIType is reset to none before any of the build steps run.
        gobjGlobalData.FBIType = qgFBIType.qgFBINone
        With reportValues
            .CompanyId = gobjGlobalData.CurrentCompany.PKCompany
            .ReportId = qgReportsEnum.qgEOYSummaryReports
            ' Takes the first four characters of the fixed literal, converts them to a number and
            ' subtracts one. The tax year therefore always comes from the literal, never from
            ' today's date, and covers monthly periods 1 to 12.
            .TaxYear = CStr(CDbl(LeftString("2019-04-05", 4)) - 1)
            .TaxPeriodStart = 1
            .TaxPeriodEnd = 12
            .PayFrequency = "Monthly"
        End With
        ' The order matters: the connection is set up first, then the statutory payments records
        ' are built from reportValues. The same zEOYTotals instance is then passed to
        ' BuildColEOYTotals and to UpdateInsertStatutoryValues, so whatever the first call puts in
        ' it is what the second call writes.
        SetUpConnection()
        BuildStatPaymentsRS(reportValues, False, gobjGlobalData.CurrentCompany.PKCompany)
        BuildColEOYTotals(zEOYTotals, gobjGlobalData.CurrentCompany.PKCompany)
        UpdateInsertStatutoryValues(zEOYTotals, gobjGlobalData.CurrentCompany.PKCompany)
        reportValues = Nothing
        'build report values object
        reportValues = New clsReportValues
        reportValues.CompanyId = gobjGlobalData.CurrentCompany.PKCompany
        reportValues.ReportId = qgReportsEnum.qgrepStatPaySummary
        InitReport(reportValues, Nothing)

        reportValues = Nothing
        Exit Sub
LocalErr:
        With Err()
            If UCase(.Source) = "GALNETEC" Then .Source = "frmMDI.SummaryOfPaymentsToolStripMenuItem_Click"
            DisplayErrorMessage(Err)
        End With
    End Sub

    ''' <summary>
    ''' Opens frmBulkEYU modally without setting any properties first, and displays any error
    ''' through DisplayErrorMessage.
    ''' </summary>
    Private Sub BulkEYUToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BulkEYUToolStripMenuItem.Click
        Dim f As frmBulkEYU
        On Error GoTo LocalErr
        f = New frmBulkEYU
        With f
            .ShowDialog()
        End With
        Exit Sub
LocalErr:
        With Err()
            If UCase(.Source) = "GALNETEC" Then .Source = "frmMDI.BulkEYUsToolStripMenuItem_Click"
            DisplayErrorMessage(Err)
        End With
    End Sub
End Class
