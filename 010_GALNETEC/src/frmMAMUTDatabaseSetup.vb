Option Strict Off
Option Explicit On

''' <summary>
''' The connection to the MAMUT database: the configuration's MAMUT ini location, server, instance
''' and system database, through which a company with a MAMUT company database is linked to MAMUT
''' when it becomes the current company (ConnectToMAMUTDatabase).
''' </summary>
Partial Friend Class frmMAMUTDatabaseSetup
    Inherits System.Windows.Forms.Form

    Private Sub frmMAMUTDatabaseSetup_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        With gobjGlobalData.CurrentConfiguration
            txtIniLocation.Text = .MAMUTIniLocation
            txtServerName.Text = .MAMUTServerName
            txtInstanceName.Text = .MAMUTInstanceName
            txtSystemDatabaseID.Text = CStr(.MAMUTSystemDatabaseID)
        End With
    End Sub

    Private Sub cmdSave_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSave.Click
        Dim lngRecordsAffected As Integer

        On Error GoTo ErrHandler
        If Not IsNumeric(txtSystemDatabaseID.Text) Then
            DisplayValidationMessage("Please enter the MAMUT system database ID as a number.")
            Exit Sub
        End If
        With gobjGlobalData.CurrentConfiguration
            .MAMUTIniLocation = Trim(txtIniLocation.Text)
            .MAMUTServerName = Trim(txtServerName.Text)
            .MAMUTInstanceName = Trim(txtInstanceName.Text)
            .MAMUTSystemDatabaseID = CLng(txtSystemDatabaseID.Text)
        End With
        If gobjCYRITO.TorteTecUpdateConfiguration(gobjGlobalData.CurrentConfiguration, CYRITO.clsQTACBL.enmConfigurationUpdateFields.MamutFields, lngRecordsAffected) Then Me.Close()
        Exit Sub
ErrHandler:
        If UCase(Err.Source) = "GALNETEC" Then Err.Source = "frmMAMUTDatabaseSetup.cmdSave_Click"
        DisplayErrorMessage(Err)
    End Sub

    Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

End Class
