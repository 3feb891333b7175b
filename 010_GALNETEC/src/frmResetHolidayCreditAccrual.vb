Option Strict Off
Option Explicit On

''' <summary>
''' Bulk reset of holiday credit and accrual: the employees of the current company whose holiday
''' credits the pay screen resets at their next pay.
''' </summary>
Partial Friend Class frmResetHolidayCreditAccrual
    Inherits System.Windows.Forms.Form

    Private ReadOnly mstrProperties() As String = {"CFHolidayCreditsAccrued", "CFHolidayCreditsTaken", "ResetHolidayCredits"}
    Private mcolEmployees As CYRITO.clsEmployees

    Private Sub frmResetHolidayCreditAccrual_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        On Error GoTo ErrHandler
        lblCompany.Text = gobjGlobalData.CurrentCompany.CompanyName
        FillEmployeeGrid(dgvEmployees, mcolEmployees, mstrProperties, New String() {"Credits accrued", "Credits taken", "Reset at next pay"}, 2)
        Exit Sub
ErrHandler:
        If UCase(Err.Source) = "GALNETEC" Then Err.Source = "frmResetHolidayCreditAccrual.Load"
        DisplayErrorMessage(Err)
    End Sub

    Private Sub cmdSave_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSave.Click
        On Error GoTo ErrHandler
        DisplayInformationMessage(SaveEmployeeGrid(dgvEmployees, mcolEmployees, mstrProperties) & " employees saved.")
        Exit Sub
ErrHandler:
        If UCase(Err.Source) = "GALNETEC" Then Err.Source = "frmResetHolidayCreditAccrual.cmdSave_Click"
        DisplayErrorMessage(Err)
    End Sub

    Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

End Class
