Option Strict Off
Option Explicit On

''' <summary>
''' Approves for payment the contribution schedules that NEST gave the pay period's contributions,
''' for several companies, through each selected company's own NEST login.
''' </summary>
Partial Friend Class frmNESTGlobalApproveForPayment
    Inherits System.Windows.Forms.Form

    Private menmPayFrequency As GalneRen.Payroll.Enums.PayFrequency

    Private Sub frmNESTGlobalApproveForPayment_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Try
            Call PopulateNESTGlobalCriteria(cboSection, lstCompanies, cboPayFrequency)
        Catch ex As Exception
            gobjMessage.DisplayExceptionError(ex)
        End Try
    End Sub

    Private Sub cboSection_SelectionChangeCommitted(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboSection.SelectionChangeCommitted
        Call PopulateNESTCompanies(cboSection, lstCompanies)
    End Sub

    Private Sub cboPayFrequency_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboPayFrequency.SelectedIndexChanged
        menmPayFrequency = PopulatePayPeriodsOfFrequency(cboPayFrequency, cboPayPeriod)
    End Sub

    Private Sub cmdSubmit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSubmit.Click
        Try
            Me.Cursor = Cursors.WaitCursor
            Call SubmitNESTGlobal(GalneRen.Pensions.Enums.NESTSubmissionType.ApprovePayment, lstCompanies, menmPayFrequency, CInt(cboPayPeriod.Text), lstResults)
        Catch ex As Exception
            gobjMessage.DisplayExceptionError(ex)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

End Class
