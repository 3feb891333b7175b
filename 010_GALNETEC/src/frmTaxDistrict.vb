Option Strict Off
Option Explicit On

''' <summary>
''' The tax districts, opened from the default company template: a district is found by its code
''' as it is typed, its description is shown and can be changed, and a new district can be added.
''' </summary>
Partial Friend Class frmTaxDistrict
    Inherits System.Windows.Forms.Form

    Private mcolTaxDistricts As CYRITO.clsTaxDistricts

    Private Sub frmTaxDistrict_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        On Error GoTo ErrHandler
        LoadTaxDistricts("")
        Exit Sub
ErrHandler:
        If UCase(Err.Source) = "GALNETEC" Then Err.Source = "frmTaxDistrict.Load"
        DisplayErrorMessage(Err)
    End Sub

    ''' <summary>Fills the districts and selects vstrTaxDistrict when given.</summary>
    Private Sub LoadTaxDistricts(ByVal vstrTaxDistrict As String)
        Dim i As Integer

        mcolTaxDistricts = New CYRITO.clsTaxDistricts
        cboTaxDistrict.Items.Clear()
        If gobjCYRITO.TorteTecSelectEntities("TaxDistrict", CYRITO.clsQTACBL.TorteTecFieldSelectionEnum.qgFieldsAll, mcolTaxDistricts, Nothing, CYRITO.clsQTACBL.TorteTecSortOrderEnum.qgAscending) Then
            For i = 1 To mcolTaxDistricts.Count
                cboTaxDistrict.Items.Add(New DataItem(CStr(mcolTaxDistricts.Item(i).PKTaxDistrict), mcolTaxDistricts.Item(i).TaxDistrict))
            Next i
        End If
        If vstrTaxDistrict <> "" Then SetComboTaxDistrict(cboTaxDistrict, vstrTaxDistrict, mcolTaxDistricts)
        PopulateLabelsforTaxDistrict(cboTaxDistrict, lblTaxDistrict, mcolTaxDistricts)
    End Sub

    Private Sub cboTaxDistrict_TextUpdate(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboTaxDistrict.TextUpdate
        On Error GoTo ErrHandler
        If Not SetComboTaxDistrict(cboTaxDistrict, cboTaxDistrict.Text, mcolTaxDistricts) Then lblTaxDistrict.Text = ""
        Exit Sub
ErrHandler:
        If UCase(Err.Source) = "GALNETEC" Then Err.Source = "frmTaxDistrict.cboTaxDistrict_TextUpdate"
        DisplayErrorMessage(Err)
    End Sub

    Private Sub cboTaxDistrict_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboTaxDistrict.SelectedIndexChanged
        On Error GoTo ErrHandler
        If cboTaxDistrict.SelectedIndex = -1 Then Exit Sub
        PopulateLabelsforTaxDistrict(cboTaxDistrict, lblTaxDistrict, mcolTaxDistricts)
        txtDescription.Text = Replace(lblTaxDistrict.Text, "&&", "&")
        Exit Sub
ErrHandler:
        If UCase(Err.Source) = "GALNETEC" Then Err.Source = "frmTaxDistrict.cboTaxDistrict_SelectedIndexChanged"
        DisplayErrorMessage(Err)
    End Sub

    Private Sub cmdSave_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSave.Click
        Dim objTaxDistrict As CYRITO.clsTaxDistrict
        Dim strTaxDistrict As String

        On Error GoTo ErrHandler
        If cboTaxDistrict.SelectedIndex = -1 Then
            DisplayValidationMessage("Please choose the tax district to change.")
            Exit Sub
        End If
        strTaxDistrict = cboTaxDistrict.Text
        objTaxDistrict = mcolTaxDistricts.Item(cboTaxDistrict.SelectedIndex + 1)
        objTaxDistrict.Description = Trim(txtDescription.Text)
        If gobjCYRITO.TorteTecUpdateEntity("TaxDistrict", objTaxDistrict) Then LoadTaxDistricts(strTaxDistrict)
        Exit Sub
ErrHandler:
        If UCase(Err.Source) = "GALNETEC" Then Err.Source = "frmTaxDistrict.cmdSave_Click"
        DisplayErrorMessage(Err)
    End Sub

    Private Sub cmdNew_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdNew.Click
        Dim objTaxDistrict As New CYRITO.clsTaxDistrict
        Dim strTaxDistrict As String

        On Error GoTo ErrHandler
        strTaxDistrict = UCase(Trim(cboTaxDistrict.Text))
        If strTaxDistrict = "" Or ReturnListindex(cboTaxDistrict, strTaxDistrict) <> -1 Then
            DisplayValidationMessage("Please type a tax district that is not yet on the list.")
            Exit Sub
        End If
        objTaxDistrict.TaxDistrict = strTaxDistrict
        objTaxDistrict.Description = Trim(txtDescription.Text)
        If gobjCYRITO.TorteTecInsertEntity("TaxDistrict", objTaxDistrict) Then LoadTaxDistricts(strTaxDistrict)
        Exit Sub
ErrHandler:
        If UCase(Err.Source) = "GALNETEC" Then Err.Source = "frmTaxDistrict.cmdNew_Click"
        DisplayErrorMessage(Err)
    End Sub

    Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

End Class
