Option Strict Off
Option Explicit On

''' <summary>
''' Uploads to the portal (version 2) the P60s of the current company's employees for the tax year, as
''' a job, and lists the job's results.
''' </summary>
Partial Friend Class frmSynchroniseCompanyP60s
    Inherits System.Windows.Forms.Form

    Private ReadOnly mobjP60Service As New CyteFen.Concrete.P60Service(New CyteFen.Factory.BllFactory)

    Private Sub cmdRun_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdRun.Click
        Call RunPortalJob(Me, lstResults,
            Sub(lsBLLMessage)
                With gobjGlobalData.CurrentCompany
                    Dim objP60s = mobjP60Service.BuildCompanyP60sDtoPayload(gobjGlobalData.CustomerId, CInt(.PKCompany))
                    ' P60s are of the tax year: their jobs carry no pay period (P60Service saves them with 0 and 0).
                    If mobjP60Service.ExecuteP60Submission(objP60s, New VALRAVAN.Classes.Selection.clsPortalSyncSelection(gobjGlobalData.CustomerId, CInt(gobjGlobalData.CurrentUser.PKUser), .CompanyName, CInt(.PKCompany), .ID, New VALRAVAN.Classes.Selection.clsPayPeriod(0, 0)), lsBLLMessage) Then CheckJob(lsBLLMessage)
                End With
            End Sub)
    End Sub

    Private Sub cmdCheck_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCheck.Click
        Call RunPortalJob(Me, lstResults, AddressOf CheckJob)
    End Sub

    Private Sub CheckJob(ByVal lsBLLMessage As List(Of VALRAVAN.clsBLLMessage))
        Call CheckPortalJob(GalneRen.Portal.Enums.PortalTransactionType.CompanyP60s, Sub(objJob) CyteFen.Concrete.PortalJobService.ProcessP60UploadJob(objJob, lsBLLMessage), lsBLLMessage, lstResults)
    End Sub

    Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

End Class
