Option Strict Off
Option Explicit On

''' <summary>
''' Opens the PensionSync administration of the current company: its pension schemes with
''' providers that PensionSync serves are put in the practice's intermediary scope.
''' </summary>
Partial Friend Class frmOpenPensionSyncAdmin
    Inherits System.Windows.Forms.Form

    Private Sub cmdSubmit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSubmit.Click
        Try
            Me.Cursor = Cursors.WaitCursor
            Call SubmitPensionSyncScopes(CInt(gobjGlobalData.CurrentCompany.PKCompany), False, lstResults)
        Catch ex As Exception
            gobjMessage.DisplayExceptionError(ex)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

End Class
