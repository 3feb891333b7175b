' Handles the Admin and Batch Maintenance menus of the MDI main form. Each handler opens a modal
' dialog, runs a check or runs a delete, and reports failures through DisplayErrorMessage from an
' On Error handler. Indexed menu arrays find the clicked item with GetIndex and dispatch on it,
' timing the chosen action between StartTimer and StopTimer. Several handlers look up frmMain
' among the open forms to refresh its tree view, company combo or records-remaining display after
' a dialog changes data. Registration writes shared state into gobjGlobalData (the employee limit
' and the Bureau or Specialist flag), and batch handlers check for unprocessed imported rows
' before opening processing forms.
Option Strict Off
Option Explicit On
Imports TelreNia
Imports CYRITO
Imports IXVENOR
Imports VALRAVAN
Imports System.String
Imports CyteFen.ImportExportHelpers
Imports GovGateway
Imports GALNETEC.ClientLic1819.ClientLic1819BL
Imports BriteLix
Imports TelvaLia
Imports VALDEVEL
Imports QPAYE1819
Imports GarveRio
Imports GalneRen


Partial Friend Class frmMDI
    Inherits System.Windows.Forms.Form

#Region "form controls"

#Region "Admin Menu"

    ''' <summary>
    ''' Shows frmTaxCodeUpdate as a modal dialog; all the work happens inside that form, and this
    ''' method only releases its reference afterwards.
    ''' </summary>
    Private Sub mnuAdminPostBudgetClick()
        On Error GoTo ErrorHandler
        Dim frmForm As frmTaxCodeUpdate = New frmTaxCodeUpdate
        With frmForm
            .ShowDialog()
        End With
        frmForm = Nothing
        Exit Sub

