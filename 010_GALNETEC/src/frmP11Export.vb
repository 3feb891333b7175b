Option Strict Off
Option Explicit On

''' <summary>
''' Exports the P11 combo: the caller sets the report (P11ComboExport) and company in
''' gObjReportValues; the user picks the tax periods and the folder, and the report runner exports
''' the report there, as the spreadsheet screen does for its reports.
''' </summary>
Partial Friend Class frmP11Export
    Inherits System.Windows.Forms.Form

    Private Sub frmP11Export_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        For i As Integer = 1 To 53
            cboStart.Items.Add(CStr(i))
            cboEnd.Items.Add(CStr(i))
        Next i
        cboStart.SelectedIndex = 0
        cboEnd.SelectedIndex = 0
        txtFolder.Text = My.Application.Info.DirectoryPath & ""
    End Sub

    Private Sub cmdExport_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdExport.Click
        On Error GoTo ErrHandler
        If CInt(cboEnd.Text) < CInt(cboStart.Text) Then
            DisplayValidationMessage("The last tax period must not come before the first.")
            Exit Sub
        End If
        With gObjReportValues
            .TaxPeriodStart = CInt(cboStart.Text)
            .TaxPeriodEnd = CInt(cboEnd.Text)
            .ExportPDF = True
            .ExportPDFPath = txtFolder.Text
        End With
        If InitReport(gObjReportValues, Nothing) Then Me.Close()
        Exit Sub
ErrHandler:
        If UCase(Err.Source) = "GALNETEC" Then Err.Source = "frmP11Export.cmdExport_Click"
        DisplayErrorMessage(Err)
    End Sub

    Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

End Class
