Option Strict Off
Option Explicit On

''' <summary>
''' E-mails P45s: the P45 (report 163) of each leaver of the current company in the tax period
''' and pay frequency (VALRAVAN.clsEmployee.GetEmployeesForEmailP45ByCompany), as a PDF to the
''' leaver's e-mail address (modEmailing.EmailEmployeeReport).
''' </summary>
Partial Friend Class frmEmailP45
    Inherits System.Windows.Forms.Form

    Private Sub frmEmailP45_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim objComboBox As New VALDEVEL.clsComboBox

        lblCompany.Text = gobjGlobalData.CurrentCompany.CompanyName
        objComboBox.cboControl = cboPayFrequency
        objComboBox.PopulateLUPayFrequencys(objComboBox)
        PopulatePeriods()
    End Sub

    Private Sub cboPayFrequency_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboPayFrequency.SelectionChangeCommitted
        PopulatePeriods()
    End Sub

    Private Sub PopulatePeriods()
        Dim objComboBox As New VALDEVEL.clsComboBox
        Dim enmPayFrequency As GalneRen.Payroll.Enums.PayFrequency = CType(cboPayFrequency.SelectedValue, GalneRen.Payroll.Enums.PayFrequency)

        objComboBox.cboControl = cboPeriod
        objComboBox.PopulatePayPeriods(objComboBox, enmPayFrequency, Nothing)
        objComboBox.SetPopularPayPeriod(objComboBox, New GalneRen.Payroll.clsSelection With {.intFKCompany = CInt(gobjGlobalData.CurrentCompany.PKCompany), .enmPayFrequency = enmPayFrequency})
    End Sub

    Private Sub cmdSend_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSend.Click
        Dim dtLeavers As New IXVENOR.Datasets.Extended.dstxEmployeesForEmailP45ByCompany.spxSelectEmployeesForEmailP45ByCompanyDataTable
        Dim enmPayFrequency As GalneRen.Payroll.Enums.PayFrequency = CType(cboPayFrequency.SelectedValue, GalneRen.Payroll.Enums.PayFrequency)
        Dim intSent As Integer

        On Error GoTo ErrHandler
        If cboPeriod.Text = "" Then
            DisplayValidationMessage("Please choose the tax period of the leavers.")
            Exit Sub
        End If
        Cursor = Cursors.WaitCursor
        Call New VALRAVAN.clsEmployee().GetEmployeesForEmailP45ByCompany(CInt(gobjGlobalData.CurrentCompany.PKCompany), 0, 0, 0, 0, chkAlreadySent.Checked, CInt(cboPeriod.Text), CInt(enmPayFrequency), dtLeavers)
        For Each rowLeaver As IXVENOR.Datasets.Extended.dstxEmployeesForEmailP45ByCompany.spxSelectEmployeesForEmailP45ByCompanyRow In dtLeavers
            If EmailEmployeeReport(rowLeaver.lngPKEmployee, 163, enmPayFrequency, CInt(cboPeriod.Text), CInt(cboPeriod.Text), GalneRen.Payroll.Enums.EmailFunction.P45, "Email P45") Then intSent += 1
        Next
        Cursor = Cursors.Default
        lblResult.Text = intSent & " of " & dtLeavers.Rows.Count & " P45s e-mailed."
        Exit Sub
ErrHandler:
        Cursor = Cursors.Default
        If UCase(Err.Source) = "GALNETEC" Then Err.Source = "frmEmailP45.cmdSend_Click"
        DisplayErrorMessage(Err)
    End Sub

    Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

End Class