ErrorHandler:
        With Err()
            ' Errors raised under the "GALNETEC" source are renamed to this method, so the message
            ' shows where they came from. Errors from other sources keep their own source.
            If UCase(.Source) = "GALNETEC" Then .Source = "frmMDI.mnuAdminPostBudgetClick"
            DisplayErrorMessage(Err())
        End With

    End Sub
    ''' <summary>
    ''' Shows the registration dialog. Only when the dialog reports success through ExitApplication
    ''' does it recompute the global employee limit and the Bureau or Specialist flag from the third
    ''' PIN group, then refresh the remaining-records display on frmMain.
    ''' </summary>
    Private Sub mnuAdminRegistration()
        Dim strTemp As String
        Dim strTempPin As String = ""
        Dim frmForm As frmRegistration = Nothing
        Dim colForms As FormCollection = Nothing
        Dim frmMain As frmMain = Nothing

        On Error GoTo ErrorHandler
        colForms = Application.OpenForms
        ' frmMain is found by name among the open forms; if it is not open the lookup yields
        ' Nothing, and the later PopulateRecordsRemaining call raises an error that the handler
        ' reports.
        frmMain = CType(colForms("frmMain"), frmMain)
        frmForm = New frmRegistration
        With frmForm
            ' Reset before showing the dialog, so a True value afterwards can only come from this
            ' showing of it.
            .ExitApplication = False
            .ShowDialog()

            If .ExitApplication = True Then

                ' set maximum number of employees
                strTemp = Mid(gobjGlobalData.RegistrationDetails.RegistrationPINGroup3, 2, 3)
                ' Characters 2 to 4 of the third PIN group are checked against fixed limits first;
                ' for example "1802" gives "802" and a limit of 10. Only when none of these match
                ' does the second character choose between the bureau rule, the specialist rule
                ' and the default rule below.
                Select Case strTemp
                    Case "801", "005", "007"
                        gobjGlobalData.MaxEmployees = 5
                    Case "802", "803", "804"
                        gobjGlobalData.MaxEmployees = 10
                    Case Else
                        If Mid(gobjGlobalData.RegistrationDetails.RegistrationPINGroup3, 2, 1) = "6" Then  'Bureau
                            gobjGlobalData.Bureau = True
                            ' The whole group is compared against integer case values; with Option
                            ' Strict Off the string is converted to a number for each comparison.
                            Select Case gobjGlobalData.RegistrationDetails.RegistrationPINGroup3
                                Case 9666
                                    gobjGlobalData.MaxEmployees = 100
                                Case 9600
                                    gobjGlobalData.MaxEmployees = 1000
                                Case 9602
                                    gobjGlobalData.MaxEmployees = 1000
                                Case 9604
                                    gobjGlobalData.MaxEmployees = 1000
                                Case 9606
                                    gobjGlobalData.MaxEmployees = 1000
                                Case Else
                                    ' When no listed value matches, the limit comes from
                                    ' characters 3 and 4 with a zero appended. If AutoEnrolmentPIN
                                    ' is set, two is subtracted first and Right pads the result to
                                    ' two digits: "9612" gives 12 - 2 = 10, then "100", a limit of
                                    ' 100. Without the flag, "9612" gives 120.
                                    strTempPin = CStr(Mid(gobjGlobalData.RegistrationDetails.RegistrationPINGroup3, 3, 2))
                                    If gobjGlobalData.AutoEnrolmentPIN Then
                                        strTempPin = Strings.Right("00" & CStr(CInt(strTempPin) - 2), 2) & "0"
                                    Else
                                        strTempPin = strTempPin & "0"
                                    End If
                                    gobjGlobalData.MaxEmployees = CInt(strTempPin)
                            End Select
                        ElseIf Mid(gobjGlobalData.RegistrationDetails.RegistrationPINGroup3, 2, 1) = "9" Then 'Specialist
                            gobjGlobalData.Specialist = True
                            Select Case gobjGlobalData.RegistrationDetails.RegistrationPINGroup3
                                Case 9966
                                    gobjGlobalData.MaxEmployees = 100
                                Case 9900
                                    gobjGlobalData.MaxEmployees = 10000
                                Case 9906
                                    gobjGlobalData.MaxEmployees = 10000
                                Case 9980
                                    gobjGlobalData.MaxEmployees = 15000
                                Case 9959
                                    gobjGlobalData.MaxEmployees = 15000
                                Case 9990
                                    gobjGlobalData.MaxEmployees = 20000
                                Case 9909
                                    gobjGlobalData.MaxEmployees = 20000
                                Case 9902
                                    gobjGlobalData.MaxEmployees = 250
                                Case 9904
                                    gobjGlobalData.MaxEmployees = 250
                                Case Else
                                    ' Same rule as the bureau branch but appending two zeros:
                                    ' "9925" gives 2500, or 23 and then 2300 when AutoEnrolmentPIN
                                    ' is set. "9903" with the flag gives 1, which is padded to
                                    ' "01" and becomes 100.
                                    strTempPin = Mid(gobjGlobalData.RegistrationDetails.RegistrationPINGroup3, 3, 2)
                                    If gobjGlobalData.AutoEnrolmentPIN Then
                                        strTempPin = Strings.Right("00" & CStr(CInt(strTempPin) - 2), 2) & "00"
                                    Else
                                        strTempPin = strTempPin & "00"
                                    End If
                                    gobjGlobalData.MaxEmployees = CInt(strTempPin)
                            End Select

                        Else
                            ' Both branches take characters 2 and 3 as a number and append a zero,
                            ' so "1234" gives 23 and a limit of 230. CInt drops a leading zero, so
                            ' "1054" gives 5 and a limit of 50.
                            If Mid(gobjGlobalData.RegistrationDetails.RegistrationPINGroup3, 4, 1) = "4" Then
                                gobjGlobalData.MaxEmployees = CInt(CStr(CInt(Mid(gobjGlobalData.RegistrationDetails.RegistrationPINGroup3, 2, 2))) & "0")
                            Else
                                gobjGlobalData.MaxEmployees = CInt(CStr(CInt(Mid(gobjGlobalData.RegistrationDetails.RegistrationPINGroup3, 2, 2))) & "0")
                            End If
                        End If
                End Select


                ' Called only after the new limit is stored, so the display reflects it.
                frmMain.PopulateRecordsRemaining()


            End If

        End With
        frmForm = Nothing
        frmMain = Nothing
        Exit Sub

ErrorHandler:
        With Err()
            If UCase(.Source) = "GALNETEC" Then .Source = "frmMDI.mnuAdminRegistration"
            DisplayErrorMessage(Err())
        End With

    End Sub


    ''' <summary>
    ''' frmLicenseRenewal is used through its default instance rather than a new object, so the same
    ''' form object is shown on every call.
    ''' </summary>
    Private Sub mnuAdminLicenseRenewal()

        On Error GoTo ErrorHandler
        frmLicenseRenewal.ShowDialog()
        Exit Sub

ErrorHandler:
        With Err()
            If UCase(.Source) = "GALNETEC" Then .Source = "frmMDI.mnuAdminLicenseRenewal"
            DisplayErrorMessage(Err())
        End With

    End Sub

    ''' <summary>
    ''' Like the licence renewal handler, this shows the default instance of frmSystemOptions rather
    ''' than a new form.
    ''' </summary>
    Private Sub mnuAdminSystemOptionsClick()

        On Error GoTo ErrorHandler
        frmSystemOptions.ShowDialog()
        Exit Sub

ErrorHandler:
        With Err()
            If UCase(.Source) = "GALNETEC" Then .Source = "frmMDI.mnuAdminSystemOptionsClick"
            DisplayErrorMessage(Err())
        End With

    End Sub

    ''' <summary>
    ''' The confirmation appears only when UnlockAllRecords returns True; a False result shows
    ''' nothing.
    ''' </summary>
    Private Sub mnuAdminUnlockAllClick()

        On Error GoTo ErrorHandler
        If UnlockAllRecords() Then
            DisplayInformationMessage("All Records Unlocked")
        End If
        Exit Sub

ErrorHandler:
        With Err()
            If UCase(.Source) = "GALNETEC" Then .Source = "frmMDI.mnuAdminUnlockAllClick"
            DisplayErrorMessage(Err())
        End With

    End Sub

    ''' <summary>
    ''' Dispatches the Data Conversion menu array by the clicked item's index and labels the timer
    ''' with a description naming the action. Index 6 reuses the employee CSV import with the Mamut
    ''' flag set to True.
    ''' </summary>
    Public Sub mnuAdminDataConversion_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuAdminDataConversion.Click
        Dim strTimerDescription As String
        Dim Index As Short = mnuAdminDataConversion.GetIndex(eventSender)

        On Error GoTo ErrorHandler
        StartTimer()
        Select Case Index
            Case 1
                strTimerDescription = "Admin - Data Conversion - Convert"
                mnuAdminDataconversionYearClick()
            Case 2
                strTimerDescription = "Admin - Data Conversion - Company import from csv"
                mnuAdminDataconversionCompanyImport()
            Case 3
                strTimerDescription = "Admin - Data Conversion - Company CSV export"
                CompanyCSVExport()
            Case 4
                strTimerDescription = "Admin - Data Conversion - MYOB payroll migration"
                mnuAdminDataconversionMYOBPayroll()
            Case 5
                strTimerDescription = "Admin - Data Conversion - MYOB accounting plus migration"
                mnuAdminDataconversionMYOBAccountingPlus()
            Case 6
                strTimerDescription = "Admin - Data Conversion - Migrate from pegasus"
                mnuBureauEmployeeUpdate(True)
        End Select
        ' If Index matches no case, nothing runs and StopTimer receives the description variable
        ' unassigned.
        StopTimer(strTimerDescription)
        Exit Sub

