Option Strict Off
Option Explicit On

''' <summary>
''' Uploads to the portal (version 2) the P45s of the current company's leavers in a pay period, as a
''' job, and lists the job's results.
''' </summary>
Partial Friend Class frmSynchroniseCompanyP45s
    Inherits System.Windows.Forms.Form

    Private ReadOnly mobjP45Service As New CyteFen.Concrete.P45Service(New CyteFen.Factory.BllFactory)
    Private menmPayFrequency As GalneRen.Payroll.Enums.PayFrequency

    Private Sub frmSynchroniseCompanyP45s_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Call PopulatePayFrequencies(cboPayFrequency)
    End Sub

    Private Sub cboPayFrequency_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboPayFrequency.SelectedIndexChanged
        menmPayFrequency = PopulatePayPeriodsOfFrequency(cboPayFrequency, cboPayPeriod)
    End Sub

    Private Sub cmdRun_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdRun.Click
        Call RunPortalJob(Me, lstResults,
            Sub(lsBLLMessage)
                Dim intPKLUPayFrequency As Integer
                Call New VALRAVAN.clsLUPayFrequency().GetPayFrequencyPKFromDescription(cboPayFrequency.Text, intPKLUPayFrequency)
                With gobjGlobalData.CurrentCompany
                    Dim objP45s = mobjP45Service.BuildCompanyP45sDtoPayload(gobjGlobalData.CustomerId, CInt(.PKCompany), intPKLUPayFrequency, CInt(cboPayPeriod.Text))
                    If mobjP45Service.ExecuteP45Submission(objP45s, New VALRAVAN.Classes.Selection.clsPortalSyncSelection(gobjGlobalData.CustomerId, CInt(gobjGlobalData.CurrentUser.PKUser), .CompanyName, CInt(.PKCompany), If(objP45s Is Nothing, .ID, objP45s.CompanyP45s(0).CompanyId), New VALRAVAN.Classes.Selection.clsPayPeriod(CInt(cboPayPeriod.Text), intPKLUPayFrequency)), lsBLLMessage) Then CheckJob(lsBLLMessage)
                End With
            End Sub)
    End Sub

    Private Sub cmdCheck_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCheck.Click
        Call RunPortalJob(Me, lstResults, AddressOf CheckJob)
    End Sub

    Private Sub CheckJob(ByVal lsBLLMessage As List(Of VALRAVAN.clsBLLMessage))
        Call CheckPortalJob(GalneRen.Portal.Enums.PortalTransactionType.CompanyP45s, Sub(objJob) CyteFen.Concrete.PortalJobService.ProcessP45UploadJob(objJob, CInt(cboPayPeriod.Text), menmPayFrequency, lsBLLMessage), lsBLLMessage, lstResults)
    End Sub

    Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

End Class
