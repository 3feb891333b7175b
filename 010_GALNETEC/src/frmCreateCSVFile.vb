Option Strict Off
Option Explicit On

''' <summary>
''' Creates a CSV batch import file: the headings chosen from the batch items, between the staff
''' number and the employee name that the import reads, and one line for each employee of the
''' current company, for the values to be filled in and the file imported.
''' </summary>
Partial Friend Class frmCreateCSVFile
    Inherits System.Windows.Forms.Form

    Private Sub frmCreateCSVFile_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim colAdditionDeductions As New CYRITO.clsAdditionDeductions
        Dim lngItemData As Integer

        On Error GoTo ErrHandler
        lblCompany.Text = gobjGlobalData.CurrentCompany.CompanyName
        gobjCYRITO.TorteTecSelectAddDedsForCompany(gobjGlobalData.CurrentCompany.PKCompany, colAdditionDeductions)
        PopulateBatchAddDedCombo(cboHeading, lngItemData, lngItemData, lngItemData, lngItemData, lngItemData, lngItemData, lngItemData, lngItemData, lngItemData, lngItemData, lngItemData, lngItemData, lngItemData, lngItemData, lngItemData, lngItemData, lngItemData, lngItemData, colAdditionDeductions)
        If cboHeading.Items.Count > 0 Then cboHeading.SelectedIndex = 0
        Exit Sub
ErrHandler:
        If UCase(Err.Source) = "GALNETEC" Then Err.Source = "frmCreateCSVFile.Load"
        DisplayErrorMessage(Err)
    End Sub

    Private Sub cmdAdd_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdAdd.Click
        If cboHeading.SelectedIndex <> -1 AndAlso Not lstHeadings.Items.Contains(cboHeading.Text) Then lstHeadings.Items.Add(cboHeading.Text)
    End Sub

    Private Sub cmdRemove_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdRemove.Click
        If lstHeadings.SelectedIndex <> -1 Then lstHeadings.Items.RemoveAt(lstHeadings.SelectedIndex)
    End Sub

    Private Sub cmdCreate_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCreate.Click
        Dim colEmployees As New CYRITO.clsEmployees
        Dim objEmployee As CYRITO.clsEmployee
        Dim colLines As New List(Of String)
        Dim strHeading As String
        Dim strLine As String

        On Error GoTo ErrHandler
        If lstHeadings.Items.Count = 0 Then
            DisplayValidationMessage("Please add the headings the file is to hold.")
            Exit Sub
        End If
        dlgSave.FileName = gobjGlobalData.CurrentCompany.CompanyName & ".csv"
        If dlgSave.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
        strLine = "EMP NO"
        For Each strHeading In lstHeadings.Items
            strLine = strLine & "," & strHeading
        Next
        colLines.Add(strLine & ",EMP NAME")
        gobjCYRITO.TorteTecSelectEntityByFK("Employee", "Company", CInt(gobjGlobalData.CurrentCompany.PKCompany), colEmployees)
        For Each objEmployee In colEmployees.CollectionObj
            colLines.Add(objEmployee.StaffNo & New String(","c, lstHeadings.Items.Count + 1) & objEmployee.Forenames & " " & objEmployee.Surname)
        Next
        System.IO.File.WriteAllLines(dlgSave.FileName, colLines)
        DisplayInformationMessage("The import file " & dlgSave.FileName & " has been created for " & colEmployees.Count & " employees.")
        Exit Sub
ErrHandler:
        If UCase(Err.Source) = "GALNETEC" Then Err.Source = "frmCreateCSVFile.cmdCreate_Click"
        DisplayErrorMessage(Err)
    End Sub

    Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

End Class
