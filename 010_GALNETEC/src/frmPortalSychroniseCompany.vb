Option Strict Off
Option Explicit On

''' <summary>
''' Synchronises the current company with the portal: creates there the company, its employees and
''' their records not yet on it, and its payslips where they are uploaded automatically.
''' </summary>
Partial Friend Class frmPortalSychroniseCompany
    Inherits System.Windows.Forms.Form


    Private Sub cmdRun_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdRun.Click
        Dim lsBLLMessage As New List(Of VALRAVAN.clsBLLMessage)

        Try
            Me.Cursor = Cursors.WaitCursor
            lstResults.Items.Clear()
            If New CyteFen.Complex.Sync().SubmitNewRecordsForCompanyToPortal(CInt(gobjGlobalData.CurrentCompany.PKCompany), CInt(gobjGlobalData.CurrentCompany.WPKCompany), gobjGlobalData.CurrentCompany.CompanyName, False, CInt(gobjGlobalData.CurrentUser.PKUser), lsBLLMessage) AndAlso lsBLLMessage.Count = 0 Then
                lstResults.Items.Add("The company has been synchronised with the portal.")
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
