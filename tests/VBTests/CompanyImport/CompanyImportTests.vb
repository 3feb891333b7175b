Imports CompanyImport
Imports GalneRen.ImportExport.Constants

Namespace CompanyImport

    ' The import program (009) over a source folder the tests make: one sub-folder per company
    ' holding its CSV files. Each file is written under every spelling the code opens it by
    ' (the check looks for COMPANY.CSV or EmployeeAEO.CSV and reads COMPANY.csv, the reader opens
    ' Company.csv).
    Public Class CompanyImportTests

        Private Const mstr_COMPANY As String = "Acme Ltd"

        Private ReadOnly mstrSourceFolder As String
        Private ReadOnly mstrCompanyFolder As String

        Public Sub New()
            mstrSourceFolder = Path.Combine(Path.GetTempPath(), "CompanyImport" & Guid.NewGuid().ToString("N")) & "/"
            mstrCompanyFolder = mstrSourceFolder & mstr_COMPANY
            Directory.CreateDirectory(mstrCompanyFolder)
            gobjGlobalData = New clsGlobalData With {.SourceFolder = mstrSourceFolder, .SourceAppType = cAppCoSys,
                                                      .CurrentCompanyName = mstr_COMPANY, .LogFile = mstrSourceFolder & "import.log"}
        End Sub

        ' A CSV line of vintColumns columns, empty but for the (position, value) pairs given.
        Private Shared Function Line(ByVal vintColumns As Integer, ParamArray varrValues() As Object) As String
            Dim arrColumns(vintColumns - 1) As String
            For i As Integer = 0 To varrValues.Length - 1 Step 2
                arrColumns(CInt(varrValues(i)) - 1) = CStr(varrValues(i + 1))
            Next
            Return String.Join(",", arrColumns)
        End Function

        Private Sub WriteCsv(ByVal vstrName As String, ParamArray varrLines() As String)
            For Each strFile As String In {vstrName & ".csv", vstrName & ".CSV", vstrName.ToUpper() & ".CSV", vstrName.ToUpper() & ".csv"}
                File.WriteAllLines(Path.Combine(mstrCompanyFolder, strFile), varrLines)
            Next
        End Sub

        Private Function LogText() As String
            Return If(File.Exists(gobjGlobalData.LogFile), File.ReadAllText(gobjGlobalData.LogFile), "")
        End Function

        Private Const mstr_ADDDED_HEADER As String = "PKAdditionDeduction,Description,ShortDesc,Addition,Tax,NIC,Pension,Holiday,Grossup,Multiplier,OptionalRate,ReducingBalance,CarryForwardDeficit,PayslipPriority,BACSDeduction,blnHolidayCredits,blnHolidayPay,blnAttachableEarnings,Variable,QE"
        Private Const mstr_PENSION_HEADER As String = "PKPensionFund,PensionFundName,SchemeRef,SCONCOMP,SCONCOMPSuffix,SCONCOMPSchemeType,SCONCOSR,SCONCOSRSuffix,SCONCOSRSchemeType,IRAPP,ECONSCONSelection,GrossLessBasicRateTax,Holiday,DefaultAEPension,QualifyingScheme,Beneficiary,AEPensionType,SalaryExchange,ErNICReinvestment,MaxContribution,MaximumContribution,EmployeeCalcBetweenAELowerAndUpper,ErCalcBetweenAELowerAndUpper,EePercentage,ErPercentage,AEGroup,PaymentSource"
        Private Const mstr_AEO_HEADER As String = "StaffNo,AEOType,LoanAmount,BFLoanAmount,LoanDeduction,BFLoanDeduction,RBStartDate,AEOReferenceNumber,AEODateOfIssue,AEODateReceived,FinishDate,AEOIssuingBodyReference,AEOApplyAdminCharge,ProtectedEarnings,PaymentsFinished,CAOEARequired"

        ' The headings the main program exports and the check expects, one line of data each.
        Private Sub WriteGoodCompanyFolder()
            WriteCsv("Company", ColumnHeaders.strCompany, Line(68, 1, mstr_COMPANY, 6, "LS1 1AA", 21, "M", 40, "Y", 49, "01/05/2018"))
            WriteCsv("AdditionDeduction", mstr_ADDDED_HEADER, Line(20, 1, "5", 2, """Bonus, annual""", 3, "BON", 4, "Yes"))
            WriteCsv("Pension", mstr_PENSION_HEADER, Line(27, 1, "3", 2, "Staff Scheme", 24, "5"))
            WriteCsv("Employee", ColumnHeaders.strEmployee, Line(109, 1, "12", 3, "Smith", 4, "Jane", 6, "F", 15, "01/02/1990", 23, "AB123456C", 24, "A", 47, "Active", 48, "6", 49, "M", 89, "01/06/2018", 97, "Yes", 109, ""))
            WriteCsv("EmployeeBF", ColumnHeaders.strEmployeeBF, Line(21, 1, "12", 2, "3", 3, "4500.50"))
            WriteCsv("EmployeeAEO", mstr_AEO_HEADER, Line(16, 1, "12", 2, "CSA", 9, ""))
        End Sub

        <Fact>
        Public Sub CsvChecksPassTheHeadingsOfAGoodCompanyFolder()
            WriteGoodCompanyFolder()
            Dim blnExists As Boolean, strInvalidField As String = "", intCount As Integer
            For Each strFile As String In {"COMPANY.CSV", "ADDITIONDEDUCTION.CSV", "PENSION.CSV", "EMPLOYEE.CSV", "EMPLOYEEBF.CSV", "EmployeeAEO.CSV"}
                Assert.True(modProcessing.ValidInputFileFormat(mstrCompanyFolder, strFile, blnExists, strInvalidField, intCount), strFile)
                Assert.True(blnExists)
                Assert.Equal("", strInvalidField)
            Next
        End Sub

        <Fact>
        Public Sub CsvChecksReportAMissingFileAWrongHeadingAndAWrongColumnCount()
            Dim blnExists As Boolean = True, strInvalidField As String = "", intCount As Integer
            Assert.False(modProcessing.ValidInputFileFormat(mstrCompanyFolder, "PENSION.CSV", blnExists, strInvalidField, intCount))
            Assert.False(blnExists)

            ' The third heading is wrong: the expected name at that place is reported.
            WriteCsv("Company", ColumnHeaders.strCompany.Replace("Address2", "Street"))
            Assert.False(modProcessing.ValidInputFileFormat(mstrCompanyFolder, "COMPANY.CSV", blnExists, strInvalidField, intCount))
            Assert.True(blnExists)
            Assert.Equal("ADDRESS2", strInvalidField)
            Assert.Equal(3, intCount)

            ' One heading too many: the names all match, the count is wrong.
            WriteCsv("AdditionDeduction", mstr_ADDDED_HEADER & ",Extra")
            Assert.False(modProcessing.ValidInputFileFormat(mstrCompanyFolder, "ADDITIONDEDUCTION.CSV", blnExists, strInvalidField, intCount))
            Assert.Equal("", strInvalidField)
            Assert.Equal(21, intCount)

            ' The employee file is checked by its first 50 headings only.
            WriteCsv("Employee", String.Join(",", ColumnHeaders.strEmployee.Split(","c).Take(60)) & ",Other")
            Assert.True(modProcessing.ValidInputFileFormat(mstrCompanyFolder, "EMPLOYEE.CSV", blnExists, strInvalidField, intCount))
        End Sub

        <Fact>
        Public Sub CsvFilesAreReadIntoTheSourceClasses()
            WriteGoodCompanyFolder()
            WriteCsv("EmployeePension", "header", Line(23, 1, "12", 2, "3", 7, "Yes", 10, "5"), Line(23, 1, "99", 2, "4"))
            WriteCsv("EmployeeAdditionDeduction", "header", Line(10, 1, "12", 2, "5", 5, "100"))
            WriteCsv("EmployeeBFNI", "header", Line(15, 1, "12", 2, "A", 3, "4500", 10, "1000", 15, "50"))

            Dim objCompany As clsSourceCompany = Nothing
            Assert.True(modSource.PopulateSourceCompanyClass(mstrSourceFolder, mstr_COMPANY, objCompany))
            Assert.Equal(mstr_COMPANY, objCompany.CompanyName)
            Assert.Equal("M", objCompany.PayFrequency)
            Assert.True(objCompany.AllowTalmevikAssessWorkers)
            Assert.Equal(#5/1/2018#, objCompany.DelayAssessmentDate)

            Dim colAddDeds As clsSourceAddDeds = Nothing
            Assert.True(modSource.PopulateSourceAdditionDeductions(mstrSourceFolder, mstr_COMPANY, colAddDeds))
            Assert.Equal(5, colAddDeds(1).PKAdditionDeduction)
            Assert.Equal("Bonus, annual", colAddDeds(1).Description)
            Assert.Equal("BON", colAddDeds(1).ShortDesc)

            Dim colPensions As clsSourcePensions = Nothing
            Assert.True(modSource.PopulateSourcePensions(mstrSourceFolder, mstr_COMPANY, colPensions))
            Assert.Equal("Staff Scheme", colPensions(1).PensionFundName)
            Assert.Equal("5", colPensions(1).EePercentage)

            Dim colEmployees As clsSourceEmployees = Nothing
            Dim colDepartments As New Collection, colDivisions As New Collection, colLocations As New Collection, colGroups As New Collection
            Dim intDigits As Integer, blnAlpha As Boolean
            Assert.True(modSource.PopulateSourceEmployees(mstrSourceFolder, mstr_COMPANY, colEmployees, colDepartments, colDivisions, colLocations, colGroups, intDigits, blnAlpha, False))
            With colEmployees(1)
                Assert.Equal("Smith", .Surname)
                Assert.Equal("Mrs", .Title)
                Assert.Equal("AB123456C", .NINumber)
                Assert.Equal("A", .NICode)
                Assert.Equal(#6/1/2018#, .OptInEnrolment)
                Assert.True(.ActiveAEPension)
                Assert.Equal("(None)", .PayrollGroup)
            End With
            Assert.Equal(2, intDigits)
            Assert.False(blnAlpha)

            ' The employee files hold rows of every employee; the staff number picks this one's.
            Dim colEmpPensions As clsSourceEmpPensions = Nothing
            Assert.True(modSource.PopulateSourceEmployeePensions(mstrSourceFolder, mstr_COMPANY, "12", colEmpPensions, False))
            Assert.Equal(1, colEmpPensions.Count)
            Assert.Equal("Yes", colEmpPensions(1).MainPension)
            Dim colEmpAddDeds As clsSourceEmpAddDeds = Nothing
            Assert.True(modSource.PopulateSourceEmployeeAdditionDeductions(mstrSourceFolder, mstr_COMPANY, "12", colEmpAddDeds, False))
            Assert.Equal("100", colEmpAddDeds(1).Value)
            Dim colBFs As clsSourceEmpBFs = Nothing
            Assert.True(modSource.PopulateSourceEmployeeBFs(mstrSourceFolder, mstr_COMPANY, "12", colBFs, False, 2))
            Assert.Equal("4500.50", colBFs(1).GP)
            Dim colBFNIs As clsSourceEmpBFNIs = Nothing
            Assert.True(modSource.PopulateSourceEmployeeBFNIs(mstrSourceFolder, mstr_COMPANY, "12", colBFNIs, False, 2))
            Assert.Equal("1000", colBFNIs(1).UpToLELEarnings)
            Assert.Equal("50", colBFNIs(1).ST2UEL)
            Dim colAEOs As clsSourceEmpAEOs = Nothing
            Assert.True(modSource.PopulateSourceEmployeeAEOs(mstrSourceFolder, mstr_COMPANY, "12", colAEOs, False))
            Assert.Equal("CSA", colAEOs(1).AEOType)
            Assert.Equal(#1/1/2100#, colAEOs(1).AEODateOfIssue)
        End Sub

        <Fact>
        Public Sub NumericStaffNumbersMatchWhateverTheirLeadingZeros()
            WriteCsv("EmployeeBF", "header", Line(21, 1, "0012", 3, "10"), Line(21, 1, "12", 3, "20"), Line(21, 1, "120", 3, "30"))
            Dim colBFs As clsSourceEmpBFs = Nothing
            Assert.True(modSource.PopulateSourceEmployeeBFs(mstrSourceFolder, mstr_COMPANY, "0012", colBFs, False, 4))
            Assert.Equal({"10", "20"}, colBFs.CollectionObj.Cast(Of clsSourceEmpBF).Select(Function(o) o.GP))

            ' Alphanumeric staff numbers are compared as written.
            colBFs = Nothing
            Assert.True(modSource.PopulateSourceEmployeeBFs(mstrSourceFolder, mstr_COMPANY, "0012", colBFs, True, 4))
            Assert.Equal({"10"}, colBFs.CollectionObj.Cast(Of clsSourceEmpBF).Select(Function(o) o.GP))
        End Sub

        <Fact>
        Public Sub ALongerStaffNumberInTheEmployeeFilesIsNotCutToMatchAnotherEmployee()
            WriteCsv("EmployeePension", "header", Line(23, 1, "112", 2, "3"), Line(23, 1, "12", 2, "4"))
            WriteCsv("EmployeeAEO", "header", Line(16, 1, "112", 2, "DEO"), Line(16, 1, "12", 2, "CSA"))
            WriteCsv("EmployeeBF", "header", Line(21, 1, "112", 3, "10"), Line(21, 1, "12", 3, "20"))
            Dim colPensions As clsSourceEmpPensions = Nothing
            Assert.True(modSource.PopulateSourceEmployeePensions(mstrSourceFolder, mstr_COMPANY, "12", colPensions, False))
            Assert.Equal({"4"}, colPensions.CollectionObj.Cast(Of clsSourceEmpPension).Select(Function(o) o.FKPensionFund))
            Dim colAEOs As clsSourceEmpAEOs = Nothing
            Assert.True(modSource.PopulateSourceEmployeeAEOs(mstrSourceFolder, mstr_COMPANY, "12", colAEOs, False))
            Assert.Equal({"CSA"}, colAEOs.CollectionObj.Cast(Of clsSourceEmpAEO).Select(Function(o) o.AEOType))
            Dim colBFs As clsSourceEmpBFs = Nothing
            Assert.True(modSource.PopulateSourceEmployeeBFs(mstrSourceFolder, mstr_COMPANY, "12", colBFs, False, 2))
            Assert.Equal({"20"}, colBFs.CollectionObj.Cast(Of clsSourceEmpBF).Select(Function(o) o.GP))
        End Sub

        <Fact>
        Public Sub BadValuesAreLoggedAndLeaveTheFieldAsItWas()
            WriteCsv("Company", "header", Line(68, 1, mstr_COMPANY, 27, New String("x"c, 45), 49, "someday", 67, "lots"))
            Dim objCompany As clsSourceCompany = Nothing
            Assert.True(modSource.PopulateSourceCompanyClass(mstrSourceFolder, mstr_COMPANY, objCompany))
            Assert.Equal(40, objCompany.EmailPassword.Length)
            Assert.Equal(GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING, objCompany.DelayAssessmentDate)
            Assert.Contains("Email Password truncated to 40 characters. - " & mstr_COMPANY, LogText())
            Assert.Contains("Delay Assessment Date is in an invalid format - " & mstr_COMPANY & " , someday", LogText())
            Assert.Contains("Employment Allowance BF Amount is in an invalid format - " & mstr_COMPANY & " , lots", LogText())

            ' An employee line short of columns stops the read.
            WriteCsv("Employee", "header", Line(30, 1, "12"))
            Dim colEmployees As clsSourceEmployees = Nothing
            Assert.False(modSource.PopulateSourceEmployees(mstrSourceFolder, mstr_COMPANY, colEmployees, New Collection, New Collection, New Collection, New Collection, 0, False, False))
            Assert.Contains("Employee.csv has wrong number of columns", LogText())
        End Sub

        <Fact>
        Public Sub CompaniesAreTheSubFoldersOfTheSourceFolder()
            Directory.CreateDirectory(mstrSourceFolder & "Beta Ltd")
            File.WriteAllText(mstrSourceFolder & "notes.txt", "")
            Dim colCompanies As New Collection
            modSource.EnumerateCompanies(colCompanies)
            Assert.Equal({mstr_COMPANY, "Beta Ltd"}, colCompanies.Cast(Of String).OrderBy(Function(s) s))

            ' The legacy data files hold no company folders to list.
            gobjGlobalData.SourceAppType = cAppTorteTec2001
            colCompanies = New Collection
            modSource.EnumerateCompanies(colCompanies)
            Assert.Equal(0, colCompanies.Count)
        End Sub

        <Fact>
        Public Sub INISourceReadersTakeTheirSectionsOfTheSourceINI()
            File.WriteAllLines(mstrSourceFolder & "source.ini", {"[Divisions]", "001=North", "002=North", "[Departments]", "001=Sales", "003=Stores",
                                                                 "[Locations]", "002=Leeds", "[TORTETEC]", "RegName=J Smith", "RegCoName=Acme", "PIN=1234",
                                                                 "[BACSFormat]", "004=3", "[SecurityPayslips]", "Boxes=No"})
            With gobjGlobalData
                .SourceFileINI = "source.ini"
                .SourceDivisionQty = 3
                .SourceDepartmentQty = 3
                .SourceLocationQty = 3
            End With

            Dim colDivisions As Global.CYRITO.clsDivisions = Nothing, colNumbers As Collection = Nothing
            Assert.True(modSource.SelectSourceDivisionData(colDivisions, colNumbers))
            Assert.Equal({"North", "North {02}"}, colDivisions.CollectionObj.Cast(Of Global.CYRITO.clsDivision).Select(Function(o) o.DivisionName))
            Assert.Equal({"1", "2"}, colNumbers.Cast(Of String))

            Dim colDepartments As Global.CYRITO.clsDepartments = Nothing
            colNumbers = Nothing
            Assert.True(modSource.SelectSourceDepartmentData(colDepartments, colNumbers))
            Assert.Equal("Stores", colDepartments("3").DepartmentName)
            Assert.Equal({"1", "3"}, colNumbers.Cast(Of String))

            Dim colLocations As Global.CYRITO.clsLocations = Nothing
            colNumbers = Nothing
            Assert.True(modSource.SelectSourceLocationData(colLocations, colNumbers))
            Assert.Equal("Leeds", colLocations(1).LocationName)

            Dim strPIN As String = "", strRegCoName As String = "", strRegName As String = ""
            Assert.True(modSource.SelectSourceRegistrationData(strPIN, strRegCoName, strRegName))
            Assert.Equal({"1234", "Acme", "J Smith"}, {strPIN, strRegCoName, strRegName})

            Dim intFormat As Integer = -1
            modSource.SelectSourceBACSFileFormatData(4, intFormat)
            Assert.Equal(3, intFormat)
            modSource.SelectSourceBACSFileFormatData(5, intFormat)
            Assert.Equal(0, intFormat)

            Dim blnSecurity As Boolean = True
            modSource.SelectSourceSecurityPayslipsData(blnSecurity)
            Assert.False(blnSecurity)
        End Sub

        <Fact>
        Public Sub ImportWritesTheCompanyAndItsEmployeeIntoTheTargetDatabase()
            WriteGoodCompanyFolder()
            gobjCYRITO = New Global.CYRITO.clsQTACBL
            gfrmMainObject = New frmMain
            Dim strMessage As String = ""
            Dim colNames As New Collection
            colNames.Add(mstr_COMPANY)

            Global.VBTests.GALNETEC.PayrollDatabase.UsingPayrollDatabase(Sub() Assert.True(modImport.ImportCompanies(colNames, strMessage), strMessage))

            Assert.Equal("1 companies and 1 employees imported. The details are in " & gobjGlobalData.LogFile & ".", strMessage)
            Assert.Equal("Smith", Global.VBTests.GALNETEC.PayrollDatabase.Execute("SELECT strSurname FROM tblEmployee INNER JOIN tblCompany ON lngPKCompany = tblEmployee.lngFKCompany WHERE strCompanyName = '" & mstr_COMPANY & "'"))
            Assert.Equal("Staff Scheme", Global.VBTests.GALNETEC.PayrollDatabase.Execute("SELECT strPensionFundName FROM tblPensionFund INNER JOIN tblCompany ON lngPKCompany = tblPensionFund.lngFKCompany WHERE strCompanyName = '" & mstr_COMPANY & "'"))
        End Sub

        ' Imports the company folder and returns what vstrSQL selects for the latest employee Smith
        ' (the tests share one database).
        Private Function ImportAndSelect(ByVal vstrSQL As String) As Object
            gobjCYRITO = New Global.CYRITO.clsQTACBL
            gfrmMainObject = New frmMain
            Dim strMessage As String = "", objResult As Object = Nothing
            Dim colNames As New Collection
            colNames.Add(mstr_COMPANY)
            Global.VBTests.GALNETEC.PayrollDatabase.UsingPayrollDatabase(
                Sub()
                    Assert.True(modImport.ImportCompanies(colNames, strMessage), strMessage)
                    objResult = Global.VBTests.GALNETEC.PayrollDatabase.Execute(vstrSQL & " WHERE strSurname = 'Smith' ORDER BY lngPKEmployee DESC")
                End Sub)
            Return objResult
        End Function

        <Fact>
        Public Sub ImportBuildsABlankBroughtForwardNIGrossFromTheBandsItWrites()
            WriteGoodCompanyFolder()
            ' NIEarnings, UpToLEL, LEL to ST and ST to PT: the gross is their sum of bands.
            WriteCsv("EmployeeBFNI", ColumnHeaders.strEmployeeBFNI, Line(15, 1, "12", 2, "A", 9, "1700", 10, "1000", 13, "500", 14, "200"))
            Assert.Equal(1700.0, CDbl(ImportAndSelect("SELECT dblNIGrs FROM tblPayNI INNER JOIN tblPay ON lngPKPay = lngFKPay INNER JOIN tblEmployee ON lngPKEmployee = tblPay.lngFKEmployee")))
        End Sub

        ' A "code|name" department, division or location is listed for the company under its name
        ' alone, so the employee's whole field matches none of them: the record then made for the
        ' employee takes the field as its name.
        <Fact>
        Public Sub ImportMakesAnUnmatchedDepartmentDivisionAndLocationUnderTheEmployeesName()
            WriteGoodCompanyFolder()
            WriteCsv("Employee", ColumnHeaders.strEmployee, Line(109, 1, "12", 3, "Smith", 4, "Jane", 6, "F", 15, "01/02/1990", 23, "AB123456C", 24, "A", 44, "ACC|Accounts", 45, "SAL|Sales", 46, "LDS|Leeds", 47, "Active", 48, "6", 49, "M", 109, ""))
            Assert.Equal("ACC|Accounts / SAL|Sales / LDS|Leeds", ImportAndSelect("SELECT strDepartmentName + ' / ' + strDivisionName + ' / ' + strLocationName FROM tblEmployee " &
                                                                                 "INNER JOIN tblDepartment ON lngPKDepartment = tblEmployee.lngFKDepartment INNER JOIN tblDivision ON lngPKDivision = tblEmployee.lngFKDivision " &
                                                                                 "INNER JOIN tblLocation ON lngPKLocation = tblEmployee.lngFKLocation"))
        End Sub

        <Fact>
        Public Sub ImportKeepsTheEmployeesHolidayFiguresWhenThereIsNoBroughtForwardFile()
            WriteGoodCompanyFolder()
            For Each strFile As String In {"EmployeeBF.csv", "EmployeeBF.CSV", "EMPLOYEEBF.CSV", "EMPLOYEEBF.csv"}
                File.Delete(Path.Combine(mstrCompanyFolder, strFile))
            Next
            WriteCsv("Employee", ColumnHeaders.strEmployee, Line(109, 1, "12", 3, "Smith", 4, "Jane", 6, "F", 15, "01/02/1990", 23, "AB123456C", 24, "A", 47, "Active", 48, "6", 49, "M", 77, "12.5", 109, ""))
            Assert.Equal(12.5, CDbl(ImportAndSelect("SELECT dblHolidayGPPer FROM tblEmployee")))
        End Sub

        <Fact>
        Public Sub ImportRefusesAnEmployeeRowWithoutItsForenamesOrWithAWrongTypeWithTheProgramsMessage()
            WriteGoodCompanyFolder()
            WriteCsv("Employee", ColumnHeaders.strEmployee, Line(109, 1, "13", 3, "Brown", 6, "M", 47, "Active", 48, "6", 49, "M", 109, ""),
                     Line(109, 1, "14", 3, "Green", 4, "Amy", 6, "F", 47, "Active", 48, "cash", 49, "M", 109, ""))
            gobjCYRITO = New Global.CYRITO.clsQTACBL
            gfrmMainObject = New frmMain
            Dim strMessage As String = ""
            Dim colNames As New Collection
            colNames.Add(mstr_COMPANY)

            Global.VBTests.GALNETEC.PayrollDatabase.UsingPayrollDatabase(Sub() Assert.True(modImport.ImportCompanies(colNames, strMessage), strMessage))

            Assert.Contains("* Employee.csv contains a record which is missing one or more of the 3 mandatory fields", LogText())
            Assert.Contains("* There is a field containing the wrong type of data relating to Staff Number 14", LogText())
            Assert.Equal(0, Global.VBTests.GALNETEC.PayrollDatabase.Execute("SELECT COUNT(*) FROM tblEmployee WHERE strSurname IN ('Brown', 'Green')"))
        End Sub

    End Class

End Namespace
