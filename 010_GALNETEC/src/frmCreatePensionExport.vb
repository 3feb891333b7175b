Option Strict Off
Option Explicit On

''' <summary>
''' Creates a pension export file layout: its name (NEST and NOW name the providers' own files),
''' the beneficiary whose PAPDIS export it is, the folder and delimiter of the file, and its
''' queries. The detail rows are SELECT columns FROM tables WHERE condition ORDER BY order; the
''' header and trailer are whole queries. Each query may use @lngFKCompany, @lngFKLUPayFrequency
''' and @lngTaxWM, the company, pay frequency and period of the export.
''' </summary>
Partial Friend Class frmCreatePensionExport
    Inherits System.Windows.Forms.Form

    Private Sub frmCreatePensionExport_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim colBeneficiarys As New CYRITO.clsBeneficiarys

        Try
            cboBeneficiary.DisplayMember = "Value"
            cboBeneficiary.ValueMember = "Key"
            Dim lsBeneficiarys As New List(Of KeyValuePair(Of Long, String)) From {New KeyValuePair(Of Long, String)(0, "(None)")}
            If gobjCYRITO.TorteTecSelectEntities("Beneficiary", CYRITO.clsQTACBL.TorteTecFieldSelectionEnum.qgFieldsAll, colBeneficiarys) Then
                For Each objBeneficiary As CYRITO.clsBeneficiary In colBeneficiarys.CollectionObj
                    lsBeneficiarys.Add(New KeyValuePair(Of Long, String)(objBeneficiary.PKBeneficiary, objBeneficiary.Beneficiary))
                Next
            End If
            cboBeneficiary.DataSource = lsBeneficiarys
            txtDelimiter.Text = ","
        Catch ex As Exception
            gobjMessage.DisplayExceptionError(ex)
        End Try
    End Sub

    Private Sub cmdSave_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSave.Click
        Dim objPensionExport As New CYRITO.clsPensionExport

        If Trim(txtName.Text) = "" Or Trim(txtColumns.Text) = "" Or Trim(txtFrom.Text) = "" Or Trim(txtFolder.Text) = "" Then
            DisplayWarningMessage("Enter the file's name, folder, columns and tables.")
            Exit Sub
        End If

        Try
            With objPensionExport
                .FileDefinitionName = Trim(txtName.Text)
                .FKBeneficiary = CLng(cboBeneficiary.SelectedValue)
                .ExportFolder = Trim(txtFolder.Text)
                .Delimiter = txtDelimiter.Text
                .SQL = txtColumns.Text
                .SQLFrom = txtFrom.Text
                .SQLWhere = txtWhere.Text
                .SQLOrderBy = txtOrderBy.Text
                .SQLHeader = txtHeader.Text
                .SQLTrailer = txtTrailer.Text
            End With
            If gobjCYRITO.TorteTecInsertEntity("PensionExport", objPensionExport) Then
                DisplayInformationMessage("The pension file " & objPensionExport.FileDefinitionName & " has been saved.")
                Me.Close()
            End If
        Catch ex As Exception
            gobjMessage.DisplayExceptionError(ex)
        End Try
    End Sub

    Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

End Class
