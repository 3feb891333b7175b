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
        Dim vntPKRTILog As Object = Nothing
        Dim objGovTalkData As clsGovTalkData = Nothing
        Dim xdocGovTalk As New MSXML2.DOMDocument30
        Dim strFile As String = ""
        Dim colRTILogs As New CYRITO.clsRTILogs

        Try
            If Not IdentifyLUPayFrequencyRecord(cboPayFrequency.Text, mcolLUPayFrequencys, lngFKLUPayFrequency) Then
                DisplayValidationMessage("Please choose a pay frequency.")
                Exit Sub
            End If
            If EmployeeFPS Then lngPKEmployee = CInt(gobjGlobalData.CurrentEmployee.PKEmployee)
            If Not SubmitRTIDocument(qgRTISubmissionTypeEnum.FullPaymentSubmission, gobjGlobalData.CurrentCompany, lngFKLUPayFrequency, CInt(cboPeriod.Text), CInt(cboPeriod.Text),
                                     False, False, New CYRITO.clsEmployees, vntPKRTILog, False, False, gobjGlobalData.FBITest, False, lngPKEmployee) Then Exit Sub
            If Not CreateFPSFile(CInt(vntPKRTILog), lngFKLUPayFrequency, cboPayFrequency.Text, CInt(cboPeriod.Text), lngPKEmployee, objGovTalkData, strFile) Then
                StoreRTIStatus(CInt(vntPKRTILog), "F", "", "No closed pay for the period")
                lblStatus.Text = "There is no closed pay for " & cboPayFrequency.Text & " period " & cboPeriod.Text & "."
                Exit Sub
            End If

            lblStatus.Text = "Sending to HMRC..."
            xdocGovTalk.load(strFile)
            With New frmFBIMain
                .xdocGovTalk = xdocGovTalk
                .GovTalkData = objGovTalkData
                .PKCompany = CInt(gobjGlobalData.CurrentCompany.PKCompany)
                .CompanyName_Renamed = System.IO.Path.GetFileNameWithoutExtension(strFile).Substring(Len("Pending "))
                .PKTRILog = CInt(vntPKRTILog)
                .tmrRunSubmission.Enabled = True
                .ShowDialog(Me)
                .Dispose()
            End With

            If gobjCYRITO.TorteTecSelectEntity("RTILog", CInt(vntPKRTILog), colRTILogs) AndAlso colRTILogs.Count > 0 Then
                With colRTILogs.Item(1)
                    If .Status = "S" Then
                        lblStatus.Text = "The FPS has been accepted by HMRC (correlation id " & .RTICorrelationID & ")."
                        If EmployeeFPS Then gobjGlobalData.CurrentEmployee.FPSSubmitted = True
                    Else
                        lblStatus.Text = "The FPS has not been accepted: " & .ErrorMessage
                    End If
                End With
            End If
        Catch ex As Exception
            gobjMessage.DisplayExceptionError(ex)
        End Try
    End Sub

    Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

End Class
