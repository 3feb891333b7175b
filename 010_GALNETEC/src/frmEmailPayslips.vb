Option Strict Off
Option Explicit On

''' <summary>
''' E-mails the payslips of the selection handed over: those of the tax period chosen, to each
''' employee of the current company on the pay frequency who has an e-mail address, as PDFs
''' (modEmailing.EmailEmployeeReport, with the e-mail payslip, report 195).
''' </summary>
Partial Friend Class frmEmailPayslips
    Inherits System.Windows.Forms.Form

    ''' <summary>The selection made in My Activities, or Nothing.</summary>
    Public Property SelectionActivity As GalneRen.Payroll.clsSelectionActivity

    Private Sub frmEmailPayslips_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim objComboBox As New VALDEVEL.clsComboBox

        lblCompany.Text = gobjGlobalData.CurrentCompany.CompanyName
        objComboBox.cboControl = cboPayFrequency
        objComboBox.PopulateLUPayFrequencys(objComboBox)
        If SelectionActivity IsNot Nothing Then cboPayFrequency.SelectedValue = CInt(SelectionActivity.enmPayFrequency)
        PopulatePeriods()
    End Sub

    Private Sub cboPayFrequency_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboPayFrequency.SelectionChangeCommitted
        PopulatePeriods()
    End Sub

    ''' <summary>The periods of the frequency, on the selection's period or the company's usual one.</summary>
    Private Sub PopulatePeriods()
        Dim objComboBox As New VALDEVEL.clsComboBox
        Dim enmPayFrequency As GalneRen.Payroll.Enums.PayFrequency = CType(cboPayFrequency.SelectedValue, GalneRen.Payroll.Enums.PayFrequency)

        objComboBox.cboControl = cboPeriod
        objComboBox.PopulatePayPeriods(objComboBox, enmPayFrequency, SelectionActivity)
        If SelectionActivity Is Nothing Then
            objComboBox.SetPopularPayPeriod(objComboBox, New GalneRen.Payroll.clsSelection With {.intFKCompany = CInt(gobjGlobalData.CurrentCompany.PKCompany), .enmPayFrequency = enmPayFrequency})
        End If
    End Sub

    Private Sub cmdSend_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSend.Click
        Dim intEmployees As Integer
        Dim intSent As Integer

        On Error GoTo ErrHandler
        If cboPeriod.Text = "" Then
            DisplayValidationMessage("Please choose the tax period of the payslips.")
            Exit Sub
        End If
        Cursor = Cursors.WaitCursor
        intSent = EmailPayFrequencyEmployeesReport(195, CType(cboPayFrequency.SelectedValue, GalneRen.Payroll.Enums.PayFrequency), CInt(cboPeriod.Text), CInt(cboPeriod.Text),
                                                   GalneRen.Payroll.Enums.EmailFunction.Payslip, "Email Payslips", intEmployees)
        Cursor = Cursors.Default
        lblResult.Text = intSent & " of " & intEmployees & " payslips e-mailed."
        Exit Sub
ErrHandler:
        Cursor = Cursors.Default
        If UCase(Err.Source) = "GALNETEC" Then Err.Source = "frmEmailPayslips.cmdSend_Click"
        DisplayErrorMessage(Err)
    End Sub

    Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

End Class
