Option Strict Off
Option Explicit On

''' <summary>
''' Bulk additions and deductions (Update Additions/Deductions): the rate and value of the addition
''' or deduction chosen, for each employee of the current company who has it, changed and saved.
''' </summary>
Partial Friend Class frmBulkAddDed
    Inherits System.Windows.Forms.Form

    Private mcolEmployeeAdditionDeductions As List(Of CYRITO.clsEmployeeAdditionDeduction)

    Private Sub frmBulkAddDed_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim colAdditionDeductions As New CYRITO.clsAdditionDeductions
        Dim objAdditionDeduction As CYRITO.clsAdditionDeduction

        On Error GoTo ErrHandler
        lblCompany.Text = gobjGlobalData.CurrentCompany.CompanyName
        dgvEmployees.Columns("StaffNo").ReadOnly = True
        dgvEmployees.Columns("Name").ReadOnly = True
        gobjCYRITO.TorteTecSelectEntityByFK("AdditionDeduction", "Company", CInt(gobjGlobalData.CurrentCompany.PKCompany), colAdditionDeductions)
        For Each objAdditionDeduction In colAdditionDeductions.CollectionObj
            cboAdditionDeduction.Items.Add(New DataItem(CStr(objAdditionDeduction.PKAdditionDeduction), objAdditionDeduction.ShortDesc & " " & objAdditionDeduction.Description))
        Next
        If cboAdditionDeduction.Items.Count > 0 Then cboAdditionDeduction.SelectedIndex = 0
        Exit Sub
ErrHandler:
        If UCase(Err.Source) = "GALNETEC" Then Err.Source = "frmBulkAddDed.Load"
        DisplayErrorMessage(Err)
    End Sub

    ''' <summary>Lists the employees who have the addition or deduction chosen, with its rate and value.</summary>
    Private Sub cboAdditionDeduction_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboAdditionDeduction.SelectedIndexChanged
        Dim colEmployees As New CYRITO.clsEmployees
        Dim colEmployeeAdditionDeductions As CYRITO.clsEmployeeAdditionDeductions
        Dim objEmployee As CYRITO.clsEmployee
        Dim objEmployeeAdditionDeduction As CYRITO.clsEmployeeAdditionDeduction
        Dim lngFKAdditionDeduction As Integer

        On Error GoTo ErrHandler
        lngFKAdditionDeduction = CInt(CType(cboAdditionDeduction.SelectedItem, DataItem).ID)
        mcolEmployeeAdditionDeductions = New List(Of CYRITO.clsEmployeeAdditionDeduction)
        dgvEmployees.Rows.Clear()
        gobjCYRITO.TorteTecSelectEntityByFK("Employee", "Company", CInt(gobjGlobalData.CurrentCompany.PKCompany), colEmployees)
        For Each objEmployee In colEmployees.CollectionObj
            colEmployeeAdditionDeductions = New CYRITO.clsEmployeeAdditionDeductions
            gobjCYRITO.TorteTecSelectEntityByFK("EmployeeAdditionDeduction", "Employee", CInt(objEmployee.PKEmployee), colEmployeeAdditionDeductions)
            For Each objEmployeeAdditionDeduction In colEmployeeAdditionDeductions.CollectionObj
                If objEmployeeAdditionDeduction.FKAdditionDeduction = lngFKAdditionDeduction Then
                    mcolEmployeeAdditionDeductions.Add(objEmployeeAdditionDeduction)
                    dgvEmployees.Rows.Add(objEmployee.StaffNo, objEmployee.Forenames & " " & objEmployee.Surname, objEmployeeAdditionDeduction.Rate, objEmployeeAdditionDeduction.Value)
                End If
            Next
        Next
        Exit Sub
ErrHandler:
        If UCase(Err.Source) = "GALNETEC" Then Err.Source = "frmBulkAddDed.cboAdditionDeduction_SelectedIndexChanged"
        DisplayErrorMessage(Err)
    End Sub

    ''' <summary>Saves each employee's addition or deduction whose rate or value was changed.</summary>
    Private Sub cmdSave_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSave.Click
        Dim objEmployeeAdditionDeduction As CYRITO.clsEmployeeAdditionDeduction
        Dim intRow As Integer
        Dim intSaved As Integer

        On Error GoTo ErrHandler
        If mcolEmployeeAdditionDeductions Is Nothing Then Exit Sub
        For intRow = 0 To dgvEmployees.Rows.Count - 1
            If Not IsNumeric(dgvEmployees.Rows(intRow).Cells("Rate").Value) Or Not IsNumeric(dgvEmployees.Rows(intRow).Cells("Value").Value) Then
                DisplayValidationMessage("Please enter a rate and value for " & dgvEmployees.Rows(intRow).Cells("Name").Value & ".")
                Exit Sub
            End If
        Next intRow
        For intRow = 0 To dgvEmployees.Rows.Count - 1
            objEmployeeAdditionDeduction = mcolEmployeeAdditionDeductions(intRow)
            With dgvEmployees.Rows(intRow)
                If CDbl(.Cells("Rate").Value) <> objEmployeeAdditionDeduction.Rate Or CDbl(.Cells("Value").Value) <> objEmployeeAdditionDeduction.Value Then
                    objEmployeeAdditionDeduction.Rate = CDbl(.Cells("Rate").Value)
                    objEmployeeAdditionDeduction.Value = CDbl(.Cells("Value").Value)
                    If gobjCYRITO.TorteTecUpdateEntity("EmployeeAdditionDeduction", objEmployeeAdditionDeduction) Then intSaved += 1
                End If
            End With
        Next intRow
        DisplayInformationMessage(intSaved & " employees saved.")
        Exit Sub
ErrHandler:
        If UCase(Err.Source) = "GALNETEC" Then Err.Source = "frmBulkAddDed.cmdSave_Click"
        DisplayErrorMessage(Err)
    End Sub

    Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

End Class
