Option Strict Off
Option Explicit On

''' <summary>
''' Sets the employment allowance for several companies: every open company of the user's current
''' section that has not claimed it claims it.
''' </summary>
Partial Friend Class frmBulkEmploymentAllowance
    Inherits System.Windows.Forms.Form

    Private Sub frmBulkEmploymentAllowance_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim colSections As New CYRITO.clsSections

        On Error GoTo ErrHandler
        If gobjCYRITO.TorteTecSelectEntity("Section", CInt(gobjGlobalData.CurrentUser.FKCurrentSection), colSections) Then lblSection.Text = colSections.Item(1).Section
        Exit Sub
ErrHandler:
        If UCase(Err.Source) = "GALNETEC" Then Err.Source = "frmBulkEmploymentAllowance.Load"
        DisplayErrorMessage(Err)
    End Sub

    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
        Dim lngRecordsAffected As Integer

        On Error GoTo ErrHandler
        If gobjCYRITO.TorteTecUpdateCompanyEmployeementAllowance(CInt(gobjGlobalData.CurrentUser.FKCurrentSection), lngRecordsAffected) Then
            lblResult.Text = lngRecordsAffected & " companies now claim the employment allowance."
        Else
            lblResult.Text = "No company was changed."
        End If
        Exit Sub
ErrHandler:
        If UCase(Err.Source) = "GALNETEC" Then Err.Source = "frmBulkEmploymentAllowance.cmdOK_Click"
        DisplayErrorMessage(Err)
    End Sub

    Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

End Class
