Option Strict Off
Option Explicit On

''' <summary>
''' Assigns companies to sections: the companies chosen move to the section picked.
''' </summary>
Partial Friend Class frmCompSection
    Inherits System.Windows.Forms.Form

    Private mcolCompanys As CYRITO.clsCompanys
    Private mcolSections As CYRITO.clsSections

    Private Sub frmCompSection_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim i As Integer

        On Error GoTo ErrHandler
        lvwCompanies.Columns.Add("Company", 330)
        lvwCompanies.Columns.Add("Section", 180)
        mcolSections = New CYRITO.clsSections
        If SelectSectionRecords(mcolSections) Then
            For i = 1 To mcolSections.Count
                cboSection.Items.Add(New DataItem(CStr(mcolSections.Item(i).PKSection), mcolSections.Item(i).Section))
            Next i
        End If
        LoadCompanies()
        Exit Sub
ErrHandler:
        If UCase(Err.Source) = "GALNETEC" Then Err.Source = "frmCompSection.Load"
        DisplayErrorMessage(Err)
    End Sub

    Private Sub LoadCompanies()
        Dim i As Integer
        Dim intSection As Integer

        mcolCompanys = New CYRITO.clsCompanys
        lvwCompanies.Items.Clear()
        If gobjCYRITO.TorteTecSelectEntities("Company", CYRITO.clsQTACBL.TorteTecFieldSelectionEnum.qgFieldsAll, mcolCompanys) Then
            For i = 1 To mcolCompanys.Count
                intSection = GetListIndexFromItemDataCbo(cboSection, mcolCompanys.Item(i).FKSection)
                lvwCompanies.Items.Add(New ListViewItem(New String() {mcolCompanys.Item(i).CompanyName, If(intSection >= 0, cboSection.Items(intSection).ToString(), "")}))
            Next i
        End If
    End Sub

    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
        Dim intIndex As Integer

        On Error GoTo ErrHandler
        If cboSection.SelectedIndex = -1 Or lvwCompanies.SelectedIndices.Count = 0 Then
            DisplayValidationMessage("Please choose the companies and the section to move them to.")
            Exit Sub
        End If
        For Each intIndex In lvwCompanies.SelectedIndices
            mcolCompanys.Item(intIndex + 1).FKSection = CInt(CType(cboSection.SelectedItem, DataItem).ID)
            gobjCYRITO.TorteTecUpdateEntity("Company", mcolCompanys.Item(intIndex + 1))
        Next
        LoadCompanies()
        Exit Sub
ErrHandler:
        If UCase(Err.Source) = "GALNETEC" Then Err.Source = "frmCompSection.cmdOK_Click"
        DisplayErrorMessage(Err)
    End Sub

    Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

End Class
