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
        Dim dtCompany As New IXVENOR.Datasets.Standard.dstCompany.tblCompanyDataTable
        Dim intPKLUPayFrequency As Integer

        Call New VALRAVAN.clsCompany().GetCompanyRows(dtCompany)
        Call New VALRAVAN.clsLUPayFrequency().GetPayFrequencyPKFromDescription(cboPayFrequency.Text, intPKLUPayFrequency)
        Call RunPortalJob(Me, lstResults,
            Sub(lsBLLMessage)
                For Each drCompany In dtCompany.Where(Function(dr) dr.lngenmPortalSynchronisation = clsDataStructures.enmPortalSynchronisationType.UseCyteFen)
                    Dim lsCompanyMessage As New List(Of VALRAVAN.clsBLLMessage)
                    Dim objP45s = mobjP45Service.BuildCompanyP45sDtoPayload(gobjGlobalData.CustomerId, drCompany.lngPKCompany, intPKLUPayFrequency, CInt(cboPayPeriod.Text))
                    If mobjP45Service.ExecuteP45Submission(objP45s, New VALRAVAN.Classes.Selection.clsPortalSyncSelection(gobjGlobalData.CustomerId, CInt(gobjGlobalData.CurrentUser.PKUser), drCompany.strCompanyName, drCompany.lngPKCompany, drCompany.strID, New VALRAVAN.Classes.Selection.clsPayPeriod(CInt(cboPayPeriod.Text), intPKLUPayFrequency)), lsCompanyMessage) Then
                        Call CheckPortalJob(GalneRen.Portal.Enums.PortalTransactionType.CompanyP45s, Sub(objJob) CyteFen.Concrete.PortalJobService.ProcessP45UploadJob(objJob, CInt(cboPayPeriod.Text), menmPayFrequency, lsCompanyMessage), lsCompanyMessage, lstResults, drCompany.lngPKCompany)
                    End If
                    Call ListBLLMessages(drCompany.strCompanyName, lsCompanyMessage, lstResults)
                Next
            End Sub)
    End Sub

    Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

End Class