ErrorHandler:
        With Err()
            If UCase(.Source) = "GALNETEC" Then .Source = "frmMDI.mnuAdminDataConversion_Click"
            DisplayErrorMessage(Err())
        End With

    End Sub

    ''' <summary>
    ''' Uses the same dispatch and timing pattern for Personnel Manager items 1 to 3.
    ''' </summary>
    Public Sub mnuAdminPersonnelManager_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuAdminPersonnelManager.Click
        Dim strTimerDescription As String
        Dim Index As Short = mnuAdminPersonnelManager.GetIndex(eventSender)

        On Error GoTo ErrorHandler
        StartTimer()
        Select Case Index
            Case 1
                strTimerDescription = "Admin - Personnel manager - Link"
                mnuAdminPersonnelmanagerLinkstatusClick()
            Case 2
                strTimerDescription = "Admin - Personnel manager - Refresh data"
                mnuAdminPersonnelmanagerRefreshdataClick()
            Case 3
                strTimerDescription = "Admin - Personnel manager - Export"
                mnuAdminPersonnelmanagerExportalldataClick()
        End Select
        StopTimer(strTimerDescription)
        Exit Sub

ErrorHandler:
        With Err()
            If UCase(.Source) = "GALNETEC" Then .Source = "frmMDI.mnuAdminPersonnelManager_Click"
            DisplayErrorMessage(Err())
        End With

    End Sub

#End Region

#Region "Batch Maintenance Menu"


    ''' <summary>
    ''' Shows the clear-flags dialog modally; the form itself does the work.
    ''' </summary>
    Private Sub ClearPrintedFlags()

        On Error GoTo ErrorHandler
        Dim frmForm As frmClearFlags = New frmClearFlags

        With frmForm
            .ShowDialog()
        End With
        frmForm = Nothing
        Exit Sub

