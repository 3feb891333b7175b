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

    End Class

End Namespace
