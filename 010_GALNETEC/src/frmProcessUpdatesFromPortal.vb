Imports CyteFen.Factory
Imports CyteFen.Abstract
Imports CyteFen.Standard
Imports IXVENOR.Datasets
Imports VALDEVEL.Data_Grid_Management
Imports CyteFen
Imports CyteFen.Concrete
Imports System.ComponentModel
Imports VALRAVAN.Classes.WebAPI.DTOs.Request

''' <summary>
''' Downloads pending staff changes from the portal, shows them paged, and sends accepted or
''' rejected states back on a second background worker.
''' </summary>
Public Class frmProcessUpdatesFromPortal
    ' Create a background worker thread that ReportsProgress& SupportsCancellation
    ' Hook up the Do-Work and Progress-Changed events
    Private bw As New BackgroundWorker
    Private bwProcess As New BackgroundWorker

    Private mlsSharedMessage As New List(Of GalneRen.Generic.clsMessage)
    Private mlsBLLMessage As New List(Of VALRAVAN.clsBLLMessage)
    Private mstrProgress As String = ""
    Private mobjDataGridView As VALDEVEL.clsDataGridView
    ''' <summary>
    ''' This stays Pending until Accept or Reject sets it in RunTempUpdatesBackgroundWorker.
    ''' </summary>
    Private _lngenmSyncState As GalneRen.Payroll.Enums.SyncState = GalneRen.Payroll.Enums.SyncState.Pending
    Private _blnPopulated As Boolean
    Public _dtTempUpdate As IXVENOR.Datasets.Standard.dstTempUpdate.tblTempUpdateDataTable
    Private _intPageNumber As Integer = 0
    Private _strProgress As String
    Private _lngenmSyncSelection As GalneRen.Payroll.Enums.SyncSelection
    ' This method implements the .NET Dependency Injection pattern
    Private iBllFactory As IBllFactory = New BllFactory

    Private iEmployeeService As IEmployeeService = New EmployeeService(iBllFactory, iEmployeeService)

    ''' <summary>
    ''' Field initializers run in declaration order, so iEmployeeService must be declared before
    ''' this line uses it.
    ''' </summary>
    Private iCompanyService As ICompanyService =
    New CompanyService(iBllFactory, iEmployeeService)

    ''' <summary>
    ''' This depends on iCompanyService, so it must stay declared after that field.
    ''' </summary>
    Private iCustomerService As ICustomerService =
    New CustomerService(iBllFactory, iCompanyService)

    Public Property SyncSelection() As GalneRen.Payroll.Enums.SyncSelection
        Get
            Return _lngenmSyncSelection
        End Get
        Set(ByVal value As GalneRen.Payroll.Enums.SyncSelection)
            _lngenmSyncSelection = value
        End Set
    End Property

    Public Property Populated() As Boolean
        Get
            Return _blnPopulated
        End Get
        Set(ByVal value As Boolean)
            _blnPopulated = value
        End Set
    End Property

    Private Sub frmProcessUpdatesFromPortal_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Dim lclsDesign As New VALDEVEL.Design.clsDesign

        Try
            lclsDesign.SetFormDesign(Me)

            '**** Show the Form Icon *****
            DisplayFormIcon(Me)

            ' This method sets the config settings of the background worker method.
            BackgroundWorkerSetup()
            ' BackgroundWorkerSetup must run first, because Initialise may start bw and its
            ' handlers have to be attached already.
            Initialise()
            EnableControls()

        Catch ex As Exception
            gobjMessage.DisplayExceptionError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Only bwProcess gets a ProgressChanged handler. Download progress from bw is never shown.
    ''' </summary>
    Private Function BackgroundWorkerSetup()
        ' Set up the config settings of the First BackgroundWorker
        bw.WorkerReportsProgress = True
        bw.WorkerSupportsCancellation = True
        AddHandler bw.DoWork, AddressOf bw_Work
        AddHandler bw.RunWorkerCompleted, AddressOf bw_Completed

        ' Set up the config settings of the Second BackgroundWorker
        bwProcess.WorkerReportsProgress = True
        bwProcess.WorkerSupportsCancellation = True
        AddHandler bwProcess.DoWork, AddressOf bwProcess_Work
        AddHandler bwProcess.ProgressChanged, AddressOf bwProcess_Progress
        AddHandler bwProcess.RunWorkerCompleted, AddressOf bwProcess_Completed
    End Function

#Region "Initialise"
    Private Function Initialise() As Boolean
        Dim lblnSuccess As Boolean = True
        Dim lclsDesign As New VALDEVEL.Design.clsDesign

        Try
            lclsDesign.SetFormDesign(Me)

            'Do not enable buttons until a record has been selected...
            Populated = False 'added as if fails at start then it doesn't get turned off

            '**** Show the Form Icon *****
            DisplayFormIcon(Me)


            ' Check the connection before calling to the WebApi
            CheckRemoteConnection()

            ' Check the connection string before attempting to call remote db.
            If IsRemoteConnectionActive() Then
                ' Sets the config settings of the FirstBackground worker.
                CallBGWorker()
            End If
        Catch ex As Exception
            gobjMessage.DisplayExceptionError(ex)
        End Try

        Return lblnSuccess

    End Function

    Public Function IsRemoteConnectionActive() As Boolean
        Dim lclsWebAPI As New clsWebApi
        Dim lblnCanTryToConnect As Boolean = True

        Try
            ' Check connection string has booleanParameters.Value
            If Not lclsWebAPI.IsUserAbleToConnectToRemoteServer Then

                pnlServiceUnavailable.Visible = True
                pnlServiceUnavailable.BringToFront()
                lblSupport.Text = lblSupport.Text & " 01234 567890"
                btnAccept.Enabled = False
                btnReject.Enabled = False

                ' If there are no booleanParameters.Values then display warning and do not try to connect.
                lblnCanTryToConnect = False
            End If

        Catch ex As Exception
            gobjMessage.DisplayExceptionError(ex)
        End Try

        ' *** SUCCESS ***
        Return lblnCanTryToConnect

    End Function

    ' Check the remote connection before processing Portal data.
    Private Sub CheckRemoteConnection()
        Dim lclsWebAPI As New clsWebApi

        Try
            ' Check connection string has booleanParameters.Value
            If Not lclsWebAPI.IsUserAbleToConnectToRemoteServer Then
                DisplayWarningMessage("Unable to connect to remote server.")
                ' Initialise goes on after this returns, and IsRemoteConnectionActive checks again
                ' before any download starts.
                Me.Close()
            End If

        Catch ex As Exception
            gobjMessage.DisplayExceptionError(ex)
        End Try

        ' *** SUCCESS ***

    End Sub


    Private Sub CallBGWorker()
        Dim dowork As New Object

        Try
            ' The download runs when the test-mode box is ticked or when the configuration is not
            ' in test mode. Or evaluates both sides.
            If VALDEVEL.Controls.clsCheckBox.IsTestModeSet(chkTestMode) Or VALRAVAN.clsConfiguration.IsTestModeSet = False Then
                LoadingPanel1.Visible = True
                lblDownloading.Visible = True
                ' Rows left in the Processed state from an earlier run are pushed to the portal
                ' before anything new is downloaded. If that clean-up reports messages, the
                ' download does not start.
                If CleanUpProcessedRecords() Then

                    ' If the table already holds rows, for example when the test-mode checkbox
                    ' triggers this call again, they are shown without downloading a second time.
                    If _dtTempUpdate Is Nothing Then _dtTempUpdate = New IXVENOR.Datasets.Standard.dstTempUpdate.tblTempUpdateDataTable
                    If _dtTempUpdate.Rows.Count > 0 Then
                        Call PopulateDGV()
                        pnlDownloading.Visible = False
                    Else
                        bw.RunWorkerAsync(dowork)
                    End If
                Else
                    ' invoke errormessage
                    ShowErrorPanel()
                End If
            End If
            ' Else the test mode checkbox is not checked. Do not continue.
        Catch ex As Exception
            Throw
        End Try
    End Sub

#Region "Background Worker Thread Processes"

    ''' <summary>
    ''' This runs on the worker thread. Results reach the UI only through mlsSharedMessage, which
    ''' bw_Completed reads on the main thread.
    ''' </summary>
    Private Sub bw_Work(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs)
        ' WORKER THREAD
        ' Do the long running work here
        ' No GUI controls can be accessed in thread without invoking

        Dim lclsBackgroundWorker As BackgroundWorker = CType(sender, BackgroundWorker)
        Dim lslsBLLMessage As New List(Of VALRAVAN.clsBLLMessage)
        Dim lclsBLLMessage As New VALRAVAN.clsBLLMessage

        Try
            Dim lclsTempUpdate As New CyteFen.Standard.clsTempUpdate
            ' Return Temp Updates from the Portal
            lclsTempUpdate.ReturnTempUpdatesFromPortal(gobjGlobalData.CurrentUser.PKUser, lslsBLLMessage)
            lclsBLLMessage.ConvertBLLMessageToSharedMessage(mlsSharedMessage, lslsBLLMessage)
        Catch ex As Exception
            lslsBLLMessage.Add(New VALRAVAN.clsBLLMessage(ex.Message, VALRAVAN.clsEnum.enmMessageType.Errors))
            lclsBLLMessage.ConvertBLLMessageToSharedMessage(mlsSharedMessage, lslsBLLMessage)
        End Try

    End Sub

    Private Sub bw_Completed(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs)
        Dim lclsBLLMessage As New VALRAVAN.clsBLLMessage
        Dim lclsTempUpdate As New VALRAVAN.clsTempUpdate()

        ' Fired when the background worker has completed or has been cancelled.
        ' (This event handler is executed inside the Main Thread.)
        Try
            ' Any message collected by the worker, not only an error, is treated as a failed
            ' download. The last message is shown in lblMessage1.
            If mlsSharedMessage.Count > 0 Then
                'errors have occured
                LoadingPanel1.processFailed("An error has occured during the download process")
                lblMessage1.Text = mlsSharedMessage.Item(mlsSharedMessage.Count - 1).MessageDescription
                lclsBLLMessage.ConvertSharedMessageToBLLMessage(mlsSharedMessage, mlsBLLMessage)
                LoadingPanel1.ErrorList = mlsBLLMessage
            Else
                'no errors has occured
                _dtTempUpdate = New IXVENOR.Datasets.Standard.dstTempUpdate.tblTempUpdateDataTable
                ' The table is reloaded from the local database with only Pending rows. This is
                ' the data the grid and ProcessAllTempUpdates work from.
                If lclsTempUpdate.GetTempUpdateRowsByenmProcessState(GalneRen.Payroll.Enums.SyncProcessState.Pending, _dtTempUpdate) Then
                    Call PopulateDGV()
                End If
                pnlDownloading.Visible = False
            End If
        Catch ex As Exception
            gobjMessage.DisplayExceptionError(ex)
        End Try
    End Sub

    Private Sub bwProcess_Work(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs)
        Dim lclsBackgroundWorker As BackgroundWorker = CType(sender, BackgroundWorker)

        Try
            ' If the selection is neither SelectedRows nor AllRows, nothing is processed and the
            ' worker completes with no new messages.
            If _lngenmSyncSelection = GalneRen.Payroll.Enums.SyncSelection.SelectedRows Then
                ' Run method to process selected rows
                ProcessSelectedTempUpdates(e)
            ElseIf _lngenmSyncSelection = GalneRen.Payroll.Enums.SyncSelection.AllRows Then
                ' Run method to process ALL rows
                ProcessAllTempUpdates()
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ShowDatagrid()
        Try

            If dgvTempUpdate.RowCount = 0 Then
                pnlNoDatagridRows.Visible = True
                pnlNoDatagridRows.BringToFront()
            Else
                dgvTempUpdate.Visible = True
                dgvTempUpdate.BringToFront()
                pnlPaging.Visible = True
                pnlPaging.BringToFront()
            End If
            LoadingPanel1.Visible = False
        Catch ex As Exception
            gobjMessage.DisplayExceptionError(ex)
        End Try
    End Sub


    Private Sub bwProcess_Completed(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs)
        Dim lclsBLLMessage As New VALRAVAN.clsBLLMessage
        ' Fired when the background worker has completed or has been cancelled
        ' (This event handler is executed inside the Main Thread.)
        Try
            ' When there are no messages, errors or cancellation, the grid is rebuilt from the
            ' pending rows instead of showing the loading panel.
            If mlsSharedMessage.Count > 0 OrElse e.Cancelled OrElse e.Error IsNot Nothing Then
                lclsBLLMessage.ConvertSharedMessageToBLLMessage(mlsSharedMessage, mlsBLLMessage)

                If e.Cancelled Then
                    LoadingPanel1.ErrorList = mlsBLLMessage
                    LoadingPanel1.processMessages("Updates suspended")
                ElseIf e.Error IsNot Nothing Then
                    mlsBLLMessage.Add(New VALRAVAN.clsBLLMessage(e.Error.Message.ToString & If(e.Error.InnerException IsNot Nothing, " - " & e.Error.InnerException.ToString, ""), VALRAVAN.clsEnum.enmMessageType.Errors))
                    LoadingPanel1.ErrorList = mlsBLLMessage
                    LoadingPanel1.processFailed("An error has occured during the process")
                Else
                    LoadingPanel1.ErrorList = mlsBLLMessage
                    LoadingPanel1.processMessages("Updates processed successfully")
                End If

                LoadingPanel1.Visible = True
                LoadingPanel1.BringToFront()

                dgvTempUpdate.Visible = False
                DisableControls()

                ' Display error messages
            Else
                ' Display processed data
                Dim lclsTempUpdate As New VALRAVAN.clsTempUpdate()
                _dtTempUpdate = New IXVENOR.Datasets.Standard.dstTempUpdate.tblTempUpdateDataTable
                lclsTempUpdate.GetTempUpdateRowsByenmProcessState(GalneRen.Payroll.Enums.SyncProcessState.Pending, _dtTempUpdate)
                PopulateDGV()
            End If

            ' ShowDatagrid shows this panel only when the grid has no rows, so after processing it
            ' means nothing is left.
            If pnlNoDatagridRows.Visible Then
                lblInfo.Text = "All Temp Updates processed."
                pnlPaging.Visible = False
            End If
        Catch ex As Exception
            gobjMessage.DisplayExceptionError(ex)
        End Try
    End Sub
    Private Sub ShowErrorPanel()
        Dim lclsBLLMessage As New VALRAVAN.clsBLLMessage

        Try
            LoadingPanel1.ErrorList = mlsBLLMessage
            LoadingPanel1.processFailed("An error has occured during the process")
        Catch ex As Exception
            gobjMessage.DisplayExceptionError(ex)
        End Try
    End Sub
#End Region

    Private Sub EnableControls()
        Dim lblnSuccess As Boolean = True
        Dim lintPosition As Integer = 0

        Try

            ' Disable all Controls
            DisableControls()

            If Populated Then

                'Enable buttons based on permission settings
                For Each r As Object In mobjDataGridView.dgvControl.Rows

                    If r.Cells("colSelect").Value = True Then
                        btnAccept.Enabled = True
                        btnReject.Enabled = True
                        ' Leaving here as soon as one ticked row is found also skips the test-mode
                        ' step below.
                        Exit Sub
                    End If

                    lintPosition = lintPosition + 1
                Next

            End If

            ' If the test mode is chosen.
            If VALRAVAN.clsConfiguration.IsTestModeSet Then
                chkTestMode.Visible = True
                LoadingPanel1.Visible = False
                lblDownloading.Visible = False
            End If

        Catch ex As Exception
            gobjMessage.DisplayExceptionError(ex)
        End Try

    End Sub

    Private Sub DisableControls()

        Try
            'Set default values
            pnlNotification.Visible = False
            btnAccept.Enabled = False
            btnReject.Enabled = False
            pnlStatus.Visible = False

        Catch ex As Exception
            gobjMessage.DisplayExceptionError(ex)
        End Try

    End Sub

#End Region

    Private Sub btnClose_Click(sender As System.Object, e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Always returns True. Failures are only displayed.
    ''' </summary>
    Private Function PopulateDGV()
        Dim lblnSuccess As Boolean = True
        Dim lobjComboBox As New VALDEVEL.clsComboBox()
        Dim lobjListBox As New VALDEVEL.clsListBox()
        Dim lclsDALFilters As New IXVENOR.clsDALFilters
        Dim lclsTempUpdate As New VALRAVAN.clsTempUpdate
        ' Add search clause checkboxes that are needed

        Try
            'Do not enable buttons until a row has been selected...
            Populated = False

            'Preselect the page size combobox
            cboPageSize.SelectedIndex = 0

            'Change datagridview to multi-selection with checkboxes
            mobjDataGridView = New VALDEVEL.clsDataGridView(GalneRen.PL.DataGridView.Enums.DataGridViewType.TempUpdates, dgvTempUpdate, pnlPaging, 1)

            ' When the table is empty, only ShowDatagrid runs, and it shows the no-rows panel.
            If _dtTempUpdate.Rows.Count > 0 Then
                mobjDataGridView.dgvControl = dgvTempUpdate
                mobjDataGridView.PopulateTempUpdateDataGrid(mobjDataGridView, _dtTempUpdate)
                ' After populating the data grid if required, page the data grid
                Call PageDGV()

                'Update the datagridview height to show all rows
                mobjDataGridView.ResizeDatagridHeight(mobjDataGridView)
            End If
            Call ShowDatagrid()
            ' Populated becomes True even when the table is empty. It gates EnableControls from
            ' mouse-up and the page-size handler.
            Populated = True

        Catch ex As Exception
            gobjMessage.DisplayExceptionError(ex)
        End Try

        ' *** SUCCESS ***
        Return lblnSuccess

    End Function