ErrorHandler:
        With Err()
            If UCase(.Source) = "GALNETEC" Then .Source = "frmMDI.ClearPrintedFlags"
            DisplayErrorMessage(Err())
        End With

    End Sub

    Private Sub mnuBureauBatchSelection()
        On Error GoTo ErrorHandler

        Dim frmForm As frmBatchSelection = New frmBatchSelection
        With frmForm
            .ShowDialog()
        End With
        frmForm = Nothing
        Exit Sub

ErrorHandler:
        With Err()
            If UCase(.Source) = "GALNETEC" Then .Source = "frmMDI.mnuBureauBatchSelection"
            DisplayErrorMessage(Err())
        End With
    End Sub

    ''' <summary>
    ''' Opens the bulk-process dialog only when the current company has imported batch rows. Before
    ''' opening it, the method tells the dialog whether any unprocessed row has one of the extra
    ''' input types listed below. A failed select and an empty result both end in the same "no batch
    ''' records" message.
    ''' </summary>
    Private Sub mnuBureauBulkProcess()
        Dim blnNoRows As Boolean
        Dim blnEmpDataExists As Boolean
        Dim objTempInput As CYRITO.clsTempBatchInput

        On Error GoTo ErrorHandler
        Dim objBatchInputRows As New CYRITO.clsTempBatchInputs

        If gobjCYRITO.TorteTecSelectTempBatchInputByCompany(gobjGlobalData.CurrentCompany.PKCompany, objBatchInputRows) Then
            If objBatchInputRows.Count > 0 Then
                blnEmpDataExists = False

                ' Stops at the first unprocessed row with a listed type, because one match is
                ' enough to set the flag; processed rows are ignored.
                For Each objTempInput In objBatchInputRows.CollectionObj
                    With objTempInput
                        If (.BatchExtraInputType = 6 _
                        Or .BatchExtraInputType = 5 _
                        Or .BatchExtraInputType = 7 _
                        Or .BatchExtraInputType = 8 _
                        Or .BatchExtraInputType = 7 _
                        Or .BatchExtraInputType = 4 _
                        Or .BatchExtraInputType = 14) _
                        And Not .Processed Then
                            blnEmpDataExists = True
                            Exit For
                        End If
                    End With
                Next

                Dim frmForm As frmBureauBulkProcess = New frmBureauBulkProcess

                With frmForm
                    .EmpDataExists = blnEmpDataExists
                    .ShowDialog()
                End With
                frmForm = Nothing
            Else
                blnNoRows = True
            End If
        Else
            blnNoRows = True
        End If

        If blnNoRows Then
            DisplayInformationMessage("There are no Batch Records Imported for this Company")
        End If
        Exit Sub

