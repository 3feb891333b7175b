Option Strict Off
Option Explicit On

''' <summary>
''' The proxy settings used by the version responder: the proxy server and its login, kept in the
''' configuration that start-up hands to the version responder (txtX shows the configuration's X).
''' </summary>
Partial Friend Class frmProxySettings
    Inherits System.Windows.Forms.Form

    Private Sub frmProxySettings_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        With gobjGlobalData.CurrentConfiguration
            txtIPAddress.Text = .IPAddress
            txtUserName.Text = .UserName
            txtPassword.Text = .Password
            txtDomain.Text = .Domain
        End With
    End Sub

    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
        On Error GoTo ErrHandler
        With gobjGlobalData.CurrentConfiguration
            .IPAddress = Trim(txtIPAddress.Text)
            .UserName = Trim(txtUserName.Text)
            .Password = txtPassword.Text
            .Domain = Trim(txtDomain.Text)
        End With
        If gobjCYRITO.TorteTecUpdateEntity("Configuration", gobjGlobalData.CurrentConfiguration) Then Me.Close()
        Exit Sub
ErrHandler:
        If UCase(Err.Source) = "GALNETEC" Then Err.Source = "frmProxySettings.cmdOK_Click"
        DisplayErrorMessage(Err)
    End Sub

    Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

End Class
