Option Strict Off
Option Explicit On

''' <summary>
''' Sets the HMRC payment frequency for several companies: every open company of the user's
''' current section pays HMRC monthly or quarterly.
''' </summary>
Partial Friend Class frmBulkHMRCPayFrequency
    Inherits System.Windows.Forms.Form

    Private Sub frmBulkHMRCPayFrequency_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim colSections As New CYRITO.clsSections

        On Error GoTo ErrHandler
        cboFrequency.Items.AddRange(New Object() {"Monthly", "Quarterly"})
        cboFrequency.SelectedIndex = 0
        If gobjCYRITO.TorteTecSelectEntity("Section", CInt(gobjGlobalData.CurrentUser.FKCurrentSection), colSections) Then lblSection.Text = colSections.Item(1).Section
        Exit Sub
ErrHandler:
        If UCase(Err.Source) = "GALNETEC" Then Err.Source = "frmBulkHMRCPayFrequency.Load"
        DisplayErrorMessage(Err)
    End Sub

    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
        Dim lngRecordsAffected As Integer

        On Error GoTo ErrHandler
        If gobjCYRITO.TorteTecUpdateCompanyHMRCPaymentQuarterly(CInt(gobjGlobalData.CurrentUser.FKCurrentSection), cboFrequency.SelectedIndex, lngRecordsAffected) Then
            lblResult.Text = lngRecordsAffected & " companies now pay HMRC " & LCase(cboFrequency.Text) & "."
        Else
            lblResult.Text = "No company was changed."
        End If
        Exit Sub
ErrHandler:
        If UCase(Err.Source) = "GALNETEC" Then Err.Source = "frmBulkHMRCPayFrequency.cmdOK_Click"
        DisplayErrorMessage(Err)
    End Sub

    Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

End Class