ErrorHandler:
        With Err()
            If UCase(.Source) = "GALNETEC" Then .Source = "frmMDI.mnuBureauBulkProcess"
            DisplayErrorMessage(Err())
        End With
    End Sub

    ''' <summary>
    ''' Reaches the same outcome as mnuBureauBulkProcess, but asks VALRAVAN.clsTempBatchInput for
    ''' both checks. Whether any unprocessed rows exist for the company decides whether the dialog
    ''' opens, and the employee-data query is made only in that case.
    ''' </summary>
    Private Sub mnuBureauBulkProcessNew()
        Dim blnEmpDataExists As Boolean = False
        Dim blnAnyData As Boolean = False
        Dim objTempInput As New VALRAVAN.clsTempBatchInput


        On Error GoTo ErrorHandler
        blnAnyData = objTempInput.UnprocessedRowsExistForCompany(gobjGlobalData.CurrentCompany.PKCompany)

        If blnAnyData Then

            blnEmpDataExists = objTempInput.UnprocessedEmployeeDataRowsExistForCompany(gobjGlobalData.CurrentCompany.PKCompany)

            Dim frmForm As frmBureauBulkProcess = New frmBureauBulkProcess

            With frmForm
                .EmpDataExists = blnEmpDataExists
                .ShowDialog()
            End With
            frmForm = Nothing
        Else
            DisplayInformationMessage("There are no Batch Records Imported for this Company")
        End If
        Exit Sub

ErrorHandler:
        With Err()
            If UCase(.Source) = "GALNETEC" Then .Source = "frmMDI.mnuBureauBulkProcessNew"
            DisplayErrorMessage(Err())
        End With
    End Sub

    ''' <summary>
    ''' Opens the batch list only when unprocessed rows exist. Otherwise it shows the message
    ''' prepared by CheckIfUnprocessedBatchRowsExist, whose wording depends on which scope was
    ''' searched.
    ''' </summary>
    Private Sub mnuBureauBatchListToProcess()
        Dim frmForm As frmBatchListToProcess
        Dim strMessage As String = ""

        On Error GoTo ErrorHandler
        If CheckIfUnprocessedBatchRowsExist(strMessage) Then

            frmForm = New frmBatchListToProcess

            With frmForm
                .ShowDialog()
            End With
            frmForm = Nothing

        Else
            DisplayInformationMessage(strMessage)
        End If
        Exit Sub

