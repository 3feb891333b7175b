Option Strict Off
Option Explicit On

''' <summary>
''' Creates a nil Full Payment Submission: for a tax month in which the current company pays no one,
''' the submission that tells HMRC so, recorded in the RTI log to be sent.
''' </summary>
Partial Friend Class frmNILFPS
    Inherits System.Windows.Forms.Form

    Private Sub frmNILFPS_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.Text &= " - " & gobjGlobalData.CurrentCompany.CompanyName
        For intMonth As Integer = 1 To 12
            cboPeriod.Items.Add(CStr(intMonth))
        Next
        cboPeriod.SelectedIndex = Math.Max(ReturnTaxMonthNoFromDate(gobjGlobalData.TALMEVIKSystemDate), 1) - 1
    End Sub

    Private Sub cmdCreate_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCreate.Click
        Dim colLUPayFrequencys As New CYRITO.clsLUPayFrequencys
        Dim lngFKLUPayFrequency As Integer

        If SelectLUPayFrequencyRecords(colLUPayFrequencys) Then IdentifyLUPayFrequencyRecord("Monthly", colLUPayFrequencys, lngFKLUPayFrequency)
        If SubmitRTIDocument(qgRTISubmissionTypeEnum.EmployerPaySummeryWithBithDate, gobjGlobalData.CurrentCompany, lngFKLUPayFrequency, CInt(cboPeriod.Text), CInt(cboPeriod.Text),
                             False, False, New CYRITO.clsEmployees, Nothing, True, False, gobjGlobalData.FBITest) Then Me.Close()
    End Sub

    Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

End Class
