Option Strict Off
Option Explicit On

''' <summary>
''' The auto enrolment health check of the current company: its area (section), client number,
''' name and duty start date, and one line (clsSelectionAEHealthCheck) for each of its workers with
''' an auto enrolment date set: contractual enrolment, worker postponement, EJ postponement,
''' jobholder opt-out, or the end date of an auto enrolment pension.
''' </summary>
Partial Friend Class frmAEHealthCheck
    Inherits System.Windows.Forms.Form

    Private Sub frmAEHealthCheck_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim colSections As New CYRITO.clsSections
        Dim colEmployees As New CYRITO.clsEmployees
        Dim colWorkers As New List(Of GalneRen.Payroll.clsSelectionAEHealthCheck)
        Dim strArea As String = ""

        With gobjGlobalData.CurrentCompany
            If gobjCYRITO.TorteTecSelectEntity("Section", CInt(.FKSection), colSections) Then strArea = colSections.Item(1).Section
            lblCompany.Text = "Area: " & strArea & "    Client: " & .ClientNumber & "    Company: " & .CompanyName & "    Duty start: " & DateText(SetDate(.DutyStart))
            If Not gobjCYRITO.TorteTecSelectEntityByFK("Employee", "Company", CInt(.PKCompany), colEmployees) Then Exit Sub
            For Each objEmployee As CYRITO.clsEmployee In colEmployees.CollectionObj
                colWorkers.Add(New GalneRen.Payroll.clsSelectionAEHealthCheck With {.strArea = strArea, .strClientNumber = gobjGlobalData.CurrentCompany.ClientNumber,
                    .strCompanyName = gobjGlobalData.CurrentCompany.CompanyName, .dtmDutyStart = SetDate(gobjGlobalData.CurrentCompany.DutyStart),
                    .strStaffNo = objEmployee.StaffNo, .strSurname = objEmployee.Surname, .strForenames = objEmployee.Forenames,
                    .dtmContractualEnrolment = SetDate(objEmployee.ContractualEnrolment), .dtmWorkerPostponeDate = SetDate(objEmployee.WorkerPostponeDate),
                    .dtmEJPostponementDate = SetDate(objEmployee.EJPostponementDate), .dtmJobholderOptOut = SetDate(objEmployee.JobholderOptOut),
                    .dtmPensionEndDate = AEPensionEndDate(CInt(objEmployee.PKEmployee))})
            Next
        End With

        For Each objWorker As GalneRen.Payroll.clsSelectionAEHealthCheck In colWorkers
            With objWorker
                If .dtmContractualEnrolment <> Date.MinValue Or .dtmWorkerPostponeDate <> Date.MinValue Or .dtmEJPostponementDate <> Date.MinValue _
                   Or .dtmJobholderOptOut <> Date.MinValue Or .dtmPensionEndDate <> Date.MinValue Then
                    lvwWorkers.Items.Add(New System.Windows.Forms.ListViewItem({.strStaffNo, .strSurname, .strForenames, DateText(.dtmContractualEnrolment), DateText(.dtmWorkerPostponeDate),
                                                                                DateText(.dtmEJPostponementDate), DateText(.dtmJobholderOptOut), DateText(.dtmPensionEndDate)}))
                End If
            End With
        Next
    End Sub

    ' The latest end date of the worker's auto enrolment pensions.
    Private Function AEPensionEndDate(ByVal vlngPKEmployee As Integer) As Date
        Dim colEmployeePensionFunds As New CYRITO.clsEmployeePensionFunds
        Dim dtmEnd As Date = Date.MinValue

        If gobjCYRITO.TorteTecSelectEntityByFK("EmployeePensionFund", "Employee", vlngPKEmployee, colEmployeePensionFunds) Then
            For Each objEmployeePensionFund As CYRITO.clsEmployeePensionFund In colEmployeePensionFunds.CollectionObj
                If objEmployeePensionFund.AEPension And SetDate(objEmployeePensionFund.PensionEndDate) > dtmEnd Then dtmEnd = objEmployeePensionFund.PensionEndDate
            Next
        End If
        Return dtmEnd
    End Function

    ' A date the database holds as unset is Date.MinValue on the row.
    Private Function SetDate(ByVal vdtmDate As Date) As Date
        Return If(vdtmDate > GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_CHECKING, vdtmDate, Date.MinValue)
    End Function

    Private Function DateText(ByVal vdtmDate As Date) As String
        Return If(vdtmDate = Date.MinValue, "", Format(vdtmDate, "dd/MM/yyyy"))
    End Function

    Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

End Class