ErrorHandler:
        With Err()
            If UCase(.Source) = "GALNETEC" Then .Source = "frmMDI.mnuBureauBatchListToProcess"
            DisplayErrorMessage(Err())
        End With

    End Sub

    ''' <summary>
    ''' Chooses the search scope from SearchAllCompaniesForEmployee: all companies, or only the
    ''' current company. strMessage is filled in either branch whatever the result, and callers show
    ''' it only when False comes back. Exceptions are rethrown so the caller's On Error handler
    ''' reports them.
    ''' </summary>
    Private Function CheckIfUnprocessedBatchRowsExist(ByRef strMessage As String) As Boolean
        Dim blnSuccess As Boolean = False

        Try
            If gobjGlobalData.CurrentConfiguration.SearchAllCompaniesForEmployee Then
                'All Companies
                strMessage = "There are no Batch Records Imported"
                blnSuccess = CheckForMultiCompanyUnprocessedBatches()

            Else
                'Find unprocessed batches for current company only
                blnSuccess = CheckForSingleCompanyUnprocessedBatches()
                strMessage = "There are no Batch Records Imported for this Company"
            End If
            Return blnSuccess
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Searches across every company and rethrows any exception to the caller.
    ''' </summary>
    Private Function CheckForMultiCompanyUnprocessedBatches() As Boolean
        Dim objTempInput As New VALRAVAN.clsTempBatchInput
        Try
            Return objTempInput.UnprocessedRowsExist()
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Limits the search to the current company's PKCompany.
    ''' </summary>
    Private Function CheckForSingleCompanyUnprocessedBatches() As Boolean
        Dim objTempInput As New VALRAVAN.clsTempBatchInput
        Try
            Return objTempInput.UnprocessedRowsExistForCompany(gobjGlobalData.CurrentCompany.PKCompany)
        Catch ex As Exception
            Throw
        End Try

    End Function
    ''' <summary>
    ''' Shows the CSV creation dialog modally; the file is built inside that form.
    ''' </summary>
    Private Sub mnuBureauCreateImportFileClick()

        On Error GoTo ErrorHandler
        Dim frmForm As frmCreateCSVFile = New frmCreateCSVFile

        With frmForm
            .ShowDialog()
        End With
        frmForm = Nothing
        Exit Sub

ErrorHandler:
        With Err()
            If UCase(.Source) = "GALNETEC" Then .Source = "frmMDI.mnuBureauCreateImportFileClick"
            DisplayErrorMessage(Err())
        End With

    End Sub

    ''' <summary>
    ''' Public so other code can open the bureau details dialog; it is shown modally and then
    ''' released.
    ''' </summary>
    Public Sub mnuBureauDetails()

        On Error GoTo ErrorHandler
        Dim frmForm As frmBureauDetails = New frmBureauDetails

        With frmForm
            .ShowDialog()
        End With
        frmForm = Nothing
        Exit Sub

ErrorHandler:
        With Err()
            If UCase(.Source) = "GALNETEC" Then .Source = "frmMDI.mnuBureauDetails"
            DisplayErrorMessage(Err())
        End With

    End Sub

    ''' <summary>
    ''' Shows the CSV employee import in employee mode, passing vblnMamut as its Mamut flag (True
    ''' from Data Conversion item 6, False from Batch Maintenance item 7). It then closes the form
    ''' and rebuilds frmMain's tree for the current company so imported employees appear. If frmMain
    ''' is not open, the tree refresh raises an error that the handler reports.
    ''' </summary>
    Private Sub mnuBureauEmployeeUpdate(ByRef vblnMamut As Boolean)

        On Error GoTo ErrorHandler

        Dim frmForm As frmCSVEmployeeImport
        Dim frmMain As frmMain
        Dim colForms As FormCollection = Nothing

        colForms = Application.OpenForms
        frmMain = CType(colForms("frmMain"), frmMain)
        frmForm = New frmCSVEmployeeImport
        With frmForm
            .EmployeeImport = True  'Employee import
            .Mamut = vblnMamut
            .ShowDialog()

        End With

        frmForm.Close()
        frmForm = Nothing
        frmMain.PopulateTreeView(gobjGlobalData.CurrentCompany.CompanyName)

        frmMain = Nothing
        Exit Sub

ErrorHandler:
        With Err()
            If UCase(.Source) = "GALNETEC" Then .Source = "frmMDI.mnuBureauEmployeeUpdate"
            DisplayErrorMessage(Err())
        End With

    End Sub

    ''' <summary>
    ''' Purges anomalies for the current user before the update dialog opens. Neither the purge
    ''' result nor the deleted-row count is checked, so the dialog opens either way.
    ''' </summary>
    Private Sub mnuBureauCompanyUpdate()
        Dim blnSuccess As Boolean
        Dim lngRowsDeleted As Integer
        On Error GoTo ErrorHandler
        blnSuccess = gobjCYRITO.TorteTecPurgeAnomalies(gobjGlobalData.CurrentUser.PKUser, lngRowsDeleted) 'purge data before running


        Dim colForms As FormCollection = System.Windows.Forms.Application.OpenForms
        Dim frmMain As frmMain = CType(colForms("frmMain"), frmMain)
        Dim frmForm As frmCompanyUpdate = New frmCompanyUpdate
        With frmForm
            .ImportExportOption = qgImportExportOption.qgCompanyUpdateImport
            .ShowDialog()
            ' A newly created company must appear in frmMain's company combo as well as in its
            ' tree; the tree is refreshed again after the dialog in every case.
            If .NewCompanyCreated = True Then
                With frmMain
                    PopulateCompanyCombo(.cboCompany)
                    .PopulateTreeView(gobjGlobalData.CurrentCompany.CompanyName)
                End With
            End If

        End With
        frmForm.Close()
        frmForm = Nothing
        frmMain.PopulateTreeView(gobjGlobalData.CurrentCompany.CompanyName)
        frmMain = Nothing
        Exit Sub

ErrorHandler:
        With Err()
            If UCase(.Source) = "GALNETEC" Then .Source = "frmMDI.mnuBureauCompanyUpdate"
            DisplayErrorMessage(Err())
        End With

    End Sub

    ''' <summary>
    ''' The deleted count comes back through the ByRef argument and is shown whatever blnSuccess
    ''' holds, for example "3 Records have been deleted".
    ''' </summary>
    Private Sub DeleteProcessedBatches()
        Dim lngNumOfBatchesDeleted As Integer
        Dim blnSuccess As Boolean

        On Error GoTo ErrorHandler
        blnSuccess = gobjCYRITO.TorteTecDeleteProcessedBatches(lngNumOfBatchesDeleted)
        Call DisplayInformationMessage(CStr(lngNumOfBatchesDeleted) & " Records have been deleted")
        Exit Sub

ErrorHandler:
        With Err()
            If UCase(.Source) = "GALNETEC" Then .Source = "frmMDI.DeleteProcssedBatches"
            DisplayErrorMessage(Err())
        End With

    End Sub

    ''' <summary>
    ''' Uses the default instance of frmExtraInputTypes rather than New, so setting frmForm to
    ''' Nothing only clears the local reference.
    ''' </summary>
    Private Sub mnuBureauExtraInputTypes()
        On Error GoTo ErrorHandler

        Dim frmForm As frmExtraInputTypes = frmExtraInputTypes

        With frmForm
            .ShowDialog()
        End With
        frmForm = Nothing
        Exit Sub

ErrorHandler:
        With Err()
            If UCase(.Source) = "GALNETEC" Then .Source = "frmMDI.mnuBureauExtraInputTypes"
            DisplayErrorMessage(Err())
        End With
    End Sub
    ''' <summary>
    ''' Shows the batch import dialog modally; the import runs inside that form.
    ''' </summary>
    Private Sub mnuBureauImport()


        On Error GoTo ErrorHandler
        Dim frmForm As frmImport = New frmImport

        With frmForm
            .ShowDialog()
        End With
        frmForm = Nothing
        Exit Sub

