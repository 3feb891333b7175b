Option Strict Off
Option Explicit On

''' <summary>
''' Creates the practice's PensionSync account: the practice is registered with PensionSync as an
''' intermediary, and the identifier it is given is kept as the PensionSync account.
''' </summary>
Partial Friend Class frmCreatePensionSyncAccount
    Inherits System.Windows.Forms.Form

    Private Sub cmdCreate_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCreate.Click
        Dim strMessage As String = ""

        If Trim(txtName.Text) = "" Then
            DisplayWarningMessage("Enter the name of the practice.")
            Exit Sub
        End If
        Try
            If CreatePensionSyncAccount(Trim(txtName.Text), strMessage) Then
                DisplayInformationMessage(strMessage)
                Me.Close()
            Else
                DisplayWarningMessage(strMessage)
            End If
        Catch ex As Exception
            gobjMessage.DisplayExceptionError(ex)
        End Try
    End Sub

    Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

End Class
