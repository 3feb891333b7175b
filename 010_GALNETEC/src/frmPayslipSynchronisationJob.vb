Option Strict Off
Option Explicit On

''' <summary>
''' Uploads to the portal the current company's payslips of a pay period not yet sent, as a portal job
''' (for companies with more employees than the payslip job threshold).
''' </summary>
Partial Friend Class frmPayslipSynchronisationJob
    Inherits System.Windows.Forms.Form

    Private menmPayFrequency As GalneRen.Payroll.Enums.PayFrequency

    Private Sub frmPayslipSynchronisationJob_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Call PopulatePayFrequencies(cboPayFrequency)
    End Sub

    Private Sub cboPayFrequency_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboPayFrequency.SelectedIndexChanged
        menmPayFrequency = PopulatePayPeriodsOfFrequency(cboPayFrequency, cboPayPeriod)
    End Sub

    Private Sub cmdRun_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdRun.Click
        Dim lsBLLMessage As New List(Of VALRAVAN.clsBLLMessage)

        Try
            Me.Cursor = Cursors.WaitCursor
            lstResults.Items.Clear()
            If New CyteFen.Complex.Sync().UploadPayslipsToPortalByCompanyForTaxPeriodJob(CInt(gobjGlobalData.CurrentCompany.PKCompany), CInt(gobjGlobalData.CurrentCompany.WPKCompany), CInt(cboPayPeriod.Text), menmPayFrequency, False, CInt(gobjGlobalData.CurrentUser.PKUser), lsBLLMessage) AndAlso lsBLLMessage.Count = 0 Then
                lstResults.Items.Add("The payslips of the period have been uploaded to the portal.")
            End If
            Call ListBLLMessages("", lsBLLMessage, lstResults)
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
