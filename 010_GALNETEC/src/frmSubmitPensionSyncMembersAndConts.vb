Option Strict Off
Option Explicit On

''' <summary>
''' Submits members and contributions to a pension provider through PensionSync: the current
''' company's pays of the pay frequency and period into its funds with the provider.
''' </summary>
Partial Friend Class frmSubmitPensionSyncMembersAndConts
    Inherits System.Windows.Forms.Form

    ''' <summary>The provider the submission goes to.</summary>
    Public Property PensionProvider As GalneRen.Pensions.Enums.PensionSyncDestination
    ''' <summary>The kind of file submitted.</summary>
    Public Property PensionFileType As GalneRen.Pensions.Enums.PensionFileSubmissionType
    ''' <summary>New members, contributions, or both.</summary>
    Public Property PensionSyncSubmissionType As GalneRen.Pensions.Enums.PensionSyncSubmissionType

    Private menmPayFrequency As GalneRen.Payroll.Enums.PayFrequency

    Private Sub frmSubmitPensionSyncMembersAndConts_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        txtProvider.Text = PensionProvider.ToString()
        txtSubmission.Text = PensionSyncSubmissionType.ToString()
        Try
            Call PopulatePayFrequencies(cboPayFrequency)
        Catch ex As Exception
            gobjMessage.DisplayExceptionError(ex)
        End Try
    End Sub

    Private Sub cboPayFrequency_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboPayFrequency.SelectedIndexChanged
        menmPayFrequency = PopulatePayPeriodsOfFrequency(cboPayFrequency, cboPayPeriod)
    End Sub

    Private Sub cmdSubmit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSubmit.Click
        Try
            Me.Cursor = Cursors.WaitCursor
            Call SubmitPensionSyncPeriod(PensionProvider, PensionFileType, PensionSyncSubmissionType, CInt(menmPayFrequency), CInt(cboPayPeriod.Text), lstResults)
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
