Option Strict Off
Option Explicit On

Imports IXVENOR.Datasets.Standard.dstEmployeeAbsence
Imports GalneRen.Payroll.Enums

''' <summary>
''' The employee absence screen of the Employee menu: the absences of the current employee, kept in
''' EmployeeAbsence through VALRAVAN's clsEmployeeAbsence, which the pay screen copies into the pay.
''' </summary>
Partial Friend Class frmEmployeeAbsence
    Inherits System.Windows.Forms.Form

    Private mobjEmployeeAbsence As New VALRAVAN.clsEmployeeAbsence
    Private mdtEmployeeAbsence As tblEmployeeAbsenceDataTable
    Private mdrEmployeeAbsence As tblEmployeeAbsenceRow

    Private Sub frmEmployeeAbsence_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim enmAbsenceType As AbsenceType

        On Error GoTo ErrHandler
        lvwAbsences.Columns.Add("Type", 150)
        lvwAbsences.Columns.Add("Start", 85)
        lvwAbsences.Columns.Add("End", 85)
        lvwAbsences.Columns.Add("Description", 160)
        lvwAbsences.Columns.Add("ER pension", 80)
        For Each enmAbsenceType In [Enum].GetValues(GetType(AbsenceType))
            If enmAbsenceType <> AbsenceType.None Then cboAbsenceType.Items.Add(New DataItem(CStr(CInt(enmAbsenceType)), enmAbsenceType.ToString()))
        Next
        If gobjGlobalData.CurrentEmployee Is Nothing OrElse gobjGlobalData.CurrentEmployee.PKEmployee <= 0 Then
            DisplayInformationMessage("Please choose an employee first.")
            cmdNew.Enabled = False
            cmdSave.Enabled = False
            cmdDelete.Enabled = False
            Exit Sub
        End If
        txtEmployeeName.Text = gobjGlobalData.CurrentEmployee.Forenames & " " & gobjGlobalData.CurrentEmployee.Surname
        LoadAbsences()
        Exit Sub
