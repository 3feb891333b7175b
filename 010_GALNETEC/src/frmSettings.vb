Option Strict Off
Option Explicit On

''' <summary>
''' The portal settings (version 2): the portal login that the payroll signs in with, saved through
''' clsAccount, and a test of the connection to the portal's servers with it.
''' </summary>
Partial Friend Class frmSettings
    Inherits System.Windows.Forms.Form

    Private Sub frmSettings_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim dtCredential As New IXVENOR.Datasets.Standard.dstCredential.tblCredentialDataTable

        If VALRAVAN.clsAccount.GetCredentialsForPortal(dtCredential) Then txtEmailAddress.Text = dtCredential(0).strUsername
    End Sub

    Private Sub cmdSave_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSave.Click
        Call RunPortalJob(Me, lstResults,
            Sub(lsBLLMessage)
                If New VALRAVAN.clsAccount().SavePortalLogin(txtEmailAddress.Text.Trim, txtPassword.Text, lsBLLMessage) Then
                    ' The portal account's identifier, as the program's start reads it.
                    gobjGlobalData.CustomerId = New VALRAVAN.clsAccount().GetPortalAccountRow()
                    lstResults.Items.Add("The portal login has been saved.")
                End If
            End Sub)
    End Sub

    Private Sub cmdTest_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdTest.Click
        Call RunPortalJob(Me, lstResults,
            Sub(lsBLLMessage)
                If New CyteFen.clsWebApi().IsUserAbleToConnectToRemoteServerVersion2(lsBLLMessage) Then lstResults.Items.Add("The portal can be reached with this login.")
            End Sub)
    End Sub

    Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

End Class
