Imports System.Reflection
Imports GALNETEC

Namespace GALNETEC

    ' The PAYE notices that the payroll program's PDV import reads from HMRC's portal files, on the SQL
    ' Server stand-in's payroll database: tax code notices and student loan notices, each file as the
    ' menu's import hands it on.
    Public Class PDVImportTests
        Implements IDisposable

        Private Const mstrHeader As String = "Event sequence number,Tax year,Employer name,Employer reference,Employee name,Forename,National Insurance number,Payroll ID,"

        Private ReadOnly mcolMessages As New List(Of String)
        Private ReadOnly mstrFile As String = Path.Combine(Path.GetTempPath(), "pdv-" & Guid.NewGuid().ToString("N") & ".csv")

        Public Sub New()
            gobjGlobalData = New clsGlobalData With {.TaxYear = "2018-2019", .TALMEVIKSystemDate = Today, .HideReports = True}
            gobjGlobalData.CurrentUser = New Global.CYRITO.clsUser With {.PKUser = 1, .FKCurrentSection = 1, .UserName = "Tester"}
            gobjGlobalData.CurrentConfiguration = New Global.CYRITO.clsConfiguration
            gobjGlobalData.CurrentVariant = New Global.CYRITO.clsVariant
            gobjCYRITO = New Global.CYRITO.clsQTACBL
            gobjMessage = New Global.VALDEVEL.Message.clsMessage
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            DisposeOpenForms()
            If File.Exists(mstrFile) Then File.Delete(mstrFile)
        End Sub

        ' A company with PAYE reference vstrDistrict/vstrTaxRef and an active employee with payroll ID
        ' vstrPayrollID; returns the employee's key.
        Private Function AddEmployee(ByVal vstrCompany As String, ByVal vstrDistrict As String, ByVal vstrTaxRef As String, ByVal vstrPayrollID As String, ByVal vstrTaxCode As String) As Integer
            If CInt(Execute("SELECT COUNT(*) FROM tblTaxDistrict WHERE strTaxDistrict = '" & vstrDistrict & "'")) = 0 Then
                Execute("INSERT INTO tblTaxDistrict (strTaxDistrict, strDescription) VALUES ('" & vstrDistrict & "', 'Office " & vstrDistrict & "')")
            End If
            If CInt(Execute("SELECT COUNT(*) FROM tblCompany WHERE strCompanyName = '" & vstrCompany & "'")) = 0 Then
                Execute("INSERT INTO tblCompany (strCompanyName, lngFKSection, strTaxRef, lngFKTaxDistrict) SELECT '" & vstrCompany & "', 1, '" & vstrTaxRef & "', MAX(lngPKTaxDistrict) " &
                        "FROM tblTaxDistrict WHERE strTaxDistrict = '" & vstrDistrict & "'")
            End If
            Return CInt(Execute("INSERT INTO tblEmployee (lngFKCompany, lngFKLUPayrollStatus, strSurname, strIRPRNumber, strCurTaxCode) SELECT MAX(lngPKCompany), 1, 'Worker', '" & vstrPayrollID & "', '" & vstrTaxCode & "' " &
                                "FROM tblCompany WHERE strCompanyName = '" & vstrCompany & "'", "SELECT MAX(lngPKEmployee) FROM tblEmployee"))
        End Function

        ' Imports vastrLines as the file the PDV menu's file dialog chose. The window is not disposed:
        ' Mono then fails the next test class's menus on the disposed window.
        Private Sub Import(ByVal ParamArray vastrLines() As String)
            Dim objMDI As New frmMDI

            File.WriteAllLines(mstrFile, vastrLines)
            UsingPayrollDatabase(
                Sub()
                    Assert.True(ConnectToDatabase())
                    Answering.RunAnswering(Sub() GetType(frmMDI).GetMethod("ImportPDVFile", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(objMDI, {mstrFile}), mcolMessages)
                End Sub)
        End Sub

        <Fact>
        Public Sub PortalTaxCodeNotices_ReachOnlyTheEmployerInTheirTaxDistrict_AndAuditThePreviousCode()
            ' Another employer in district 456 has the same reference AB456 and an employee with payroll ID 2.
            Dim intOther As Integer = AddEmployee("Elsewhere Ltd", "456", "AB456", "2", "800L")
            Dim intSmith As Integer = AddEmployee("District Ltd", "123", "AB456", "1", "1000L")

            Import(mstrHeader & "Effective date,Form type,Tax code,Week 1/Month 1,Tax regime,Previous pay,Previous tax,Date of issue",
                   "1,2018-19,District Ltd,123/AB456,Smith,Jane,AB123456C,1,06/06/2018,P6,1185L,,,5000,1000,06/06/2018",
                   "2,2018-19,District Ltd,123/AB456,Brown,John,AB654321C,2,06/06/2018,P6,1185L,,,0,0,06/06/2018")

            UsingPayrollDatabase(
                Sub()
                    Assert.Equal("1185L", Execute("SELECT strNewTaxCode FROM tblEmployee WHERE lngPKEmployee = " & intSmith))
                    ' The P6 with the previous employment's pay audits the code it replaces.
                    Assert.StartsWith("1000L ", CStr(Execute("SELECT strOldValue FROM tblAudit WHERE strChangeDescription LIKE 'PDV:New Tax Code added%' AND lngFKEmployee = " & intSmith)))
                    ' District 123's notice for payroll ID 2 finds no such employee there, and the other district's is left alone.
                    Assert.Equal("", Execute("SELECT strNewTaxCode FROM tblEmployee WHERE lngPKEmployee = " & intOther))
                    Assert.Equal(1, CInt(Execute("SELECT COUNT(*) FROM tblReportPayAnomaly WHERE strAnomaly LIKE '%Could not identify Employee%'")))
                End Sub)
        End Sub

        <Fact>
        Public Sub PortalStudentLoanNotices_AfterAStopNoticeWithoutPlanType_TheNextNoticeIsStillApplied()
            Dim intStop As Integer = AddEmployee("Loans Ltd", "123", "CD789", "1", "1185L")
            Dim intStart As Integer = AddEmployee("Loans Ltd", "123", "CD789", "2", "1185L")
            Execute("UPDATE tblEmployee SET blnStudentLoan = 1 WHERE lngPKEmployee = " & intStop)

            ' The stop notice ends on its empty plan type, which is refused as such.
            Import(mstrHeader & "Start date,Form type,Effective date,Plan type",
                   ",2018-19,Loans Ltd,123/CD789,CD789,Loans Ltd,AB111111C,1,,SL2,06/06/2018,",
                   ",2018-19,Loans Ltd,123/CD789,CD789,Loans Ltd,AB222222C,2,,SL1,06/06/2018,2")

            UsingPayrollDatabase(
                Sub()
                    Assert.Equal({"True", "2018-06-06", CStr(CInt(Global.GalneRen.Payroll.Enums.StudentLoanPlanType.PlanType2))}, {CStr(Execute("SELECT blnStudentLoan FROM tblEmployee WHERE lngPKEmployee = " & intStart)),
                                                               CDate(Execute("SELECT dtmStudentLoanStartDate FROM tblEmployee WHERE lngPKEmployee = " & intStart)).ToString("yyyy-MM-dd"),
                                                               CStr(Execute("SELECT lngenmStudentLoanPlanType FROM tblEmployee WHERE lngPKEmployee = " & intStart))})
                End Sub)
            Assert.Contains(mcolMessages, Function(strMessage) strMessage.StartsWith("1 Employees Updated. 1 Employees with Invalid Data."))
        End Sub

    End Class

End Namespace
