Imports System.Windows.Forms
Imports GALNETEC

Namespace GALNETEC

    ' The export and details screens of the payroll program's Reports menus on the SQL Server stand-in's payroll
    ' database: the employee details spreadsheet (Global), the payslip count export (Bureau) and the subcontractor
    ' details (Employee print).
    Public Class ReportExportsTests
        Implements IDisposable

        Private ReadOnly mcolMessages As New List(Of String)
        Private ReadOnly mstrFile As String = Path.Combine(Path.GetTempPath(), "report-export-" & Guid.NewGuid().ToString("N") & ".csv")

        Public Sub New()
            gobjGlobalData = New clsGlobalData With {.TaxYear = "2018-2019", .TALMEVIKSystemDate = Today}
            gobjGlobalData.CurrentUser = New Global.CYRITO.clsUser With {.PKUser = 1, .FKCurrentSection = 1}
            gobjGlobalData.CurrentConfiguration = New Global.CYRITO.clsConfiguration
            gobjGlobalData.CurrentVariant = New Global.CYRITO.clsVariant
            gobjCYRITO = New Global.CYRITO.clsQTACBL
            gobjMessage = New Global.VALDEVEL.Message.clsMessage
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            DisposeOpenForms()
            File.Delete(mstrFile)
        End Sub

        ' A company with an employee paid on each date; its key.
        Private Function AddCompany(ByVal vstrCompany As String, ByVal vstrSurname As String, ByVal ParamArray vstrPayDates() As String) As Integer
            Dim intPKCompany As Integer

            UsingPayrollDatabase(
                Sub()
                    intPKCompany = CInt(Execute("INSERT INTO tblCompany (strCompanyName, lngFKSection) VALUES ('" & vstrCompany & "', 1)", "SELECT MAX(lngPKCompany) FROM tblCompany"))
                    Execute("INSERT INTO tblUserCompany (lngFKUser, lngFKCompany, blnEmployeeView, blnCompanyView) VALUES (1, " & intPKCompany & ", 1, 1)",
                            "INSERT INTO tblEmployee (lngFKCompany, strStaffNo, strSurname) VALUES (" & intPKCompany & ", 'S1', '" & vstrSurname & "')")
                    For Each strPayDate As String In vstrPayDates
                        Execute("INSERT INTO tblPay (lngFKEmployee, lngFKLUPayFrequency, lngPayStatus, dtmPayDate) SELECT MAX(lngPKEmployee), 1, 3, '" & strPayDate & "' FROM tblEmployee")
                    Next
                End Sub)
            Return intPKCompany
        End Function

        <Fact>
        Public Sub EmployeeDetailsSpreadsheet_WritesEveryCompanysEmployees()
            Dim objMDI As New frmMDI

            AddCompany("Details One Ltd", "Archer")
            AddCompany("Details Two Ltd", "Baker")
            OnScreen(Of frmEmployeeDetailsSpreadsheet)(Sub() objMDI.EmployeeDetailsSpreadsheetToolStripMenuItem.PerformClick(),
                Sub(frmScreen)
                    frmScreen.txtFile.Text = mstrFile
                    frmScreen.cmdCreate.PerformClick()
                End Sub, mcolMessages)
            Dim strLines() As String = File.ReadAllLines(mstrFile)
            Dim intSurname As Integer = Array.IndexOf(strLines(0).Split(","c), "Surname")
            Dim colSurnames As List(Of String) = strLines.Skip(1).Select(Function(vstrLine) vstrLine.Split(","c)(intSurname)).ToList()
            Assert.Equal({"Successfully exported"}, mcolMessages)
            Assert.Contains("Archer", colSurnames)
            Assert.Contains("Baker", colSurnames)
            objMDI.Dispose()
        End Sub

        <Fact>
        Public Sub PayslipCountExport_CountsEachCompanysPaysOfTheTaxYear()
            Dim objMDI As New frmMDI

            AddCompany("Count Ltd", "Cooper", "20180622", "20180720", "20190410")
            OnScreen(Of frmPayslipCountExport)(Sub() objMDI.PayslipCountExportToolStripMenuItem.PerformClick(),
                Sub(frmScreen)
                    frmScreen.txtFile.Text = mstrFile
                    frmScreen.cmdExport.PerformClick()
                End Sub, mcolMessages)
            Dim strLines() As String = File.ReadAllLines(mstrFile)
            Assert.Equal({"Successfully exported"}, mcolMessages)
            Assert.Equal("Company,Payslips", strLines(0))
            Assert.Contains("Count Ltd,2", strLines)
            objMDI.Dispose()
        End Sub

        <Fact>
        Public Sub SubcontractorDetails_ShowTheSubcontractorsPaymentsMaterialsAndTax()
            Dim objMDI As New frmMDI
            Dim colShown As New List(Of String)
            Dim intPKCompany As Integer = AddCompany("Builders Ltd", "Mason")

            UsingPayrollDatabase(
                Sub()
                    Execute("UPDATE tblEmployee SET blnQPayMode = 1, blnSubcontractor = 1, strCurTaxCode = 'CT', strTradingName = 'Mason Bros' WHERE lngFKCompany = " & intPKCompany,
                            "INSERT INTO tblAdditionDeduction (lngFKCompany, blnCISDedn) VALUES (" & intPKCompany & ", 1)")
                    For Each strPay As String In {"1000, 200", "500, 100"}
                        Execute("INSERT INTO tblPay (lngFKEmployee, lngFKLUPayFrequency, lngPayStatus, dtmPayDate, dblGrossPay, dblTax) SELECT MAX(lngPKEmployee), 1, 3, '20180622', " & strPay & " FROM tblEmployee",
                                "INSERT INTO tblPayAdditionDeduction (lngFKPay, lngFKAdditionDeduction, dblAmount, blnCISDedn) SELECT MAX(lngPKPay), (SELECT MAX(lngPKAdditionDeduction) FROM tblAdditionDeduction), 150, 1 FROM tblPay")
                    Next
                End Sub)
            gobjGlobalData.CurrentCompany = New Global.CYRITO.clsCompany With {.PKCompany = intPKCompany, .CompanyName = "Builders Ltd", .FKSection = 1}
            OnScreen(Of frmCISSubcontractorDetails)(Sub() objMDI.SubcontractorDetailsToolStripMenuItem.PerformClick(),
                Sub(frmScreen)
                    For Each lviRow As ListViewItem In frmScreen.lvwSubcontractors.Items
                        colShown.Add(String.Join(" ", lviRow.SubItems.Cast(Of ListViewItem.ListViewSubItem)().Select(Function(lvsCell) lvsCell.Text)))
                    Next
                End Sub, mcolMessages)
            Assert.Empty(mcolMessages)
            Assert.Equal({"S1 Mason  Mason Bros 1500.00 300.00 300.00"}, colShown)
            objMDI.Dispose()
        End Sub

    End Class

End Namespace
