Option Strict Off
Option Explicit On

''' <summary>
''' Uploads to the portal the current company's records changed since they were last synchronised.
''' </summary>
Partial Friend Class frmPortalUploadPendingChanges
    Inherits System.Windows.Forms.Form


    Private Sub cmdRun_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdRun.Click
        Dim lsBLLMessage As New List(Of VALRAVAN.clsBLLMessage)

        Try
            Me.Cursor = Cursors.WaitCursor
            lstResults.Items.Clear()
            If New CyteFen.Complex.Sync().UploadAllRecordsRequiringSynchronisationByCompany(CInt(gobjGlobalData.CurrentCompany.PKCompany), False, CInt(gobjGlobalData.CurrentUser.PKUser), lsBLLMessage) AndAlso lsBLLMessage.Count = 0 Then
                lstResults.Items.Add("The company's pending changes have been uploaded to the portal.")
            End If
            Call ListBLLMessages("", lsBLLMessage, lstResults)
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
