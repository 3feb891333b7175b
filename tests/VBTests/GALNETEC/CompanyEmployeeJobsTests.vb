Imports System.Reflection
Imports System.Windows.Forms
Imports GALNETEC

Namespace GALNETEC

    ' The Company and employee jobs, run from the program's start (Sub Main) on the payroll database of
    ' the SQL Server stand-in (PayrollDatabase.vb), in the trial that the first start set up: once the
    ' main window is open, the job's menu item or button is clicked, and each dialog it opens is filled
    ' in and confirmed as the user does it.
    Public Class CompanyEmployeeJobsTests
        Implements IDisposable

        Private ReadOnly mcolMessages As New List(Of String)
        Private ReadOnly mcolDialogs As New Queue(Of KeyValuePair(Of Type, Action(Of Form)))

        Public Sub Dispose() Implements IDisposable.Dispose
            DisposeOpenForms()
        End Sub

        ' vWork on the dialog of type T when it shows, in the order the dialogs are expected.
        Private Sub OnDialog(Of T As Form)(ByVal vWork As Action(Of T))
            mcolDialogs.Enqueue(New KeyValuePair(Of Type, Action(Of Form))(GetType(T), Sub(objForm) vWork(DirectCast(objForm, T))))
        End Sub

        ' Starts the program and, once its main window is open, runs vWork on it and its pay screen;
        ' message boxes are answered vAnswer (closed where None), the program's closing Tidyup, which
        ' ends the process, is left out.
        Private Sub RunProgram(ByVal vWork As Action(Of frmMDI, frmMain), Optional ByVal vAnswer As DialogResult = DialogResult.None)
            FirstStart()
            mcolMessages.Clear()
            UsingPayrollDatabase(
                Sub()
                    Dim objTimer As New Timer With {.Interval = 100}
                    AddHandler objTimer.Tick,
                        Sub()
                            For Each objForm As Form In Application.OpenForms.Cast(Of Form)().ToList()
                                If TypeOf objForm Is frmStartup OrElse TypeOf objForm Is frmOrderMessage Then
                                    objForm.Close()
                                ElseIf TypeOf objForm Is frmMDI AndAlso objForm.Visible AndAlso objForm.Tag Is Nothing AndAlso
                                       Application.OpenForms.Cast(Of Form)().All(Function(objOpen) objOpen Is objForm OrElse objOpen.MdiParent Is objForm OrElse Not objOpen.Visible) Then
                                    objForm.Tag = "started"
                                    Try
                                        mcolMessages.Clear()
                                        vWork(DirectCast(objForm, frmMDI), DirectCast(Application.OpenForms("frmMain"), frmMain))
                                    Finally
                                        RemoveHandler objForm.FormClosing, DirectCast([Delegate].CreateDelegate(GetType(FormClosingEventHandler), objForm, "frmMDI_FormClosing"), FormClosingEventHandler)
                                        Application.ExitThread()
                                    End Try
                                End If
                            Next
                        End Sub
                    ' A timer of its own for the dialogs, as a timer does not tick again while its handler runs.
                    Dim objDialogTimer As New Timer With {.Interval = 100}
                    AddHandler objDialogTimer.Tick,
                        Sub()
                            Dim objDialog As Form = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(o) mcolDialogs.Count > 0 AndAlso o.Visible AndAlso mcolDialogs.Peek().Key.IsInstanceOfType(o))
                            If objDialog IsNot Nothing Then mcolDialogs.Dequeue().Value.Invoke(objDialog)
                        End Sub
                    objTimer.Start()
                    objDialogTimer.Start()
                    Answering.RunAnswering(AddressOf modMain.Main, mcolMessages, vAnswer)
                    objTimer.Stop()
                    objDialogTimer.Stop()
                End Sub)
            Assert.Empty(mcolDialogs)
        End Sub

        ' A company named vstrName (with client number vstrClient), added through Company Maintenance's
        ' New; the pay screen then shows it in payroll mode.
        Private Sub AddCompany(ByVal vobjMDI As frmMDI, ByVal vstrName As String, ByVal vstrClient As String)
            OnDialog(Of frmCompany)(
                Sub(frm)
                    frm.cmdNew.PerformClick()
                    frm.txtCompanyName.Text = vstrName
                    frm.txtClientNumber.Text = vstrClient
                    frm.txtAddress1.Text = "1 High Street"
                    frm.txtPostcode.Text = "AB1 2CD"
                    frm.txtTaxRef.Text = "123/AB456"
                    frm.cmdOK.PerformClick()
                End Sub)
            vobjMDI.mnuCompany_Click(vobjMDI.mnuCompany(1), EventArgs.Empty)
            vobjMDI.optQPay.PerformClick()
        End Sub

        ' An employee added with the pay screen's New Employee button.
        Private Sub AddEmployee(ByVal vobjMain As frmMain, ByVal vstrStaffNo As String, ByVal vstrSurname As String)
            OnDialog(Of frmEmployeeChanges)(
                Sub(frm)
                    frm.txtStaffNo.Text = vstrStaffNo
                    frm.txtSurname.Text = vstrSurname
                    frm.txtForenames.Text = "Ann"
                    frm.txtNINumber.Text = "AB123456C"
                    frm.mecDOB.Text = "01/02/1980"
                    frm.mecJoinDate.Text = "01/04/2018"
                    frm.txtTaxCode.Text = "1185L"
                    frm.cmdOK.PerformClick()
                End Sub)
            vobjMain.cmdNewEmployee.PerformClick()
        End Sub

        ' Selects the employee's node in the pay screen's tree as the user clicks it.
        Private Sub ClickEmployee(ByVal vobjMain As frmMain, ByVal vstrSurname As String)
            Dim objNode As TreeNode = vobjMain.tvwCompany.Nodes(0).Nodes.Cast(Of TreeNode)().First(Function(o) o.Text.Contains(" " & vstrSurname & ","))

            vobjMain.tvwCompany.SelectedNode = objNode
            GetType(TreeView).GetMethod("OnNodeMouseClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(vobjMain.tvwCompany, {New TreeNodeMouseClickEventArgs(objNode, MouseButtons.Left, 1, 0, 0)})
        End Sub

        Private Function Employees(ByVal vobjMain As frmMain) As List(Of String)
            Return vobjMain.tvwCompany.Nodes(0).Nodes.Cast(Of TreeNode)().Select(Function(o) o.Text).ToList()
        End Function

        <Fact>
        Public Sub CompanyMaintenance_AddsACompanyWithTheRowsANewCompanyNeeds_AndRenamesIt()
            Dim colShown As New List(Of String)

            RunProgram(
                Sub(objMDI, objMain)
                    AddCompany(objMDI, "Acme Widgets Ltd", "ACME01")
                    colShown.Add(objMain.tvwCompany.Nodes(0).Text)
                    OnDialog(Of frmCompany)(
                        Sub(frm)
                            colShown.Add(frm.txtCompanyName.Text)
                            frm.txtCompanyName.Text = "Acme Widgets (UK) Ltd"
                            frm.cmdOK.PerformClick()
                        End Sub)
                    objMDI.mnuCompany_Click(objMDI.mnuCompany(1), EventArgs.Empty)
                    colShown.Add(objMain.tvwCompany.Nodes(0).Text)
                End Sub)
            Assert.Equal({"Acme Widgets Ltd", "Acme Widgets Ltd", "Acme Widgets (UK) Ltd"}, colShown)
            Assert.Empty(mcolMessages)
            ' The user sees it, its calendars are made and its (None) division, department and location are there.
            Assert.Equal("ACME01 1 1 12 1 1 1", CStr(Execute("SELECT strClientNumber + ' ' + CAST(blnCompanyView AS varchar(9)) + ' ' + CAST(blnEmployeeEdit AS varchar(9)) + ' ' + " &
                                                          "CAST((SELECT COUNT(*) FROM tblCompanyMonth WHERE lngFKCompany = lngPKCompany) AS varchar(9)) + ' ' + " &
                                                          "CAST((SELECT COUNT(*) FROM tblDivision WHERE lngFKCompany = lngPKCompany AND strDivisionName = '(None)') AS varchar(9)) + ' ' + " &
                                                          "CAST((SELECT COUNT(*) FROM tblDepartment WHERE lngFKCompany = lngPKCompany AND strDepartmentName = '(None)') AS varchar(9)) + ' ' + " &
                                                          "CAST((SELECT COUNT(*) FROM tblLocation WHERE lngFKCompany = lngPKCompany AND strLocationName = '(None)') AS varchar(9)) " &
                                                          "FROM tblCompany INNER JOIN tblUserCompany ON lngFKCompany = lngPKCompany WHERE strCompanyName = 'Acme Widgets (UK) Ltd' AND lngFKUser = 1")))
        End Sub

        ' Company > Duplicate Company copies the current company, a company made in Company Maintenance, into a
        ' "(Duplicate)" company with its calendars, its (None) division, department and location, its AE group, payment
        ' source and payroll group; the business layer makes the groups on a connection of its own while the copy's
        ' transaction is open.
        <Fact>
        Public Sub DuplicateCompany_CopiesACompanyMadeInCompanyMaintenance_WithItsCalendarsNoneRowsAndGroups()
            RunProgram(
                Sub(objMDI, objMain)
                    AddCompany(objMDI, "Brookside Bakery Ltd", "BAKE1")
                    objMDI.mnuCompany_Click(objMDI.mnuCompany(14), EventArgs.Empty)
                End Sub)
            Assert.Empty(mcolMessages)
            Assert.Equal("12 53 27 14 1 1 1 1 1 1", CStr(Execute("SELECT " & String.Join(" + ' ' + ", {"CompanyMonth", "CompanyWeek", "CompanyTwoWeek", "CompanyFourWeek"}.Select(Function(strTable) "CAST((SELECT COUNT(*) FROM tbl" & strTable & " WHERE lngFKCompany = lngPKCompany) AS varchar(9))").
                                                                              Concat({"Division WHERE strDivisionName", "Department WHERE strDepartmentName", "Location WHERE strLocationName", "AEGroup WHERE strAEGroup", "PaymentSource WHERE strPaymentSource", "PayrollGroup WHERE strPayrollGroupName"}.
                                                                                     Select(Function(strWhere) "CAST((SELECT COUNT(*) FROM tbl" & strWhere & " = '(None)' AND lngFKCompany = lngPKCompany) AS varchar(9))"))) &
                                                                 " FROM tblCompany WHERE strCompanyName = 'Brookside Bakery Ltd (Duplicate)'")))
        End Sub

        <Fact>
        Public Sub OpenAndPay_OnANewCompanyOpensItsCalendar_WhoseAcceptAllDatesLetsItPayOnTheChangedPayDate_AndTheCompanyTakesTheDefaultCompany()
            Dim colShown As New List(Of String)

            RunProgram(
                Sub(objMDI, objMain)
                    ' A value changed in Admin > Default Company... is taken by the next new company.
                    OnDialog(Of frmDefaultCompanyTemplate)(
                        Sub(frm)
                            frm.txtRounding.Text = "5"
                            frm.cmdSave.PerformClick()
                            ' Closing asks whether to lose the changes, although they were saved; Yes closes it.
                            frm.cmdClose.PerformClick()
                        End Sub)
                    objMDI.mnuAdmin(6).PerformClick()
                    AddCompany(objMDI, "Calendar Ltd", "CAL1")
                    AddEmployee(objMain, "K1", "Clark")
                    ClickEmployee(objMain, "Clark")
                    ' Open and Pay refuses the pay and opens the calendar, where month 1's pay date is changed and the dates accepted.
                    OnDialog(Of frmCompany)(
                        Sub(frm)
                            colShown.AddRange({frm.ActiveControl.Name, CStr(frm.dgvCalendar.Rows.Count), CStr(frm.dgvCalendar.Rows(0).Cells(3).FormattedValue)})
                            frm.dgvCalendar.CurrentCell = frm.dgvCalendar.Rows(0).Cells(3)
                            frm.dgvCalendar.BeginEdit(True)
                            frm.dgvCalendar.EditingControl.Text = "27/04/2018"
                            frm.dgvCalendar.EndEdit()
                            frm.cmdAcceptAllDates.PerformClick()
                            frm.cmdCancel.PerformClick()
                        End Sub)
                    mcolMessages.Clear()
                    objMDI.tbrMain_OpenandPayEmployee.PerformClick()
                    colShown.AddRange(mcolMessages)
                    mcolMessages.Clear()
                    objMDI.tbrMain_OpenandPayEmployee.PerformClick()
                    colShown.AddRange(mcolMessages)
                    colShown.AddRange({objMain.fraCalculations.Text, objMain.mecPayslipDate.Text})
                End Sub, DialogResult.Yes)
            Assert.Equal({"dgvCalendar", "65", "05/05/2018",
                          "Payslip Dates and Pay Period End Dates have not been accepted" & vbCrLf & vbCrLf & "Please check then Accept all Dates in the Calendar tab of the Company maintenance form before performing a calculation",
                          "Error -2147221503 in frmMain.GetNationalMinimumWage" & vbNewLine & vbNewLine & "Error 1 occured in PAYE1819.DLL",
                          "Calculation for Clark, A. (K1)", "27/04/2018"}, colShown)
            Assert.Equal("5 1", CStr(Execute("SELECT CAST(CAST(dblRounding AS int) AS varchar(9)) + ' ' + CAST(blnPayPeriodsAccepted AS varchar(9)) FROM tblCompany WHERE strCompanyName = 'Calendar Ltd'")))
        End Sub

        <Fact>
        Public Sub DivisionsDepartmentsLocations_AddsEach_AndRenamesADivisionUnderTheCompanysLock()
            RunProgram(
                Sub(objMDI, objMain)
                    AddCompany(objMDI, "Divisions Ltd", "DIV01")
                    OnDialog(Of frmDivDepLoc)(
                        Sub(frm)
                            For Each objAdd In {New With {.Tab = 0, .Text = frm.txtDivisionDescription, .Name = "North"},
                                                New With {.Tab = 1, .Text = frm.txtDepartmentDescription, .Name = "Sales"},
                                                New With {.Tab = 2, .Text = frm.txtLocationDescription, .Name = "Leeds"}}
                                frm.tabDivDepLocGL.SelectedIndex = objAdd.Tab
                                frm.cmdAddNew.PerformClick()
                                objAdd.Text.Text = objAdd.Name
                                frm.cmdSave.PerformClick()
                            Next
                            ' A change to an existing division first locks the company for the user.
                            frm.tabDivDepLocGL.SelectedIndex = 0
                            frm.lstDivision.SelectedIndex = frm.lstDivision.FindStringExact("North")
                            frm.txtDivisionDescription.Text = "Northern"
                            frm.cmdSave.PerformClick()
                            frm.cmdClose.PerformClick()
                        End Sub)
                    objMDI.mnuCompany_Click(objMDI.mnuCompany(3), EventArgs.Empty)
                End Sub)
            Assert.Empty(mcolMessages)
            Assert.Equal("Northern Sales Leeds 0", CStr(Execute("SELECT (SELECT strDivisionName FROM tblDivision WHERE lngFKCompany = lngPKCompany AND blnModifiable = 1) + ' ' + " &
                                                                "(SELECT strDepartmentName FROM tblDepartment WHERE lngFKCompany = lngPKCompany AND blnModifiable = 1) + ' ' + " &
                                                                "(SELECT strLocationName FROM tblLocation WHERE lngFKCompany = lngPKCompany AND blnModifiable = 1) + ' ' + " &
                                                                "CAST(blnLocked AS varchar(9)) FROM tblCompany WHERE strCompanyName = 'Divisions Ltd'")))
        End Sub

        <Fact>
        Public Sub NewEmployee_IsSavedInTheCompanysNoneRows_TheTrialTakesASixth_AndAFiveEmployeeLicenceRefusesIt()
            Dim colShown As New List(Of String)

            RunProgram(
                Sub(objMDI, objMain)
                    AddCompany(objMDI, "Staff Ltd", "STAFF1")
                    For intEmployee As Integer = 1 To 6
                        AddEmployee(objMain, "S" & intEmployee, "Worker" & intEmployee)
                    Next
                    colShown.AddRange(Employees(objMain))
                    ' A registered licence for 5 employees (not the trial) is checked against the count.
                    gobjGlobalData.DemoMode = False
                    objMain.cmdNewEmployee.PerformClick()
                    colShown.AddRange(mcolMessages)
                End Sub)
            ' The trial (DemoMode) is let through by the check (frmMain.TaxFieldsAndDeductionAdjustment.vb), which holds for a licence.
            Assert.Equal(7, colShown.Count)
            Assert.Equal("(M00) Worker6, A. (S6)", colShown(5))
            Assert.Equal("The maximum number of employees has been reached for the current license.", colShown(6))
            Assert.Equal("6 6 1", CStr(Execute("SELECT CAST(COUNT(*) AS varchar(9)) + ' ' + CAST(SUM(blnQPayMode) AS varchar(9)) + ' ' + CAST(COUNT(DISTINCT lngFKDivision) AS varchar(9)) " &
                                               "FROM tblEmployee INNER JOIN tblCompany ON lngFKCompany = lngPKCompany WHERE strCompanyName = 'Staff Ltd'")))
        End Sub

        <Fact>
        Public Sub PayWeek_LeavesAFourWeeklyTaxWeekAboveIt()
            Dim strTaxWeek As String = ""

            RunProgram(
                Sub(objMDI, objMain)
                    AddCompany(objMDI, "Weeks Ltd", "WK01")
                    AddEmployee(objMain, "W4", "Brown")
                    Execute("UPDATE tblEmployee SET lngFKLUPayFrequency = (SELECT lngPKLUPayFrequency FROM tblLUPayFrequency WHERE strPayFrequency = '4-weekly') WHERE strStaffNo = 'W4'")
                    objMDI.cboPayFrequency.Text = "4-weekly"
                    ClickEmployee(objMain, "Brown")
                    ' Pay week 8 is compared with tax week 12 as a number, not as text.
                    objMain.txtPayAtWM.Text = "8"
                    objMain.txtTaxAtWM.Text = "12"
                    GetType(Control).GetMethod("OnValidating", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(objMain.txtPayAtWM, {New System.ComponentModel.CancelEventArgs()})
                    strTaxWeek = objMain.txtTaxAtWM.Text
                End Sub)
            Assert.Equal("12", strTaxWeek)
            Assert.Empty(mcolMessages)
        End Sub

        <Fact>
        Public Sub CalculatorMode_OpensASavedP45CheckCalculationAsAP45Check()
            Dim strCalcType As String = ""

            RunProgram(
                Sub(objMDI, objMain)
                    AddCompany(objMDI, "Check Ltd", "CHK01")
                    ' The calculation as the calculator saves it for the user; the engine that would calculate it first is unlicensed here.
                    Execute("INSERT INTO tblEmployee (lngFKCompany, strForenames, strSurname, strStaffNo, strNINumber, strCurTaxCode, dtmDOB, dtmJoinDate, lngFKLUPayFrequency, lngFKLUPayrollStatus, lngFKLUNICode, blnQPayMode, lngCalculationType) " &
                            "SELECT lngPKCompany, 'Ann', 'Check', 'K3', 'AB123456C', '1185L', '19800101', '20150401', 1, 1, 1, 0, 3 FROM tblCompany WHERE strCompanyName = 'Check Ltd'")
                    Execute("INSERT INTO tblUserEmployee (lngFKUser, lngFKEmployee) SELECT 1, MAX(lngPKEmployee) FROM tblEmployee")
                    objMDI.optCyneTec.PerformClick()
                    ClickEmployee(objMain, "Check")
                    strCalcType = objMDI.cboCalcType.Text
                End Sub)
            Assert.Equal("P45 Check", strCalcType)
            Assert.Empty(mcolMessages)
        End Sub

        <Fact>
        Public Sub DuplicateEmployee_KeepsThePayrollIDWhenAsked_AndDeleteRemovesTheCopy()
            Dim colShown As New List(Of String)

            RunProgram(
                Sub(objMDI, objMain)
                    AddCompany(objMDI, "Copy Ltd", "COPY1")
                    AddEmployee(objMain, "C1", "Brown")
                    ClickEmployee(objMain, "Brown")
                    OnDialog(Of frmDuplicateEmployeePayrollID)(
                        Sub(frm)
                            frm.radPayrollIDSame.Checked = True
                            frm.cmdOK.PerformClick()
                        End Sub)
                    objMDI.mnuEmployeeMaintenance_Click(objMDI.mnuEmployeeMaintenance(14), EventArgs.Empty)
                    colShown.AddRange(Employees(objMain))
                    colShown.Add(CStr(objMDI.Enabled))
                    colShown.Add(CStr(Execute("SELECT COUNT(DISTINCT strID) FROM tblEmployee WHERE strStaffNo = 'C1'")))
                    ' The copy is deleted once the user keys CONFIRM.
                    ClickEmployee(objMain, "Brown (Duplicate)")
                    OnDialog(Of frmEmployeeDelete)(
                        Sub(frm)
                            frm.txtConfirm.Text = "CONFIRM"
                            frm.cmdOK.PerformClick()
                        End Sub)
                    objMDI.mnuEmployeeMaintenance_Click(objMDI.mnuEmployeeMaintenance(13), EventArgs.Empty)
                    colShown.AddRange(Employees(objMain))
                End Sub, DialogResult.Yes)
            ' The main window is usable again once the dialog has answered. The company is RTI-enabled, as the
            ' default company makes it, so the brought-forward figures are added: the copy starts in period 1.
            Assert.Equal({"(M00) Brown, A. (C1)", "(M01) Brown (Duplicate), A. (C1)", "True", "1", "(M00) Brown, A. (C1)"}, colShown)
            Assert.Equal(1, CInt(Execute("SELECT COUNT(*) FROM tblEmployee WHERE strStaffNo = 'C1'")))
        End Sub

        ' With BF figures added, the copy's closed pay row takes its payment method from the original's last pay.
        <Fact>
        Public Sub DuplicateEmployee_WithBFFigures_CopiesThePaymentMethodOfTheLastPay()
            RunProgram(
                Sub(objMDI, objMain)
                    AddCompany(objMDI, "Method Ltd", "METH1")
                    AddEmployee(objMain, "M1", "Baker")
                    ' A monthly pay paid by BACS (payment method 6).
                    Execute("INSERT INTO tblPay (lngFKEmployee, lngFKLUPayFrequency, lngFKLUTaxYear, lngFKLUNICode, lngFKLUPaymentMethod, lngFKDivision, lngFKDepartment, lngFKLocation, lngTaxWM, lngPayWM, dtmPayDate) " &
                            "SELECT lngPKEmployee, 1, 1, 1, 6, lngFKDivision, lngFKDepartment, lngFKLocation, 1, 1, '20180425' FROM tblEmployee WHERE strSurname = 'Baker'")
                    ClickEmployee(objMain, "Baker")
                    OnDialog(Of frmDuplicateEmployeePayrollID)(Sub(frm) frm.cmdOK.PerformClick())
                    objMDI.mnuEmployeeMaintenance_Click(objMDI.mnuEmployeeMaintenance(14), EventArgs.Empty)
                End Sub, DialogResult.Yes)
            Dim intPaymentMethod As Integer = CInt(Execute("SELECT lngFKLUPaymentMethod FROM tblPay INNER JOIN tblEmployee ON lngFKEmployee = lngPKEmployee WHERE strSurname = 'Baker (Duplicate)'"))
            ' The pays go again, as a later start would show them in its tax check.
            Execute("DELETE FROM tblPay WHERE lngFKEmployee IN (SELECT lngPKEmployee FROM tblEmployee WHERE strStaffNo = 'M1')")
            Assert.Equal(6, intPaymentMethod)
        End Sub

        ' An employee paid weekly and monthly in the eight weeks before the pay date is paid irregularly, so no
        ' average weekly earnings are worked out from the pays (as for statutory maternity pay).
        <Fact>
        Public Sub AverageWeeklyEarnings_OfAnEmployeePaidWeeklyAndMonthly_AreNotWorkedOut()
            Dim dblEarnings As Double
            Dim blnWorkedOut As Boolean = True

            RunProgram(
                Sub(objMDI, objMain)
                    AddCompany(objMDI, "Sick Pay Ltd", "SICK1")
                    AddEmployee(objMain, "Y1", "Young")
                    ClickEmployee(objMain, "Young")
                    For Each strPay As String In {"2, '20180504'", "1, '20180511'", "2, '20180525'", "2, '20180629'"}
                        Execute("INSERT INTO tblPay (lngFKEmployee, lngFKLUTaxYear, lngFKLUPayFrequency, dtmPayDate, dblGrossPay) SELECT lngPKEmployee, 1, " & strPay & ", 500 FROM tblEmployee WHERE strStaffNo = 'Y1'")
                        Execute("INSERT INTO tblPayNI (lngFKPay, dblNIGrs) SELECT MAX(lngPKPay), 500 FROM tblPay")
                    Next
                    Try
                        blnWorkedOut = CalculateAverageWeeklyEarnings(dblEarnings, #6/29/2018#, CInt(Execute("SELECT lngPKEmployee FROM tblEmployee WHERE strStaffNo = 'Y1'")), 3, 0)
                    Finally
                        ' The pays go again, as a later start would show them in its tax check.
                        Execute("DELETE FROM tblPayNI WHERE lngFKPay IN (SELECT lngPKPay FROM tblPay INNER JOIN tblEmployee ON lngFKEmployee = lngPKEmployee WHERE strStaffNo = 'Y1')",
                                "DELETE FROM tblPay WHERE lngFKEmployee IN (SELECT lngPKEmployee FROM tblEmployee WHERE strStaffNo = 'Y1')")
                    End Try
                End Sub)
            Assert.False(blnWorkedOut)
            Assert.Equal(0, dblEarnings)
        End Sub

        <Fact>
        Public Sub EmployeeCsvImport_CreatesTheEmployeesOfEmployeeCsv_InTheCurrentCompany()
            Dim strFile As String = Path.Combine(Path.GetTempPath(), "employeecsv-" & Guid.NewGuid().ToString("N"), "Employee.csv")
            Dim colShown As New List(Of String)

            Directory.CreateDirectory(Path.GetDirectoryName(strFile))
            File.WriteAllLines(strFile, {"StaffNo,Title,Surname,Forenames,Salutation,Gender,EmailAddress,Address1,Address2,Address3,Address4,Postcode,PhoneNumber,MaritalStatus,DOB,JoinDate,LeaveDate,Director,DirectorDate,CurTaxCode,CumulativeTaxBasis,CalculationType,NINumber,NICode,PayRate,Salaried,Salary,...,PaymentMethod,PayFrequency",
                                         "I1,Mr,Green,Peter,,M,,3 Hill Road,,,,AB1 4GH,,,15/03/1985,01/05/2018,,N,,1185L,Y,,AB123459C,A,0,Y,24000" & New String(","c, 21) & "1,"})
            RunProgram(
                Sub(objMDI, objMain)
                    AddCompany(objMDI, "Import Ltd", "IMP1")
                    ' As Batch Management's Employee Update opens it (a bureau edition's menu).
                    Using frm As New frmCSVEmployeeImport With {.EmployeeImport = True}
                        frm.Show()
                        frm.txtFile.Text = strFile
                        frm.cmdOK.PerformClick()
                    End Using
                    colShown.AddRange(mcolMessages)
                End Sub)
            Assert.Empty(colShown)
            ' No anomaly: the blank e-mail address passes; the blank pay frequency is the company's (Monthly).
            Assert.Equal(0, CInt(Execute("SELECT COUNT(*) FROM tblReportPayAnomaly")))
            Assert.Equal("Green Peter AB123459C Import Ltd Monthly", CStr(Execute("SELECT strSurname + ' ' + strForenames + ' ' + strNINumber + ' ' + strCompanyName + ' ' + strPayFrequency " &
                                                                                  "FROM tblEmployee INNER JOIN tblCompany ON lngFKCompany = lngPKCompany INNER JOIN tblLUPayFrequency ON tblEmployee.lngFKLUPayFrequency = lngPKLUPayFrequency WHERE strStaffNo = 'I1'")))
        End Sub

        ' A line with an account number but no sort code, and without the P45 fields 78 to 86, after a line that had
        ' them: its account is not put at the other line's bank, nor the other line's P45 tax code into its own P45.
        <Fact>
        Public Sub EmployeeCsvImport_ALineWithoutSortCodeOrP45Details_TakesNoneFromTheLineBefore()
            Dim strFile As String = Path.Combine(Path.GetTempPath(), "employeecsv-" & Guid.NewGuid().ToString("N"), "Employee.csv")
            Dim strFirst(85) As String
            Dim strSecond(49) As String

            For Each strLine() As String In {strFirst, strSecond}
                For intField As Integer = 0 To strLine.Length - 1
                    strLine(intField) = ""
                Next
                Array.Copy({"Mr", "", "", "", "M", "", "1 Bank Road", "", "", "", "AB1 4GH", "", "", "15/03/1985", "01/05/2018", "", "N", "", "1185L", "Y", "", "", "A", "0", "Y", "24000"}, 0, strLine, 1, 26)
                strLine(47) = "1"
            Next
            strFirst(0) = "CB1" : strFirst(2) = "Brown" : strFirst(3) = "Paul" : strFirst(22) = "AB123461C"
            strFirst(33) = "1000" : strFirst(37) = "12-34-56" : strFirst(39) = "12345678" : strFirst(79) = "500L" : strFirst(83) = "NO" : strFirst(85) = "1"
            strSecond(0) = "CB2" : strSecond(2) = "Black" : strSecond(3) = "Anne" : strSecond(22) = "AB123462C"
            strSecond(33) = "2000" : strSecond(39) = "87654321"
            Directory.CreateDirectory(Path.GetDirectoryName(strFile))
            File.WriteAllLines(strFile, {"StaffNo,Title,Surname,...", String.Join(",", strFirst), String.Join(",", strSecond)})
            RunProgram(
                Sub(objMDI, objMain)
                    AddCompany(objMDI, "Bank Import Ltd", "IMP2")
                    Using frm As New frmCSVEmployeeImport With {.EmployeeImport = True}
                        frm.Show()
                        frm.txtFile.Text = strFile
                        frm.cmdOK.PerformClick()
                    End Using
                End Sub)
            Dim intBank As Integer = CInt(Execute("SELECT lngFKLUBank FROM tblBankAccount INNER JOIN tblEmployee ON lngFKBankAccount = lngPKBankAccount WHERE strStaffNo = 'CB1'"))
            Assert.Equal(0, CInt(Execute("SELECT COUNT(*) FROM tblBankAccount WHERE strBankAccountNo = '87654321' AND lngFKLUBank = " & intBank)))
            Assert.Equal("", CStr(Execute("SELECT strTaxCode FROM tblPreviousEmployment INNER JOIN tblEmployee ON lngFKEmployee = lngPKEmployee WHERE strStaffNo = 'CB2'")))
        End Sub

        ' An employee of 22 on letter D keeps it (I is the under-21 letter of D, which goes back to D at 21).
        <Fact>
        Public Sub ChangeAgeRelatedNICodes_LeavesLetterDOfAnEmployeeAged22()
            Dim blnChanged As Boolean = True
            Dim strLetter As String = Nothing

            RunProgram(
                Sub(objMDI, objMain)
                    blnChanged = ChangeAgeRelatedNICodes("D", 0, #1/1/1996#, qgNICodeAgeCheckOperation.qgPayRun, strLetter, "", #6/1/2018#)
                End Sub)
            Assert.False(blnChanged)
            Assert.Equal("", strLetter)
        End Sub

        ' The global data that the main window is built on takes the pay frequency of the user's last employee.
        <Fact>
        Public Sub InitialiseGlobalDataClass_TakesThePayFrequencyOfTheUsersEmployee()
            Dim enmPayFrequency As qgPayFrequencyEnum

            RunProgram(
                Sub(objMDI, objMain)
                    AddCompany(objMDI, "Weekly Ltd", "WEEK1")
                    Execute("INSERT INTO tblEmployee (lngFKCompany, strForenames, strSurname, strStaffNo, strNINumber, strCurTaxCode, dtmDOB, dtmJoinDate, lngFKLUPayFrequency, lngFKLUPayrollStatus, lngFKLUNICode, blnQPayMode) " &
                            "SELECT lngPKCompany, 'Wyn', 'Weekly', 'W7', 'AB123463C', '1185L', '19800101', '20150401', 2, 1, 1, 1 FROM tblCompany WHERE strCompanyName = 'Weekly Ltd'")
                    Dim intPKEmployee As Integer = CInt(Execute("SELECT lngFKEmployee FROM tblUser WHERE lngPKUser = " & gobjGlobalData.CurrentUser.PKUser))
                    Execute("UPDATE tblUser SET lngFKEmployee = " & CInt(Execute("SELECT MAX(lngPKEmployee) FROM tblEmployee")) & " WHERE lngPKUser = " & gobjGlobalData.CurrentUser.PKUser)
                    Try
                        InitialiseGlobalDataClass()
                        enmPayFrequency = gobjGlobalData.PayFrequency
                    Finally
                        Execute("UPDATE tblUser SET lngFKEmployee = " & intPKEmployee & " WHERE lngPKUser = " & gobjGlobalData.CurrentUser.PKUser)
                    End Try
                End Sub)
            Assert.Equal(qgPayFrequencyEnum.qgPayFrequencyWeekly, enmPayFrequency)
        End Sub

        ' Admin > Data Conversion > Company CSV Export opens the company export (frmCompanyUpdate), whose Export writes the
        ' current company's CSV files into the company's folder under the datafiles folder; a second export, Yes to the
        ' folder question, deletes the first one's folder and files and writes them again.
        <Fact>
        Public Sub CompanyCsvExport_WritesTheCompanyAndItsEmployee_AndAgainOverTheLastExport()
            Dim colShown As New List(Of String)
            Dim strFolder As String = Nothing

            RunProgram(
                Sub(objMDI, objMain)
                    AddCompany(objMDI, "Export Ltd", "EXP1")
                    AddEmployee(objMain, "X1", "Exporter")
                    mcolMessages.Clear()
                    For intExport As Integer = 1 To 2
                        OnDialog(Of frmCompanyUpdate)(
                            Sub(frm)
                                strFolder = frm.lblDestination.Text
                                colShown.Add(frm.Text & ": " & frm.cmdImport.Text)
                                frm.cmdImport.PerformClick()
                                frm.cmdClose.PerformClick()
                            End Sub)
                        objMDI.mnuAdminDataConversion(3).PerformClick()
                    Next
                    colShown.AddRange(mcolMessages)
                End Sub, DialogResult.Yes)
            Try
                Assert.Equal({"Company Export: Export", "Company Export: Export", "Folder already exists. Do you wish to continue?", "Folder already exists. Do you wish to continue?"}, colShown)
                Assert.StartsWith("Export Ltd,1 High Street,", File.ReadAllLines(Path.Combine(strFolder, "Company.csv"))(1))
                Assert.StartsWith("X1,,Exporter,Ann,", File.ReadAllLines(Path.Combine(strFolder, "Employee.csv"))(1))
            Finally
                Directory.Delete(strFolder, True)
            End Try
        End Sub

        <Fact>
        Public Sub FileExit_InPayrollModeWithAnEmployeeClicked_ClosesTheProgramWithNoMessage()
            Dim blnClosed As Boolean = False

            RunProgram(
                Sub(objMDI, objMain)
                    AddCompany(objMDI, "Exit Ltd", "EXIT1")
                    AddEmployee(objMain, "E1", "Evans")
                    ClickEmployee(objMain, "Evans")
                    mcolMessages.Clear()
                    ' The program's closing up to its Tidyup, which ends the process.
                    RemoveHandler objMDI.FormClosing, DirectCast([Delegate].CreateDelegate(GetType(FormClosingEventHandler), objMDI, "frmMDI_FormClosing"), FormClosingEventHandler)
                    AddHandler objMDI.FormClosing, Sub(sender, e) e.Cancel = Not CloseMDIForm()
                    objMDI.mnuFileExit.PerformClick()
                    blnClosed = objMDI.IsDisposed
                End Sub)
            Assert.Empty(mcolMessages)
            Assert.True(blnClosed)
        End Sub

        ' The arguments of the process started from vstrExe, once a window titled vstrTitle shows (xwininfo, within a
        ' minute); the process is then ended. Nothing when either is not seen.
        Private Shared Function StartedWithWindow(ByVal vstrExe As String, ByVal vstrTitle As String) As String()
            Dim strArguments() As String = Nothing
            Dim intPID As Integer
            Dim dtmUntil As Date = Now.AddMinutes(1)

            Do While Now < dtmUntil
                For Each strProcess As String In Directory.GetDirectories("/proc")
                    Dim strCommand() As String = Nothing
                    Try
                        strCommand = File.ReadAllText(Path.Combine(strProcess, "cmdline")).Split(ChrW(0))
                    Catch ex As IOException
                    Catch ex As UnauthorizedAccessException
                    End Try
                    Dim intExe As Integer = If(strCommand Is Nothing, -1, Array.IndexOf(strCommand, vstrExe))
                    If intExe >= 0 Then
                        intPID = CInt(Path.GetFileName(strProcess))
                        strArguments = strCommand.Skip(intExe + 1).Where(Function(s) s <> "").ToArray()
                    End If
                Next
                If strArguments IsNot Nothing Then
                    Dim objWindows As Process = Process.Start(New ProcessStartInfo("xwininfo", "-root -tree") With {.UseShellExecute = False, .RedirectStandardOutput = True})
                    Dim blnShown As Boolean = objWindows.StandardOutput.ReadToEnd().Contains("""" & vstrTitle & """")
                    objWindows.WaitForExit()
                    If blnShown Then
                        Process.GetProcessById(intPID).Kill()
                        Return strArguments
                    End If
                End If
                Threading.Thread.Sleep(500)
            Loop
            Return Nothing
        End Function

        ' The program's own folder, as its code reads it once it has started (a first read from here would name this
        ' assembly's).
        Private Shared Function ProgramFolder() As String
            Return Global.GALNETEC.My.MyProject.Application.Info.DirectoryPath
        End Function

        <Fact>
        Public Sub AutoEnrolmentControlCentre_StartsFromTheProgramsFolder_ForTheUserOfThePayroll()
            Dim strFolder As String = Nothing
            Dim strArguments() As String = Nothing
            Dim strUser As String = Nothing

            ' The user signed on with a password: the control centre logs on with it from its standard input, and its
            ' command line holds only the user.
            RunProgram(
                Sub(objMDI, objMain)
                    strFolder = ProgramFolder()
                    Execute("UPDATE tblUser SET strPassword = 'Secret1' WHERE lngPKUser = " & gobjGlobalData.CurrentUser.PKUser)
                    gobjGlobalData.UserPassword = "Secret1"
                    strUser = gobjGlobalData.CurrentUser.UserName & ","
                    Try
                        objMDI.mnuAutoEnrolmentControlCentre.PerformClick()
                        strArguments = StartedWithWindow(Path.Combine(strFolder, "AutoEnrolmentControlCentre1819.exe"), "Auto Enrolment Control Centre")
                    Finally
                        Execute("UPDATE tblUser SET strPassword = '' WHERE lngPKUser = " & gobjGlobalData.CurrentUser.PKUser)
                    End Try
                End Sub)
            Assert.True(File.Exists(Path.Combine(strFolder, "GALNETEC.exe")))
            Assert.Equal({strUser}, strArguments)
            Assert.Empty(mcolMessages)
        End Sub

        ' Clicks Admin > Data Conversion's item vintItem, without the program's closing Tidyup, which ends the process; the
        ' arguments of vstrExe started from the program's folder once its window titled vstrTitle shows, when the payroll
        ' program's window has closed meanwhile.
        Private Function StartedByDataConversion(ByVal vintItem As Integer, ByVal vstrExe As String, ByVal vstrTitle As String) As String()
            Dim strArguments() As String = Nothing

            RunProgram(
                Sub(objMDI, objMain)
                    RemoveHandler objMDI.FormClosing, DirectCast([Delegate].CreateDelegate(GetType(FormClosingEventHandler), objMDI, "frmMDI_FormClosing"), FormClosingEventHandler)
                    objMDI.mnuAdminDataConversion(vintItem).PerformClick()
                    If objMDI.IsDisposed Then strArguments = StartedWithWindow(Path.Combine(ProgramFolder(), vstrExe), vstrTitle)
                End Sub)
            Return strArguments
        End Function

        <Fact>
        Public Sub CompanyImport_StartsFromTheProgramsFolder_AndThePayrollProgramCloses()
            Assert.Empty(StartedByDataConversion(2, "CompanyImport1819.exe", "Company Import"))
        End Sub

        <Fact>
        Public Sub Convert1718To1819_StartsTheYearEndMigrationFromTheProgramsFolder_AndThePayrollProgramCloses()
            ' Its first window asks whether to use another drive for its log, as this machine has no C: drive.
            Assert.Empty(StartedByDataConversion(1, "ZaldeZa.exe", "ZaldeZa"))
            Assert.Empty(mcolMessages)
        End Sub

        <Fact>
        Public Sub Main_OnADatabaseOfTheLastMinorVersion_RunsTheUpgradeProgramAndWaitsForIt_BeforeTheMainWindowOpens()
            Dim blnOpened As Boolean = False

            FirstStart()
            Execute("UPDATE tblConfiguration SET strVersion = '11.1.0'")
            ' No to the backup before the update; the program checks the version again once the upgrade has ended.
            RunProgram(Sub(objMDI, objMain) blnOpened = True, DialogResult.No)
            Assert.True(blnOpened)
            Assert.Equal("11.2.0 1", CStr(Execute("SELECT strVersion + ' ' + CAST((SELECT COUNT(*) FROM tblAudit WHERE strChangeDescription LIKE '*** Database Upgraded to 11.2.0 from 11.1.%') AS varchar(9)) FROM tblConfiguration")))
        End Sub

    End Class

End Namespace
