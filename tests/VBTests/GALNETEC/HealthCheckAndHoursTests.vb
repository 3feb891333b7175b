Imports System.Windows.Forms
Imports GALNETEC

Namespace GALNETEC

    ' Auto Enrolment's AE Health Check of the current company, and the employee hours that the gender pay gap
    ' asks for, on the SQL Server stand-in's payroll database.
    Public Class HealthCheckAndHoursTests
        Implements IDisposable

        Private ReadOnly mcolMessages As New List(Of String)

        Public Sub New()
            UsingPayrollDatabase(
                Sub()
                    gobjGlobalData = New clsGlobalData With {.TaxYear = "2018-2019", .TALMEVIKSystemDate = Today}
                    gobjGlobalData.CurrentUser = New Global.CYRITO.clsUser With {.PKUser = 1, .FKCurrentSection = 1}
                    gobjGlobalData.CurrentEmployee = New Global.CYRITO.clsEmployee With {.PKEmployee = -1}
                    gobjGlobalData.CurrentConfiguration = New Global.CYRITO.clsConfiguration
                    gobjGlobalData.CurrentVariant = New Global.CYRITO.clsVariant
                    gobjCYRITO = New Global.CYRITO.clsQTACBL
                    gobjMessage = New Global.VALDEVEL.Message.clsMessage
                End Sub)
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            DisposeOpenForms()
        End Sub

        ' A company of the user's section, made the current one.
        Private Function AddCompany(ByVal vstrName As String) As Integer
            Dim intPKCompany As Integer = CInt(Execute("INSERT INTO tblCompany (strCompanyName, lngFKSection, strClientNumber, dtmDutyStart) VALUES ('" & vstrName & "', 1, 'C042', '20170401')", "SELECT MAX(lngPKCompany) FROM tblCompany"))
            gobjGlobalData.CurrentCompany = New Global.CYRITO.clsCompany With {.PKCompany = intPKCompany, .CompanyName = vstrName, .FKSection = 1, .ClientNumber = "C042", .DutyStart = #4/1/2017#}
            Return intPKCompany
        End Function

        <Fact>
        Public Sub AEHealthCheck_ListsTheCompanysWorkersWithAutoEnrolmentDates()
            Dim objMDI As New frmMDI
            Dim colShown As New List(Of String)

            UsingPayrollDatabase(
                Sub()
                    Dim intPKCompany As Integer = AddCompany("Check Ltd")
                    ' Enrolled then opted out; no auto enrolment dates; an auto enrolment pension ended.
                    Execute("INSERT INTO tblEmployee (lngFKCompany, strStaffNo, strSurname, strForenames, dtmContractualEnrolment, dtmJobholderOptOut) VALUES (" & intPKCompany & ", 'E1', 'Smith', 'Ann', '20180501', '20180601')",
                            "INSERT INTO tblEmployee (lngFKCompany, strStaffNo, strSurname, strForenames) VALUES (" & intPKCompany & ", 'E2', 'Jones', 'Bob')",
                            "INSERT INTO tblEmployee (lngFKCompany, strStaffNo, strSurname, strForenames) VALUES (" & intPKCompany & ", 'E3', 'Brown', 'Cat')",
                            "INSERT INTO tblEmployeePensionFund (lngFKEmployee, blnAEPension, dtmPensionEndDate) SELECT MAX(lngPKEmployee), 1, '20190105' FROM tblEmployee")
                End Sub)
            OnScreen(Of frmAEHealthCheck)(Sub() objMDI.mnuAEHealthCheckToolStripMenuItem.PerformClick(),
                Sub(frmScreen)
                    colShown.Add(frmScreen.lblCompany.Text)
                    For Each lviWorker As ListViewItem In frmScreen.lvwWorkers.Items
                        colShown.Add(String.Join(",", lviWorker.SubItems.Cast(Of ListViewItem.ListViewSubItem)().Select(Function(s) s.Text)))
                    Next
                End Sub, mcolMessages)
            Assert.Equal({"Area: (None)    Client: C042    Company: Check Ltd    Duty start: 01/04/2017",
                          "E1,Smith,Ann,01/05/2018,,,01/06/2018,", "E3,Brown,Cat,,,,,05/01/2019"}, colShown)
            objMDI.Dispose()
        End Sub

        <Fact>
        Public Sub GenderPayGap_CountsTheHoursEnteredForSalariedEmployeesWithNone()
            Dim objMDI As New frmMDI
            Dim colResults As New List(Of String)
            Dim intPKCompany As Integer
            Dim objTimer As New Timer With {.Interval = 100}

            UsingPayrollDatabase(
                Sub()
                    intPKCompany = AddCompany("Hours Ltd")
                    ' A salaried woman paid 2000.00 a month with no hours; a man paid 2400.00 for 160 hours.
                    Execute("INSERT INTO tblEmployee (lngFKCompany, lngGender, strSurname, lngFKLUPayrollStatus, lngFKLUPayFrequency) VALUES (" & intPKCompany & ", 1, 'Salaried', 1, 1)",
                            "INSERT INTO tblPayHistory (lngFKEmployee, lngFKPayFrequency, dtmStartDate, blnSalaried, dblSalary) SELECT MAX(lngPKEmployee), 1, '20180406', 1, 24000 FROM tblEmployee",
                            "INSERT INTO tblPay (lngFKEmployee, lngFKLUPayFrequency, lngTaxWM, lngPayWM, dtmPayDate, dblBasicHrs, dblBasicPay) SELECT MAX(lngPKEmployee), 1, 12, 12, '20190329', 0, 2000 FROM tblEmployee",
                            "INSERT INTO tblEmployee (lngFKCompany, lngGender, strSurname, lngFKLUPayrollStatus, lngFKLUPayFrequency) VALUES (" & intPKCompany & ", 0, 'Hourly', 1, 1)",
                            "INSERT INTO tblPay (lngFKEmployee, lngFKLUPayFrequency, lngTaxWM, lngPayWM, dtmPayDate, dblBasicHrs, dblBasicPay) SELECT MAX(lngPKEmployee), 1, 12, 12, '20190329', 160, 2400 FROM tblEmployee")
                End Sub)
            AddHandler objTimer.Tick,
                Sub()
                    Dim frmHours As frmUpdateEmployeeHours = Application.OpenForms.OfType(Of frmUpdateEmployeeHours)().FirstOrDefault()
                    If frmHours IsNot Nothing AndAlso frmHours.Visible Then
                        objTimer.Stop()
                        colResults.Add(CStr(frmHours.dgvHours.Rows(0).Cells(0).Value))
                        frmHours.dgvHours.Rows(0).Cells(1).Value = "160"
                        frmHours.cmdUpdate.PerformClick()
                    End If
                End Sub
            objTimer.Start()
            OnScreen(Of Global.TelreNia.frmGenderPayGapResults)(Sub() objMDI.GenderPayGapToolStripMenuItem.PerformClick(),
                Sub(frmScreen) colResults.Add(DirectCast(frmScreen.Controls.Find("lvwResults", True)(0), ListView).Items(0).SubItems(1).Text), mcolMessages)
            objTimer.Stop()
            ' Monthly asked for; her 2000.00 for 160 hours is 12.50 an hour against his 15.00: a mean hourly gap of 16.67%.
            Assert.Equal({"Monthly", "16.67"}, colResults)
            UsingPayrollDatabase(Sub() Assert.Equal(160.0, CDbl(Execute("SELECT dblStdHours FROM tblPayHistory INNER JOIN tblEmployee ON lngPKEmployee = lngFKEmployee WHERE lngFKCompany = " & intPKCompany))))
            objMDI.Dispose()
        End Sub

    End Class

End Namespace
