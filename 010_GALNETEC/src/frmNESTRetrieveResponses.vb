Option Strict Off
Option Explicit On

''' <summary>
''' Retrieves from NEST the responses to the current company's pending NEST submissions.
''' </summary>
Partial Friend Class frmNESTRetrieveResponses
    Inherits System.Windows.Forms.Form

    Private Sub cmdRetrieve_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdRetrieve.Click
        Try
            Me.Cursor = Cursors.WaitCursor
            Call RetrieveNESTResponses(CInt(gobjGlobalData.CurrentCompany.PKCompany), lstResults)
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
