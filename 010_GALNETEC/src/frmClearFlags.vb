Option Strict Off
Option Explicit On

''' <summary>
''' Clears (or sets) the printed flags of the payslips, P45s or P60s of the current company, so
''' that the batch printing runs print them again (or leaves them out).
''' </summary>
Partial Friend Class frmClearFlags
    Inherits System.Windows.Forms.Form

    Private Sub frmClearFlags_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        lblCompany.Text = gobjGlobalData.CurrentCompany.CompanyName
        cboFlag.Items.Add(New DataItem("tblPay.blnPayslipPrinted", "Payslips"))
        cboFlag.Items.Add(New DataItem("tblPay.blnP45Printed", "P45s"))
        cboFlag.Items.Add(New DataItem("tblEmployee.blnP14P60Printed", "P60s"))
        cboFlag.SelectedIndex = 0
    End Sub

    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
        Dim lngRecordsAffected As Integer

        On Error GoTo ErrHandler
        If gobjCYRITO.TorteTecUpatePrintedReportsFlags(" WHERE tblCompany.lngPKCompany = " & CInt(gobjGlobalData.CurrentCompany.PKCompany), chkPrinted.Checked, CType(cboFlag.SelectedItem, DataItem).ID, lngRecordsAffected) Then
            lblResult.Text = lngRecordsAffected & " " & LCase(cboFlag.Text) & " changed."
        Else
            lblResult.Text = "No " & LCase(cboFlag.Text) & " were changed."
        End If
        Exit Sub
ErrHandler:
        If UCase(Err.Source) = "GALNETEC" Then Err.Source = "frmClearFlags.cmdOK_Click"
        DisplayErrorMessage(Err)
    End Sub

    Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

End Class
