Imports System.Reflection
Imports System.Windows.Forms
Imports GALNETEC

Namespace GALNETEC

    ' The payroll program (010) with no SQL Server: the start's own rules, and its screens' jobs as their
    ' menu items and callers reach them. Message boxes the program shows are closed by a timer and their
    ' texts kept for the checks.
    Public Class GALNETECTests
        Implements IDisposable

        Private ReadOnly mcolMessages As New List(Of String)

        Public Sub New()
            gobjGlobalData = New clsGlobalData With {.TaxYear = "2018-2019", .TALMEVIKSystemDate = Today}
            gobjGlobalData.CurrentUser = New Global.CYRITO.clsUser
            gobjGlobalData.CurrentCompany = New Global.CYRITO.clsCompany With {.PKCompany = 1, .CompanyName = "Test Company"}
            gobjGlobalData.CurrentEmployee = New Global.CYRITO.clsEmployee With {.PKEmployee = -1}
            gobjGlobalData.CurrentConfiguration = New Global.CYRITO.clsConfiguration
            gobjGlobalData.CurrentVariant = New Global.CYRITO.clsVariant
            ' The trial that the program's own first start on the fresh database set up.
            gobjGlobalData.RegistrationDetails = FirstStart().RegistrationDetails
            gobjGlobalData.DemoMode = FirstStart().DemoMode
            gobjGlobalData.MaxEmployees = FirstStart().MaxEmployees
            gobjCYRITO = New Global.CYRITO.clsQTACBL
            gobjMessage = New Global.VALDEVEL.Message.clsMessage
            gObjReportValues = New clsReportValues
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            DisposeOpenForms()
        End Sub

        Private Sub RunAnswering(ByVal vAction As Action)
            Answering.RunAnswering(vAction, mcolMessages)
        End Sub

        <Fact>
        Public Sub IsPINValid_RefusesAMadeUpPINWrongCheckLettersAndAnUnknownProductCode()
            Assert.False(modMain.IsPINValid("1234567890123456"))
            Assert.False(modMain.IsPINValid("123456ZZ9010ZZ05"))
            ' Product codes begin with 8 or 9; 9700 is refused too.
            Assert.False(modMain.IsPINValid("123456ZZ7010ZZ05"))
            Assert.False(modMain.IsPINValid("123456ZZ9700ZZ05"))
        End Sub

        <Fact>
        Public Sub GetDatabaseName_ReadsTheNameWithoutMdfFromDatafilesPayrollIni()
            ' The program reads My.Application.Info.DirectoryPath & "\datafiles\payroll.ini".
            Dim strFolder As String = Path.Combine(New ApplicationServices.ApplicationBase().Info.DirectoryPath, "datafiles")
            Dim strName As String = ""
            ' The shipped file beside the tests is put back afterwards.
            Dim strShipped As String = File.ReadAllText(Path.Combine(strFolder, "payroll.ini"))
            File.WriteAllLines(Path.Combine(strFolder, "payroll.ini"), {"[Database]", "Datasource=localhost", "DatabaseName=TALMEVIK1819.mdf"})
            Try
                Assert.True(modMain.GetDatabaseName(strName))
                Assert.Equal("TALMEVIK1819", strName)
            Finally
                File.WriteAllText(Path.Combine(strFolder, "payroll.ini"), strShipped)
            End Try
        End Sub

        <Fact>
        Public Sub DatabaseVersion_ComparesWithTheProgramByMajorAndMinor()
            Dim intDBMinor As Integer
            Dim objProgramVersion As Version = GetType(clsGlobalData).Assembly.GetName().Version

            ' Sub Main upgrades the database when its minor version is below the program's.
            gobjGlobalData.CurrentConfiguration.Version = "11.2.0.7"
            Assert.Equal(objProgramVersion.Major & "." & objProgramVersion.Minor, DatabaseMajorMinorVersion(intDBMinor))
            Assert.Equal(objProgramVersion.Minor, intDBMinor)
            gobjGlobalData.CurrentConfiguration.Version = "11.1.0.7"
            DatabaseMajorMinorVersion(intDBMinor)
            Assert.True(intDBMinor < objProgramVersion.Minor)
        End Sub

        <Fact>
        Public Sub CalculateQualifyingDays_CountsTheDaysOfTheWeekdayMask_AndNoneForAnEmptyMask()
            Assert.Equal(2, CalculateQualifyingDays(5))
            Assert.Equal(0, CalculateQualifyingDays(0))
        End Sub

        <Fact>
        Public Sub CurrentPayRate_IsTheLatestRateBeforeTheLastPay_SkippingOnlyTheDeletedPKs()
            Dim colPayHistorys As New Global.CYRITO.clsPayHistorys
            Dim intPKEmployee As Integer
            Dim intPayFrequency As Integer

            UsingPayrollDatabase(
                Sub()
                    Assert.True(ConnectToDatabase())
                    intPKEmployee = CInt(Execute("INSERT INTO tblEmployee (lngFKCompany, strStaffNo) VALUES (1, 'RATE1')",
                                                 "INSERT INTO tblPay (lngFKEmployee, lngFKLUPayFrequency, lngPayWM, dtmPayDate) SELECT MAX(lngPKEmployee), 1, 1, '20180430' FROM tblEmployee",
                                                 "SELECT MAX(lngPKEmployee) FROM tblEmployee"))
                    ' Rates 2 and 3 started before the last pay, 3 the later; deleted 13 is not 3.
                    With colPayHistorys.Add()
                        .PKPayHistory = 2
                        .StartDate = #4/6/2018#
                    End With
                    With colPayHistorys.Add()
                        .PKPayHistory = 3
                        .StartDate = #4/20/2018#
                    End With
                    Assert.Equal(3, ReturnCurrentPayRatePK(intPKEmployee, colPayHistorys, intPayFrequency, False, "13"))
                    Assert.Equal(2, ReturnCurrentPayRatePK(intPKEmployee, colPayHistorys, intPayFrequency, False, "3,13"))
                End Sub)
        End Sub

        <Fact>
        Public Sub HolidayAddition_ThatPaysTheAccrualOut_IsNoHolidayPayWhenTheCompanyReleasesTheAccrualFromBatches()
            UsingPayrollDatabase(
                Sub()
                    Assert.True(ConnectToDatabase())
                    gobjGlobalData.CurrentCompany = New Global.CYRITO.clsCompany With {.CalculationType = 1, .AllowHolAccRelease = True,
                        .PKCompany = CInt(Execute("INSERT INTO tblCompany (strCompanyName, lngFKSection) VALUES ('Release Ltd', 1)", "SELECT MAX(lngPKCompany) FROM tblCompany"))}
                    Assert.True(InsertHolidayAddition(False))
                    Assert.Equal("Accrued Holiday Paid|0", CStr(Execute("SELECT strDescription + '|' + CAST(blnHolidayPay AS varchar(1)) FROM tblAdditionDeduction WHERE lngFKCompany = " & gobjGlobalData.CurrentCompany.PKCompany)))
                End Sub)
        End Sub

        <Fact>
        Public Sub PayScreen_ShowsTheTrialDaysLeft_ThenTheEndOfTheTrial_AndAnExpiredLicence()
            Dim objMain As frmMain = Nothing

            RunAnswering(Sub() objMain = New frmMain)
            gobjGlobalData.DemoMode = True
            gobjGlobalData.CurrentConfiguration.DemoEndDate = Today.AddDays(3)
            objMain.PopulateRecordsRemaining()
            Assert.Equal("3 days of your free trial remaining", objMain.lblRecordsRemaining.Text)
            gobjGlobalData.CurrentConfiguration.DemoEndDate = Today.AddDays(-1)
            objMain.PopulateRecordsRemaining()
            Assert.Equal("Free trial period over.", objMain.lblRecordsRemaining.Text)

            gobjGlobalData.DemoMode = False
            gobjGlobalData.RegistrationDetails = New Global.CYRITO.clsRegistration With {.RegistrationPINGroup3 = "8010", .LicenseExpiryDate = Today.AddMonths(-2)}
            objMain.PopulateRecordsRemaining()
            Assert.StartsWith("Licence Expired on ", objMain.lblRecordsRemaining.Text)
        End Sub

        <Fact>
        Public Sub TaxYearChoice_AsksThePAYEEngineForTheNIThresholds_AndReportsItsLicenceError()
            Dim objMDI As New frmMDI

            objMDI.Populated = True
            objMDI.cboTaxYear.Items.Add("2018-2019")
            RunAnswering(Sub() objMDI.cboTaxYear.SelectedIndex = 0)
            Assert.Contains(mcolMessages, Function(s) s.Contains("Error 1 occurred in PAYE1819.DLL"))
        End Sub

        <Fact>
        Public Sub AutomatedReports_PutThePDFsInTheConfiguredFolder_UnderCompanyAndPeriodWhenChosen()
            Dim objProcess As frmGlobalAutomatedReportsProcess = Nothing
            Dim strRoot As String = Path.GetTempPath().TrimEnd("/"c)
            Dim PDFLocation As Func(Of String) = Function() CStr(GetType(frmGlobalAutomatedReportsProcess).GetMethod("ReturnExportPDFLocation", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(objProcess, {"Test Company", "M"}))

            ' Built as the menu item builds it; its pay periods are read from the database.
            RunAnswering(Sub() objProcess = New frmGlobalAutomatedReportsProcess)
            objProcess.cboStart.Text = "3"
            gobjGlobalData.CurrentConfiguration.AutomatedReportsPDFFilePath = strRoot
            gobjGlobalData.CurrentConfiguration.enmAutomatedReportsExportFolderStructure = enmAutomatedReportsExportFolderStructure.CompanyNamePayFrequencyPayPeriodMRUReport
            Assert.Equal(strRoot & "\Test Company\M3\", PDFLocation())

            ' A folder that does not exist falls back to the program's own PDF folder.
            gobjGlobalData.CurrentConfiguration.AutomatedReportsPDFFilePath = strRoot & "/missing-folder"
            gobjGlobalData.CurrentConfiguration.enmAutomatedReportsExportFolderStructure = enmAutomatedReportsExportFolderStructure.Default
            Assert.Equal(New ApplicationServices.ApplicationBase().Info.DirectoryPath & "\PDF\", PDFLocation())
        End Sub

        <Fact>
        Public Sub AutomatedReports_EmailPayslipsAsReport195_AndAnEmailTakesOneCompanysPDFsWithASubjectAndBody()
            Const PRIVATE_MEMBER As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance
            Dim objProcess As frmGlobalAutomatedReportsProcess = Nothing
            Dim objPayslip As Object() = {15, 1, GalneRen.Reports.Enums.ReportAction.Email, 0}
            Dim objOther As Object() = {40, 1, GalneRen.Reports.Enums.ReportAction.Export, 0}
            Dim lsMessages As New List(Of Global.VALRAVAN.clsBLLMessage)
            Dim lsPDFs As New List(Of frmGlobalAutomatedReportsProcess.CompanyPDFLocation) From {New frmGlobalAutomatedReportsProcess.CompanyPDFLocation("a.pdf", 1)}
            Dim Run As Func(Of String, Object(), Object) = Function(strName, objArgs) GetType(frmGlobalAutomatedReportsProcess).GetMethod(strName, PRIVATE_MEMBER).Invoke(objProcess, objArgs)

            RunAnswering(Sub() objProcess = New frmGlobalAutomatedReportsProcess)
            ' An e-mailed payslip is always the e-mail payslip report; other reports keep their number.
            Run("GetPayslipType", objPayslip)
            Run("GetPayslipType", objOther)
            Assert.Equal({195, 40}, {CInt(objPayslip(3)), CInt(objOther(3))})

            ' One e-mail goes to one company, so every PDF in it must be that company's.
            Assert.True(CBool(Run("AreCompanyReportsAllRelatedToCompany", {1, lsPDFs})))
            lsPDFs.Add(New frmGlobalAutomatedReportsProcess.CompanyPDFLocation("b.pdf", 2))
            Assert.False(CBool(Run("AreCompanyReportsAllRelatedToCompany", {1, lsPDFs})))

            ' A subject of spaces only stops the e-mail with the company's message.
            Assert.False(CBool(Run("CheckEmailSubjectAndMessageIsValid", {"  ", "Payslips attached", "Test Company", lsMessages})))
            Assert.True(CBool(Run("CheckEmailSubjectAndMessageIsValid", {"Payslips", "Payslips attached", "Test Company", lsMessages})))
            Assert.Single(lsMessages)
        End Sub

    End Class

End Namespace
