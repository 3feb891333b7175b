Option Strict Off
Option Explicit On

''' <summary>
''' Picks the files to upload to the portal, each with the payroll group, pay frequency and pay period
''' it belongs to (frmDocumentUpload, Select Location).
''' </summary>
Partial Friend Class frmDocumentUploadSelectFile
    Inherits System.Windows.Forms.Form

    Public DocumentsToUpload As New List(Of VALRAVAN.Classes.WebAPI.Standard.clsDocumentUpload)

    Private Sub frmDocumentUploadSelectFile_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim objcboPayFrequency As New VALDEVEL.clsComboBox
        Dim objcboPayrollGroup As New VALDEVEL.clsComboBox

        Try
            objcboPayFrequency.cboControl = cboPayFrequency
            objcboPayFrequency.PopulateLUPayFrequencys(objcboPayFrequency)
            cboPayFrequency.SelectedIndex = 0
            objcboPayrollGroup.cboControl = cboPayrollGroup
            objcboPayrollGroup.PopulatePayrollGroups(objcboPayrollGroup, gobjGlobalData.CurrentCompany.PKCompany)
        Catch ex As Exception
            gobjMessage.DisplayExceptionError(ex)
        End Try
    End Sub

    Private Sub cmdBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBrowse.Click
        Dim objDocument As VALRAVAN.Classes.WebAPI.Standard.clsDocumentUpload

        dlgOpenFile.Multiselect = True
        If dlgOpenFile.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
        For Each strFile As String In dlgOpenFile.FileNames
            objDocument = New VALRAVAN.Classes.WebAPI.Standard.clsDocumentUpload
            objDocument.strFilePath = strFile
            objDocument.strDisplayName = IIf(txtDisplayName.Text.Trim = "", System.IO.Path.GetFileNameWithoutExtension(strFile), txtDisplayName.Text.Trim)
            If cboPayrollGroup.SelectedValue IsNot Nothing Then objDocument.lngFKPayrollGroup = CInt(cboPayrollGroup.SelectedValue)
            objDocument.strPayrollGroup = cboPayrollGroup.Text
            objDocument.strPayFrequency = cboPayFrequency.Text
            objDocument.lngenmPayFrequency = cboPayFrequency.SelectedIndex + GalneRen.Payroll.Enums.PayFrequency.PayFrequencyMonthly
            objDocument.lngStartTaxWM = CInt(nudPayPeriod.Value)
            DocumentsToUpload.Add(objDocument)
            lstFiles.Items.Add(objDocument.strDisplayName & " (" & strFile & ")")
        Next
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

End Class
