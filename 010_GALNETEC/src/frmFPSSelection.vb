Option Strict Off
Option Explicit On

''' <summary>
''' The RTI Full Payment Submission screen of the current company; EmployeeFPS when it is opened for
''' the employee chosen in the tree. Submit records the FPS of the chosen pay frequency and period in
''' the RTI log, builds it from the period's closed pays and sends it to HMRC through frmFBIMain,
''' which stores the answer on the log; the status is then shown.
''' </summary>
Partial Friend Class frmFPSSelection
    Inherits System.Windows.Forms.Form

    ''' <summary>True when the submission covers the chosen employee only.</summary>
    Public Property EmployeeFPS As Boolean

    Private mcolLUPayFrequencys As New CYRITO.clsLUPayFrequencys

    Private Sub frmFPSSelection_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        lblCompany.Text = gobjGlobalData.CurrentCompany.CompanyName
        If EmployeeFPS Then lblCompany.Text &= " - " & gobjGlobalData.CurrentEmployee.Forenames & " " & gobjGlobalData.CurrentEmployee.Surname
        If SelectLUPayFrequencyRecords(mcolLUPayFrequencys) Then
            For intItem As Integer = 1 To mcolLUPayFrequencys.Count
                cboPayFrequency.Items.Add(mcolLUPayFrequencys.Item(intItem).PayFrequency)
            Next
        End If
        cboPayFrequency.SelectedIndex = cboPayFrequency.FindStringExact("Monthly")
        For intPeriod As Integer = 1 To 53
            cboPeriod.Items.Add(CStr(intPeriod))
        Next
        cboPeriod.SelectedIndex = Math.Max(ReturnTaxMonthNoFromDate(gobjGlobalData.TALMEVIKSystemDate), 1) - 1
    End Sub

    Private Sub cmdSubmit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSubmit.Click
        Dim lngFKLUPayFrequency As Integer
        Dim lngPKEmployee As Integer = -1
        Dim blnAccepted As Boolean
        Dim strStatus As String

        Try
            If Not IdentifyLUPayFrequencyRecord(cboPayFrequency.Text, mcolLUPayFrequencys, lngFKLUPayFrequency) Then
                DisplayValidationMessage("Please choose a pay frequency.")
                Exit Sub
            End If
            If EmployeeFPS Then lngPKEmployee = CInt(gobjGlobalData.CurrentEmployee.PKEmployee)
            lblStatus.Text = "Sending to HMRC..."
            strStatus = SubmitFPS(lngFKLUPayFrequency, cboPayFrequency.Text, CInt(cboPeriod.Text), lngPKEmployee, blnAccepted)
            If strStatus <> "" Then lblStatus.Text = strStatus
            If blnAccepted And EmployeeFPS Then gobjGlobalData.CurrentEmployee.FPSSubmitted = True
        Catch ex As Exception
            gobjMessage.DisplayExceptionError(ex)
        End Try
    End Sub

    Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

End Class
