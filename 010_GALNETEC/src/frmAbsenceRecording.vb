Option Strict Off
Option Explicit On

Imports CYRITO
Imports GalneRen.Generic.Constants.clsDefaultColumnValues

''' <summary>
''' The absence recording of the Employee menu for the employee StartPKEmployee names; the statutory
''' pay calculation of the pay screen also hands it the average weekly earnings the user entered.
''' It shows the sickness recorded in the pay periods and works out the period of incapacity of a
''' new sickness through modAbsenceRecording, and keeps the employee's maternity records
''' (EmployeeSMP), which the pay screen turns into statutory pay.
''' </summary>
Partial Friend Class frmAbsenceRecording
    Inherits System.Windows.Forms.Form

    ''' <summary>The employee whose absences are recorded; -1 for none chosen.</summary>
    Public Property StartPKEmployee As Integer

    Private mcolEmployeeSMPs As clsEmployeeSMPs
    Private mobjEmployeeSMP As clsEmployeeSMP

    Private Sub frmAbsenceRecording_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        On Error GoTo ErrHandler
        lvwSickness.Columns.Add("From", 85)
        lvwSickness.Columns.Add("To", 85)
        lvwSickness.Columns.Add("PIW start", 85)
        lvwSickness.Columns.Add("PIW end", 85)
        lvwSickness.Columns.Add("SSP due", 80)
        lvwSickness.Columns.Add("Not due reason", 190)
        lvwMaternity.Columns.Add("Expected", 100)
        lvwMaternity.Columns.Add("Leave starts", 100)
        lvwMaternity.Columns.Add("Actual", 100)
        lvwMaternity.Columns.Add("Average weekly earnings", 150)
        ' The routines of modAbsenceRecording work on the current employee, so only that one is shown.
        If StartPKEmployee <= 0 Or StartPKEmployee <> CInt(gobjGlobalData.CurrentEmployee.PKEmployee) Then
            DisplayInformationMessage("Please choose an employee first.")
            cmdCalculatePIW.Enabled = False
            cmdNewSMP.Enabled = False
            cmdSaveSMP.Enabled = False
            Exit Sub
        End If
        txtEmployeeName.Text = gobjGlobalData.CurrentEmployee.Forenames & " " & gobjGlobalData.CurrentEmployee.Surname
        LoadSickness()
        LoadMaternity()
        Exit Sub
ErrHandler:
        If UCase(Err.Source) = "GALNETEC" Then Err.Source = "frmAbsenceRecording.Load"
        DisplayErrorMessage(Err)
    End Sub

    Private Sub LoadSickness()
        Dim colPaySicks As New clsPaySicks
        Dim objPaySick As clsPaySick

        lvwSickness.Items.Clear()
        If gobjCYRITO.TorteTecSelectPaySickForEmployee(StartPKEmployee, colPaySicks) Then
            For Each objPaySick In colPaySicks.CollectionObj
                With objPaySick
                    lvwSickness.Items.Add(New ListViewItem(New String() {FormatString(.SickStartDate, "dd/MM/yyyy"), FormatString(.SickEndDate, "dd/MM/yyyy"), FormatString(.StartPIW, "dd/MM/yyyy"), FormatString(.EndPIW, "dd/MM/yyyy"), FormatString(.SSPDue, "0.00"), .SSPNotDueReason}))
                End With
            Next
        End If
    End Sub

    ''' <summary>
    ''' The period of incapacity for work of the sickness entered: linked to an earlier one when it
    ''' starts within 8 weeks of it, with the waiting days still to serve.
    ''' </summary>
    Private Sub cmdCalculatePIW_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCalculatePIW.Click
        Dim colPaySicks As New clsPaySicks
        Dim objPaySick As clsPaySick
        Dim dtmStartPIW As Date
        Dim dtmEndPIW As Date
        Dim dtmPreviousEnd As Date
        Dim blnLastYearPay As Boolean
        Dim blnLinked As Boolean
        Dim dblSickWeeks As Double
        Dim dblAverageWeeklyEarnings As Double
        Dim lngWaitingDays As Integer

        On Error GoTo ErrHandler
        If dtpSickEnd.Value.Date < dtpSickStart.Value.Date Then
            DisplayValidationMessage("The sickness cannot end before it starts.")
            Exit Sub
        End If
        gobjCYRITO.TorteTecSelectPaySickForEmployee(StartPKEmployee, colPaySicks)
        ' The sickness entered is the last of the collection, as the pay screen holds it.
        objPaySick = colPaySicks.Add("")
        With objPaySick
            .SickStartDate = dtpSickStart.Value.Date
            .SickEndDate = dtpSickEnd.Value.Date
            .StartPIW = .SickStartDate
            .EndPIW = .SickEndDate
            .QualifyingDays = gobjGlobalData.CurrentEmployee.SSPQualifyingDays
        End With
        dtmStartPIW = objPaySick.SickStartDate
        dtmEndPIW = objPaySick.SickEndDate
        blnLinked = CalculatePIW(dtmStartPIW, dtmEndPIW, objPaySick, colPaySicks, blnLastYearPay, dblSickWeeks, lngWaitingDays)
        dtmPreviousEnd = GetPreviousEndDatePIW(objPaySick.SickEndDate, colPaySicks)

        lstPIW.Items.Clear()
        lstPIW.Items.Add("Period of incapacity: " & FormatString(dtmStartPIW, "dd/MM/yyyy") & " to " & FormatString(dtmEndPIW, "dd/MM/yyyy") & If(blnLinked Or blnLastYearPay, " (linked to an earlier period)", ""))
        If dtmPreviousEnd > dtm_DEFAULT_VALUE_CHECKING Then lstPIW.Items.Add("Previous sickness ended: " & FormatString(dtmPreviousEnd, "dd/MM/yyyy"))
        lstPIW.Items.Add("Waiting days still to serve: " & CalculateWaitingDays(objPaySick, colPaySicks, 0))
        If GetAvWklyEarnFromLinkedPIW(objPaySick, colPaySicks, , , , , , , dblAverageWeeklyEarnings) Then lstPIW.Items.Add("Average weekly earnings of the linked period: " & FormatString(dblAverageWeeklyEarnings, "0.00"))
        lstPIW.Items.Add("Days of sickness with SSP due so far: " & CountSickWeeks())
        If UseBroughtForwardSSPDate(StartPKEmployee) Then lstPIW.Items.Add("The brought forward PIW date " & FormatString(gobjGlobalData.CurrentEmployee.LastPIWDate, "dd/MM/yyyy") & " is used")
        Exit Sub
