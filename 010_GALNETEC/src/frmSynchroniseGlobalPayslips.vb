Option Strict Off
Option Explicit On

''' <summary>
''' Synchronises payslips for several companies (version 2): each company that synchronises with the
''' portal uploads its payslips of the pay period not yet sent, as a job, and the web keys of the
''' job's results are written back.
''' </summary>
Partial Friend Class frmSynchroniseGlobalPayslips
    Inherits System.Windows.Forms.Form

    Private ReadOnly mobjPayService As New CyteFen.Concrete.PayService(New CyteFen.Factory.BllFactory, New CyteFen.Concrete.TempSyncService())
    Private menmPayFrequency As GalneRen.Payroll.Enums.PayFrequency

    Private Sub frmSynchroniseGlobalPayslips_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Call PopulatePayFrequencies(cboPayFrequency)
    End Sub

    Private Sub cboPayFrequency_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboPayFrequency.SelectedIndexChanged
        menmPayFrequency = PopulatePayPeriodsOfFrequency(cboPayFrequency, cboPayPeriod)
    End Sub

    Private Sub cmdRun_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdRun.Click
        Call RunPortalJobForEachCompany(Me, lstResults, GalneRen.Portal.Enums.PortalTransactionType.CompanyPayslips, Function() New VALRAVAN.Classes.Selection.clsPayPeriod(CInt(cboPayPeriod.Text), menmPayFrequency),
            Function(drCompany, objSelection, lsCompanyMessage) mobjPayService.ExecutePayslipSubmission(mobjPayService.BuildCompanyPayDtoPayload(gobjGlobalData.CustomerId, drCompany.lngPKCompany, menmPayFrequency, CInt(cboPayPeriod.Text)), objSelection, lsCompanyMessage),
            Sub(objJob, lsCompanyMessage) CyteFen.Concrete.PortalJobService.ProcessPayslipUploadJob(objJob, mobjPayService, lsCompanyMessage))
    End Sub

    Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

End Class
