Option Strict Off
Option Explicit On

''' <summary>
''' Sets the number of normal hours worked for the employees of the company: the RTI band, A to E,
''' of every employee of the current company.
''' </summary>
Partial Friend Class frmBulkEmpHoursWorked
    Inherits System.Windows.Forms.Form

    Private Sub frmBulkEmpHoursWorked_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        lblCompany.Text = gobjGlobalData.CurrentCompany.CompanyName
        cboHours.Items.Add(New DataItem("A", "Up to 15.99 hours"))
        cboHours.Items.Add(New DataItem("B", "16 to 23.99 hours"))
        cboHours.Items.Add(New DataItem("C", "24 to 29.99 hours"))
        cboHours.Items.Add(New DataItem("D", "30 hours or more"))
        cboHours.Items.Add(New DataItem("E", "Other"))
        cboHours.SelectedIndex = 3
    End Sub

    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
        Dim lngRecordsAffected As Integer

        On Error GoTo ErrHandler
        If gobjCYRITO.TorteTecUpdateNormalHoursWorked(CType(cboHours.SelectedItem, DataItem).ID, CInt(gobjGlobalData.CurrentCompany.PKCompany), 0, 0, 0, lngRecordsAffected) Then
            lblResult.Text = lngRecordsAffected & " employees now work " & LCase(cboHours.Text) & "."
        Else
            lblResult.Text = "No employee was changed."
        End If
        Exit Sub
ErrHandler:
        If UCase(Err.Source) = "GALNETEC" Then Err.Source = "frmBulkEmpHoursWorked.cmdOK_Click"
        DisplayErrorMessage(Err)
    End Sub

    Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

End Class
