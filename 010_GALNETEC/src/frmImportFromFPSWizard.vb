Option Strict Off
Option Explicit On

''' <summary>
''' Imports companies from FPS files: VALRAVAN's clsFPS1819.ImportFPS reads the chosen FPS and writes
''' the company, employee and brought-forward files that the company import takes in; its messages
''' are listed.
''' </summary>
Partial Friend Class frmImportFromFPSWizard
    Inherits System.Windows.Forms.Form

    Private Sub cmdBrowse_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdBrowse.Click
        Using dlgOpen As New System.Windows.Forms.OpenFileDialog With {.Filter = "FPS files (*.xml)|*.xml"}
            If dlgOpen.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then txtFPSFile.Text = dlgOpen.FileName
        End Using
    End Sub

    Private Sub cmdImport_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdImport.Click
        Dim lsMessages As New List(Of GalneRen.Generic.clsMessage)

        lstResults.Items.Clear()
        If Not System.IO.File.Exists(txtFPSFile.Text) Then
            DisplayValidationMessage("Please choose an FPS file.")
            Exit Sub
        End If
        Try
            If New VALRAVAN.clsFPS1819().ImportFPS(txtFPSFile.Text, chkUseFileName.Checked, chkAddGrossPay.Checked, lsMessages) Then
                lstResults.Items.Add("The import files have been created; run the company import to take them in.")
            Else
                lstResults.Items.Add("The FPS could not be imported.")
            End If
            For Each objMessage As GalneRen.Generic.clsMessage In lsMessages
                lstResults.Items.Add(objMessage.MessageDescription)
            Next
        Catch ex As Exception
            gobjMessage.DisplayExceptionError(ex)
        End Try
    End Sub

    Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

End Class