ErrHandler:
        If UCase(Err.Source) = "GALNETEC" Then Err.Source = "frmEmployeeAbsence.Load"
        DisplayErrorMessage(Err)
    End Sub

    ''' <summary>Lists the employee's absences and starts a new one.</summary>
    Private Sub LoadAbsences()
        Dim drEmployeeAbsence As tblEmployeeAbsenceRow
        Dim strERPension As String

        mdtEmployeeAbsence = New tblEmployeeAbsenceDataTable
        lvwAbsences.Items.Clear()
        mobjEmployeeAbsence.GetRowsByFKEmployee(CInt(gobjGlobalData.CurrentEmployee.PKEmployee), mdtEmployeeAbsence)
        For Each drEmployeeAbsence In mdtEmployeeAbsence
            strERPension = ""
            If drEmployeeAbsence.lngenmAbsenceType >= AbsenceType.MaternityPayForERPension Then strERPension = VALRAVAN.clsEmployeeAbsence.GetPensionContributionTextFromEmployeeAbsence(drEmployeeAbsence)
            lvwAbsences.Items.Add(New ListViewItem(New String() {CType(drEmployeeAbsence.lngenmAbsenceType, AbsenceType).ToString(), FormatString(drEmployeeAbsence.dtmAbsenceStartDate, "dd/MM/yyyy"), FormatString(drEmployeeAbsence.dtmAbsenceEndDate, "dd/MM/yyyy"), drEmployeeAbsence.strAbsenceDescription, strERPension}))
        Next
        NewAbsence()
    End Sub

    Private Sub NewAbsence()
        mdrEmployeeAbsence = Nothing
        cboAbsenceType.SelectedIndex = ReturnListindex(cboAbsenceType, AbsenceType.AuthorisedHoliday.ToString())
        dtpStartDate.Value = Today
        dtpEndDate.Value = Today
        txtDescription.Text = ""
    End Sub

    Private Sub lvwAbsences_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwAbsences.SelectedIndexChanged
        If lvwAbsences.SelectedIndices.Count = 0 Then Exit Sub
        mdrEmployeeAbsence = mdtEmployeeAbsence(lvwAbsences.SelectedIndices(0))
        With mdrEmployeeAbsence
            cboAbsenceType.SelectedIndex = ReturnListindex(cboAbsenceType, CType(.lngenmAbsenceType, AbsenceType).ToString())
            If .dtmAbsenceStartDate >= dtpStartDate.MinDate Then dtpStartDate.Value = .dtmAbsenceStartDate
            If .dtmAbsenceEndDate >= dtpEndDate.MinDate Then dtpEndDate.Value = .dtmAbsenceEndDate
            txtDescription.Text = .strAbsenceDescription
        End With
    End Sub

    Private Sub cmdNew_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdNew.Click
        lvwAbsences.SelectedItems.Clear()
        NewAbsence()
    End Sub

    Private Sub cmdSave_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSave.Click
        Dim colMessages As New List(Of VALRAVAN.clsBLLMessage)
        Dim intPKEmployeeAbsence As Integer

        On Error GoTo ErrHandler
        If cboAbsenceType.SelectedIndex = -1 Then
            DisplayValidationMessage("Please choose the absence type.")
            Exit Sub
        End If
        If dtpEndDate.Value.Date < dtpStartDate.Value.Date Then
            DisplayValidationMessage("The end date cannot be before the start date.")
            Exit Sub
        End If
        If mdrEmployeeAbsence Is Nothing Then
            mdrEmployeeAbsence = mdtEmployeeAbsence.NewtblEmployeeAbsenceRow()
            mdrEmployeeAbsence.lngPKEmployeeAbsence = 0
            mdrEmployeeAbsence.lngFKEmployee = CInt(gobjGlobalData.CurrentEmployee.PKEmployee)
            mdrEmployeeAbsence.dblERPensionContributionBeforeStatutoryLeave = 0
            mdrEmployeeAbsence.blnERPensionPercentageBeforeStatutoryLeave = False
            mdrEmployeeAbsence.lngFKEmployeeAbsencePreviousYear = 0
        End If
        With mdrEmployeeAbsence
            .lngenmAbsenceType = CInt(CType(cboAbsenceType.SelectedItem, DataItem).ID)
            .dtmAbsenceStartDate = dtpStartDate.Value.Date
            .dtmAbsenceEndDate = dtpEndDate.Value.Date
            .strAbsenceDescription = Trim(txtDescription.Text)
        End With
        If mobjEmployeeAbsence.SaveRow(mdrEmployeeAbsence, intPKEmployeeAbsence, colMessages) Then
            LoadAbsences()
        ElseIf colMessages.Count > 0 Then
            DisplayWarningMessage(colMessages(0).MessageDescription)
        End If
        Exit Sub
ErrHandler:
        If UCase(Err.Source) = "GALNETEC" Then Err.Source = "frmEmployeeAbsence.cmdSave_Click"
        DisplayErrorMessage(Err)
    End Sub

    Private Sub cmdDelete_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdDelete.Click
        Dim dtDelete As New tblEmployeeAbsenceDataTable

        On Error GoTo ErrHandler
        If mdrEmployeeAbsence Is Nothing Then
            DisplayValidationMessage("Please choose the absence to delete.")
            Exit Sub
        End If
        dtDelete.ImportRow(mdrEmployeeAbsence)
        mobjEmployeeAbsence.DeleteEmployeeAbsenceRowsfromDataTable(dtDelete)
        LoadAbsences()
        Exit Sub
ErrHandler:
        If UCase(Err.Source) = "GALNETEC" Then Err.Source = "frmEmployeeAbsence.cmdDelete_Click"
        DisplayErrorMessage(Err)
    End Sub

    Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

End Class
