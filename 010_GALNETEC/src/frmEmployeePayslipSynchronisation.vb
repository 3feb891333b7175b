Option Strict Off
Option Explicit On

''' <summary>
''' Opened from the employee pop-up menu for one employee: uploads to the portal the employee's payslip
''' of a pay period. The caller hands over the employee's keys and name.
''' </summary>
Partial Friend Class frmEmployeePayslipSynchronisation
    Inherits System.Windows.Forms.Form

    ''' <summary>The employee's key in this database.</summary>
    Public Property PKEmployee As Integer
    ''' <summary>Forenames and surname, shown as the heading.</summary>
    Public Property EmployeeName As String

    Private menmPayFrequency As GalneRen.Payroll.Enums.PayFrequency

    Private Sub frmEmployeePayslipSynchronisation_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        txtEmployeeName.Text = EmployeeName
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
            If New CyteFen.Complex.Sync().UploadPayslipsToPortalByEmployeeForTaxPeriod(PKEmployee, CInt(gobjGlobalData.CurrentCompany.WPKCompany), CInt(cboPayPeriod.Text), menmPayFrequency, False, CInt(gobjGlobalData.CurrentUser.PKUser), lsBLLMessage) AndAlso lsBLLMessage.Count = 0 Then
                lstResults.Items.Add("The employee's payslip has been uploaded to the portal.")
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