#Region "Paging"
    Private Sub PageDGV()
        Dim lclsDALFilters As New IXVENOR.clsDALFilters
        Dim lintRowsPerPage As Integer

        Try

            'Object orientated version of this.....
            If cboPageSize.Items.Count > 0 Then
                ' Index 0 maps to 25 rows, which matches the first item "25". Any other index is
                ' read from the text, for example index 3 gives "100", so 100 rows per page.
                If cboPageSize.SelectedIndex > 0 Then
                    lintRowsPerPage = CInt(cboPageSize.Text)
                Else
                    lintRowsPerPage = 25
                End If
            Else
                lintRowsPerPage = 25
            End If

            ' This replaces the object created in PopulateDGV. Its dgvControl is set again so that
            ' EnableControls still reads the rows of dgvTempUpdate.
            mobjDataGridView = New VALDEVEL.clsDataGridView
            mobjDataGridView.dgvControl = dgvTempUpdate

            lclsDALFilters.intPageNumber = _intPageNumber
            lclsDALFilters.intRowsPerPage = lintRowsPerPage
            ' Page the dgv
            mobjDataGridView.PageDataGridView(mobjDataGridView, _dtTempUpdate, lclsDALFilters, pnlPaging)

        Catch ex As Exception
            gobjMessage.DisplayExceptionError(ex)
        End Try

    End Sub

    Private Sub btnPrevious_Click(sender As System.Object, e As System.EventArgs) Handles btnPrevious.Click

        Try
            _intPageNumber -= 1
            Call PageDGV()


        Catch ex As Exception
            gobjMessage.DisplayExceptionError(ex)

        End Try
    End Sub

    Private Sub btnNext_Click(sender As System.Object, e As System.EventArgs) Handles btnNext.Click
        Try
            _intPageNumber += 1
            Call PageDGV()

        Catch ex As Exception
            gobjMessage.DisplayExceptionError(ex)
        End Try
    End Sub

    Private Sub btnPage1_Click(sender As System.Object, e As System.EventArgs) Handles btnPage1.Click
        Try
            _intPageNumber = GetSelectedPageNumber(sender)
            Call PageDGV()

        Catch ex As Exception
            gobjMessage.DisplayExceptionError(ex)
        End Try
    End Sub

    Private Function GetSelectedPageNumber(ByVal sender As Object) As Integer
        ' Each page button's Text must be a number. CInt throws on any other text.
        Return CInt(sender.text)
    End Function

    Private Sub btnPage2_Click(sender As System.Object, e As System.EventArgs) Handles btnPage2.Click
        Try
            _intPageNumber = GetSelectedPageNumber(sender)
            Call PageDGV()

        Catch ex As Exception
            gobjMessage.DisplayExceptionError(ex)
        End Try
    End Sub


    Private Sub btnPage3_Click(sender As System.Object, e As System.EventArgs) Handles btnPage3.Click
        Try
            _intPageNumber = GetSelectedPageNumber(sender)
            Call PageDGV()

        Catch ex As Exception
            gobjMessage.DisplayExceptionError(ex)
        End Try
    End Sub
    Private Sub btnPage4_Click(sender As System.Object, e As System.EventArgs) Handles btnPage4.Click
        Try
            _intPageNumber = GetSelectedPageNumber(sender)
            Call PageDGV()

        Catch ex As Exception
            gobjMessage.DisplayExceptionError(ex)
        End Try
    End Sub

    Private Sub btnPage5_Click(sender As System.Object, e As System.EventArgs) Handles btnPage5.Click
        Try
            _intPageNumber = GetSelectedPageNumber(sender)
            Call PageDGV()

        Catch ex As Exception
            gobjMessage.DisplayExceptionError(ex)
        End Try
    End Sub


    Public Sub DisplayNoDatagridRowsPanel()
        Dim lblnSuccess As Boolean = True

        Try

            'Display no rows panel
            dgvTempUpdate.ClearSelection()

        Catch ex As Exception
            gobjMessage.DisplayExceptionError(ex)
        End Try

    End Sub