ErrHandler:
        If UCase(Err.Source) = "GALNETEC" Then Err.Source = "frmAbsenceRecording.cmdCalculatePIW_Click"
        DisplayErrorMessage(Err)
    End Sub

    Private Sub LoadMaternity()
        Dim objEmployeeSMP As clsEmployeeSMP
        Dim dtmQualifyingWeek As Date

        mcolEmployeeSMPs = New clsEmployeeSMPs
        lvwMaternity.Items.Clear()
        gobjCYRITO.TorteTecSelectEntityByFK("EmployeeSMP", "Employee", StartPKEmployee, mcolEmployeeSMPs, "")
        For Each objEmployeeSMP In mcolEmployeeSMPs.CollectionObj
            With objEmployeeSMP
                lvwMaternity.Items.Add(New ListViewItem(New String() {DateText(.ExpectedDate), DateText(.NotifiedLeaveStart), DateText(.ActualDate), FormatString(.AverageWeeklyEarnings, "0.00")}))
            End With
        Next
        lblQualifying.Text = ""
        If LatestEWCDate(StartPKEmployee, dtmQualifyingWeek) Then lblQualifying.Text = "Qualifying week from " & FormatString(dtmQualifyingWeek, "dd/MM/yyyy") & ", KIT days " & KITDaysTaken("SMP")
        NewSMP()
    End Sub

    Private Function DateText(ByVal vdtmDate As Date) As String
        If vdtmDate <= dtm_DEFAULT_VALUE_CHECKING Then Return ""
        Return FormatString(vdtmDate, "dd/MM/yyyy")
    End Function

    Private Sub NewSMP()
        mobjEmployeeSMP = Nothing
        dtpExpectedDate.Value = Today
        dtpLeaveStart.Value = Today
        dtpActualDate.Value = Today
        dtpActualDate.Checked = False
    End Sub

    Private Sub lvwMaternity_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwMaternity.SelectedIndexChanged
        If lvwMaternity.SelectedIndices.Count = 0 Then Exit Sub
        mobjEmployeeSMP = mcolEmployeeSMPs.Item(lvwMaternity.SelectedIndices(0) + 1)
        With mobjEmployeeSMP
            If .ExpectedDate > dtm_DEFAULT_VALUE_CHECKING Then dtpExpectedDate.Value = .ExpectedDate
            If .NotifiedLeaveStart > dtm_DEFAULT_VALUE_CHECKING Then dtpLeaveStart.Value = .NotifiedLeaveStart
            dtpActualDate.Checked = .ActualDate > dtm_DEFAULT_VALUE_CHECKING
            If dtpActualDate.Checked Then dtpActualDate.Value = .ActualDate
        End With
    End Sub

    Private Sub cmdNewSMP_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdNewSMP.Click
        lvwMaternity.SelectedItems.Clear()
        NewSMP()
    End Sub

    Private Sub cmdSaveSMP_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSaveSMP.Click
        Dim blnSaved As Boolean

        On Error GoTo ErrHandler
        If mobjEmployeeSMP Is Nothing Then
            mobjEmployeeSMP = New clsEmployeeSMP
            With mobjEmployeeSMP
                .FKEmployee = StartPKEmployee
                .PRIstart = dtm_DEFAULT_VALUE_SETTING
                .SMPStop = dtm_DEFAULT_VALUE_SETTING
                .NotifiedLeaveEnd = dtm_DEFAULT_VALUE_SETTING
            End With
        End If
        With mobjEmployeeSMP
            .ExpectedDate = dtpExpectedDate.Value.Date
            .NotifiedLeaveStart = dtpLeaveStart.Value.Date
            .ActualDate = If(dtpActualDate.Checked, dtpActualDate.Value.Date, dtm_DEFAULT_VALUE_SETTING)
        End With
        If mobjEmployeeSMP.PKEmployeeSMP > 0 Then
            blnSaved = gobjCYRITO.TorteTecUpdateEntity("EmployeeSMP", mobjEmployeeSMP)
        Else
            blnSaved = gobjCYRITO.TorteTecInsertEntity("EmployeeSMP", mobjEmployeeSMP)
        End If
        If blnSaved Then LoadMaternity()
        Exit Sub
ErrHandler:
        If UCase(Err.Source) = "GALNETEC" Then Err.Source = "frmAbsenceRecording.cmdSaveSMP_Click"
        DisplayErrorMessage(Err)
    End Sub

    ''' <summary>
    ''' Reports in rblnUsed whether the user entered average weekly earnings on vfrmAverageWeeklyEarnings.
    ''' </summary>
    Public Shared Sub PopulateAverageWeeklyEarnings(ByVal vfrmAverageWeeklyEarnings As frmAverageWeeklyEarnings, ByRef rblnUsed As Boolean)
        rblnUsed = (vfrmAverageWeeklyEarnings.AverageWeeklyEarnings <> 0)
    End Sub

    Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

End Class
