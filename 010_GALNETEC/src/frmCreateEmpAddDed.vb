Option Strict Off
Option Explicit On

Imports GalneRen.Generic.Constants.clsDefaultColumnValues

''' <summary>
''' Bulk employee additions and deductions: gives each employee of the current company who does not
''' have it yet the addition or deduction chosen, at the rate and value entered.
''' </summary>
Partial Friend Class frmCreateEmpAddDed
    Inherits System.Windows.Forms.Form

    Private mcolAdditionDeductions As New CYRITO.clsAdditionDeductions

    Private Sub frmCreateEmpAddDed_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim objAdditionDeduction As CYRITO.clsAdditionDeduction

        On Error GoTo ErrHandler
        lblCompany.Text = gobjGlobalData.CurrentCompany.CompanyName
        gobjCYRITO.TorteTecSelectEntityByFK("AdditionDeduction", "Company", CInt(gobjGlobalData.CurrentCompany.PKCompany), mcolAdditionDeductions)
        For Each objAdditionDeduction In mcolAdditionDeductions.CollectionObj
            cboAdditionDeduction.Items.Add(New DataItem(CStr(objAdditionDeduction.PKAdditionDeduction), objAdditionDeduction.ShortDesc & " " & objAdditionDeduction.Description))
        Next
        If cboAdditionDeduction.Items.Count > 0 Then cboAdditionDeduction.SelectedIndex = 0
        Exit Sub
ErrHandler:
        If UCase(Err.Source) = "GALNETEC" Then Err.Source = "frmCreateEmpAddDed.Load"
        DisplayErrorMessage(Err)
    End Sub

    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
        Dim colEmployees As New CYRITO.clsEmployees
        Dim colEmployeeAdditionDeductions As CYRITO.clsEmployeeAdditionDeductions
        Dim objEmployee As CYRITO.clsEmployee
        Dim objEmployeeAdditionDeduction As CYRITO.clsEmployeeAdditionDeduction
        Dim lngFKAdditionDeduction As Integer
        Dim blnHasIt As Boolean
        Dim intAdded As Integer

        On Error GoTo ErrHandler
        If cboAdditionDeduction.SelectedIndex = -1 Or Not IsNumeric(txtRate.Text) Or Not IsNumeric(txtValue.Text) Then
            DisplayValidationMessage("Please choose the addition or deduction and enter its rate and value.")
            Exit Sub
        End If
        lngFKAdditionDeduction = CInt(CType(cboAdditionDeduction.SelectedItem, DataItem).ID)
        gobjCYRITO.TorteTecSelectEntityByFK("Employee", "Company", CInt(gobjGlobalData.CurrentCompany.PKCompany), colEmployees)
        For Each objEmployee In colEmployees.CollectionObj
            colEmployeeAdditionDeductions = New CYRITO.clsEmployeeAdditionDeductions
            blnHasIt = False
            gobjCYRITO.TorteTecSelectEntityByFK("EmployeeAdditionDeduction", "Employee", CInt(objEmployee.PKEmployee), colEmployeeAdditionDeductions)
            For Each objEmployeeAdditionDeduction In colEmployeeAdditionDeductions.CollectionObj
                If objEmployeeAdditionDeduction.FKAdditionDeduction = lngFKAdditionDeduction Then blnHasIt = True
            Next
            If Not blnHasIt Then
                objEmployeeAdditionDeduction = New CYRITO.clsEmployeeAdditionDeduction
                With objEmployeeAdditionDeduction
                    .FKEmployee = objEmployee.PKEmployee
                    .FKAdditionDeduction = lngFKAdditionDeduction
                    .Hours = chkHours.Checked
                    .Rate = CDbl(txtRate.Text)
                    .Value = CDbl(txtValue.Text)
                    .RBStartDate = dtm_DEFAULT_VALUE_SETTING
                End With
                If gobjCYRITO.TorteTecInsertEntity("EmployeeAdditionDeduction", objEmployeeAdditionDeduction) Then
                    intAdded += 1
                    If mcolAdditionDeductions.Item(cboAdditionDeduction.SelectedIndex + 1).Addition Then
                        WriteAuditAddition(gobjGlobalData.CurrentCompany, objEmployee, objEmployeeAdditionDeduction, "INSERT")
                    Else
                        WriteAuditDeduction(gobjGlobalData.CurrentCompany, objEmployee, objEmployeeAdditionDeduction, "INSERT")
                    End If
                End If
            End If
        Next
        lblResult.Text = intAdded & " employees were given " & cboAdditionDeduction.Text & "."
        Exit Sub
ErrHandler:
        If UCase(Err.Source) = "GALNETEC" Then Err.Source = "frmCreateEmpAddDed.cmdOK_Click"
        DisplayErrorMessage(Err)
    End Sub

    Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

End Class
