Option Strict Off
Option Explicit On

''' <summary>
''' Recalls from the portal (version 2) the current company's payslips of a pay period, as a job,
''' so that they can be sent again.
''' </summary>
Partial Friend Class frmRecallCompanyPayslips
    Inherits System.Windows.Forms.Form

    Private ReadOnly mobjPayService As New CyteFen.Concrete.PayService(New CyteFen.Factory.BllFactory, New CyteFen.Concrete.TempSyncService())
    Private menmPayFrequency As GalneRen.Payroll.Enums.PayFrequency

    Private Sub frmRecallCompanyPayslips_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Call PopulatePayFrequencies(cboPayFrequency)
    End Sub

    Private Sub cboPayFrequency_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboPayFrequency.SelectedIndexChanged
        menmPayFrequency = PopulatePayPeriodsOfFrequency(cboPayFrequency, cboPayPeriod)
    End Sub

    Private Sub cmdRun_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdRun.Click
        Call RunPortalJob(Me, lstResults,
            Sub(lsBLLMessage)
                Dim objJob = mobjPayService.RecallPayslipsForCompany(gobjGlobalData.CurrentCompany.ID, menmPayFrequency, CInt(cboPayPeriod.Text), CInt(LeftString(gobjGlobalData.TaxYear, 4)), CInt(gobjGlobalData.CurrentUser.PKUser), lsBLLMessage)
                If SavePortalJob(objJob, GalneRen.Portal.Enums.PortalTransactionType.RecallCompanyPayslips, CInt(cboPayPeriod.Text), menmPayFrequency, lsBLLMessage) Then
                    ' The recalled payslips wait to be sent again; the company's web key is the one its synchronisation saved.
                    Dim dtCompany As New IXVENOR.Datasets.Standard.dstCompany.tblCompanyDataTable
                    Call New VALRAVAN.clsCompany().GetCompanyRow(CInt(gobjGlobalData.CurrentCompany.PKCompany), dtCompany)
                    mobjPayService.ResetCompanyPayslipsStatusToRequiringSubmission(dtCompany(0).lngWPKCompany, menmPayFrequency, CInt(cboPayPeriod.Text), lsBLLMessage)
                    CheckJob(lsBLLMessage)
                End If
            End Sub)
    End Sub

    Private Sub cmdCheck_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCheck.Click
        Call RunPortalJob(Me, lstResults, AddressOf CheckJob)
    End Sub

    Private Sub CheckJob(ByVal lsBLLMessage As List(Of VALRAVAN.clsBLLMessage))
        Call CheckPortalJob(GalneRen.Portal.Enums.PortalTransactionType.RecallCompanyPayslips, Sub(objJob) CyteFen.Concrete.PortalJobService.ProcessPayslipRecallJob(objJob, lsBLLMessage), lsBLLMessage, lstResults)
    End Sub

    Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

End Class
