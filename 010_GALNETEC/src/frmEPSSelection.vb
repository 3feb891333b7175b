Option Strict Off
Option Explicit On

''' <summary>
''' The RTI Employer Payment Submission screen of the current company, for a period of inactivity:
''' Submit records the EPS of the tax months chosen in the RTI log and the end of the inactivity on
''' the company, so that modRTI.PeriodOfInactivity no longer asks for it.
''' </summary>
Partial Friend Class frmEPSSelection
    Inherits System.Windows.Forms.Form

    Private Sub frmEPSSelection_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        lblCompany.Text = gobjGlobalData.CurrentCompany.CompanyName
        For intMonth As Integer = 1 To 12
            cboFromMonth.Items.Add(CStr(intMonth))
            cboToMonth.Items.Add(CStr(intMonth))
        Next
        cboFromMonth.SelectedIndex = Math.Max(ReturnTaxMonthNoFromDate(gobjGlobalData.TALMEVIKSystemDate) - 1, 1) - 1
        cboToMonth.SelectedIndex = cboFromMonth.SelectedIndex
    End Sub

    Private Sub cmdSubmit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSubmit.Click
        Dim colLUPayFrequencys As New CYRITO.clsLUPayFrequencys
        Dim lngFKLUPayFrequency As Integer

        If cboToMonth.SelectedIndex < cboFromMonth.SelectedIndex Then
            DisplayValidationMessage("The last month of inactivity cannot be before the first.")
            Exit Sub
        End If
        If SelectLUPayFrequencyRecords(colLUPayFrequencys) Then IdentifyLUPayFrequencyRecord("Monthly", colLUPayFrequencys, lngFKLUPayFrequency)
        If SubmitRTIDocument(qgRTISubmissionTypeEnum.EmployerPaySummeryWithBithDate, gobjGlobalData.CurrentCompany, lngFKLUPayFrequency, CInt(cboFromMonth.Text), CInt(cboToMonth.Text),
                             False, False, New CYRITO.clsEmployees, Nothing, True, False, gobjGlobalData.FBITest) Then
            gobjGlobalData.CurrentCompany.LastDateOfReportedInactivity = GalneRen.Payroll.clsConstTaxYear.clsDates.dtmTaxYearStart.AddMonths(CInt(cboToMonth.Text) - 1)
            gobjCYRITO.TorteTecUpdateEntity("Company", gobjGlobalData.CurrentCompany)
            Me.Close()
        End If
    End Sub

    Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

End Class
