Option Strict Off
Option Explicit On

''' <summary>
''' Uploads to the portal (version 2) the current company's payslips of a pay period not yet sent,
''' as a job, and writes back the web keys of the job's results.
''' </summary>
Partial Friend Class frmSynchroniseCompanyPayslips
    Inherits System.Windows.Forms.Form

    Private ReadOnly mobjPayService As New CyteFen.Concrete.PayService(New CyteFen.Factory.BllFactory, New CyteFen.Concrete.TempSyncService())
    Private menmPayFrequency As GalneRen.Payroll.Enums.PayFrequency

    Private Sub frmSynchroniseCompanyPayslips_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Call PopulatePayFrequencies(cboPayFrequency)
    End Sub

    Private Sub cboPayFrequency_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboPayFrequency.SelectedIndexChanged
        menmPayFrequency = PopulatePayPeriodsOfFrequency(cboPayFrequency, cboPayPeriod)
    End Sub

    Private Sub cmdRun_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdRun.Click
        Call RunPortalJob(Me, lstResults,
            Sub(lsBLLMessage)
                With gobjGlobalData.CurrentCompany
                    Dim objPayments = mobjPayService.BuildCompanyPayDtoPayload(gobjGlobalData.CustomerId, CInt(.PKCompany), menmPayFrequency, CInt(cboPayPeriod.Text))
                    If mobjPayService.ExecutePayslipSubmission(objPayments, New VALRAVAN.Classes.Selection.clsPortalSyncSelection(gobjGlobalData.CustomerId, CInt(gobjGlobalData.CurrentUser.PKUser), .CompanyName, CInt(.PKCompany), objPayments.CompanyPayments(0).CompanyId, New VALRAVAN.Classes.Selection.clsPayPeriod(CInt(cboPayPeriod.Text), menmPayFrequency)), lsBLLMessage) Then CheckJob(lsBLLMessage)
                End With
            End Sub)
    End Sub

    Private Sub cmdCheck_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCheck.Click
        Call RunPortalJob(Me, lstResults, AddressOf CheckJob)
    End Sub

    Private Sub CheckJob(ByVal lsBLLMessage As List(Of VALRAVAN.clsBLLMessage))
        Call CheckPortalJob(GalneRen.Portal.Enums.PortalTransactionType.CompanyPayslips, Sub(objJob) CyteFen.Concrete.PortalJobService.ProcessPayslipUploadJob(objJob, mobjPayService, lsBLLMessage), lsBLLMessage, lstResults)
    End Sub

    Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

End Class
