Option Strict Off
Option Explicit On

''' <summary>
''' Recalls from the portal (version 2) the P60s of the current company for the tax year, as a job,
''' and lists the job's results.
''' </summary>
Partial Friend Class frmRecallCompanyP60s
    Inherits System.Windows.Forms.Form

    Private Sub cmdRun_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdRun.Click
        Call RunPortalJob(Me, lstResults,
            Sub(lsBLLMessage)
                ' The tax year as the uploaded P60s carry it (CustomerP60sDto's 1819 for "2018-2019").
                Dim objJob = New CyteFen.Concrete.P60Service(New CyteFen.Factory.BllFactory).RecallP60s(gobjGlobalData.CurrentCompany.ID, CInt(Mid(gobjGlobalData.TaxYear, 3, 2) & RightString(gobjGlobalData.TaxYear, 2)), CInt(gobjGlobalData.CurrentUser.PKUser), lsBLLMessage)
                If SavePortalJob(objJob, GalneRen.Portal.Enums.PortalTransactionType.RecallCompanyP60s, 0, 0, lsBLLMessage) Then CheckJob(lsBLLMessage)
            End Sub)
    End Sub

    Private Sub cmdCheck_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCheck.Click
        Call RunPortalJob(Me, lstResults, AddressOf CheckJob)
    End Sub

    Private Sub CheckJob(ByVal lsBLLMessage As List(Of VALRAVAN.clsBLLMessage))
        Call CheckPortalJob(GalneRen.Portal.Enums.PortalTransactionType.RecallCompanyP60s, Sub(objJob) CyteFen.Concrete.PortalJobService.ProcessP60RecallJob(objJob, lsBLLMessage), lsBLLMessage, lstResults)
    End Sub

    Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

End Class
