Option Strict Off
Option Explicit On

''' <summary>
''' Synchronises P45s for several companies (version 2): each company that synchronises with the
''' portal uploads the P45s of its leavers in the pay period, as a job, and the job's results are
''' listed under the company's name.
''' </summary>
Partial Friend Class frmSynchroniseGlobalP45s
    Inherits System.Windows.Forms.Form

    Private ReadOnly mobjP45Service As New CyteFen.Concrete.P45Service(New CyteFen.Factory.BllFactory)
    Private menmPayFrequency As GalneRen.Payroll.Enums.PayFrequency

    Private Sub frmSynchroniseGlobalP45s_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Call PopulatePayFrequencies(cboPayFrequency)
    End Sub

    Private Sub cboPayFrequency_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboPayFrequency.SelectedIndexChanged
        menmPayFrequency = PopulatePayPeriodsOfFrequency(cboPayFrequency, cboPayPeriod)
    End Sub

    Private Sub cmdRun_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdRun.Click
        Dim intPKLUPayFrequency As Integer

        Call New VALRAVAN.clsLUPayFrequency().GetPayFrequencyPKFromDescription(cboPayFrequency.Text, intPKLUPayFrequency)
        Call RunPortalJobForEachCompany(Me, lstResults, GalneRen.Portal.Enums.PortalTransactionType.CompanyP45s, Function() New VALRAVAN.Classes.Selection.clsPayPeriod(CInt(cboPayPeriod.Text), intPKLUPayFrequency),
            Function(drCompany, objSelection, lsCompanyMessage) mobjP45Service.ExecuteP45Submission(mobjP45Service.BuildCompanyP45sDtoPayload(gobjGlobalData.CustomerId, drCompany.lngPKCompany, intPKLUPayFrequency, CInt(cboPayPeriod.Text)), objSelection, lsCompanyMessage),
            Sub(objJob, lsCompanyMessage) CyteFen.Concrete.PortalJobService.ProcessP45UploadJob(objJob, CInt(cboPayPeriod.Text), menmPayFrequency, lsCompanyMessage))
    End Sub

    Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

End Class
