Option Strict Off
Option Explicit On

''' <summary>
''' Bulk employee e-mail password maintenance: one password that opens the e-mailed payslips of
''' every employee of the current company.
''' </summary>
Partial Friend Class frmEmpEmailPassword
    Inherits System.Windows.Forms.Form

    Private Sub frmEmpEmailPassword_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        lblCompany.Text = gobjGlobalData.CurrentCompany.CompanyName
    End Sub

    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
        Dim lngRecordsAffected As Integer

        On Error GoTo ErrHandler
        If txtPassword.Text = "" Or txtPassword.Text <> txtConfirm.Text Then
            DisplayValidationMessage("Please enter the password twice, the same both times.")
            Exit Sub
        End If
        If gobjCYRITO.TorteTecUpdateEmployeePassword(CInt(gobjGlobalData.CurrentCompany.PKCompany), txtPassword.Text, lngRecordsAffected) Then
            lblResult.Text = "The password of " & lngRecordsAffected & " employees was set."
        Else
            lblResult.Text = "No employee was changed."
        End If
        Exit Sub
ErrHandler:
        If UCase(Err.Source) = "GALNETEC" Then Err.Source = "frmEmpEmailPassword.cmdOK_Click"
        DisplayErrorMessage(Err)
    End Sub

    Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

End Class
