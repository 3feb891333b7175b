Option Strict Off
Option Explicit On

''' <summary>
''' The post-budget tax code update of the Admin menu: the tax codes of the current company's
''' employees are uplifted by the PAYE engine's uplift lists (VALRAVAN's clsFPS1819.UpliftTaxCodes)
''' and the changed ones saved.
''' </summary>
Partial Friend Class frmTaxCodeUpdate
    Inherits System.Windows.Forms.Form

    Private mcolEmployees As CYRITO.clsEmployees

    Private Sub frmTaxCodeUpdate_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim objEmployee As CYRITO.clsEmployee

        On Error GoTo ErrHandler
        lblCompany.Text = gobjGlobalData.CurrentCompany.CompanyName
        lvwEmployees.Columns.Add("Staff no", 80)
        lvwEmployees.Columns.Add("Name", 220)
        lvwEmployees.Columns.Add("Tax code", 100)
        lvwEmployees.Columns.Add("Uplifted", 100)
        mcolEmployees = New CYRITO.clsEmployees
        gobjCYRITO.TorteTecSelectEntityByFK("Employee", "Company", CInt(gobjGlobalData.CurrentCompany.PKCompany), mcolEmployees)
        For Each objEmployee In mcolEmployees.CollectionObj
            lvwEmployees.Items.Add(New ListViewItem(New String() {objEmployee.StaffNo, objEmployee.Forenames & " " & objEmployee.Surname, objEmployee.CurTaxCode, ""}))
        Next
        Exit Sub
ErrHandler:
        If UCase(Err.Source) = "GALNETEC" Then Err.Source = "frmTaxCodeUpdate.Load"
        DisplayErrorMessage(Err)
    End Sub

    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
        Dim objFPS As New VALRAVAN.clsFPS1819
        Dim strTaxCode As String
        Dim strMessage As String = ""
        Dim intIndex As Integer
        Dim intUplifted As Integer

        On Error GoTo ErrHandler
        For intIndex = 1 To mcolEmployees.Count
            With mcolEmployees.Item(intIndex)
                strTaxCode = .CurTaxCode
                objFPS.UpliftTaxCodes(strTaxCode, strMessage)
                lvwEmployees.Items(intIndex - 1).SubItems(3).Text = strTaxCode
                If strTaxCode <> .CurTaxCode Then
                    .CurTaxCode = strTaxCode
                    If gobjCYRITO.TorteTecUpdateEntity("Employee", mcolEmployees.Item(intIndex)) Then intUplifted += 1
                End If
            End With
        Next intIndex
        lblResult.Text = intUplifted & " tax codes uplifted. " & strMessage
        Exit Sub
ErrHandler:
        If UCase(Err.Source) = "GALNETEC" Then Err.Source = "frmTaxCodeUpdate.cmdOK_Click"
        DisplayErrorMessage(Err)
    End Sub

    Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

End Class
