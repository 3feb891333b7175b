Option Strict Off
Option Explicit On

''' <summary>
''' Opened from the employee pop-up menu for one employee: uploads to the portal (version 2) the
''' employee's payslips of a pay period not yet sent, and writes back the web keys of the results.
''' The caller hands over the employee's keys and name.
''' </summary>
Partial Friend Class frmSynchroniseEmployeePayslips
    Inherits System.Windows.Forms.Form

    ''' <summary>The employee's portal identifier.</summary>
    Public Property EmployeeGlobalId As String
    ''' <summary>The employee's key in this database.</summary>
    Public Property PKEmployee As Integer
    ''' <summary>Forenames and surname, shown as the heading.</summary>
    Public Property EmployeeName As String

    Private ReadOnly mobjPayService As New CyteFen.Concrete.PayService(New CyteFen.Factory.BllFactory, New CyteFen.Concrete.TempSyncService())
    Private menmPayFrequency As GalneRen.Payroll.Enums.PayFrequency

    Private Sub frmSynchroniseEmployeePayslips_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        txtEmployeeName.Text = EmployeeName
        Call PopulatePayFrequencies(cboPayFrequency)
    End Sub

    Private Sub cboPayFrequency_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboPayFrequency.SelectedIndexChanged
        menmPayFrequency = PopulatePayPeriodsOfFrequency(cboPayFrequency, cboPayPeriod)
    End Sub

    Private Sub cmdRun_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdRun.Click
        Call RunPortalJob(Me, lstResults,
            Sub(lsBLLMessage)
                Dim objPayments = mobjPayService.BuildEmployeePayDtoPayload(gobjGlobalData.CustomerId, gobjGlobalData.CurrentCompany.ID, PKEmployee, menmPayFrequency, CInt(cboPayPeriod.Text))
                Dim objResults = mobjPayService.SubmitEmployeePaymentDto(objPayments, CInt(gobjGlobalData.CurrentUser.PKUser), EmployeeGlobalId, lsBLLMessage)
                If objResults Is Nothing Then Exit Sub
                Dim intUploaded As Integer = mobjPayService.SaveResults(objResults, lsBLLMessage)
                lstResults.Items.Add(If(intUploaded = 1, "1 payslip", intUploaded & " payslips") & " uploaded successfully.")
            End Sub)
    End Sub

    Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

End Class