#End Region

    Private Sub btnAccept_Click(sender As System.Object, e As System.EventArgs) Handles btnAccept.Click
        Try

            Call OpenSelectionForm()
            ' Run the WebAPI long running method to get a list of temp updates.
            Call RunTempUpdatesBackgroundWorker(GalneRen.Payroll.Enums.SyncState.Accept)

        Catch ex As Exception
            gobjMessage.DisplayExceptionError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Decides whether to ask the user to choose between the selected rows and all rows.
    ''' </summary>
    Private Sub OpenSelectionForm()
        Dim lclsDataGridView As New VALDEVEL.clsDataGridView
        Dim lclsPayrollStandardSelection As New frmProcessUpdatesSelection
        Dim lintSelectedRowsCount As Integer

        Try
            ' This method returns -1 through to number of rows selected.
            ' If it equals all the rows in the grid then we do not show the selection form
            ' and we simply process ALL TempUpdates.
            lintSelectedRowsCount = lclsDataGridView.GetSelectedRowCount(dgvTempUpdate)

            ' If we have just the same number of rows in our grid view as the page size dropdown.
            ' Then open the window.
            ' A specific design change has been asked for.
            If lintSelectedRowsCount = cboPageSize.Text Then
                ' Launch TempUpdate selection dialog to carefully select what to process
                lclsPayrollStandardSelection = New frmProcessUpdatesSelection
                With lclsPayrollStandardSelection
                    .TotalNumberOfRows = _dtTempUpdate.Rows.Count             ' get the number of records in the grid
                    .SelectedRows = lintSelectedRowsCount                     ' if the value is -1 then automatically select all update below
                    .ShowDialog()
                    _lngenmSyncSelection = .SyncSelection
                End With
            Else
                _lngenmSyncSelection = GalneRen.Payroll.Enums.SyncSelection.SelectedRows
            End If

        Catch ex As Exception
            gobjMessage.DisplayExceptionError(ex)
        End Try
    End Sub

    Private Sub btnReject_Click(sender As System.Object, e As System.EventArgs) Handles btnReject.Click
        Try

            Call OpenSelectionForm()
            ' Run the WebAPI long running method to get a list of temp updates.
            ' We get past a parameter of REJECT
            Call RunTempUpdatesBackgroundWorker(GalneRen.Payroll.Enums.SyncState.Reject)

        Catch ex As Exception
            gobjMessage.DisplayExceptionError(ex)
        End Try
    End Sub

    Private Sub RunTempUpdatesBackgroundWorker(lngenmSyncState As GalneRen.Payroll.Enums.SyncState)
        Dim dowork As New Object

        Try
            ' The choice is stored in a field because the worker thread and
            ' SetFlagsToUpdateInPortal read it from there.
            _lngenmSyncState = lngenmSyncState

            dgvTempUpdate.Visible = False

            LoadingPanel1.Visible = True
            pnlStatus.Visible = True
            pnlPaging.Visible = True

            ' RunWorkerAsync throws InvalidOperationException if bwProcess is already busy. That
            ' exception is caught and displayed below.
            bwProcess.RunWorkerAsync(dowork)
        Catch ex As Exception
            gobjMessage.DisplayExceptionError(ex)
        End Try
    End Sub

    Private Sub CopyDataGridValuesToTempUpdateRow(ByVal vdvgRow As Object, ByRef vdrTempUpdate As IXVENOR.Datasets.Standard.dstTempUpdate.tblTempUpdateRow)
        Dim lintTempUpdateKey As Integer = 0
        Dim lclsTempUpdate As New VALRAVAN.clsTempUpdate
        Dim ldtTempUpdate As New IXVENOR.Datasets.Standard.dstTempUpdate.tblTempUpdateDataTable

        Try
            ' If the key lookup finds no row, vdrTempUpdate stays as the blank new row the caller
            ' passed in.
            lintTempUpdateKey = vdvgRow.Cells("lngPKTempUpdate").Value

            If lclsTempUpdate.GetTempUpdateRow(lintTempUpdateKey, ldtTempUpdate) Then
                vdrTempUpdate = ldtTempUpdate.Item(0)
            End If
        Catch ex As Exception
            gobjMessage.DisplayExceptionError(ex)
        End Try
    End Sub

    Private Function SetProgressLabel(ByRef rintRowCount As Integer)
        Try
            ' The counter is ByRef, so the caller's count grows. For example, the third call shows
            ' "3 records processed." The text travels in _strProgress, not in the progress
            ' arguments.
            rintRowCount += 1
            _strProgress = rintRowCount.ToString & " records processed."
            bwProcess.ReportProgress(0, True)
        Catch ex As Exception
            gobjMessage.DisplayExceptionError(ex)
        End Try
    End Function


#Region "Process All Temp Updates"
    ''' <summary>
    ''' Processes every downloaded row with the chosen sync state, then reports the results to the
    ''' portal and the local database in one call.
    ''' </summary>
    Private Function ProcessAllTempUpdates()
        ' Process ALL tempupdates here within background worker.
        Dim ldtrTempUpdateRow As IXVENOR.Datasets.Standard.dstTempUpdate.tblTempUpdateRow
        Dim lintRowProcessedCount As Integer = 0
        ' To hold messages and reponses from the server.
        Dim lsBLLMessages As New List(Of VALRAVAN.clsBLLMessage)
        ' To hold tempupdate keys
        Dim lsTempUpdateProcessState As New List(Of CyteFen.Standard.clsTempUpdate.TempUpdateProcessState)
        Dim lclsTempUpdate As New CyteFen.Standard.clsTempUpdate
        Dim lclsBLLMessage As New VALRAVAN.clsBLLMessage
        Dim lclsTempUpdateDAL As New IXVENOR.Datasets.Standard.dstTempUpdate.tblTempUpdateDataTable

        Try
            ' This loops over the whole _dtTempUpdate table rather than the grid, so rows on other
            ' pages are included as well.
            For Each ldtrTempUpdateRow In _dtTempUpdate.Rows
                lclsTempUpdate.ProcessTempUpdateRow(lsTempUpdateProcessState, ldtrTempUpdateRow, _lngenmSyncState, lsBLLMessages)

                ' Increment Progress count after each record has been processed.
                SetProgressLabel(lintRowProcessedCount)
            Next

            ' Call to Portal to update SyncState to Completed
            SetFlagsToUpdateInPortal(lsTempUpdateProcessState, lsBLLMessages)

            ' Convert to shared messages to send back to UI
            lclsBLLMessage.ConvertBLLMessageToSharedMessage(mlsSharedMessage, lsBLLMessages)

        Catch ex As Exception
            Throw
        End Try
    End Function
#End Region

#Region "Process Selected Temp Updates"
    ''' <summary>
    ''' Processes only the ticked rows. With API version "2" the result is a queued portal job and a
    ''' local transaction; otherwise the portal is updated directly.
    ''' </summary>
    Private Sub ProcessSelectedTempUpdates(ByVal e As System.ComponentModel.DoWorkEventArgs)

        Dim lintRowProcessedCount As Integer = 0
        Dim ldtTempUpdate As IXVENOR.Datasets.Standard.dstTempUpdate.tblTempUpdateRow
        Dim ldtTempUpdateDAL As New IXVENOR.Datasets.Standard.dstTempUpdate.tblTempUpdateDataTable
        Dim lscTempUpdateProcessState As New List(Of CyteFen.Standard.clsTempUpdate.TempUpdateProcessState)
        Dim lclsTempUpdate As New CyteFen.Standard.clsTempUpdate
        Dim lclsBLLMessages As New List(Of VALRAVAN.clsBLLMessage)
        Dim lclsBLLMessage As New VALRAVAN.clsBLLMessage
        Dim iCustomerProcessState As New CustomerProcessStateDto
        iCustomerProcessState.Id = gobjGlobalData.CustomerId


        Try
            ' Only grid rows whose colSelect cell is ticked are processed. Unticked rows are
            ' skipped and are not counted in the progress.
            For Each lrowDataGridRow In dgvTempUpdate.Rows

                If lrowDataGridRow.Cells("colSelect").Value = True Then

                    ldtTempUpdate = CType(ldtTempUpdateDAL.NewRow, IXVENOR.Datasets.Standard.dstTempUpdate.tblTempUpdateRow)
                    CopyDataGridValuesToTempUpdateRow(lrowDataGridRow, ldtTempUpdate)

                    ' With API version "2", each row is added to one DTO that is later queued as a
                    ' portal job. Any other version updates the portal directly through
                    ' SetFlagsToUpdateInPortal.
                    If gobjGlobalData.APIVersion = "2" Then
                        ' Update processstate in DTO object
                        iCustomerService.ProcessTempUpdateRow(iCustomerProcessState, ldtTempUpdate, _lngenmSyncState, lclsBLLMessages)
                    Else
                        lclsTempUpdate.ProcessTempUpdateRow(lscTempUpdateProcessState, ldtTempUpdate, _lngenmSyncState, lclsBLLMessages)
                    End If

                    SetProgressLabel(lintRowProcessedCount)
                End If
            Next

            If gobjGlobalData.APIVersion = "2" Then
                Dim lclsPortalTransaction As New VALRAVAN.clsPortalTransaction
                Dim lintPKPortalTransaction As Integer = 0
                ' Create a new record of transaction in database.
                If lclsPortalTransaction.CreateNewTransactionInTalmevik("", "TempUpdate", "", "",
                                                                    gobjGlobalData.CurrentUser.PKUser,
                                                                    gobjGlobalData.CurrentCompany.PKCompany, "",
                                                                    GalneRen.Portal.Enums.PortalSubmissionStatus.Pending,
                                                                    lintPKPortalTransaction, mlsBLLMessage) = False Then
                    mlsBLLMessage.Add(New VALRAVAN.clsBLLMessage("Error creating record of transaction", VALRAVAN.clsEnum.enmMessageType.Errors))
                    ' Setting e.Cancel makes bwProcess_Completed take its Cancelled branch and
                    ' show "Updates suspended". These messages go straight into mlsBLLMessage, and
                    ' the shared-message conversion at the end of this method is skipped.
                    e.Cancel = True
                    Exit Sub
                End If
                ' Create a job in the portal
                Dim iJob = iCustomerService.UpdateListOfKeysAndSyncStateInPortal(iCustomerProcessState, gobjGlobalData.CustomerId, gobjGlobalData.CurrentUser.PKUser, lclsBLLMessages)
                ' if iJob null return an error
                If iJob Is Nothing Then
                    lclsPortalTransaction.UpdateTransactionSubmissionStatus(GalneRen.Portal.Enums.PortalSubmissionStatus.Failed, lintPKPortalTransaction, mlsBLLMessage)
                    ' Add error msg to msg collection.
                    mlsBLLMessage.Add(New VALRAVAN.clsBLLMessage("Error creating job", VALRAVAN.clsEnum.enmMessageType.Errors))
                    ' Cancel Asynchronous Operation
                    e.Cancel = True
                    ' Exit Sub
                    Exit Sub
                Else
                    ' Save iJob to database
                    Dim lintRowsAffect As Integer = 0
                    ' The saved job row carries lintPKPortalTransaction, which ties the queued job
                    ' to the transaction created above.
                    Dim portalJobDal = CyteFen.Concrete.PortalJobService.GetNewRowFromJob(iJob, lintPKPortalTransaction, 0, 0)
                    Dim portalJob As New VALRAVAN.clsPortalJob
                    ' if saved fine
                    If portalJob.SaveRow(portalJobDal, lintRowsAffect, mlsBLLMessage) Then
                        ' On success the transaction stays Pending, because the portal job has not
                        ' finished yet. Only an informational message is added.
                        lclsPortalTransaction.UpdateTransactionSubmissionStatus(GalneRen.Portal.Enums.PortalSubmissionStatus.Pending, lintPKPortalTransaction, mlsBLLMessage)
                        mlsBLLMessage.Add(New VALRAVAN.clsBLLMessage("Job in progress. Awaiting response...", VALRAVAN.clsEnum.enmMessageType.Information))
                    Else
                        lclsPortalTransaction.UpdateTransactionSubmissionStatus(GalneRen.Portal.Enums.PortalSubmissionStatus.Failed, lintPKPortalTransaction, mlsBLLMessage)
                        mlsBLLMessage.Add(New VALRAVAN.clsBLLMessage("Error saving job to local DB", VALRAVAN.clsEnum.enmMessageType.Errors))
                    End If
                End If
            Else
                ' Call to Portal to update SyncState to Completed
                SetFlagsToUpdateInPortal(lscTempUpdateProcessState, lclsBLLMessages)
            End If

            ' Convert to shared messages to send back to UI
            lclsBLLMessage.ConvertBLLMessageToSharedMessage(mlsSharedMessage, lclsBLLMessages)

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Sends back to the portal any rows still marked Processed locally. Returns False when that
    ''' produced messages or threw.
    ''' </summary>
    Private Function CleanUpProcessedRecords() As Boolean
        Dim lblnSuccess As Boolean = True
        Dim ldtrTempUpdate As IXVENOR.Datasets.Standard.dstTempUpdate.tblTempUpdateRow
        Dim lsBLLMessages As List(Of VALRAVAN.clsBLLMessage)
        Dim lclsTempUpdateProcessState As List(Of CyteFen.Standard.clsTempUpdate.TempUpdateProcessState)
        Dim lclsTempUpdate As New VALRAVAN.clsTempUpdate
        Dim lclsBLLMessage As New VALRAVAN.clsBLLMessage
        Dim lclsWacTempUpdate As New CyteFen.Standard.clsTempUpdate
        Dim lclsTempUpdateDAL As New IXVENOR.Datasets.Standard.dstTempUpdate.tblTempUpdateDataTable


        Try
            lclsTempUpdateProcessState = New List(Of CyteFen.Standard.clsTempUpdate.TempUpdateProcessState)
            lsBLLMessages = New List(Of VALRAVAN.clsBLLMessage)

            ' If the temp updates are not completed we do not care.
            ' if the api version is not set it defaults to 1!
            If gobjGlobalData.APIVersion = "1" Or gobjGlobalData.APIVersion = "" Then
                ' Check to see if there are any records with syncstate of processed in local db.
                ' If there are records in syncstate processed update them in live!
                If lclsTempUpdate.GetTempUpdateRowsByenmProcessState(GalneRen.Payroll.Enums.SyncProcessState.Processed, lclsTempUpdateDAL) Then
                    ' Loop through dataset and get keys
                    For Each ldtrTempUpdate In lclsTempUpdateDAL
                        ' Add at start
                        lclsWacTempUpdate.BuildlsTempUpdateProcessState(lclsTempUpdateProcessState, GalneRen.Payroll.Enums.SyncState.Accept, ldtrTempUpdate.lngWFKTempUpdate)
                    Next

                    ' Update in portal
                    SetFlagsToUpdateInPortal(lclsTempUpdateProcessState, lsBLLMessages)

                    ' if there are messages inside lsBLLMessages
                    If lsBLLMessages.Count > 0 Then
                        lclsBLLMessage.ConvertBLLMessageToSharedMessage(mlsSharedMessage, lsBLLMessages)
                        lblnSuccess = False
                    End If
                End If
            End If

            ' When an exception is caught, the function ends without reaching this Return, so it
            ' yields the Boolean default, False.
            Return lblnSuccess

        Catch ex As Exception
            gobjMessage.DisplayExceptionError(ex)
        End Try
    End Function
#End Region

    ''' <summary>
    ''' Updates the portal first and the local database only after that, using _lngenmSyncState for
    ''' the portal call.
    ''' </summary>
    Private Sub SetFlagsToUpdateInPortal(lsTempUpdateProcessState As List(Of CyteFen.Standard.clsTempUpdate.TempUpdateProcessState),
                                         lsBLLMessage As List(Of VALRAVAN.clsBLLMessage))
        '  Call to Portal to update SyncState to Completed
        Dim lclsTempUpdate As New CyteFen.Standard.clsTempUpdate
        Try
            ' The local rows are marked Completed only when the portal call returns True. When it
            ' does not, the rows keep their current state, and any still in the Processed state
            ' are sent again by CleanUpProcessedRecords the next time the form loads.
            If lclsTempUpdate.UpdateListOfTempUpdateProcessStateInPortal(lsTempUpdateProcessState, _lngenmSyncState, gobjGlobalData.CurrentUser.PKUser, lsBLLMessage) Then
                lclsTempUpdate.UpdateListOfTempUpdateProcessStateInLocalDB(lsTempUpdateProcessState, GalneRen.Payroll.Enums.SyncProcessState.UpdatedInPortal, lsBLLMessage)
            End If

        Catch ex As Exception
            gobjMessage.DisplayExceptionError(ex)
        End Try
    End Sub

    Private Sub dgvTempUpdate_MouseUp(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles dgvTempUpdate.MouseUp
        'Enable controls here...
        If Populated Then EnableControls()
    End Sub

    Private Sub dgvTempUpdate_RowStateChanged(sender As Object, e As System.Windows.Forms.DataGridViewRowStateChangedEventArgs) Handles dgvTempUpdate.RowStateChanged
        EnableControls()
    End Sub

    Private Sub dgvTempUpdate_SelectionChanged(sender As Object, e As System.EventArgs) Handles dgvTempUpdate.SelectionChanged
        EnableControls()
    End Sub

    Private Sub cboPageSize_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cboPageSize.SelectedIndexChanged
        If Populated Then
            ' This guard stops paging while PopulateDGV is still setting up the combo box.
            Call PageDGV()
        End If
    End Sub

    ''' <summary>
    ''' Runs on the UI thread and reads _strProgress, which SetProgressLabel writes from the worker.
    ''' </summary>
    Private Sub bwProcess_Progress(sender As System.Object, e As System.ComponentModel.ProgressChangedEventArgs)
        Try
            lblMessage1.Text = _strProgress
            pnlStatus.Refresh()
        Catch ex As Exception
            gobjMessage.DisplayExceptionError(ex)
        End Try
    End Sub

    Private Sub chkTestMode_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkTestMode.CheckedChanged
        Try
            ' Changing the checkbox either way calls CallBGWorker, which checks the box state
            ' itself.
            CallBGWorker()

        Catch ex As Exception
            gobjMessage.DisplayExceptionError(ex)
        End Try
    End Sub
End Class
