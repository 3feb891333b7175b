Option Strict Off
Option Explicit On

''' <summary>
''' Bulk pay amendments of the Company menu: the pay rate and standard hours of each employee of
''' the current company.
''' </summary>
Partial Friend Class frmBulkPay
    Inherits System.Windows.Forms.Form

    Private ReadOnly mstrProperties() As String = {"Salaried", "PayRate", "StdHours"}
    Private mcolEmployees As CYRITO.clsEmployees

    Private Sub frmBulkPay_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        On Error GoTo ErrHandler
        lblCompany.Text = gobjGlobalData.CurrentCompany.CompanyName
        FillEmployeeGrid(dgvEmployees, mcolEmployees, mstrProperties, New String() {"Salaried", "Pay rate", "Standard hours"}, 1)
        Exit Sub
ErrHandler:
        If UCase(Err.Source) = "GALNETEC" Then Err.Source = "frmBulkPay.Load"
        DisplayErrorMessage(Err)
    End Sub

    Private Sub cmdSave_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSave.Click
        On Error GoTo ErrHandler
        DisplayInformationMessage(SaveEmployeeGrid(dgvEmployees, mcolEmployees, mstrProperties) & " employees saved.")
        Exit Sub
ErrHandler:
        If UCase(Err.Source) = "GALNETEC" Then Err.Source = "frmBulkPay.cmdSave_Click"
        DisplayErrorMessage(Err)
    End Sub

    Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

End Class
