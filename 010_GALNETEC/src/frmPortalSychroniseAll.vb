' Runs a three-stage portal synchronisation for the current user: download new records, download
' updates, then upload local changes. Each stage runs on its own BackgroundWorker, and each
' completion handler on the UI thread updates the labels and starts the next stage. Workers write
' to shared fields (message lists, result strings, data tables, success flags), and completion
' handlers read them after the worker ends. The updates completion handler starts the upload only
' when updates succeeded and no unprocessed update rows remain. Link labels open processing
' dialogs or message viewers, and Resync clears everything and restarts the chain.
Imports GalneRen.Payroll
Imports VALRAVAN
Imports VALDEVEL
Imports CyteFen
Imports IXVENOR
Imports System.ComponentModel

Public Class frmPortalSychroniseAll

    ''' <summary>
    ''' New-record summary rows still in process state 0. The new-records worker fills it and the
    ''' link handler refills it after the processing dialog closes; its row count drives the result
    ''' text.
    ''' </summary>
    Dim _dtNewRecords As New Datasets.Extended.dstxTempNewRecordsSummary.vwTempNewRecordsSummaryDataTable
    ''' <summary>
    ''' Update rows still in process state 0, loaded by the updates worker and again by its
    ''' completion handler and link handler; any remaining rows block the local-changes upload.
    ''' </summary>
    Dim _dtUpdates As New Datasets.Standard.dstTempUpdate.tblTempUpdateDataTable
    ''' <summary>
    ''' Summary text written by a worker when its stage fails, and shown by the matching completion
    ''' handler when e.Cancelled is set.
    ''' </summary>
    Dim _strNewRecordsResult As String = ""
    Dim _strUpdatesResult As String = ""
    Dim _strLocalChangesResult As String = ""
    ''' <summary>
    ''' Messages collected by each stage's portal call and shown later by DisplayErrorsForm;
    ''' ResetAllControlsForSync clears these lists rather than replacing them.
    ''' </summary>
    Dim _lsBLLMessageNewRecords As New List(Of clsBLLMessage)
    Dim _lsBLLMessageUpdates As New List(Of clsBLLMessage)
    Dim _lsBLLMessageLocalChanges As New List(Of clsBLLMessage)
    ''' <summary>
    ''' True when the updates stage found rows or had nothing to do, or once every downloaded update
    ''' has been processed; it is one of the two conditions for starting the upload.
    ''' </summary>
    Dim _blnTempUpdatesSuccess As Boolean = False
    ''' <summary>
    ''' Set only by the local-changes worker when no error or warning came back; it decides whether
    ''' hlLocalChanges shows results or reruns the upload.
    ''' </summary>
    Dim _blnLocalChangesSuccess As Boolean = False

    Dim mobjNotificationPanel As clsNotificationPanel

    Private mblnPopulated As Boolean

    ''' <summary>
    ''' The three workers run in a chain, with each completion handler starting the next, so in the
    ''' normal flow they do not overlap.
    ''' </summary>
    Dim bwNewRecords As New BackgroundWorker
    Dim bwUpdates As New BackgroundWorker
    Dim bwLocalChanges As New BackgroundWorker
    Dim mstrCurrentProcess As String = ""

    Dim mlsBLLMessage As New List(Of clsBLLMessage)
    Dim mstrSchemeRef As String = ""
    Dim mblnFailed As Boolean = False

    Private mintCompleteCount As Integer
#Region "Properties"

    Public Property Populated() As Boolean
        Get
            Return mblnPopulated
        End Get
        Set(ByVal value As Boolean)
            mblnPopulated = value
        End Set
    End Property

#End Region


    ''' <summary>
    ''' Applies the shared form design, resets Populated and starts the synchronisation chain as
    ''' soon as the form loads.
    ''' </summary>
    Private Sub frmPortalSychroniseAll_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim objDesign As New VALDEVEL.Design.clsDesign
        objDesign.SetFormDesign(Me)

        Populated = False

        Call Initalize()

    End Sub

    ''' <summary>
    ''' Handlers must be registered before the first worker starts, or its progress and completion
    ''' events would not reach the form.
    ''' </summary>
    Private Function Initalize() As Object

        Dim blnRet As Boolean = True

        Try

            DisplayFormIcon(Me)

            Call BackgroundWorkerSetup()

            Call StartBackgroundWorkers()

        Catch ex As Exception

        End Try


        Return blnRet

    End Function

    ''' <summary>
    ''' Progress reporting must be enabled because every worker calls ReportProgress, which throws
    ''' when it is off. This runs once per form load; calling it again would attach each handler
    ''' twice and run every event handler twice.
    ''' </summary>
    Private Function BackgroundWorkerSetup() As Object

        bwNewRecords.WorkerReportsProgress = True
        bwNewRecords.WorkerSupportsCancellation = True

        AddHandler bwNewRecords.DoWork, AddressOf bw_Work_NewRecords
        AddHandler bwNewRecords.ProgressChanged, AddressOf bw_Progress_NewRecords
        AddHandler bwNewRecords.RunWorkerCompleted, AddressOf bw_Completed_NewRecords

        bwUpdates.WorkerReportsProgress = True
        bwUpdates.WorkerSupportsCancellation = True

        AddHandler bwUpdates.DoWork, AddressOf bw_Work_Updates
        AddHandler bwUpdates.ProgressChanged, AddressOf bw_Progress_Updates
        AddHandler bwUpdates.RunWorkerCompleted, AddressOf bw_Completed_Updates

        bwLocalChanges.WorkerReportsProgress = True
        bwLocalChanges.WorkerSupportsCancellation = True

        AddHandler bwLocalChanges.DoWork, AddressOf bw_Work_LocalChanges
        AddHandler bwLocalChanges.ProgressChanged, AddressOf bw_Progress_LocalChanges
        AddHandler bwLocalChanges.RunWorkerCompleted, AddressOf bw_Completed_LocalChanges


        Return True

    End Function

    ''' <summary>
    ''' Only the new-records worker is started here; the other two are chained from completion
    ''' handlers. RunWorkerAsync throws if the worker is busy, which is why Resync stays disabled
    ''' until the chain ends.
    ''' </summary>
    Private Sub StartBackgroundWorkers()

        bwNewRecords.RunWorkerAsync()

    End Sub

    ''' <summary>
    ''' Fresh tables replace the old ones so counts from a previous run cannot leak into the next
    ''' one. The spinner images are restored and Resync is disabled so it cannot restart the chain
    ''' while it is running.
    ''' </summary>
    Private Sub ResetAllControlsForSync()

        _dtNewRecords = New Datasets.Extended.dstxTempNewRecordsSummary.vwTempNewRecordsSummaryDataTable
        _dtUpdates = New Datasets.Standard.dstTempUpdate.tblTempUpdateDataTable

        _lsBLLMessageLocalChanges.Clear()
        _lsBLLMessageNewRecords.Clear()
        _lsBLLMessageUpdates.Clear()

        _strNewRecordsResult = ""
        _strUpdatesResult = ""
        _strLocalChangesResult = ""

        _blnTempUpdatesSuccess = False
        _blnLocalChangesSuccess = False

        Me.lblLocalChanges.Text = ""

        Me.lblLocalChangesResult.Text = ""
        Me.lblNewRecordsResult.Text = ""
        Me.lblUpdatesResult.Text = ""

        Me.hlLocalChanges.Text = ""
        Me.hlLocalChangesError.Text = ""

        Me.hlNewRecords.Text = ""
        Me.hlNewRecordsError.Text = ""
        Me.hlUpdates.Text = ""
        Me.hlUpdatesError.Text = ""

        Me.imgLocalChanges.Visible = True
        Me.imgLocalChangesSuccess.Visible = False

        Me.imgNewRecords.Visible = True
        Me.imgNewRecordSuccess.Visible = False

        Me.imgUpdates.Visible = True
        Me.imgUpdatesSuccess.Visible = False

        Me.btnResync.Enabled = False

    End Sub

    ''' <summary>
    ''' CancelAsync only sets CancellationPending, and the DoWork handlers here do not check it.
    ''' Completion and progress handlers return early once the form is disposed, so a worker that
    ''' finishes after close does not touch controls.
    ''' </summary>
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Try

            If bwNewRecords.IsBusy = True Then
                bwNewRecords.CancelAsync()
                bwNewRecords.Dispose()
            End If
            If bwUpdates.IsBusy = True Then
                bwUpdates.CancelAsync()
                bwUpdates.Dispose()
            End If
            If bwLocalChanges.IsBusy = True Then
                bwLocalChanges.CancelAsync()
                bwLocalChanges.Dispose()
            End If

            Me.Close()
            Me.Dispose()

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Runs on a worker thread. Any error or warning from the portal marks the stage as cancelled
    ''' through e.Cancel, which the completion handler sees as e.Cancelled. Otherwise the state-0
    ''' summary rows are loaded for the completion handler to count.
    ''' </summary>
    Private Sub bw_Work_NewRecords(ByVal sender As Object, ByVal e As DoWorkEventArgs)

        Dim bw As BackgroundWorker = CType(sender, BackgroundWorker)

        Try

            Dim objSync As New CyteFen.Complex.clsDownloadNewRecords

            objSync.RetrieveNewRecordsFromPortal(gobjGlobalData.CurrentUser.PKUser, _lsBLLMessageNewRecords)

            If IsErrorOrWarning(_lsBLLMessageNewRecords) Then
                _strNewRecordsResult = GetErrorMessage(_lsBLLMessageNewRecords)
                e.Cancel = True
            Else
                Dim objTempNew As New clsTempNewRecord
                objTempNew.GetTempNewRecordSummaryRowsByEnumProcessState(0, _dtNewRecords)

            End If

            ' Progress 100 is reported on both the success and the error-message paths, so the
            ' done image replaces the spinner in either case. An exception skips this call and
            ' leaves the spinner showing.
            bwNewRecords.ReportProgress(100)

        Catch ex As Exception
            ' On an exception, the exception text becomes the result label and the stage is marked
            ' cancelled, so the completion handler offers "View errors".
            _strNewRecordsResult = ex.Message
            e.Cancel = True
            gobjMessage.DisplayExceptionError(ex)

        End Try

    End Sub

    ''' <summary>
    ''' Runs on the UI thread because the worker was started from it. Only a percentage of 100
    ''' changes anything, by swapping the spinner for the done image.
    ''' </summary>
    Private Sub bw_Progress_NewRecords(ByVal sender As Object, ByVal e As ProgressChangedEventArgs)
        If Me.IsDisposed Then Return
        Dim blnMakeSelected As String = False

        Try
            blnMakeSelected = Convert.ToBoolean(e.UserState)

            If e.ProgressPercentage = 100 Then
                imgNewRecords.Visible = False
                imgNewRecordSuccess.Visible = True
            End If

        Catch ex As Exception
            gobjMessage.DisplayExceptionError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Rows are checked before e.Cancelled, so any loaded rows win. For example, 3 rows give "3 new
    ''' records downloaded from portal. " with a "Process now" link.
    ''' </summary>
    Private Sub bw_Completed_NewRecords(ByVal sender As Object, ByVal e As RunWorkerCompletedEventArgs)
        If Me.IsDisposed Then Return
        Try
            If _dtNewRecords.Rows.Count > 0 Then
                lblNewRecordsResult.Text = _dtNewRecords.Rows.Count.ToString & " new records downloaded from portal. "
                hlNewRecords.Text = "Process now"
            ElseIf e.Cancelled Then
                lblNewRecordsResult.Text = _strNewRecordsResult
                hlNewRecordsError.Text = "View errors"
            Else
                lblNewRecordsResult.Text = "No new records to process."
            End If


            ' The updates stage starts whatever the outcome of the new-records stage.
            bwUpdates.RunWorkerAsync()
        Catch ex As Exception
            gobjMessage.DisplayExceptionError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Same pattern as the new-records worker, but for portal updates. Errors or warnings cancel
    ''' the stage; otherwise the state-0 update rows are loaded.
    ''' </summary>
    Private Sub bw_Work_Updates(ByVal sender As Object, ByVal e As DoWorkEventArgs)

        Dim bw As BackgroundWorker = CType(sender, BackgroundWorker)

        Try

            Dim objSync As New CyteFen.Standard.clsTempUpdate

            objSync.ReturnTempUpdatesFromPortal(gobjGlobalData.CurrentUser.PKUser, _lsBLLMessageUpdates)

            If IsErrorOrWarning(_lsBLLMessageUpdates) Then
                _strUpdatesResult = GetErrorMessage(_lsBLLMessageUpdates)
                e.Cancel = True
            Else
                Dim objTempUpdate As New clsTempUpdate
                objTempUpdate.GetTempUpdateRowsByenmProcessState(0, _dtUpdates)

            End If

            bwUpdates.ReportProgress(100)

        Catch ex As Exception
            _strUpdatesResult = ex.Message
            e.Cancel = True
            gobjMessage.DisplayExceptionError(ex)

        End Try

    End Sub

    Private Sub bw_Progress_Updates(ByVal sender As Object, ByVal e As ProgressChangedEventArgs)
        If Me.IsDisposed Then Return
        Dim blnMakeSelected As String = False

        Try
            blnMakeSelected = Convert.ToBoolean(e.UserState)

            If e.ProgressPercentage = 100 Then
                imgUpdates.Visible = False
                imgUpdatesSuccess.Visible = True
            End If

        Catch ex As Exception
            gobjMessage.DisplayExceptionError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' The success flag is set when rows were downloaded or none exist, and stays False when the
    ''' stage was cancelled. The rows are then queried again, and the upload starts only if the flag
    ''' is set and the table is empty. For example, 4 downloaded updates set the flag, but the 4
    ''' rows block the upload until they are processed through hlUpdates.
    ''' </summary>
    Private Sub bw_Completed_Updates(ByVal sender As Object, ByVal e As RunWorkerCompletedEventArgs)
        If Me.IsDisposed Then Return
        Try
            If _dtUpdates.Rows.Count > 0 Then
                lblUpdatesResult.Text = _dtUpdates.Rows.Count.ToString & " updates downloaded from portal. "
                hlUpdates.Text = "Process now"
                _blnTempUpdatesSuccess = True

            ElseIf e.Cancelled Then
                lblUpdatesResult.Text = _strUpdatesResult
                hlUpdatesError.Text = "View errors"

            Else
                lblUpdatesResult.Text = "No updates to process."
                _blnTempUpdatesSuccess = True

            End If

            Dim objTempUpdate As New clsTempUpdate
            objTempUpdate.GetTempUpdateRowsByenmProcessState(0, _dtUpdates)

            If _blnTempUpdatesSuccess And _dtUpdates.Rows.Count = 0 Then
                bwLocalChanges.RunWorkerAsync()
            Else
                ' When the upload is blocked, the spinner is replaced so it does not look as if it
                ' is running, and Resync is enabled because the chain stops here.
                imgLocalChanges.Visible = False
                imgLocalChangesSuccess.Visible = True
                lblLocalChangesResult.Text = "Cannot process local changes until updates from portal have been processed. "
                btnResync.Enabled = True

            End If


        Catch ex As Exception
            gobjMessage.DisplayExceptionError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Uploads every record that needs synchronising. The success flag is set only when no error or
    ''' warning comes back. After an exception, the flag stays False and e.Cancel is not set, so the
    ''' completion handler shows "Local changes could not be processed."
    ''' </summary>
    Private Sub bw_Work_LocalChanges(ByVal sender As Object, ByVal e As DoWorkEventArgs)

        Dim bw As BackgroundWorker = CType(sender, BackgroundWorker)

        Try

            Dim objSync As New Complex.Sync

            objSync.UploadAllRecordsRequiringSynchronisation(False, gobjGlobalData.CurrentUser.PKUser, _lsBLLMessageLocalChanges)

            If IsErrorOrWarning(_lsBLLMessageLocalChanges) Then
                _strLocalChangesResult = GetErrorMessage(_lsBLLMessageLocalChanges)
                e.Cancel = True
            Else
                _blnLocalChangesSuccess = True
            End If

            bwLocalChanges.ReportProgress(100)

        Catch ex As Exception
            gobjMessage.DisplayExceptionError(ex)
        End Try

    End Sub

    ''' <summary>
    ''' Same as the other progress handlers: at 100 the local-changes spinner is swapped for the
    ''' done image.
    ''' </summary>
    Private Sub bw_Progress_LocalChanges(ByVal sender As Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs)
        If Me.IsDisposed Then Return

        Dim blnMakeSelected As String = False

        Try
            blnMakeSelected = Convert.ToBoolean(e.UserState)

            If e.ProgressPercentage = 100 Then
                imgLocalChanges.Visible = False
                imgLocalChangesSuccess.Visible = True
            End If

        Catch ex As Exception
            gobjMessage.DisplayExceptionError(ex)
        End Try

    End Sub

    ''' <summary>
    ''' Success is checked first. "View results" appears only when the upload returned any messages,
    ''' such as synchronised-record entries. Resync is enabled at the end in every outcome because
    ''' this is the last stage.
    ''' </summary>
    Private Sub bw_Completed_LocalChanges(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs)
        If Me.IsDisposed Then Return
        Try

            If _blnLocalChangesSuccess Then
                lblLocalChangesResult.Text = "All local changes processed."

                If _lsBLLMessageLocalChanges.Count > 0 Then
                    hlLocalChanges.Text = "View results"
                End If

            ElseIf e.Cancelled Then
                lblLocalChangesResult.Text = _strLocalChangesResult
                hlLocalChangesError.Text = "View errors"

            Else
                lblLocalChangesResult.Text = "Local changes could not be processed."

            End If

            btnResync.Enabled = True

        Catch ex As Exception
            gobjMessage.DisplayExceptionError(ex)
        End Try
    End Sub

    Private Sub btnViewErrors_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Try

            Dim frmErrors As New frmDisplayErrors("Submission Errors", True, True, GalneRen.Payroll.Enums.VariantType.NotSet, mlsBLLMessage)
            frmErrors.Show()

        Catch ex As Exception
            gobjMessage.DisplayExceptionError(ex)
        End Try

    End Sub

    ''' <summary>
    ''' The dialog gets a copy of the summary table. After the modal dialog closes, the state-0 rows
    ''' are reloaded, and if none remain the label is reworded and the link is hidden.
    ''' </summary>
    Private Sub hlNewRecords_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles hlNewRecords.LinkClicked
        Dim frm As New frmPortalDownloadNewRecords

        Dim _dtTempUpdates As New Datasets.Extended.dstxTempNewRecordsSummary.vwTempNewRecordsSummaryDataTable
        _dtTempUpdates = DirectCast(_dtNewRecords.Copy, IXVENOR.Datasets.Extended.dstxTempNewRecordsSummary.vwTempNewRecordsSummaryDataTable)
        frm._dtTempNewRecordSummary = New Datasets.Extended.dstxTempNewRecordsSummary.vwTempNewRecordsSummaryDataTable
        frm._dtTempNewRecordSummary = _dtTempUpdates
        frm.ShowDialog()

        Dim objTempNewRecord As New clsTempNewRecord
        ' The table is cleared before reloading so the count reflects only rows still in state 0.
        _dtNewRecords.Clear()
        objTempNewRecord.GetTempNewRecordSummaryRowsByEnumProcessState(0, _dtNewRecords)
        If _dtNewRecords.Count = 0 Then
            ' Replace changes the text only when the label holds the success wording; error or "No
            ' new records" text is left as it is.
            lblNewRecordsResult.Text = lblNewRecordsResult.Text.Replace("downloaded from portal", "downloaded and processed successfully")
            hlNewRecords.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Errors and warnings both count as failure, while Other and SynchronisedRecord messages do
    ''' not. An empty list returns False.
    ''' </summary>
    Private Function IsErrorOrWarning(ByVal lsMessages As List(Of clsBLLMessage)) As Boolean
        Dim intErrors As Integer = lsMessages.Where(Function(objMessage) objMessage.MessageType = VALRAVAN.clsEnum.enmMessageType.Error).Count
        Dim intWarnings As Integer = lsMessages.Where(Function(objMessage) objMessage.MessageType = VALRAVAN.clsEnum.enmMessageType.Warning).Count

        If intErrors > 0 Then
            Return True
        ElseIf intWarnings > 0 Then
            Return True
        Else
            Return False
        End If

    End Function

    ''' <summary>
    ''' Every caller here runs this only after IsErrorOrWarning returned True, so in practice one of
    ''' the first two branches applies.
    ''' </summary>
    Private Function GetErrorMessage(ByVal lsMessages As List(Of clsBLLMessage)) As String
        Dim intErrors As Integer = lsMessages.Where(Function(objMessage) objMessage.MessageType = VALRAVAN.clsEnum.enmMessageType.Error).Count
        Dim intWarnings As Integer = lsMessages.Where(Function(objMessage) objMessage.MessageType = VALRAVAN.clsEnum.enmMessageType.Warning).Count
        Dim intOther As Integer = lsMessages.Where(Function(objMessage) objMessage.MessageType = VALRAVAN.clsEnum.enmMessageType.Other).Count
        Dim intSynchronisedRecords As Integer = lsMessages.Where(Function(objMessage) objMessage.MessageType = VALRAVAN.clsEnum.enmMessageType.SynchronisedRecord).Count

        ' Checks run in order errors, warnings, synchronised records, then other. For 2 errors and
        ' 5 warnings the result is "2 errors encountered during processing.". With no counted
        ' messages it returns "0 messages returned.".
        If intErrors > 0 Then
            Return intErrors.ToString & " errors encountered during processing."
        ElseIf intWarnings > 0 Then
            Return intWarnings.ToString & " warnings encountered during processing."
        ElseIf intSynchronisedRecords > 0 Then
            Return intSynchronisedRecords.ToString & " synchronised records returned."
        ElseIf intOther > 0 Then
            Return intOther.ToString & " messages returned."
        Else
            Return intOther.ToString & " messages returned."
        End If

    End Function

    ''' <summary>
    ''' Shows every message from the new-records stage, not only errors, under an errors title.
    ''' </summary>
    Private Sub hlNewRecordsError_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles hlNewRecordsError.LinkClicked
        DisplayErrorsForm("Synchronisation Errors", _lsBLLMessageNewRecords)
    End Sub

    ''' <summary>
    ''' Shows every message from the updates stage in the same viewer.
    ''' </summary>
    Private Sub hlUpdatesError_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles hlUpdatesError.LinkClicked
        DisplayErrorsForm("Synchronisation Errors", _lsBLLMessageUpdates)
    End Sub

    ''' <summary>
    ''' The viewer is opened non-modally with Show, so several viewers can be open while the form
    ''' stays usable.
    ''' </summary>
    Private Sub DisplayErrorsForm(ByVal strTitle As String, ByVal lsMessages As List(Of clsBLLMessage))
        Try

            Dim frmErrors As New frmDisplayErrors(strTitle, True, True, GalneRen.Payroll.Enums.VariantType.NotSet, lsMessages)
            frmErrors.Show()

        Catch ex As Exception
            gobjMessage.DisplayExceptionError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' After a successful upload this opens the upload messages. Otherwise it restores the spinner
    ''' and reruns the upload worker, which throws if that worker is still busy.
    ''' </summary>
    Private Sub hlLocalChanges_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles hlLocalChanges.LinkClicked
        If _blnLocalChangesSuccess Then
            DisplayErrorsForm("Synchronisation Results", _lsBLLMessageLocalChanges)
        Else
            imgLocalChanges.Visible = True
            imgLocalChangesSuccess.Visible = False
            bwLocalChanges.RunWorkerAsync()
        End If

    End Sub

    ''' <summary>
    ''' Shows the messages from a failed or warned upload.
    ''' </summary>
    Private Sub hlLocalChangesError_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles hlLocalChangesError.LinkClicked
        DisplayErrorsForm("Synchronisation Errors", _lsBLLMessageLocalChanges)
    End Sub

    ''' <summary>
    ''' The dialog receives the form's own update table rather than a copy, and that table is
    ''' cleared and reloaded after the dialog closes. When no state-0 rows remain, the upload that
    ''' was blocked earlier starts here. For example, if all 4 updates were processed, the upload
    ''' runs; if 1 remains, the blocking message stays.
    ''' </summary>
    Private Sub hlUpdates_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles hlUpdates.LinkClicked
        Dim frm As New frmProcessUpdatesFromPortal

        frm._dtTempUpdate = New Datasets.Standard.dstTempUpdate.tblTempUpdateDataTable
        frm._dtTempUpdate = _dtUpdates
        frm.ShowDialog()

        Dim objTempUpdate As New clsTempUpdate
        _dtUpdates.Clear()
        objTempUpdate.GetTempUpdateRowsByenmProcessState(0, _dtUpdates)
        If _dtUpdates.Rows.Count = 0 Then
            lblUpdatesResult.Text = lblUpdatesResult.Text.Replace("downloaded from portal", "downloaded and processed successfully")
            hlUpdates.Text = ""
            _blnTempUpdatesSuccess = True

            imgLocalChanges.Visible = True
            imgLocalChangesSuccess.Visible = False

            ' Resync is disabled while the upload runs; bw_Completed_LocalChanges enables it
            ' again.
            btnResync.Enabled = False
            bwLocalChanges.RunWorkerAsync()
        End If
    End Sub

    ''' <summary>
    ''' Resync is only enabled once the chain has stopped, so bwNewRecords is idle when the chain
    ''' restarts from the first stage.
    ''' </summary>
    Private Sub btnResync_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnResync.Click
        ResetAllControlsForSync()
        StartBackgroundWorkers()
    End Sub
End Class
