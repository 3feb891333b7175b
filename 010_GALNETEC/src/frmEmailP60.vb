Option Strict Off
Option Explicit On

''' <summary>
''' E-mails P60s: the tax year's P60 (report 172) of each employee of the current company on the
''' pay frequency who has an e-mail address, as a PDF (modEmailing.EmailEmployeeReport).
''' </summary>
Partial Friend Class frmEmailP60
    Inherits System.Windows.Forms.Form

    Private Sub frmEmailP60_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim objComboBox As New VALDEVEL.clsComboBox

        lblCompany.Text = gobjGlobalData.CurrentCompany.CompanyName
        objComboBox.cboControl = cboPayFrequency
        objComboBox.PopulateLUPayFrequencys(objComboBox)
    End Sub

    Private Sub cmdSend_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSend.Click
        Dim enmPayFrequency As GalneRen.Payroll.Enums.PayFrequency = CType(cboPayFrequency.SelectedValue, GalneRen.Payroll.Enums.PayFrequency)
        Dim intLastPeriod As Integer = If(GalneRen.Payroll.clsPayFrequency.GetWeekOrMonthDescriptionFromEnum(enmPayFrequency) = "Week", 52, 12)
        Dim intEmployees As Integer
        Dim intSent As Integer

        On Error GoTo ErrHandler
        Cursor = Cursors.WaitCursor
        intSent = EmailPayFrequencyEmployeesReport(172, enmPayFrequency, 1, intLastPeriod, GalneRen.Payroll.Enums.EmailFunction.P60, "Email P60", intEmployees)
        Cursor = Cursors.Default
        lblResult.Text = intSent & " of " & intEmployees & " P60s e-mailed."
        Exit Sub
ErrHandler:
        Cursor = Cursors.Default
        If UCase(Err.Source) = "GALNETEC" Then Err.Source = "frmEmailP60.cmdSend_Click"
        DisplayErrorMessage(Err)
    End Sub

    Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

End Class
