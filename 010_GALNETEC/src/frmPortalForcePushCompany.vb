Option Strict Off
Option Explicit On

''' <summary>
''' Pushes the current company and its employees to the portal again, whether or not they changed.
''' </summary>
Partial Friend Class frmPortalForcePushCompany
    Inherits System.Windows.Forms.Form


    Private Sub cmdRun_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdRun.Click
        Dim lsBLLMessage As New List(Of VALRAVAN.clsBLLMessage)

        Try
            Me.Cursor = Cursors.WaitCursor
            lstResults.Items.Clear()
            If New CyteFen.Complex.Sync().ForcePushRecordsForCompanyToPortal(CInt(gobjGlobalData.CurrentCompany.PKCompany), CInt(gobjGlobalData.CurrentCompany.WPKCompany), gobjGlobalData.CurrentCompany.CompanyName, False, CInt(gobjGlobalData.CurrentUser.PKUser), lsBLLMessage) AndAlso lsBLLMessage.Count = 0 Then
                lstResults.Items.Add("The company and its employees have been pushed to the portal.")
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
