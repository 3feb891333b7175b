Imports System.Windows.Forms
Imports GALNETEC

Namespace GALNETEC

    ' The company update screen (frmCompanyUpdate) as the menus open it: the CSV import reads the
    ' company.csv the user leaves in the chosen folder, the company export and the employee YTD
    ' export write into the folder the screen works out. The import and the company export run on
    ' the payroll database of the SQL Server stand-in (PayrollDatabase.vb).
    Public Class CompanyCsvTests
        Implements IDisposable

        Private ReadOnly mcolMessages As New List(Of String)
        Private ReadOnly mstrFolder As String = Path.Combine(Path.GetTempPath(), "companycsv")

        Public Sub New()
            gobjGlobalData = New clsGlobalData With {.TaxYear = "2018-2019", .ApplicationTitle = "Payroll"}
            gobjGlobalData.CurrentCompany = New Global.CYRITO.clsCompany With {.PKCompany = 7, .CompanyName = "Acme/Ltd"}
            gobjGlobalData.CurrentUser = New Global.CYRITO.clsUser With {.PKUser = 3}
            gobjGlobalData.CurrentConfiguration = New Global.CYRITO.clsConfiguration
            gobjGlobalData.CurrentVariant = New Global.CYRITO.clsVariant
            gobjCYRITO = New Global.CYRITO.clsQTACBL
            gObjReportValues = Nothing
            Directory.CreateDirectory(mstrFolder)
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            DisposeOpenForms()
            Directory.Delete(mstrFolder, True)
        End Sub

        ' Opens the screen as its menu item does and presses its Import / Export button.
        Private Function OpenAndPress(ByVal vintOption As qgImportExportOption, Optional ByVal vAnswer As DialogResult = DialogResult.None) As frmCompanyUpdate
            Dim frm As New frmCompanyUpdate With {.ImportExportOption = vintOption}

            Answering.RunAnswering(Sub()
                                       frm.Show()
                                       frm.cmdImport.PerformClick()
                                   End Sub, mcolMessages, vAnswer)
            Return frm
        End Function

        ' Imports vstrCompanyName with client number vstrClientNumber from a company.csv of 22 columns
        ' (name, address 1, postcode, pay frequency, client number), creating new companies.
        Private Function ImportCompanyCsv(ByVal vstrCompanyName As String, ByVal vstrClientNumber As String) As frmCompanyUpdate
            Return ImportCompanyRows(vstrCompanyName & ",1 High Street,,,,AB1 2CD,,,,,,,,,,,,,,,Monthly," & vstrClientNumber)
        End Function

        ' Imports the rows vstrRows of company.csv (after its header line), creating new companies.
        Private Function ImportCompanyRows(ByVal ParamArray vstrRows() As String) As frmCompanyUpdate
            Dim frm As frmCompanyUpdate

            File.WriteAllLines(Path.Combine(mstrFolder, "company.csv"), {"CompanyName,Address1"}.Concat(vstrRows))
            gobjGlobalData.CurrentVariant.CSVEmployeeImportPath = mstrFolder
            frm = New frmCompanyUpdate With {.ImportExportOption = qgImportExportOption.qgCompanyUpdateImport}
            Answering.RunAnswering(Sub()
                                       frm.Show()
                                       frm.chkCreateNewCompanies.Checked = True
                                       frm.cmdImport.PerformClick()
                                   End Sub, mcolMessages)
            Return frm
        End Function

        <Fact>
        Public Sub CompanyUpdateImport_CreatesTheCompaniesOfCompanyCsv_AndRenamesTheFileAsImported()
            UsingPayrollDatabase(
                Sub()
                    Assert.True(ConnectToDatabase())
                    Dim frm As frmCompanyUpdate = ImportCompanyCsv("Acme Import Ltd", "ACMEIMP")

                    Assert.Equal("Company Update Import", frm.Text)
                    Assert.StartsWith("1 Companies Created. " & vbCrLf & "0 Companies Updated. ", frm.lblInfo.Text)
                    Assert.Equal("1 High Street AB1 2CD 1", CStr(Execute("SELECT strAddress1 + ' ' + strPostcode + ' ' + CAST(COUNT(*) AS varchar(9)) FROM tblCompany WHERE strCompanyName = 'Acme Import Ltd' GROUP BY strAddress1, strPostcode")))
                    ' The new company gets its (None) payment source.
                    Assert.Equal(1, CInt(Execute("SELECT COUNT(*) FROM tblPaymentSource INNER JOIN tblCompany ON lngPKCompany = lngFKCompany WHERE strCompanyName = 'Acme Import Ltd'")))
                    Assert.Single(Directory.GetFiles(mstrFolder, "Company Imported *.csv"))
                    Assert.False(File.Exists(Path.Combine(mstrFolder, "company.csv")))
                End Sub)
        End Sub

        <Fact>
        Public Sub CompanyUpdateImport_UpdatesTheCompanyThatAnEarlierRowOfTheFileCreated()
            UsingPayrollDatabase(
                Sub()
                    Assert.True(ConnectToDatabase())
                    Dim frm As frmCompanyUpdate = ImportCompanyRows("Twice Ltd,1 High Street,,,,AB1 2CD,,,,,,,,,,,,,,,Monthly,TWICE1",
                                                                    "Twice Ltd,2 Low Street,,,,AB1 2CD,,,,,,,,,,,,,,,Monthly,TWICE1")

                    Assert.StartsWith("1 Companies Created. " & vbCrLf & "1 Companies Updated. ", frm.lblInfo.Text)
                    Assert.Equal("2 Low Street", CStr(Execute("SELECT strAddress1 FROM tblCompany WHERE strClientNumber = 'TWICE1'")))
                    Assert.Equal(1, CInt(Execute("SELECT COUNT(*) FROM tblCompany WHERE strClientNumber = 'TWICE1'")))
                End Sub)
        End Sub

        ' The default import (no customer type) and the Simplicity import each keep an updated company's values.
        <Theory>
        <InlineData(Global.GalneRen.Generic.Enums.CustomerType.None, "Bank Ltd", "BANK1")>
        <InlineData(Global.GalneRen.Generic.Enums.CustomerType.Simplicity, "Simple Ltd", "SIMP1")>
        Public Sub CompanyUpdateImport_AnUpdateKeepsTheCompanysPayFrequencyAndBankAccount_WhereTheFileLeavesOutThePayFrequencyOrTheSortCode(ByVal enmCustomerType As Global.GalneRen.Generic.Enums.CustomerType, ByVal strName As String, ByVal strClientNumber As String)
            gobjGlobalData.CurrentConfiguration.CustomerTypeEnum = enmCustomerType
            UsingPayrollDatabase(
                Sub()
                    Assert.True(ConnectToDatabase())
                    ImportCompanyRows(strName & ",1 High Street,,,,AB1 2CD,,,,,,,,Bank,123456,,12345678," & strName & ",,,Weekly," & strClientNumber)
                    Dim strStored As String = CStr(Execute("SELECT CAST(lngFKLUPayFrequency AS varchar(9)) + ' ' + CAST(lngFKBankAccount AS varchar(9)) FROM tblCompany WHERE strClientNumber = '" & strClientNumber & "'"))
                    Assert.Equal("12345678", CStr(Execute("SELECT strBankAccountNo FROM tblBankAccount INNER JOIN tblCompany ON lngPKBankAccount = lngFKBankAccount WHERE strClientNumber = '" & strClientNumber & "'")))

                    Dim frm As frmCompanyUpdate = ImportCompanyRows(strName & ",2 Low Street,,,,AB1 2CD,,,,,,,,Bank,12-34-56,,12345678," & strName & ",,,," & strClientNumber)

                    Assert.StartsWith("0 Companies Created. " & vbCrLf & "1 Companies Updated. ", frm.lblInfo.Text)
                    Assert.Equal("2 Low Street", CStr(Execute("SELECT strAddress1 FROM tblCompany WHERE strClientNumber = '" & strClientNumber & "'")))
                    Assert.Equal("2 " & strStored.Split(" "c)(1), strStored)
                    Assert.Equal(strStored, CStr(Execute("SELECT CAST(lngFKLUPayFrequency AS varchar(9)) + ' ' + CAST(lngFKBankAccount AS varchar(9)) FROM tblCompany WHERE strClientNumber = '" & strClientNumber & "'")))
                End Sub)
        End Sub

        <Fact>
        Public Sub CompanyUpdateImport_WarnsWithoutCompanyCsv()
            gobjGlobalData.CurrentVariant.CSVEmployeeImportPath = mstrFolder
            Dim frm As frmCompanyUpdate = OpenAndPress(qgImportExportOption.qgCompanyUpdateImport)
            Assert.Equal(mstrFolder, frm.lblDestination.Text)
            Assert.Equal({"company.csv does not exist in selected folder."}, mcolMessages)
        End Sub

        <Fact>
        Public Sub CompanyExport_MakesTheCompanysFolder_AndWritesTheCompanyAndItsEmployeesFromTheDatabase()
            Dim strExport As String = Path.Combine(mstrFolder, "exports")

            UsingPayrollDatabase(
                Sub()
                    Assert.True(ConnectToDatabase())
                    ImportCompanyCsv("Acme/Export Ltd", "ACMEEXP")
                    gobjGlobalData.CurrentCompany = New Global.CYRITO.clsCompany With {.PKCompany = CInt(Execute("SELECT lngPKCompany FROM tblCompany WHERE strCompanyName = 'Acme/Export Ltd'")), .CompanyName = "Acme/Export Ltd"}
                    ' An active employee paid into a bank account, then one on trade dispute with none.
                    Execute("INSERT INTO tblLUBank (strBankName, strBankSortCode) VALUES ('Acme Bank', '123456')",
                            "INSERT INTO tblBankAccount (lngFKLUBank, strBankAccountNo) SELECT MAX(lngPKLUBank), '12345678' FROM tblLUBank",
                            "INSERT INTO tblEmployee (lngFKCompany, strStaffNo, strForenames, strSurname, lngFKBankAccount, lngFKLUPayrollStatus) SELECT " & gobjGlobalData.CurrentCompany.PKCompany & ", 'E001', 'John', 'Smith', MAX(lngPKBankAccount), 1 FROM tblBankAccount",
                            "INSERT INTO tblEmployee (lngFKCompany, strStaffNo, strForenames, strSurname, lngFKLUPayrollStatus) SELECT " & gobjGlobalData.CurrentCompany.PKCompany & ", 'E002', 'Jane', 'Smith', lngPKLUPayrollStatus FROM tblLUPayrollStatus WHERE strPayrollStatus = 'Trade Dispute'")
                    mcolMessages.Clear()

                    ' The company name loses "/", "\" and ":" and names the folder under the saved export path.
                    gobjGlobalData.CurrentVariant.CSVCompanyExportPath = strExport
                    Dim frm As frmCompanyUpdate = OpenAndPress(qgImportExportOption.qgCompanyExport, DialogResult.No)
                    Assert.Equal(strExport & "\AcmeExport Ltd", frm.lblDestination.Text)
                    Assert.Equal({"Folder already exists. Do you wish to continue?"}, mcolMessages)
                    Assert.Empty(Directory.GetFiles(Path.Combine(strExport, "AcmeExport Ltd")))

                    mcolMessages.Clear()
                    OpenAndPress(qgImportExportOption.qgCompanyExport, DialogResult.Yes)
                    Assert.Equal({"Folder already exists. Do you wish to continue?"}, mcolMessages)
                    Dim strCompany() As String = File.ReadAllLines(Path.Combine(strExport, "AcmeExport Ltd", "Company.csv"))
                    Assert.StartsWith("CompanyName,Address1,Address2,Address3,Address4,Postcode,", strCompany(0))
                    Assert.StartsWith("Acme/Export Ltd,1 High Street,,,,AB1 2CD,", strCompany(1))
                    Dim strEmployees() As String = File.ReadAllLines(Path.Combine(strExport, "AcmeExport Ltd", "Employee.csv"))
                    Assert.StartsWith("E001,,Smith,John,", strEmployees(1))
                    ' Each employee's own sort code and payroll status, none taken from the row before.
                    Dim strHeader() As String = strEmployees(0).Split(","c)
                    Assert.Equal({"12-34-56 A", " T"}, strEmployees.Skip(1).Select(Function(strRow) strRow.Split(","c)(Array.IndexOf(strHeader, "BankSortCode")) & " " & strRow.Split(","c)(Array.IndexOf(strHeader, "PayrollStatus"))))
                End Sub)
        End Sub

        <Fact>
        Public Sub CompanyExport_FolderIsThePrograms_DatafilesWithoutASavedPath_AndTheCompanyNameIsAddedOnce()
            Dim strDatafiles As String = New ApplicationServices.ApplicationBase().Info.DirectoryPath & "\Datafiles\"
            Dim frm As New frmCompanyUpdate

            Try
                frm.Show()
                Assert.Equal(strDatafiles & "AcmeLtd", frm.lblDestination.Text)
            Finally
                Directory.Delete(strDatafiles & "AcmeLtd")
            End Try

            gobjGlobalData.CurrentVariant.CSVCompanyExportPath = mstrFolder & "\AcmeLtd"
            frm = New frmCompanyUpdate
            frm.Show()
            Assert.Equal(mstrFolder & "\AcmeLtd", frm.lblDestination.Text)
        End Sub

        <Fact>
        Public Sub EmployeeYTDExport_WritesEachEmployeesPayTotalsFromTheDatabase_IntoTheSavedFolder()
            UsingPayrollDatabase(
                Sub()
                    Assert.True(ConnectToDatabase())
                    ImportCompanyCsv("Acme YTD Ltd", "ACMEYTD")
                    ' Pay results that only the PAYE engine computes: two months of the tax year.
                    Execute("INSERT INTO tblEmployee (lngFKCompany, strStaffNo, strForenames, strSurname) SELECT lngPKCompany, 'Y001', 'Ann', 'Jones' FROM tblCompany WHERE strCompanyName = 'Acme YTD Ltd'",
                            "INSERT INTO tblPay (lngFKEmployee, dblGrossPay, dblTax) SELECT lngPKEmployee, 2000, 217.2 FROM tblEmployee WHERE strStaffNo = 'Y001'",
                            "INSERT INTO tblPay (lngFKEmployee, dblGrossPay, dblTax) SELECT lngPKEmployee, 2500, 317.2 FROM tblEmployee WHERE strStaffNo = 'Y001'")
                    ' The dates are checked against the tax year chosen in the main window (My.Forms.frmMDI).
                    Dim objForms As Object = GetType(frmMDI).Assembly.GetType("GALNETEC.My.MyProject").GetProperty("Forms", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static).GetValue(Nothing)
                    DirectCast(objForms.GetType().GetProperty("frmMDI").GetValue(objForms), frmMDI).cboTaxYear.Text = "2018-2019"
                    mcolMessages.Clear()
                    gobjGlobalData.CurrentVariant.CSVCompanyExportPath = mstrFolder
                    Dim frm As frmCompanyUpdate = OpenAndPress(qgImportExportOption.qgEmployeeYTDExport)

                    Assert.Equal("Employee YTD Export", frm.Text)
                    Assert.Equal(mstrFolder, frm.lblDestination.Text)
                    Assert.Empty(mcolMessages)
                    Assert.Contains("ACMEYTD,Y001,4500.00,534.40,,,0.00,0.00", File.ReadAllLines(Directory.GetFiles(mstrFolder, "*YTD*.csv").Single()))
                End Sub)
        End Sub

    End Class

End Namespace
