Option Strict Off
Option Explicit On

''' <summary>
''' The records made on the portal that the payroll has not taken yet: opened from the menu it
''' downloads them first; the ones ticked are accepted into the payroll database or rejected, and the
''' portal is told which. With the portal's API version 2 the current company's records come through
''' CyteFen's CustomerService and the portal's answer is a job; otherwise through clsDownloadNewRecords.
''' </summary>
Partial Friend Class frmPortalDownloadNewRecords
    Inherits System.Windows.Forms.Form

    ''' <summary>The summary of new records waiting.</summary>
    Public Property _dtTempNewRecordSummary As IXVENOR.Datasets.Extended.dstxTempNewRecordsSummary.vwTempNewRecordsSummaryDataTable

    Private ReadOnly mobjDownloadNewRecords As New CyteFen.Complex.clsDownloadNewRecords
    Private Shared ReadOnly mobjBllFactory As New CyteFen.Factory.BllFactory
    Private ReadOnly mobjCustomerService As New CyteFen.Concrete.CustomerService(mobjBllFactory, New CyteFen.Concrete.CompanyService(mobjBllFactory, New CyteFen.Concrete.EmployeeService(mobjBllFactory, New CyteFen.Concrete.PayService(mobjBllFactory, New CyteFen.Concrete.TempSyncService()))))

    Private Sub frmPortalDownloadNewRecords_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' The synchronise-all screen hands over what it has just downloaded.
        If _dtTempNewRecordSummary Is Nothing Then
            Call RunPortalJob(Me, lstResults, AddressOf DownloadNewRecords)
            Call ReadWaitingRecords()
        End If
        Call ListRecords()
    End Sub

    Private Sub DownloadNewRecords(ByVal lsBLLMessage As List(Of VALRAVAN.clsBLLMessage))
        If gobjGlobalData.APIVersion = "2" Then
            Dim objCustomerDto = mobjCustomerService.RetrieveCustomerDtoFromPortal(CInt(gobjGlobalData.CurrentUser.PKUser), gobjGlobalData.CurrentCompany.ID, lsBLLMessage)
            If objCustomerDto IsNot Nothing Then mobjCustomerService.SaveCustomerDtoToTempNewRecord(objCustomerDto, gobjGlobalData.CustomerId, CInt(gobjGlobalData.CurrentUser.PKUser), lsBLLMessage)
        Else
            mobjDownloadNewRecords.RetrieveNewRecordsFromPortal(CInt(gobjGlobalData.CurrentUser.PKUser), lsBLLMessage)
        End If
    End Sub

    Private Sub ReadWaitingRecords()
        _dtTempNewRecordSummary = New IXVENOR.Datasets.Extended.dstxTempNewRecordsSummary.vwTempNewRecordsSummaryDataTable
        Call New VALRAVAN.clsTempNewRecord().GetTempNewRecordSummaryRowsByEnumProcessState(GalneRen.Payroll.Enums.SyncProcessState.None, _dtTempNewRecordSummary)
    End Sub

    Private Sub ListRecords()
        clbRecords.Items.Clear()
        For Each drRecord As DataRow In _dtTempNewRecordSummary.Rows
            clbRecords.Items.Add(drRecord("strEntityName") & ": " & drRecord("strEntityDescription") & If(IsDBNull(drRecord("strRelatedEntityDescription")) OrElse drRecord("strRelatedEntityDescription") = "", "", " (" & drRecord("strRelatedEntityDescription") & ")"))
        Next
        If clbRecords.Items.Count = 0 Then lstResults.Items.Add("No new records to process.")
    End Sub

    Private Sub cmdAccept_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdAccept.Click
        Call ProcessTickedRecords(True)
    End Sub

    Private Sub cmdReject_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdReject.Click
        Call ProcessTickedRecords(False)
    End Sub

    ''' <summary>The ticked records, as the temp records they summarise, accepted or rejected.</summary>
    Private Sub ProcessTickedRecords(ByVal blnAccept As Boolean)
        Dim dtWaiting As New IXVENOR.Datasets.Standard.dstTempNewRecord.tblTempNewRecordDataTable
        Dim dtTicked As New IXVENOR.Datasets.Standard.dstTempNewRecord.tblTempNewRecordDataTable

        If clbRecords.CheckedIndices.Count = 0 Then Exit Sub
        Call New VALRAVAN.clsTempNewRecord().GetRowsByEnumProcessState(GalneRen.Payroll.Enums.SyncProcessState.None, dtWaiting)
        For Each intIndex As Integer In clbRecords.CheckedIndices
            Dim intPKTempNewRecord As Integer = CInt(_dtTempNewRecordSummary.Rows(intIndex)("lngPKTempNewRecord"))
            dtTicked.ImportRow(dtWaiting.First(Function(dr) dr.lngPKTempNewRecord = intPKTempNewRecord))
        Next
        Call RunPortalJob(Me, lstResults,
            Sub(lsBLLMessage)
                Dim blnTaken As Boolean
                If gobjGlobalData.APIVersion = "2" Then
                    Dim objProcessStates As New VALRAVAN.Classes.WebAPI.DTOs.Request.CustomerProcessStateDto With {.Id = gobjGlobalData.CustomerId}
                    blnTaken = mobjCustomerService.ProcessTempNewRecordRows(objProcessStates, dtTicked, If(blnAccept, GalneRen.Payroll.Enums.SyncState.ACCEPTED, GalneRen.Payroll.Enums.SyncState.REJECTED), lsBLLMessage)
                    If SavePortalJob(mobjCustomerService.UpdateListOfKeysAndSyncStateInPortal(objProcessStates, gobjGlobalData.CustomerId, CInt(gobjGlobalData.CurrentUser.PKUser), lsBLLMessage), GalneRen.Portal.Enums.PortalTransactionType.TempUpdate, 0, 0, lsBLLMessage) Then
                        Call CheckPortalJob(GalneRen.Portal.Enums.PortalTransactionType.TempUpdate, Sub(objJob) CyteFen.Concrete.PortalJobService.ProcessTempUpdateProcessingJob(objJob, lsBLLMessage), lsBLLMessage, lstResults)
                    End If
                ElseIf blnAccept Then
                    blnTaken = mobjDownloadNewRecords.ProcessAcceptedTempNewRecord(CInt(gobjGlobalData.CurrentUser.PKUser), dtTicked, lsBLLMessage)
                Else
                    mobjDownloadNewRecords.ProcessRejectedTempNewRecords(CInt(gobjGlobalData.CurrentUser.PKUser), dtTicked, lsBLLMessage)
                End If
                If blnTaken Then lstResults.Items.Add(dtTicked.Count & " record(s) taken into the payroll.")
            End Sub)
        Call ReadWaitingRecords()
        Call ListRecords()
    End Sub

    Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

End Class
