Option Strict Off
Option Explicit On

''' <summary>
''' Recalls from the portal (version 2) the P45s of the current company in a pay period, as a job, and
''' lists the job's results.
''' </summary>
Partial Friend Class frmRecallCompanyP45s
    Inherits System.Windows.Forms.Form

    Private ReadOnly mobjP45Service As New CyteFen.Concrete.P45Service(New CyteFen.Factory.BllFactory)
    Private menmPayFrequency As GalneRen.Payroll.Enums.PayFrequency

    Private Sub frmRecallCompanyP45s_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Call PopulatePayFrequencies(cboPayFrequency)
    End Sub

    Private Sub cboPayFrequency_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboPayFrequency.SelectedIndexChanged
        menmPayFrequency = PopulatePayPeriodsOfFrequency(cboPayFrequency, cboPayPeriod)
    End Sub

    Private Sub cmdRun_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdRun.Click
        Call RunPortalJob(Me, lstResults,
            Sub(lsBLLMessage)
                ' The tax year as the uploaded P45s carry it (CustomerP45sDto's 1819 for "2018-2019").
                Dim objJob = mobjP45Service.RecallP45s(gobjGlobalData.CurrentCompany.ID, menmPayFrequency, CInt(cboPayPeriod.Text), CInt(Mid(gobjGlobalData.TaxYear, 3, 2) & RightString(gobjGlobalData.TaxYear, 2)), CInt(gobjGlobalData.CurrentUser.PKUser), lsBLLMessage)
                If SavePortalJob(objJob, GalneRen.Portal.Enums.PortalTransactionType.RecallCompanyP45s, CInt(cboPayPeriod.Text), menmPayFrequency, lsBLLMessage) Then CheckJob(lsBLLMessage)
            End Sub)
    End Sub

    Private Sub cmdCheck_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCheck.Click
        Call RunPortalJob(Me, lstResults, AddressOf CheckJob)
    End Sub

    Private Sub CheckJob(ByVal lsBLLMessage As List(Of VALRAVAN.clsBLLMessage))
        Call CheckPortalJob(GalneRen.Portal.Enums.PortalTransactionType.RecallCompanyP45s, Sub(objJob) CyteFen.Concrete.PortalJobService.ProcessP45RecallJob(objJob, lsBLLMessage), lsBLLMessage, lstResults)
    End Sub

    Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

End Class
