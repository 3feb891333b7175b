Imports System.Windows.Forms
Imports GALNETEC

Namespace GALNETEC

    ' The report jobs of the payroll program's menus on the SQL Server stand-in's payroll database: the
    ' gender pay gap of the company's active employees, the EOY totals and the Sage journal of a month's totals.
    Public Class ReportJobsTests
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
            Dim intPKCompany As Integer = CInt(Execute("INSERT INTO tblCompany (strCompanyName, lngFKSection) VALUES ('" & vstrName & "', 1)", "SELECT MAX(lngPKCompany) FROM tblCompany"))
            Execute("INSERT INTO tblUserCompany (lngFKUser, lngFKCompany, blnEmployeeView, blnCompanyView) VALUES (1, " & intPKCompany & ", 1, 1)")
            gobjGlobalData.CurrentCompany = New Global.CYRITO.clsCompany With {.PKCompany = intPKCompany, .CompanyName = vstrName, .FKSection = 1}
            Return intPKCompany
        End Function

        <Fact>
        Public Sub CompanyGenderPayGap_ShowsTheGapOfTheActiveEmployeesFinalPeriodPay()
            Dim objMDI As New frmMDI
            Dim colResults As New List(Of String)

            UsingPayrollDatabase(
                Sub()
                    Dim intPKCompany As Integer = AddCompany("Gap Ltd")
                    ' Women at 10.00 and 12.00 an hour, men at 15.00 and 13.00, paid monthly in month 12.
                    For Each astrEmployee As String() In {({"1", "1", "160", "1600"}), ({"1", "1", "150", "1800"}), ({"0", "1", "160", "2400"}), ({"0", "1", "100", "1300"})}
                        Execute("INSERT INTO tblEmployee (lngFKCompany, lngGender, strSurname, lngFKLUPayrollStatus) VALUES (" & intPKCompany & ", " & astrEmployee(0) & ", 'Worker', " & astrEmployee(1) & ")",
                                "INSERT INTO tblPay (lngFKEmployee, lngFKLUPayFrequency, lngTaxWM, lngPayWM, dtmPayDate, dblBasicHrs, dblBasicPay) " &
                                "SELECT MAX(lngPKEmployee), 1, 12, 12, '20190329', " & astrEmployee(2) & ", " & astrEmployee(3) & " FROM tblEmployee")
                    Next
                End Sub)
            OnScreen(Of Global.TelreNia.frmGenderPayGapResults)(Sub() objMDI.GenderPayGapToolStripMenuItem.PerformClick(),
                Sub(frmScreen)
                    For Each lviResult As ListViewItem In DirectCast(frmScreen.Controls.Find("lvwResults", True)(0), ListView).Items
                        colResults.Add(lviResult.SubItems(1).Text)
                    Next
                End Sub, mcolMessages)
            ' The mean hourly gap, then the proportions of women in the lower and upper pay quartiles.
            Assert.Equal({"21.43", "14", "11"}, colResults.Take(3))
            objMDI.Dispose()
        End Sub

        <Fact>
        Public Sub RemittanceAdviceEOYTotals_ListsTheCompanysMonthsInOrder()
            Dim objMDI As New frmMDI
            Dim colShown As New List(Of String)

            UsingPayrollDatabase(
                Sub()
                    Dim intPKCompany As Integer = AddCompany("Totals Ltd")
                    Execute("INSERT INTO tblEOYTotal (lngFKCompany, lngMonthNumber, dblCalculatedIRReturns, dblSSPRecovery) VALUES (" & intPKCompany & ", 2, 812.4, 0)",
                            "INSERT INTO tblEOYTotal (lngFKCompany, lngMonthNumber, dblCalculatedIRReturns, dblSSPRecovery) VALUES (" & intPKCompany & ", 1, 790, 45.5)")
                End Sub)
            OnScreen(Of frmEOYTotals)(Sub() objMDI.mnuReportsPayperiodRemittanceadviceEOYTotals.PerformClick(),
                Sub(frmScreen)
                    For Each lviMonth As ListViewItem In frmScreen.lvwTotals.Items
                        colShown.Add(lviMonth.Text & " " & lviMonth.SubItems(1).Text & " " & lviMonth.SubItems(2).Text)
                    Next
                End Sub, mcolMessages)
            Assert.Equal({"1 790.00 45.50", "2 812.40 0.00"}, colShown)
            objMDI.Dispose()
        End Sub

        <Fact>
        Public Sub SageJournalExport_WritesTheMonthsRecoveriesToTheirLedgerCodes()
            Dim strFolder As String = Path.Combine(Path.GetTempPath(), "sagejournal-" & Guid.NewGuid().ToString("N"))
            Dim frmScreen As New frmSageJournalExport

            UsingPayrollDatabase(
                Sub()
                    Dim intPKCompany As Integer = AddCompany("Sage Ltd")
                    ' Month 3's statutory sick pay recovered, its P32 run; the company's balance sheet and profit and loss ledger codes for it.
                    Execute("INSERT INTO tblEOYTotal (lngFKCompany, lngMonthNumber, dblSSPRecovery, dblCalculatedIRReturns) VALUES (" & intPKCompany & ", 3, 45.5, 900)",
                            "INSERT INTO tblGeneralLedger (lngFKCompany, strGLCode, strGLDescription) VALUES (" & intPKCompany & ", '2210', 'SSP recoverable')",
                            "INSERT INTO tblGeneralLedger (lngFKCompany, strGLCode, strGLDescription) VALUES (" & intPKCompany & ", '7010', 'SSP recovered')",
                            "INSERT INTO tblCompanyStandardGL (lngFKCompany, lngFKBS_SSPRecovery, lngFKPL_SSPRecovery) SELECT " & intPKCompany & ", MIN(lngPKGeneralLedger), MAX(lngPKGeneralLedger) " &
                            "FROM tblGeneralLedger WHERE lngFKCompany = " & intPKCompany)
                    gobjGlobalData.CurrentConfiguration.SageJournalPath = strFolder
                    Assert.True(ConnectToDatabase())
                    ' Its load lists the months, then looks for the pay screen of the main window, not open here.
                    Answering.RunAnswering(Sub() frmScreen.Show(), mcolMessages)
                    frmScreen.cboPayPeriod.SelectedIndex = 2
                    frmScreen.mecJournalDate.Text = "30/06/2018"
                    frmScreen.txtReference.Text = "PAYJUN"
                    Answering.RunAnswering(Sub() frmScreen.cmdExport.PerformClick(), mcolMessages)
                    Try
                        Assert.Contains("File Created.", mcolMessages)
                        ' Debited to the balance sheet code and credited to the profit and loss code, with the journal date and reference.
                        Assert.Equal({"Type,Account Reference,Nominal A/C Ref,Department Code,Date,Reference,Details,Net Amount,Tax Code,Tax Amount",
                                      "JD,,2210,,30/06/2018,PAYJUN,SSP Recovery,45.50,T9,0.00", "JC,,7010,,30/06/2018,PAYJUN,SSP Recovery,45.50,T9,0.00"},
                                     File.ReadAllLines(Path.Combine(strFolder, intPKCompany & " Sage Ltd 3.csv")))
                    Finally
                        If Directory.Exists(strFolder) Then Directory.Delete(strFolder, True)
                    End Try
                End Sub)
        End Sub

    End Class

End Namespace