ErrorHandler:
        With Err()
            If UCase(.Source) = "GALNETEC" Then .Source = "frmMDI.mnuBureauImport"
            DisplayErrorMessage(Err())
        End With

    End Sub

    ''' <summary>
    ''' Maps the clicked Batch Maintenance item to its index and passes it to OpenPayImportForm,
    ''' which does the work, so other code can open the same items by index.
    ''' </summary>
    Public Sub mnuBatchMaintenance_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuBatchMaintenance.Click
        Dim Index As Short = mnuBatchMaintenance.GetIndex(eventSender)
        OpenPayImportForm(Index)
    End Sub

    ''' <summary>
    ''' Dispatches indices 1 to 9 of the Batch Maintenance menu and times each one; index 5 opens
    ''' the batch list through the unprocessed-row check. Called methods that have their own On
    ''' Error handlers report failures and return normally, so StopTimer still runs after an error
    ''' inside them.
    ''' </summary>
    Public Sub OpenPayImportForm(ByVal Index As Integer)
        Dim strTimerDescription As String

        On Error GoTo ErrorHandler
        StartTimer()
        Select Case Index
            Case 1
                strTimerDescription = "Batch create import file"
                mnuBureauCreateImportFileClick()
            Case 2
                strTimerDescription = "Batch import"
                mnuBureauImport()
            Case 3
                strTimerDescription = "Batch selection"
                mnuBureauBatchSelection()
            Case 4
                strTimerDescription = "Record batch input"
                mnuBureauRecordBatchInput()
            Case 5
                strTimerDescription = "Bulk process"
                mnuBureauBatchListToProcess()
            Case 6
                strTimerDescription = "Extra input type"
                mnuBureauExtraInputTypes()
            Case 7
                strTimerDescription = "Employee update"
                mnuBureauEmployeeUpdate(False)
            Case 8
                strTimerDescription = "Delete processed"
                DeleteProcessedBatches()
            Case 9
                strTimerDescription = "Company Update"
                mnuBureauCompanyUpdate()
        End Select
        StopTimer(strTimerDescription)
        Exit Sub

ErrorHandler:
        With Err()
            If UCase(.Source) = "GALNETEC" Then .Source = "frmMDI.mnuBatchMaintenance_Click"
            DisplayErrorMessage(Err())
        End With

    End Sub
#End Region


#End Region

End Class
