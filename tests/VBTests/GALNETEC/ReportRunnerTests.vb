Imports GALNETEC

Namespace GALNETEC

    ' The report runner on the SQL Server stand-in's payroll database: the BACS list (report 24 of the
    ' database script) reads its query for the chosen company and hands the rows to the report viewer.
    Public Class ReportRunnerTests
        Implements IDisposable

        Private ReadOnly mcolMessages As New List(Of String)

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
        End Sub

        <Fact>
        Public Sub BACSList_ShowsTheChosenCompanysPaysMadeByBACS_WithTheirBankDetails()
            Dim objMDI As New frmMDI
            Dim intPKCompany As Integer

            UsingPayrollDatabase(
                Sub()
                    Execute("INSERT INTO tblLUBank (strBankName, strBankSortCode) VALUES ('Test Bank', '12-34-56')",
                            "INSERT INTO tblBankAccount (lngFKLUBank, strBankAccountNo, strBankAccountName) SELECT MAX(lngPKLUBank), '12345678', 'J SMITH' FROM tblLUBank")
                    ' Smith is paid by BACS (6) and Jones by cheque (2) in the chosen company; Other Ltd's employee by BACS.
                    For Each astrPay As String() In {({"Bacs Ltd", "Smith", "6", "812.5"}), ({"Bacs Ltd", "Jones", "2", "700"}), ({"Other Ltd", "Brown", "6", "900"})}
                        If CInt(Execute("SELECT COUNT(*) FROM tblCompany WHERE strCompanyName = '" & astrPay(0) & "'")) = 0 Then
                            Execute("INSERT INTO tblCompany (strCompanyName, lngFKSection) VALUES ('" & astrPay(0) & "', 1)")
                        End If
                        Execute("INSERT INTO tblEmployee (lngFKCompany, lngFKBankAccount, strSurname) SELECT MAX(lngPKCompany), (SELECT MAX(lngPKBankAccount) FROM tblBankAccount), '" & astrPay(1) & "' " &
                                "FROM tblCompany WHERE strCompanyName = '" & astrPay(0) & "'",
                                "INSERT INTO tblPay (lngFKEmployee, lngFKLUPayFrequency, lngFKLUPaymentMethod, lngTaxWM, dtmPayDate, dblNetPay) " &
                                "SELECT MAX(lngPKEmployee), 1, " & astrPay(2) & ", 3, '20180622', " & astrPay(3) & " FROM tblEmployee")
                    Next
                    intPKCompany = CInt(Execute("SELECT MAX(lngPKCompany) FROM tblCompany WHERE strCompanyName = 'Bacs Ltd'"))
                End Sub)
            gobjGlobalData.CurrentCompany = New Global.CYRITO.clsCompany With {.PKCompany = intPKCompany, .CompanyName = "Bacs Ltd", .FKSection = 1}

            ' The viewer is shown modeless, so it is read once the menu's call has returned.
            UsingPayrollDatabase(
                Sub()
                    Assert.True(ConnectToDatabase())
                    Answering.RunAnswering(Sub() objMDI.OpenBacsExportForm(New Global.GalneRen.Payroll.clsSelectionActivity), mcolMessages)
                End Sub)
            Dim frmScreen As frmReportViewer = Windows.Forms.Application.OpenForms.OfType(Of frmReportViewer)().Single()
            Dim dstReport As DataSet = DirectCast(DirectCast(frmScreen.crvReport.ReportSource, CrystalDecisions.CrystalReports.Engine.ReportDocument).DataSource, DataSet)

            Assert.Empty(mcolMessages)
            Assert.Equal("BACS File Listing", frmScreen.Text)
            Dim dtbRows As DataTable = dstReport.Tables("qryReportBACSFileListing")
            Assert.Equal(1, dtbRows.Rows.Count)
            Assert.Equal({"Smith", "12-34-56", "12345678", "812.5"}, {"strSurname", "strBankSortCode", "strBankAccountNo", "dblNetPay"}.Select(Function(vstrColumn) CStr(dtbRows.Rows(0)(vstrColumn))))
            objMDI.Dispose()
        End Sub

    End Class

End Namespace
