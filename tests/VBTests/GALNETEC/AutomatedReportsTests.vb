Imports System.Windows.Forms
Imports GALNETEC

Namespace GALNETEC

    ' The automated reports run of the payroll program's Reports > Pay Period menu on the SQL Server stand-in's
    ' payroll database.
    Public Class AutomatedReportsTests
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

        ' The run opens on the current company's section and the company itself, whose keys are Longs (Mono's
        ' SelectedValue matches by Equals); Next lists the company's monthly automated report.
        <Fact>
        Public Sub AutomatedReports_ListTheCurrentCompanysMonthlyReports()
            Dim objMDI As New frmMDI
            Dim colShown As New List(Of String)

            UsingPayrollDatabase(
                Sub()
                    Dim intPKCompany As Integer = CInt(Execute("INSERT INTO tblCompany (strCompanyName, lngFKSection) VALUES ('Auto Ltd', 1)", "SELECT MAX(lngPKCompany) FROM tblCompany"))
                    Execute("INSERT INTO tblUserCompany (lngFKUser, lngFKCompany, blnEmployeeView, blnCompanyView) VALUES (1, " & intPKCompany & ", 1, 1)",
                            "INSERT INTO tblCompanyAutomatedReport (lngFKCompany, lngReportNumber, lngEnumAction, blnCheckingReport, blnFinalReport, lngFKLUPayFrequency, lngenmRecipient) VALUES (" & intPKCompany & ", 2001, 2, 1, 1, 1, 2)")
                    gobjGlobalData.CurrentCompany = New Global.CYRITO.clsCompany With {.PKCompany = intPKCompany, .CompanyName = "Auto Ltd", .FKSection = 1}
                End Sub)
            OnScreen(Of frmGlobalAutomatedReportsProcess)(Sub() objMDI.mnuReportsPayperiodAutomatedReports.PerformClick(),
                Sub(frmScreen)
                    DirectCast(frmScreen.Controls.Find("btnNext", True)(0), Button).PerformClick()
                    For Each dgvRow As DataGridViewRow In frmScreen.dgvAutomatedReports.Rows
                        colShown.Add(dgvRow.Cells("strCompanyName").Value & " " & dgvRow.Cells("strReportName").Value)
                    Next
                End Sub, mcolMessages)
            Assert.Equal({"Auto Ltd HMRC Remittance Report"}, colShown)
            Assert.Empty(mcolMessages)
            objMDI.Dispose()
        End Sub

        ' The pay screen's Pay Spreadsheet for a company sorted by tax period alone, with a division: the CSV lists the
        ' month 1 pay of the employee, under a DIVISION column that holds the division's name.
        <Fact>
        Public Sub PaySpreadsheet_SortedByTaxPeriodAlone_ListsThePayUnderItsDivision()
            Dim objMDI As New frmMDI
            ' A folder under the working one: the program's path check (GalneRen's clsIO) takes a leading "/" off.
            Dim strFolder As String = "PaySpreadsheet" & Guid.NewGuid().ToString("N")

            UsingPayrollDatabase(
                Sub()
                    Dim intPKCompany As Integer = CInt(Execute("INSERT INTO tblCompany (strCompanyName, lngFKSection, blnSortByCurrentTaxPeriod) VALUES ('Sheet Ltd', 1, 1)", "SELECT MAX(lngPKCompany) FROM tblCompany"))
                    Dim intPKDivision As Integer = CInt(Execute("INSERT INTO tblDivision (lngFKCompany, blnModifiable, strDivisionName) VALUES (" & intPKCompany & ", 1, 'North')", "SELECT MAX(lngPKDivision) FROM tblDivision"))
                    Dim intPKEmployee As Integer = CInt(Execute("INSERT INTO tblEmployee (lngFKCompany, lngFKDivision, strStaffNo, strSurname, strForenames, lngFKLUPayrollStatus, lngFKLUPayFrequency, lngLastPayWM) VALUES (" & intPKCompany & ", " & intPKDivision & ", 'S1', 'Payee', 'Pat', 1, 1, 1)", "SELECT MAX(lngPKEmployee) FROM tblEmployee"))
                    Execute("INSERT INTO tblPay (lngFKEmployee, lngFKDivision, lngFKLUPayFrequency, lngTaxWM, lngPayWM, dtmPayDate, lngPayStatus, dblBasicPay, dblTax, dblNetPay) VALUES (" & intPKEmployee & ", " & intPKDivision & ", 1, 1, 1, '2018-04-27', 3, 1000, 200, 800)")
                    Dim colCompanys As New Global.CYRITO.clsCompanys
                    Assert.True(ConnectToDatabase())
                    Assert.True(gobjCYRITO.TorteTecSelectEntity("Company", intPKCompany, colCompanys))
                    gobjGlobalData.CurrentCompany = colCompanys(1)
                End Sub)
            OnScreen(Of frmPaySpreadsheet)(Sub() objMDI.mnuPopupPaySpreadsheet.PerformClick(),
                Sub(frmScreen)
                    frmScreen.txtFolder.Text = strFolder
                    frmScreen.cmdOK.PerformClick()
                End Sub, mcolMessages)
            Dim strLines As String() = IO.File.ReadAllLines(IO.Directory.GetFiles(strFolder).Single())
            Assert.StartsWith("STAFF NO,SURNAME,FORENAMES,DIVISION,PAY WM,", strLines(0))
            Assert.StartsWith("S1,Payee,Pat,North,1,", strLines(1))
            IO.Directory.Delete(strFolder, True)
            objMDI.Dispose()
        End Sub

    End Class

End Namespace
