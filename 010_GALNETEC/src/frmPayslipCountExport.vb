Option Strict Off
Option Explicit On

''' <summary>
''' Exports the number of payslips per company: the pays of each company dated between the two
''' dates (TorteTecCountPayRecordsForCompanyBetweenTwoPayDates) are listed and written to a CSV file.
''' </summary>
Partial Friend Class frmPayslipCountExport
    Inherits System.Windows.Forms.Form

    Private Sub frmPayslipCountExport_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' The tax year, 6 April to 5 April.
        txtFrom.Text = Format(New Date(CInt(Strings.Left(gobjGlobalData.TaxYear, 4)), 4, 6), "dd/MM/yyyy")
        txtTo.Text = Format(New Date(CInt(Strings.Left(gobjGlobalData.TaxYear, 4)) + 1, 4, 5), "dd/MM/yyyy")
        txtFile.Text = My.Application.Info.DirectoryPath & "\Payslip Count.csv"
        ListPayslipCounts()
    End Sub

    Private Sub cmdList_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdList.Click
        ListPayslipCounts()
    End Sub

    Private Sub ListPayslipCounts()
        Dim colCompanies As New CYRITO.clsCompanys

        On Error GoTo ErrHandler
        If Not IsDate(txtFrom.Text) Or Not IsDate(txtTo.Text) Then
            DisplayValidationMessage("Please enter the first and last pay dates.")
            Exit Sub
        End If
        dgvCounts.Rows.Clear()
        If Not SelectCompanyRecords(colCompanies) Then Exit Sub
        For Each objCompany As CYRITO.clsCompany In colCompanies.CollectionObj
            dgvCounts.Rows.Add(objCompany.CompanyName, gobjCYRITO.TorteTecCountPayRecordsForCompanyBetweenTwoPayDates(CInt(objCompany.PKCompany), CDate(txtFrom.Text), CDate(txtTo.Text)))
        Next
        Exit Sub
ErrHandler:
        If UCase(Err.Source) = "GALNETEC" Then Err.Source = "frmPayslipCountExport.ListPayslipCounts"
        DisplayErrorMessage(Err)
    End Sub

    Private Sub cmdExport_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdExport.Click
        Dim colMessages As New List(Of VALRAVAN.clsBLLMessage)

        If New VALRAVAN.clsExport().ExportDisplayedColumnsToCSV(dgvCounts, txtFile.Text, colMessages) Then
            DisplayInformationMessage("Successfully exported")
        Else
            DisplayInformationMessage("Error Exporting: " & colMessages(0).MessageDescription)
        End If
    End Sub

    Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

End Class
