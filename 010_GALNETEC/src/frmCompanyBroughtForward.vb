Option Strict Off
Option Explicit On

''' <summary>
''' Brought-forward figures of the current company. The employment allowance and apprentice levy
''' fields open only when the company has claimed them; the amounts brought forward are saved with
''' the company.
''' </summary>
Partial Friend Class frmCompanyBroughtForward
    Inherits System.Windows.Forms.Form

    ''' <summary>Set when the company has claimed the employment allowance.</summary>
    Public Property EnableEmploymentAllowance As Boolean
    ''' <summary>Set when the company has claimed the apprentice levy allowance.</summary>
    Public Property EnableApprenticeLevy As Boolean

    Private Sub frmCompanyBroughtForward_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        txtEmploymentAllowance.Enabled = EnableEmploymentAllowance
        txtApprenticeLevy.Enabled = EnableApprenticeLevy
        txtEmploymentAllowance.Text = FormatString(gobjGlobalData.CurrentCompany.BFEmpAllowance, "0.00")
        txtApprenticeLevy.Text = FormatString(gobjGlobalData.CurrentCompany.BFApprenticeLevyPaid, "0.00")
    End Sub

    Private Sub cmdSave_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSave.Click
        On Error GoTo ErrHandler
        If Not IsNumeric(txtEmploymentAllowance.Text) Or Not IsNumeric(txtApprenticeLevy.Text) Then
            DisplayValidationMessage("Please enter the amounts brought forward.")
            Exit Sub
        End If
        gobjGlobalData.CurrentCompany.BFEmpAllowance = CDbl(txtEmploymentAllowance.Text)
        gobjGlobalData.CurrentCompany.BFApprenticeLevyPaid = CDbl(txtApprenticeLevy.Text)
        If gobjCYRITO.TorteTecUpdateEntity("Company", gobjGlobalData.CurrentCompany) Then Me.Close()
        Exit Sub
ErrHandler:
        If UCase(Err.Source) = "GALNETEC" Then Err.Source = "frmCompanyBroughtForward.cmdSave_Click"
        DisplayErrorMessage(Err)
    End Sub

    Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

End Class
