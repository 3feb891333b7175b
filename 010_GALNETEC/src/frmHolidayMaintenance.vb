Option Strict Off
Option Explicit On

''' <summary>
''' Company holiday maintenance (Company, Bulk, item 1): the holiday allowance and the holidays
''' taken of each employee of the current company.
''' </summary>
Partial Friend Class frmHolidayMaintenance
    Inherits System.Windows.Forms.Form

    Private ReadOnly mstrProperties() As String = {"HolsAllowance", "HolsTaken"}
    Private mcolEmployees As CYRITO.clsEmployees

    Private Sub frmHolidayMaintenance_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        On Error GoTo ErrHandler
        lblCompany.Text = gobjGlobalData.CurrentCompany.CompanyName
        FillEmployeeGrid(dgvEmployees, mcolEmployees, mstrProperties, New String() {"Holiday allowance", "Holidays taken"}, 0)
        Exit Sub
ErrHandler:
        If UCase(Err.Source) = "GALNETEC" Then Err.Source = "frmHolidayMaintenance.Load"
        DisplayErrorMessage(Err)
    End Sub

    Private Sub cmdSave_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSave.Click
        Dim objEmployee As CYRITO.clsEmployee

        On Error GoTo ErrHandler
        ' The pay screen carries a changed holiday balance into the open pay.
        For Each objEmployee In mcolEmployees.CollectionObj
            objEmployee.HolDaysChanged = True
        Next
        DisplayInformationMessage(SaveEmployeeGrid(dgvEmployees, mcolEmployees, mstrProperties) & " employees saved.")
        Exit Sub
ErrHandler:
        If UCase(Err.Source) = "GALNETEC" Then Err.Source = "frmHolidayMaintenance.cmdSave_Click"
        DisplayErrorMessage(Err)
    End Sub

    Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

End Class
