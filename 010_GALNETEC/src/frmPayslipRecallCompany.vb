Option Strict Off
Option Explicit On

''' <summary>
''' Recalls from the portal the current company's payslips of a pay period, so that they can be sent again.
''' </summary>
Partial Friend Class frmPayslipRecallCompany
    Inherits System.Windows.Forms.Form

    Private menmPayFrequency As GalneRen.Payroll.Enums.PayFrequency

    Private Sub frmPayslipRecallCompany_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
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
            Call New CyteFen.Complex.Sync().RecallPayslipsForCompany(CInt(gobjGlobalData.CurrentCompany.WPKCompany), menmPayFrequency, CInt(cboPayPeriod.Text), CInt(gobjGlobalData.CurrentUser.PKUser), lsBLLMessage)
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
