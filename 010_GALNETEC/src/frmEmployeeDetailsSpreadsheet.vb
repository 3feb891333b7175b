Option Strict Off
Option Explicit On

''' <summary>
''' Creates the employee details spreadsheet: every field of the employees of all the companies
''' (TorteTecSelectEmployeesForCompanyAllFields), one row for each employee, written to a CSV file.
''' </summary>
Partial Friend Class frmEmployeeDetailsSpreadsheet
    Inherits System.Windows.Forms.Form

    Private Sub frmEmployeeDetailsSpreadsheet_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim colCompanies As New CYRITO.clsCompanys
        Dim colEmployees As CYRITO.clsEmployees
        Dim lstEmployees As New List(Of CYRITO.clsEmployee)

        On Error GoTo ErrHandler
        txtFile.Text = My.Application.Info.DirectoryPath & "\Employee Details.csv"
        If SelectCompanyRecords(colCompanies) Then
            For Each objCompany As CYRITO.clsCompany In colCompanies.CollectionObj
                colEmployees = New CYRITO.clsEmployees
                If gobjCYRITO.TorteTecSelectEmployeesForCompanyAllFields(CInt(objCompany.PKCompany), gobjGlobalData.CurrentUser.QPayMode, colEmployees) Then
                    lstEmployees.AddRange(colEmployees.CollectionObj.Cast(Of CYRITO.clsEmployee)())
                End If
            Next
        End If
        dgvEmployees.DataSource = lstEmployees
        Exit Sub
ErrHandler:
        If UCase(Err.Source) = "GALNETEC" Then Err.Source = "frmEmployeeDetailsSpreadsheet_Load"
        DisplayErrorMessage(Err)
    End Sub

    Private Sub cmdCreate_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCreate.Click
        Dim colMessages As New List(Of VALRAVAN.clsBLLMessage)

        If New VALRAVAN.clsExport().ExportDisplayedColumnsToCSV(dgvEmployees, txtFile.Text, colMessages) Then
            DisplayInformationMessage("Successfully exported")
        Else
            DisplayInformationMessage("Error Exporting: " & colMessages(0).MessageDescription)
        End If
    End Sub

    Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

End Class
