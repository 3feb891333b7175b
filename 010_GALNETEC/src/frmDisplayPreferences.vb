Option Strict Off
Option Explicit On

''' <summary>
''' The display preferences of the user for a company: the level of the employee tree at which the
''' pay screen groups the company's employees by division, department and location (cboViewByX
''' shows the company's ViewByX).
''' </summary>
Partial Friend Class frmDisplayPreferences
    Inherits System.Windows.Forms.Form

    ''' <summary>The company whose records are shown; -1 when no company is selected.</summary>
    Public Property StartPKCompany As Integer

    Private mobjCompany As CYRITO.clsCompany

    Private Sub frmDisplayPreferences_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim colCompanys As New CYRITO.clsCompanys
        Dim cboLevel As ComboBox

        On Error GoTo ErrHandler
        If StartPKCompany <= 0 Then StartPKCompany = CInt(gobjGlobalData.CurrentCompany.PKCompany)
        If Not gobjCYRITO.TorteTecSelectEntity("Company", StartPKCompany, colCompanys) Then
            DisplayInformationMessage("Please choose a company first.")
            cmdOK.Enabled = False
            Exit Sub
        End If
        mobjCompany = colCompanys.Item(1)
        lblCompany.Text = mobjCompany.CompanyName
        For Each cboLevel In New ComboBox() {cboViewByDivision, cboViewByDepartment, cboViewByLocation}
            cboLevel.Items.AddRange(New Object() {"Not shown", "First level", "Second level", "Third level"})
            cboLevel.SelectedIndex = CInt(CallByName(mobjCompany, Mid(cboLevel.Name, 4), CallType.Get))
        Next
        Exit Sub
ErrHandler:
        If UCase(Err.Source) = "GALNETEC" Then Err.Source = "frmDisplayPreferences.Load"
        DisplayErrorMessage(Err)
    End Sub

    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
        Dim cboLevel As ComboBox

        On Error GoTo ErrHandler
        For Each cboLevel In New ComboBox() {cboViewByDivision, cboViewByDepartment, cboViewByLocation}
            CallByName(mobjCompany, Mid(cboLevel.Name, 4), CallType.Let, cboLevel.SelectedIndex)
        Next
        If gobjCYRITO.TorteTecUpdateEntity("Company", mobjCompany) Then
            If mobjCompany.PKCompany = gobjGlobalData.CurrentCompany.PKCompany Then gobjGlobalData.CurrentCompany = mobjCompany
            Me.Close()
        End If
        Exit Sub
ErrHandler:
        If UCase(Err.Source) = "GALNETEC" Then Err.Source = "frmDisplayPreferences.cmdOK_Click"
        DisplayErrorMessage(Err)
    End Sub

    Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

End Class
