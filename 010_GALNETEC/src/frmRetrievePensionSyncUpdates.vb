Option Strict Off
Option Explicit On

''' <summary>
''' Retrieves PensionSync's answers to the current company's submissions to a pension provider.
''' </summary>
Partial Friend Class frmRetrievePensionSyncUpdates
    Inherits System.Windows.Forms.Form

    ''' <summary>The provider the changes come from.</summary>
    Public Property PensionSyncDestination As GalneRen.Pensions.Enums.PensionSyncDestination

    Private Sub frmRetrievePensionSyncUpdates_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        txtProvider.Text = PensionSyncDestination.ToString()
    End Sub

    Private Sub cmdRetrieve_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdRetrieve.Click
        Try
            Me.Cursor = Cursors.WaitCursor
            Call RetrievePensionSyncUpdates(PensionSyncDestination, lstResults)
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
