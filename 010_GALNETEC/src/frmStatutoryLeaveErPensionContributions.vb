Option Strict Off
Option Explicit On

Imports GalneRen.Payroll.Enums

''' <summary>
''' Asked during statutory leave, as bulk processing does without asking: in the leave's first
''' period, the fixed employer pension contribution paid for the leave (the latest employer AE
''' contribution offered) is saved on the employee's AE membership; in the period after it ends,
''' the contribution from before the leave, kept with the leave, is put back. ErPensionContributionsAdjusted is the
''' contribution saved; 0 leaves them as calculated.
''' </summary>
Partial Friend Class frmStatutoryLeaveErPensionContributions
    Inherits System.Windows.Forms.Form

    ''' <summary>The kind of statutory leave.</summary>
    Public Property AbsenceType As GalneRen.Payroll.Enums.AbsenceType
    ''' <summary>Which part of the leave the pay falls in.</summary>
    Public Property StatutoryPeriod As GalneRen.Payroll.Enums.StatutoryPeriod
    ''' <summary>Start of the period.</summary>
    Public Property StartDate As Date
    ''' <summary>End of the period.</summary>
    Public Property EndDate As Date
    ''' <summary>The employer contribution entered; 0 for none.</summary>
    Public Property ErPensionContributionsAdjusted As Double

    Private mdrEmployeeAbsence As IXVENOR.Datasets.Standard.dstEmployeeAbsence.tblEmployeeAbsenceRow

    Private Sub frmStatutoryLeaveErPensionContributions_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim dtEmployeeAbsence As New IXVENOR.Datasets.Standard.dstEmployeeAbsence.tblEmployeeAbsenceDataTable

        lblPeriod.Text = AbsenceType.ToString() & " (" & StatutoryPeriod.ToString() & ") " & FormatString(StartDate, "dd/MM/yyyy") & " to " & FormatString(EndDate, "dd/MM/yyyy")
        Try
            If StatutoryPeriod = GalneRen.Payroll.Enums.StatutoryPeriod.FirstPeriod Then
                txtContribution.Text = VALRAVAN.clsEmployeePensionFund.GetLatestEmployerAEPensionContribution(CInt(gobjGlobalData.CurrentEmployee.PKEmployee)).ToString("0.00")
            ElseIf StatutoryPeriod = GalneRen.Payroll.Enums.StatutoryPeriod.PeriodAfterEnd AndAlso
                New VALRAVAN.clsEmployeeAbsence().GetEmployeeAbsenceERPensionByEmployeeAndDate(CInt(gobjGlobalData.CurrentEmployee.PKEmployee), StartDate, dtEmployeeAbsence) AndAlso dtEmployeeAbsence.Count > 0 Then
                mdrEmployeeAbsence = dtEmployeeAbsence(0)
                txtContribution.Text = mdrEmployeeAbsence.dblERPensionContributionBeforeStatutoryLeave.ToString("0.00")
                txtContribution.ReadOnly = True
            End If
        Catch ex As Exception
            gobjMessage.DisplayExceptionError(ex)
        End Try
    End Sub

    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
        Dim lsBLLMessage As New List(Of VALRAVAN.clsBLLMessage)
        Dim blnSaved As Boolean

        Try
            If StatutoryPeriod = GalneRen.Payroll.Enums.StatutoryPeriod.FirstPeriod AndAlso IsNumeric(txtContribution.Text) AndAlso CDbl(txtContribution.Text) > 0 Then
                blnSaved = New VALRAVAN.clsEmployeePensionFund().SaveERPensionForStatutoryLeave(CDbl(txtContribution.Text), AbsenceType, StartDate, EndDate, CInt(gobjGlobalData.CurrentEmployee.PKEmployee), lsBLLMessage)
            ElseIf mdrEmployeeAbsence IsNot Nothing Then
                blnSaved = New VALRAVAN.clsEmployeePensionFund().UpdateERPensionFromEmployeeAbsence(mdrEmployeeAbsence, CInt(gobjGlobalData.CurrentEmployee.PKEmployee), lsBLLMessage)
            End If
            If blnSaved And lsBLLMessage.Count = 0 Then ErPensionContributionsAdjusted = CDbl(txtContribution.Text)
            If lsBLLMessage.Count > 0 Then DisplayWarningMessage(lsBLLMessage(0).MessageDescription)
        Catch ex As Exception
            gobjMessage.DisplayExceptionError(ex)
        End Try
        Me.Close()
    End Sub

    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        ErPensionContributionsAdjusted = 0
        Me.Close()
    End Sub

End Class
