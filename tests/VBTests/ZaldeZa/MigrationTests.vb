Imports System.Reflection
Imports System.Text.RegularExpressions
Imports System.Windows.Forms
Imports ZaldeZa

Namespace ZaldeZa

    ' The year-end migration as a user runs it: ZaldeZa's start on this year's PAYROLL1819, last year's PAYROLL1718
    ' (made by its script and 003's upgrade, its rows put in plainly) named by the payroll.ini of the folder that this
    ' year's configuration names (strMigrationPath); each step's Continue, all companies selected, then Migrate. The
    ' rows are read back through this year's data layer (CYRITO).
    Public Class MigrationTests

        Private ReadOnly mstrProgramFolder As String = New ApplicationServices.ApplicationBase().Info.DirectoryPath
        Private ReadOnly mstrSourceFolder As String = Path.Combine(Path.GetTempPath(), "ZaldeZaMigration" & Guid.NewGuid().ToString("N"))
        Private ReadOnly mcolMessages As New List(Of String)

        Private Shared Function Execute(ByVal vstrDatabase As String, ByVal vstrSQL As String) As Object
            Using cnn As New System.Data.SqlClient.SqlConnection(Global.VBTests.GALNETEC.PayrollDatabase.ConnectionString().Replace("PAYROLL1819", vstrDatabase))
                cnn.Open()
                Return New System.Data.SqlClient.SqlCommand(vstrSQL, cnn).ExecuteScalar()
            End Using
        End Function

        ' Last year's database: the script's, upgraded by 003 as the README has it, with a company, its employee,
        ' pension fund, AE history, last pay and absence, and a user; its company's key comes back.
        Private Shared Function MakeLastYearsDatabase() As Integer
            ZaldeZaTests.OpenLastYearsDatabase().Dispose()
            ' The upgrade writes this year's version; last year's database holds last year's build, which the migration reads.
            Execute("PAYROLL1718", "UPDATE tblConfiguration SET strVersion = '2018.187.0'")
            Dim intCompany As Integer = CInt(Execute("PAYROLL1718", "INSERT INTO tblCompany (strCompanyName, lngFKSection, lngFKLUPayFrequency, strTaxRef) VALUES ('Hollins Joinery Ltd', 1, 1, '123/H456'); SELECT SCOPE_IDENTITY()"))
            ' Its pay periods of last year, as the year's periods hold them.
            Execute("PAYROLL1718", "INSERT INTO tblCompanyMonth (lngFKCompany, lngMonthNumber, dtmMonthStartDate, dtmMonthEndDate, dtmPayDate) SELECT " & intCompany & ", lngMonthNumber, dtmMonthStartDate, dtmMonthEndDate, dtmPayDate FROM tblPeriodMonth")
            Execute("PAYROLL1718", "INSERT INTO tblCompanyWeek (lngFKCompany, lngWeekNumber, dtmWeekStartDate, dtmWeekEndDate, dtmPayDate) SELECT " & intCompany & ", lngWeekNumber, dtmWeekStartDate, dtmWeekEndDate, dtmPayDate FROM tblPeriodWeek")
            For Each intWeeks As Integer In {2, 4}
                Execute("PAYROLL1718", "INSERT INTO tblCompany" & If(intWeeks = 2, "Two", "Four") & "Week (lngFKCompany, lngWeekNumber, dtmWeekStartDate, dtmWeekEndDate, dtmPayDate) SELECT " & intCompany & ", w.lngWeekNumber, s.dtmWeekStartDate, w.dtmWeekEndDate, w.dtmPayDate " &
                                       "FROM tblPeriodWeek w INNER JOIN tblPeriodWeek s ON s.lngWeekNumber = w.lngWeekNumber - " & (intWeeks - 1) & " WHERE w.lngWeekNumber % " & intWeeks & " = 0 AND w.lngWeekNumber <= 52 ORDER BY w.lngWeekNumber")
            Next
            ' A company's employees stand in its division, department and location ("None" where it has none).
            Dim strLevels As String = String.Join(", ", {"Division", "Department", "Location"}.Select(Function(l) CStr(Execute("PAYROLL1718", "INSERT INTO tbl" & l & " (lngFKCompany, str" & l & "Name) VALUES (" & intCompany & ", 'None'); SELECT SCOPE_IDENTITY()"))))
            Dim intEmployee As Integer = CInt(Execute("PAYROLL1718", "INSERT INTO tblEmployee (lngFKCompany, lngFKDivision, lngFKDepartment, lngFKLocation, strSurname, strForenames, strStaffNo, strNINumber, lngFKLUNICode, lngFKLUPaymentMethod, lngFKLUPayrollStatus, lngFKLUPayFrequency, blnQPayMode) " &
                                                      "VALUES (" & intCompany & ", " & strLevels & ", 'Marsh', 'Alice', '7', 'AB123456C', 1, 1, 1, 1, 1); SELECT SCOPE_IDENTITY()"))
            ' Its "None" general ledger code, which its pension fund posts to.
            Dim intLedger As Integer = CInt(Execute("PAYROLL1718", "INSERT INTO tblGeneralLedger (lngFKCompany, strGLCode, strGLDescription) VALUES (" & intCompany & ", 'None', 'None'); SELECT SCOPE_IDENTITY()"))
            Execute("PAYROLL1718", "INSERT INTO tblPensionFund (lngFKCompany, lngFKGeneralLedger, strPensionFundName) VALUES (" & intCompany & ", " & intLedger & ", 'Joinery Workplace Pension')")
            ' And a fund and an addition that name no ledger, which still come over.
            Execute("PAYROLL1718", "INSERT INTO tblPensionFund (lngFKCompany, strPensionFundName) VALUES (" & intCompany & ", 'Joinery Stakeholder Pension')")
            Execute("PAYROLL1718", "INSERT INTO tblAdditionDeduction (lngFKCompany, strDescription, blnAddition) VALUES (" & intCompany & ", 'Bonus', 1)")
            Execute("PAYROLL1718", "INSERT INTO tblAutoEnrolHistory (lngFKEmployee, dtmTypeDate, lngAutoEnrolType) VALUES (" & intEmployee & ", '20171101', 2)")
            ' Its last pay of the year, on adoption pay.
            Dim intPay As Integer = CInt(Execute("PAYROLL1718", "INSERT INTO tblPay (lngFKEmployee, lngFKLUPayFrequency, lngTaxWM, dtmPayDate) VALUES (" & intEmployee & ", 1, 12, '20180328'); SELECT SCOPE_IDENTITY()"))
            Execute("PAYROLL1718", "INSERT INTO tblPaySAP (lngFKPay, dblSAPAmount) VALUES (" & intPay & ", 145.18)")
            ' An automated report of the company.
            Execute("PAYROLL1718", "INSERT INTO tblCompanyAutomatedReport (lngFKCompany, lngReportNumber, lngFKLUPayFrequency) VALUES (" & intCompany & ", 5, 1)")
            ' A pension export definition: its row group, field, file and the file's one column.
            Dim strGroup As String = CStr(Execute("PAYROLL1718", "INSERT INTO tblPensionExportGroup (strRowGroup, lngRowOrder) VALUES ('Detail', 1); SELECT SCOPE_IDENTITY()"))
            Dim strField As String = CStr(Execute("PAYROLL1718", "INSERT INTO tblPensionExportField (strFieldDescription, strFieldName, strTable) VALUES ('Surname', 'strSurname', 'tblEmployee'); SELECT SCOPE_IDENTITY()"))
            Dim strExport As String = CStr(Execute("PAYROLL1718", "INSERT INTO tblPensionExport (strFileDefinitionName) VALUES ('Joinery Contributions'); SELECT SCOPE_IDENTITY()"))
            Execute("PAYROLL1718", "INSERT INTO tblPensionExportDetail (lngFKPensionExport, lngFKPensionExportField, lngFKPensionExportGroup, strColumnName) VALUES (" & strExport & ", " & strField & ", " & strGroup & ", 'Surname')")
            Execute("PAYROLL1718", "INSERT INTO tblEmployeeAbsence (lngFKEmployee, lngenmAbsenceType, dtmAbsenceStartDate, dtmAbsenceEndDate, strAbsenceDescription) VALUES (" & intEmployee & ", 1, '20180312', '20180316', 'Flu')")
            Dim intUser As Integer = CInt(Execute("PAYROLL1718", "INSERT INTO tblUser (strUserName, strPassword) VALUES ('Bookkeeper', 'ledger'); SELECT SCOPE_IDENTITY()"))
            ' The users who may work on the company and its employee: the installation's supervisor and the new user.
            For Each intFKUser As Integer In {1, intUser}
                Execute("PAYROLL1718", "INSERT INTO tblUserCompany (lngFKUser, lngFKCompany, blnEmployeeView, blnEmployeeEdit) VALUES (" & intFKUser & ", " & intCompany & ", 1, 1)")
                Execute("PAYROLL1718", "INSERT INTO tblUserEmployee (lngFKUser, lngFKEmployee) VALUES (" & intFKUser & ", " & intEmployee & ")")
            Next
            Return intCompany
        End Function

        ' The items of one of the data layer's 1-based collections.
        Private Shared Function Items(Of T)(ByVal vcolItems As Object) As List(Of T)
            Return Enumerable.Range(1, CInt(vcolItems.Count)).Select(Function(i) CType(vcolItems.Item(i), T)).ToList()
        End Function

        ' Each tick answers a message box (Yes where it asks) or, once the wizard is idle, takes its next step.
        Private Sub DriveWizard(ByVal vobjForm As frmMain)
            Dim ctlNext As Button = Nothing
            If vobjForm.fraWizard(5).Visible Then
                If vobjForm.cmdMigrate.Enabled Then ctlNext = vobjForm.cmdMigrate Else vobjForm.Close()
            ElseIf vobjForm.cmdPensionUpliftContinue.Visible Then
                ctlNext = vobjForm.cmdPensionUpliftContinue
            ElseIf vobjForm.cmdEmpAllowContinue.Visible Then
                ctlNext = vobjForm.cmdEmpAllowContinue
            Else
                ctlNext = vobjForm.cmdContinue(vobjForm.FrameIndex)
                If vobjForm.FrameIndex = 2 Then vobjForm.cmdSelectCompanies(0).PerformClick()
            End If
            If ctlNext IsNot Nothing Then
                ctlNext.PerformClick()
            End If
        End Sub

        <Fact>
        Public Sub Migrate_LastYearsCompany_ComesIntoThisYearsDatabaseWithItsEmployeeAndUser()
            Directory.CreateDirectory(mstrSourceFolder)
            Dim strDataSource As String = Regex.Match(Global.VBTests.GALNETEC.PayrollDatabase.ConnectionString(), "localhost,\d+").Value
            File.WriteAllLines(Path.Combine(mstrSourceFolder, "payroll.ini"), {"[Database]", "DatabaseName=PAYROLL1718", "Datasource=" & strDataSource, "UserID=sa", "Authentication=SQL", "ConnectionTimeout=5"})
            Dim intLastYearsCompany As Integer = MakeLastYearsDatabase()
            ' The installation names last year's folder in this year's configuration, as the README's setup does.
            Using cnn As New System.Data.SqlClient.SqlConnection(Global.VBTests.GALNETEC.PayrollDatabase.ConnectionString())
                cnn.Open()
                Dim cmd As New System.Data.SqlClient.SqlCommand("UPDATE tblConfiguration SET strMigrationPath = @strMigrationPath", cnn)
                cmd.Parameters.AddWithValue("@strMigrationPath", mstrSourceFolder)
                cmd.ExecuteNonQuery()
            End Using

            Global.VBTests.GALNETEC.PayrollDatabase.UsingPayrollDatabase(
                Sub()
                    Dim blnBusy As Boolean = False
                    Dim objTimer As New Timer With {.Interval = 300}
                    AddHandler objTimer.Tick,
                        Sub()
                            For Each objForm As Form In Application.OpenForms.Cast(Of Form)().ToList()
                                If objForm.GetType().Name = "MessageBoxForm" Then
                                    mcolMessages.Add(CStr(objForm.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(objForm)))
                                    objForm.DialogResult = DialogResult.Yes
                                    objForm.Close()
                                    Exit Sub
                                ElseIf TypeOf objForm Is frmViewFile Then
                                    mcolMessages.Add(DirectCast(objForm, frmViewFile).txtViewFile.Text)
                                    objForm.Close()
                                    Exit Sub
                                End If
                            Next
                            ' The step runs after this tick, so that the ticks in its own message loops answer its messages.
                            If Not blnBusy AndAlso gfrmMainObject IsNot Nothing AndAlso gfrmMainObject.Visible Then
                                blnBusy = True
                                gfrmMainObject.BeginInvoke(Sub()
                                                               Try
                                                                   DriveWizard(gfrmMainObject)
                                                               Finally
                                                                   blnBusy = False
                                                               End Try
                                                           End Sub)
                            End If
                        End Sub
                    objTimer.Start()
                    Try
                        modMain.Main()
                    Finally
                        objTimer.Stop()
                    End Try
                End Sub)

            Assert.Contains(mcolMessages, Function(s) s.Contains("has now been completed") AndAlso s.Contains("1 Company was migrated in this session."))
            Dim objQTACBL As New Global.CYRITO.clsQTACBL With {.TorteTecDatabaseType = 1}
            Assert.True(objQTACBL.TorteTecOpenConnection("PAYROLL1819", "", "", "", strDataSource, "", "sa", "15", False))
            Try
                Dim colCompanies As New Global.CYRITO.clsCompanys
                Assert.True(objQTACBL.TorteTecSelectEntities("Company", Global.CYRITO.clsQTACBL.TorteTecFieldSelectionEnum.qgFieldsAll, colCompanies))
                Dim objCompany As Global.CYRITO.clsCompany = Items(Of Global.CYRITO.clsCompany)(colCompanies).Single(Function(c) c.CompanyName = "Hollins Joinery Ltd")
                Assert.Equal("123/H456", objCompany.TaxRef)
                Assert.Equal(intLastYearsCompany, CInt(objCompany.FKCompanyPreviousYear))
                Dim colEmployees As New Global.CYRITO.clsEmployees
                Assert.True(objQTACBL.TorteTecSelectEntityByFK("Employee", "Company", objCompany.PKCompany, colEmployees))
                Dim objEmployee As Global.CYRITO.clsEmployee = Items(Of Global.CYRITO.clsEmployee)(colEmployees).Single()
                Assert.Equal({"Marsh", "Alice", "AB123456C"}, {objEmployee.Surname, objEmployee.Forenames, objEmployee.NINumber})
                ' Its levels are the company's migrated ones, its lookups this year's rows of last year's values.
                Dim colDivisions As New Global.CYRITO.clsDivisions
                Assert.True(objQTACBL.TorteTecSelectEntityByFK("Division", "Company", objCompany.PKCompany, colDivisions))
                Assert.Equal(Items(Of Global.CYRITO.clsDivision)(colDivisions).Single().PKDivision, objEmployee.FKDivision)
                Dim intLookup As Integer
                For Each objLookup In {Tuple.Create("LUPayrollStatus", "Active", objEmployee.FKLUPayrollStatus), Tuple.Create("LUPayFrequency", "Monthly", objEmployee.FKLUPayFrequency), Tuple.Create("LUNICode", "A", objEmployee.FKLUNICode)}
                    Assert.True(objQTACBL.TorteTecSelectPrimaryKey(objLookup.Item1, objLookup.Item2, intLookup))
                    Assert.Equal(CLng(intLookup), objLookup.Item3)
                Next
                Dim colPensionFunds As New Global.CYRITO.clsPensionFunds
                Assert.True(objQTACBL.TorteTecSelectEntityByFK("PensionFund", "Company", objCompany.PKCompany, colPensionFunds))
                Assert.Contains("Joinery Workplace Pension", Items(Of Global.CYRITO.clsPensionFund)(colPensionFunds).Select(Function(p) p.PensionFundName))
                Assert.Contains("Joinery Stakeholder Pension", Items(Of Global.CYRITO.clsPensionFund)(colPensionFunds).Select(Function(p) p.PensionFundName))
                Dim colAdditions As New Global.CYRITO.clsAdditionDeductions
                Assert.True(objQTACBL.TorteTecSelectEntityByFK("AdditionDeduction", "Company", objCompany.PKCompany, colAdditions))
                Assert.Equal("Bonus", Items(Of Global.CYRITO.clsAdditionDeduction)(colAdditions).Single().Description)
                Dim colHistory As New Global.CYRITO.clsAutoEnrolHistorys
                Assert.True(objQTACBL.TorteTecSelectEntityByFK("AutoEnrolHistory", "Employee", objEmployee.PKEmployee, colHistory))
                Assert.Equal(#11/1/2017#, Items(Of Global.CYRITO.clsAutoEnrolHistory)(colHistory).Single().TypeDate)
                ' Last year's pay comes over with the statutory absence of its final period.
                Dim colLastYearPays As New Global.CYRITO.clsLastYearPays
                Assert.True(objQTACBL.TorteTecSelectEntityByFK("LastYearPay", "Employee", objEmployee.PKEmployee, colLastYearPays))
                Dim objLastYearPay As Global.CYRITO.clsLastYearPay = Items(Of Global.CYRITO.clsLastYearPay)(colLastYearPays).Single()
                Assert.Equal({12L, CLng(Global.GalneRen.Payroll.Enums.AbsenceType.AdoptionPay)}, {objLastYearPay.TaxWM, objLastYearPay.enmStatutoryAbsenceInFinalPeriod})
                Assert.Equal(#3/28/2018#, objLastYearPay.PayDate)
                ' The absences through VALRAVAN, which reads the payroll.ini beside it.
                Dim tblAbsences As New Global.IXVENOR.Datasets.Standard.dstEmployeeAbsence.tblEmployeeAbsenceDataTable
                Global.VBTests.GALNETEC.PayrollDatabase.UsingPayrollDatabase(Sub() Assert.True(New Global.VALRAVAN.clsEmployeeAbsence().GetRowsByFKEmployee(CInt(objEmployee.PKEmployee), tblAbsences)))
                Assert.Equal("Flu", tblAbsences.Single().strAbsenceDescription)
                Assert.Equal(5, CInt(Execute("PAYROLL1819", "SELECT lngReportNumber FROM tblCompanyAutomatedReport WHERE lngFKCompany = " & objCompany.PKCompany)))
                ' The pension export definition comes over with its column.
                Assert.Equal("Surname", Execute("PAYROLL1819", "SELECT d.strColumnName FROM tblPensionExportDetail d INNER JOIN tblPensionExport e ON e.lngPKPensionExport = d.lngFKPensionExport WHERE e.strFileDefinitionName = 'Joinery Contributions'"))
                Dim colUsers As New Global.CYRITO.clsUsers
                Assert.True(objQTACBL.TorteTecSelectEntities("User", Global.CYRITO.clsQTACBL.TorteTecFieldSelectionEnum.qgFieldsAll, colUsers))
                ' The users who may work on the company are this year's supervisor and the migrated user.
                Dim colUserCompanies As New Global.CYRITO.clsUserCompanys
                Assert.True(objQTACBL.TorteTecSelectEntityByFK("UserCompany", "Company", objCompany.PKCompany, colUserCompanies))
                Assert.Equal(Items(Of Global.CYRITO.clsUser)(colUsers).Where(Function(u) u.UserName = "SVR" OrElse u.UserName = "Bookkeeper").Select(Function(u) u.PKUser).OrderBy(Function(k) k),
                             Items(Of Global.CYRITO.clsUserCompany)(colUserCompanies).Select(Function(u) u.FKUser).OrderBy(Function(k) k))
                ' Last year's titles are this year's shipped ones, not added again.
                Dim colTitles As New Global.CYRITO.clsLUTitles
                Assert.True(objQTACBL.TorteTecSelectEntities("LUTitle", Global.CYRITO.clsQTACBL.TorteTecFieldSelectionEnum.qgFieldsAll, colTitles))
                Assert.Equal(19, CInt(colTitles.Count))
            Finally
                objQTACBL.TorteTecCloseConnection()
            End Try
        End Sub

        ' The new year's default company takes last year's CHAPS advice setting as it stood, not one read from its calculation type.
        <Fact>
        Public Sub CopyDefaultCompany_KeepsLastYearsCHAPSAdviceSetting()
            Dim objTarget As New Global.CYRITO.clsDefaultCompany
            modCopyClass.CopySourceToTargetDefaultCompany(New Global.QTAC1718BLEOY.clsDefaultCompany With {.CHAPSAdviceIndicator = True, .CalculationType = 0}, objTarget)
            Assert.True(objTarget.CHAPSAdviceIndicator)
        End Sub

    End Class

End Namespace
