Option Strict Off
Option Explicit On

''' <summary>
''' Resubmits the PensionSync intermediary scope of all companies: every pension scheme with a
''' provider that PensionSync serves is put in scope again.
''' </summary>
Partial Friend Class frmResubmitAllCreatePensionSyncIntermediaryScope
    Inherits System.Windows.Forms.Form

    Private Sub cmdSubmit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSubmit.Click
        Try
            Me.Cursor = Cursors.WaitCursor
            Call SubmitPensionSyncScopes(0, True, lstResults)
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
