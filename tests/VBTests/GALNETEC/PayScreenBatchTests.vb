Imports System.Reflection
Imports System.Windows.Forms
Imports GALNETEC

Namespace GALNETEC

    ' The pay screen (frmMain) and the Batch jobs, run from the program's start (Sub Main) on the
    ' payroll database of the SQL Server stand-in (PayrollDatabase.vb), in the trial that the first
    ' start set up: the start's screens are closed and, once the main window is open, the job is done
    ' on it as the user does it.
    Public Class PayScreenBatchTests
        Implements IDisposable

        Private ReadOnly mcolMessages As New List(Of String)

        Public Sub Dispose() Implements IDisposable.Dispose
            DisposeOpenForms()
        End Sub

        ' Starts the program on the payroll database and, once its main window is open, runs vWork on
        ' it and its pay screen; the program's closing Tidyup, which ends the process, is left out.
        Private Sub RunProgram(ByVal vWork As Action(Of frmMDI, frmMain))
            FirstStart()
            Dim colClosed As New List(Of Form)

            UsingPayrollDatabase(
                Sub()
                    Dim objTimer As New Timer With {.Interval = 100}
                    AddHandler objTimer.Tick,
                        Sub()
                            For Each objForm As Form In Application.OpenForms.Cast(Of Form)().ToList()
                                If TypeOf objForm Is frmStartup OrElse TypeOf objForm Is frmOrderMessage OrElse TypeOf objForm Is frmTaxCheck Then
                                    colClosed.Add(objForm)
                                    objForm.Close()
                                ElseIf TypeOf objForm Is frmMDI AndAlso objForm.Visible AndAlso
                                       Application.OpenForms.Cast(Of Form)().All(Function(objOpen) objOpen Is objForm OrElse objOpen.MdiParent Is objForm OrElse Not objOpen.Visible) Then
                                    objTimer.Stop()
                                    Try
                                        vWork(DirectCast(objForm, frmMDI), DirectCast(Application.OpenForms("frmMain"), frmMain))
                                    Finally
                                        RemoveHandler objForm.FormClosing, DirectCast([Delegate].CreateDelegate(GetType(FormClosingEventHandler), objForm, "frmMDI_FormClosing"), FormClosingEventHandler)
                                        Application.ExitThread()
                                    End Try
                                End If
                            Next
                        End Sub
                    objTimer.Start()
                    Answering.RunAnswering(AddressOf modMain.Main, mcolMessages)
                    objTimer.Stop()
                End Sub)
            ' Mono's finalizer cannot dispose a form that a dialog left undisposed.
            DisposeOpenForms(colClosed)
        End Sub

        ' The program's one company, made in Company Maintenance with its calendar's dates accepted, and its
        ' monthly employee in its (None) division, department and location.
        Private Sub AddCompanyAndEmployee()
            Const vstrCompanyName As String = "Pay Ltd"

            FirstStart()
            If CInt(Execute("SELECT COUNT(*) FROM tblCompany")) > 0 Then Return
            RunProgram(
                Sub(objMDI, objMain)
                    OnDialog(Of frmCompany)(Sub() objMDI.mnuCompany_Click(objMDI.mnuCompany(1), EventArgs.Empty),
                                            Sub(frmDialog)
                                                frmDialog.txtCompanyName.Text = vstrCompanyName
                                                frmDialog.txtAddress1.Text = "1 High Street"
                                                frmDialog.txtPostcode.Text = "AB1 2CD"
                                                frmDialog.cmdOK.PerformClick()
                                            End Sub)
                    OnDialog(Of frmCompany)(Sub() objMDI.mnuCompanyMaintenance(qgCompanyTabNumberEnum.qgTabCalendar),
                                            Sub(frmDialog) frmDialog.cmdAcceptAllDates.PerformClick())
                End Sub)
            UsingPayrollDatabase(
                Sub()
                    Execute("INSERT INTO tblEmployee (lngFKCompany, strForenames, strSurname, strStaffNo, strNINumber, strCurTaxCode, dtmDOB, dtmJoinDate, lngFKLUPayFrequency, lngFKLUPayrollStatus, lngFKLUNICode, blnQPayMode, blnSalaried, dblSalary, lngFKDivision, lngFKDepartment, lngFKLocation) " &
                            "SELECT lngPKCompany, 'Ann', 'Smith', 'E1', 'AB123456C', '1185L', '19800101', '20150401', 1, 1, 1, 1, 1, 24000, " &
                            "(SELECT MAX(lngPKDivision) FROM tblDivision WHERE lngFKCompany = lngPKCompany), (SELECT MAX(lngPKDepartment) FROM tblDepartment WHERE lngFKCompany = lngPKCompany), " &
                            "(SELECT MAX(lngPKLocation) FROM tblLocation WHERE lngFKCompany = lngPKCompany) FROM tblCompany WHERE strCompanyName = '" & vstrCompanyName & "'")
                End Sub)
        End Sub

        ' Clicks the employee's node in the pay screen's tree as the user clicks it.
        Private Sub ClickEmployee(ByVal vobjMain As frmMain)
            Dim objNode As TreeNode = vobjMain.tvwCompany.Nodes(0).Nodes(0)

            vobjMain.tvwCompany.SelectedNode = objNode
            GetType(TreeView).GetMethod("OnNodeMouseClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(vobjMain.tvwCompany, {New TreeNodeMouseClickEventArgs(objNode, MouseButtons.Left, 1, 0, 0)})
        End Sub

        <Fact>
        Public Sub PayScreen_OpenAndPayTakesTheEmployeesAdditionsAndDeductions_CalculateAndMultiPeriodEndInTheEnginesLicenceError_AndAPaidPeriodCloses()
            Dim colShown As New List(Of String)
            Dim intPKEmployee As Integer

            AddCompanyAndEmployee()
            UsingPayrollDatabase(
                Sub()
                    intPKEmployee = CInt(Execute("SELECT MAX(lngPKEmployee) FROM tblEmployee"))
                    Execute("INSERT INTO tblAdditionDeduction (lngFKCompany, strDescription, strShortDesc, blnAddition, blnTax, blnNIC) SELECT lngFKCompany, 'Bonus', 'BON', 1, 1, 1 FROM tblEmployee WHERE lngPKEmployee = " & intPKEmployee,
                            "INSERT INTO tblEmployeeAdditionDeduction (lngFKAdditionDeduction, lngFKEmployee, dblValue) SELECT MAX(lngPKAdditionDeduction), " & intPKEmployee & ", 150 FROM tblAdditionDeduction",
                            "INSERT INTO tblAdditionDeduction (lngFKCompany, strDescription, strShortDesc, blnAddition) SELECT lngFKCompany, 'Union', 'UNI', 0 FROM tblEmployee WHERE lngPKEmployee = " & intPKEmployee,
                            "INSERT INTO tblEmployeeAdditionDeduction (lngFKAdditionDeduction, lngFKEmployee, dblValue) SELECT MAX(lngPKAdditionDeduction), " & intPKEmployee & ", 10 FROM tblAdditionDeduction")
                End Sub)
            RunProgram(
                Sub(objMDI, objMain)
                    objMDI.optQPay.PerformClick()
                    ClickEmployee(objMain)
                    ' Open and Pay fills the pay screen, then reads the minimum wage from the PAYE engine.
                    mcolMessages.Clear()
                    objMDI.tbrMain_OpenandPayEmployee.PerformClick()
                    colShown.AddRange(mcolMessages)
                    colShown.AddRange({objMDI.cboTaxYear.Text, objMDI.cboPayFrequency.Text, objMain.txtTaxCode.Text, objMain.lblAdditions.Text, objMain.lblDeductions.Text})
                    ' Hours that are not a number are reported when the box is left, and the program goes on.
                    mcolMessages.Clear()
                    objMain.txtBasicHours.Text = "abc"
                    GetType(Control).GetMethod("OnValidating", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(objMain.txtBasicHours, {New System.ComponentModel.CancelEventArgs()})
                    objMain.txtBasicHours.Text = "0.00"
                    colShown.AddRange(mcolMessages)
                    mcolMessages.Clear()
                    objMain.txtBasicPay.Text = "2000.00"
                    objMain.cmdCalculate.PerformClick()
                    colShown.AddRange(mcolMessages)
                    colShown.Add(CStr(objMain.Calculated))
                    ' The multi-period run calculates each period as Calculate does.
                    mcolMessages.Clear()
                    OnDialog(Of frmMultiPeriod)(Sub() objMain.cmdMultiPeriod.PerformClick(),
                                                Sub(frmDialog)
                                                    frmDialog.cboToPayPeriod.Text = "3"
                                                    frmDialog.cmdCalculate.PerformClick()
                                                End Sub)
                    colShown.AddRange(mcolMessages)
                    ' An end period left at the start period calculates that one period.
                    mcolMessages.Clear()
                    OnDialog(Of frmMultiPeriod)(Sub() objMain.cmdMultiPeriod.PerformClick(), Sub(frmDialog) frmDialog.cmdCalculate.PerformClick())
                    colShown.AddRange(mcolMessages)
                End Sub)
            Assert.Equal({"Error -2147221503 in frmMain.GetNationalMinimumWage" & vbNewLine & vbNewLine & "Error 1 occured in PAYE1819.DLL",
                          "2018-2019", "Monthly", "1185L", "150.00", "10.00",
                          "Error 13 in Microsoft.VisualBasic" & vbNewLine & vbNewLine & "Conversion from string ""abc"" to type 'Double' is not valid.",
                          "Error 1 - The PAYE calculation licence (PIN) is not valid occurred in PAYE DLL", "False",
                          "Error 1 - The PAYE calculation licence (PIN) is not valid occurred in PAYE DLL",
                          "Error 1 - The PAYE calculation licence (PIN) is not valid occurred in PAYE DLL"}, colShown)

            ' The pay that the engine would have calculated and saved, with an absence and an auto-enrolment history
            ' row, loaded and saved again, then closed from the toolbar.
            UsingPayrollDatabase(Sub() Execute("INSERT INTO tblPay (lngFKEmployee, lngFKLUPayFrequency, lngFKLUNICode, lngTaxWM, lngPayWM, dtmPayDate, dblBasicPay, dblGrossPay, dblTax, dblNetPay, lngPayStatus) VALUES (" & intPKEmployee & ", 1, 1, 1, 1, '20180430', 2000, 2150, 263.2, 1725.52, 2)",
                                               "INSERT INTO tblPayAbsence (lngFKPay, dtmAbsenceStartDate, dtmAbsenceEndDate, lngAbsenceHours, strAbsenceDescription) SELECT MAX(lngPKPay), '20180410', '20180410', 8, 'Dentist' FROM tblPay",
                                               "INSERT INTO tblAutoEnrolHistory (lngFKEmployee, lngFKpay, dtmTypeDate, lngAutoEnrolType) SELECT " & intPKEmployee & ", MAX(lngPKPay), '20180401', 1 FROM tblPay",
                                               "UPDATE tblEmployee SET lngLastPayStatus = 2, lngLastPayWM = 1, lngLastTaxWM = 1 WHERE lngPKEmployee = " & intPKEmployee))
            RunProgram(
                Sub(objMDI, objMain)
                    objMDI.optQPay.PerformClick()
                    ClickEmployee(objMain)
                    objMDI.tbrMain_LoadEmployee.PerformClick()
                    colShown = New List(Of String) From {CStr(objMain.SavePay(qgPayStatus.qgPayStatusCalculated))}
                    mcolMessages.Clear()
                    objMDI.tbrMain_CloseEmployee.PerformClick()
                    colShown.AddRange(mcolMessages)
                End Sub)
            Assert.Equal({"True"}, colShown)
            UsingPayrollDatabase(Sub() Assert.Equal("1 1", CStr(Execute("SELECT CAST((SELECT COUNT(*) FROM tblPayAbsence WHERE lngFKPay = lngPKPay) AS varchar(9)) + ' ' + CAST((SELECT COUNT(*) FROM tblAutoEnrolHistory WHERE lngFKpay = lngPKPay) AS varchar(9)) FROM tblPay WHERE lngFKEmployee = " & intPKEmployee))))
            UsingPayrollDatabase(Sub() Assert.Equal("3 3", CStr(Execute("SELECT CAST(lngPayStatus AS varchar(9)) + ' ' + CAST(lngLastPayStatus AS varchar(9)) FROM tblPay INNER JOIN tblEmployee ON lngPKEmployee = lngFKEmployee WHERE lngPKEmployee = " & intPKEmployee))))
        End Sub

        ' An employee with no NI code is refused by Open and Pay, which gives the employee's lock back; and a pay period
        ' whose employee was not paid is not closed, with the message that says so.
        <Fact>
        Public Sub OpenAndPayReleasesTheLockOfAnEmployeeWithNoNICode_AndCloseRefusesAnUnpaidPeriod()
            Dim colShown As New List(Of String)
            Dim intPKPay, intLastPayStatus As Integer

            AddCompanyAndEmployee()
            UsingPayrollDatabase(Sub() intLastPayStatus = CInt(Execute("SELECT MAX(lngLastPayStatus) FROM tblEmployee")))
            UsingPayrollDatabase(Sub() intPKPay = CInt(Execute("UPDATE tblEmployee SET lngFKLUNICode = 0, lngLastPayStatus = 1",
                                                               "INSERT INTO tblPay (lngFKEmployee, lngFKLUPayFrequency, lngFKLUNICode, lngTaxWM, lngPayWM, dtmPayDate, lngPayStatus) SELECT MAX(lngPKEmployee), 1, 1, 1, 1, '20180430', 1 FROM tblEmployee",
                                                               "SELECT MAX(lngPKPay) FROM tblPay")))
            Try
                RunProgram(
                    Sub(objMDI, objMain)
                        objMDI.optQPay.PerformClick()
                        ClickEmployee(objMain)
                        mcolMessages.Clear()
                        objMDI.tbrMain_OpenandPayEmployee.PerformClick()
                        colShown.AddRange(mcolMessages)
                        colShown.Add(CStr(Execute("SELECT CAST(blnLocked AS varchar(9)) FROM tblEmployee WHERE lngPKEmployee = (SELECT MAX(lngPKEmployee) FROM tblEmployee)")))
                        mcolMessages.Clear()
                        objMDI.tbrMain_CloseEmployee.PerformClick()
                        colShown.AddRange(mcolMessages)
                    End Sub)
            Finally
                UsingPayrollDatabase(Sub() Execute("UPDATE tblEmployee SET lngFKLUNICode = 1, blnLocked = 0, lngLastPayStatus = " & intLastPayStatus, "DELETE FROM tblPay WHERE lngPKPay = " & intPKPay))
            End Try
            Assert.Equal({"Final payment after leaving should be entered in the first pay period of the following tax year", "0",
                          "The pay period can not be closed because the employee has not been paid" & vbCrLf & vbCrLf & " Please use the Open and Pay facility."}, colShown)
        End Sub

        ' With client codes set, the search runs over every company: one whose only match is in a closed company is passed
        ' over, and the search ends with the message that says so.
        <Fact>
        Public Sub Search_WithClientCodes_PassesOverAMatchInAClosedCompany()
            Dim colShown As New List(Of String)

            AddCompanyAndEmployee()
            UsingPayrollDatabase(Sub() Execute("UPDATE tblConfiguration SET blnClientCodeSet = 1",
                                               "INSERT INTO tblCompany (strCompanyName, blnClosed) VALUES ('Shut Ltd', 1)",
                                               "INSERT INTO tblEmployee (lngFKCompany, strForenames, strSurname, strStaffNo, lngFKLUPayFrequency, lngFKLUPayrollStatus, lngFKLUNICode, blnQPayMode) " &
                                               "SELECT MAX(lngPKCompany), 'Bob', 'Jones', 'E2', 1, 1, 1, 1 FROM tblCompany"))
            Try
                RunProgram(
                    Sub(objMDI, objMain)
                        objMDI.optQPay.PerformClick()
                        objMain.cboSearchField.Text = "Surname"
                        objMain.cboSearchComparison.Text = "Equals"
                        objMain.txtSearchString.Text = "Jones"
                        mcolMessages.Clear()
                        objMain.cmdSearch.PerformClick()
                        colShown.AddRange(mcolMessages)
                        colShown.Add(objMain.cmdSearch.Text)
                    End Sub)
            Finally
                UsingPayrollDatabase(Sub() Execute("UPDATE tblConfiguration SET blnClientCodeSet = 0", "DELETE FROM tblEmployee WHERE strStaffNo = 'E2'", "DELETE FROM tblCompany WHERE strCompanyName = 'Shut Ltd'"))
            End Try
            Assert.Equal({"All employees have been found", "Search"}, colShown)
        End Sub

        ' In calculator mode, Pay After Leave's dialog closed or cancelled leaves the calculation as it was: not a final
        ' payment, the tax code and basis as typed, and the buttons still there to press; confirmed, it marks the final wage.
        <Fact>
        Public Sub PayAfterLeave_ClosedOrCancelledLeavesTheCalculationAsItWas_AndConfirmedMarksTheFinalWage()
            Dim colShown As New List(Of String)

            AddCompanyAndEmployee()
            RunProgram(
                Sub(objMDI, objMain)
                    objMDI.optCyneTec.PerformClick()
                    objMain.txtTaxCode.Text = "1185L"
                    OnDialog(Of frmFinalPayment)(Sub() objMain.cmdPayAfterLeave.PerformClick(), Sub(frmDialog) Return)
                    OnDialog(Of frmFinalPayment)(Sub() objMain.cmdPayAfterLeave.PerformClick(), Sub(frmDialog) frmDialog.cmdCancel.PerformClick())
                    colShown.AddRange({objMain.txtTaxCode.Text, CStr(objMain.FinalPayment), CStr(objMain.chkW1M1.Checked), CStr(objMain.cmdPayAfterLeave.Enabled), CStr(objMain.cmdMultiPeriod.Enabled), CStr(objMain.lblFP.Visible)})
                    ' Confirmed, the final wage is paid on 0T, week 1 / month 1.
                    OnDialog(Of frmFinalPayment)(Sub() objMain.cmdPayAfterLeave.PerformClick(), Sub(frmDialog) frmDialog.cmdOK.PerformClick())
                    colShown.AddRange({objMain.txtTaxCode.Text, CStr(objMain.FinalPayment), CStr(objMain.chkW1M1.Checked), CStr(objMain.cmdPayAfterLeave.Enabled)})
                End Sub)
            Assert.Equal({"1185L", "False", "False", "True", "True", "False", "0T", "True", "True", "False"}, colShown)
        End Sub

        ' Runs vClick and, once its dialog of type T is shown, vWork on it.
        Private Sub OnDialog(Of T As Form)(ByVal vClick As Action, ByVal vWork As Action(Of T))
            Dim frmShown As T = Nothing
            Dim objTimer As New Timer With {.Interval = 100}
            AddHandler objTimer.Tick,
                Sub()
                    Dim frmDialog As T = Application.OpenForms.OfType(Of T)().FirstOrDefault()
                    If frmDialog IsNot Nothing AndAlso frmDialog.Visible Then
                        objTimer.Stop()
                        frmShown = frmDialog
                        vWork(frmDialog)
                        If frmDialog.Visible Then frmDialog.Close()
                    End If
                End Sub
            objTimer.Start()
            vClick()
            objTimer.Stop()
            If frmShown IsNot Nothing Then frmShown.Dispose()
        End Sub

        <Fact>
        Public Sub Batch_ImportsTheBatchFileForTheCompanysEmployee_AndListsItToProcess()
            Dim strFile As String = Path.Combine(Path.GetTempPath(), "batch-" & Guid.NewGuid().ToString("N") & ".csv")
            Dim colShown As New List(Of String)

            AddCompanyAndEmployee()
            UsingPayrollDatabase(Sub() Execute("INSERT INTO tblAdditionDeduction (lngFKCompany, strDescription, strShortDesc, blnAddition, blnTax, blnNIC) SELECT MAX(lngPKCompany), 'Overtime', 'OVT', 1, 1, 1 FROM tblCompany"))
            File.WriteAllLines(strFile, {"EMP NO,TAXWM,SHORTCODE,AMOUNT,;", "E1,1,OVT,150.00,;"})
            RunProgram(
                Sub(objMDI, objMain)
                    objMDI.optQPay.PerformClick()
                    ClickEmployee(objMain)
                    ' The trial leaves the Batch menu disabled; its items are clicked as the bureau edition's user clicks them.
                    colShown.Add(CStr(objMDI.mnuBureau.Enabled))
                    gobjGlobalData.CurrentVariant.BatchPath = strFile
                    mcolMessages.Clear()
                    OnDialog(Of frmImport)(Sub() objMDI.mnuBatchMaintenance_Click(objMDI.mnuBatchMaintenance(2), EventArgs.Empty),
                                           Sub(frmDialog) frmDialog.cmdImport.PerformClick())
                    colShown.AddRange(mcolMessages)
                    mcolMessages.Clear()
                    OnDialog(Of frmBatchListToProcess)(Sub() objMDI.mnuBatchMaintenance_Click(objMDI.mnuBatchMaintenance(5), EventArgs.Empty),
                                                       Sub(frmDialog)
                                                           colShown.AddRange(frmDialog.lstBatchList.Items.Cast(Of Object)().Select(Function(objItem) frmDialog.lstBatchList.GetItemText(objItem)))
                                                           ' With no batch selected there is nothing to continue with.
                                                           frmDialog.lstBatchList.ClearSelected()
                                                           colShown.Add(CStr(frmDialog.Controls.Find("btnAction", True)(0).Enabled))
                                                       End Sub)
                    colShown.AddRange(mcolMessages)
                End Sub)
            File.Delete(strFile)
            ' The batch list offers the imported batch by its number.
            Assert.Equal({"False", "Successful Import of Batch 1", "1", "False"}, colShown)
            Assert.Equal("E1 150 1", CStr(Execute("SELECT strStaffNo + ' ' + CAST(CAST(dblAmount AS int) AS varchar(9)) + ' ' + CAST(lngBatchCode AS varchar(9)) FROM tblTempBatchInput INNER JOIN tblEmployee ON lngPKEmployee = lngFKEmployee " &
                                            "INNER JOIN tblAdditionDeduction ON lngPKAdditionDeduction = lngFKAdditionDeduction WHERE strShortDesc = 'OVT'")))
        End Sub

        <Fact>
        Public Sub PayPeriodPayslipsPrint_ShowsTheReportRunnersMessage_AndTheProgramGoesOn()
            Dim colShown As New List(Of String)

            AddCompanyAndEmployee()
            RunProgram(
                Sub(objMDI, objMain)
                    objMDI.optQPay.PerformClick()
                    ClickEmployee(objMain)
                    objMDI.mnuReportsPayperiodPayslips.PerformClick()
                    mcolMessages.Clear()
                    ' An exception out of the click would end the program.
                    Application.OpenForms.OfType(Of frmPayslip)().Single().cmdPrint.PerformClick()
                    colShown.AddRange(mcolMessages)
                End Sub)
            ' The company has no payslip layout, so no report is chosen and the report runner says so.
            Assert.Equal({"Report 0 is not set up in this payroll database."}, colShown)
        End Sub

        <Fact>
        Public Sub PayrollLabels_ForTheDivisionSelectedInTheTree_ReachTheReportRunner()
            Dim colShown As New List(Of String)

            AddCompanyAndEmployee()
            UsingPayrollDatabase(Sub() Execute("UPDATE tblCompany SET lngViewByDivision = 1"))
            Try
                RunProgram(
                    Sub(objMDI, objMain)
                        objMDI.optQPay.PerformClick()
                        objMain.tvwCompany.SelectedNode = objMain.tvwCompany.Nodes(0).Nodes(0)
                        colShown.Add(objMain.tvwCompany.SelectedNode.Name.Substring(0, 6))
                        mcolMessages.Clear()
                        objMDI.mnuReportsEmployeePayrolllabels38mm.PerformClick()
                        colShown.AddRange(mcolMessages)
                    End Sub)
            Finally
                UsingPayrollDatabase(Sub() Execute("UPDATE tblCompany SET lngViewByDivision = 0"))
            End Try
            Assert.Equal({"Level1", "Report 77 is not set up in this payroll database."}, colShown)
        End Sub

        ' The menu items that the trial leaves enabled, under the menus it leaves enabled.
        Private Shared Function EnabledItems(ByVal vcolItems As ToolStripItemCollection) As IEnumerable(Of ToolStripItem)
            Return vcolItems.Cast(Of ToolStripItem)().Where(Function(objItem) TypeOf objItem Is ToolStripMenuItem AndAlso objItem.Available AndAlso objItem.Enabled).
                   SelectMany(Function(objItem) If(DirectCast(objItem, ToolStripMenuItem).HasDropDownItems, EnabledItems(DirectCast(objItem, ToolStripMenuItem).DropDownItems), {objItem}))
        End Function

        ' Every menu item that the trial leaves enabled is clicked once, in payroll mode with the employee clicked, and
        ' the screens it opens are closed; an exception out of a click, or one reaching the message loop, ends the
        ' program. Left out: File > Exit and Data Conversion's Convert 1718 to 1819 and Company Import, which start
        ' another program and close this one; the Auto Enrolment Control Centre, another program (tested on its own
        ' with the Company Import in CompanyEmployeeJobsTests). Page Setup, with no printer installed, shows the printer error.
        <Fact>
        Public Sub EveryEnabledMenuItem_LeavesTheProgramRunning()
            Dim colEnded As New List(Of String)
            Dim colClosed As New List(Of Form)
            Dim strItem As String = ""
            Dim ThreadException As Threading.ThreadExceptionEventHandler = Sub(sender, e) colEnded.Add(strItem & ": " & e.Exception.Message)

            AddCompanyAndEmployee()
            AddHandler Application.ThreadException, ThreadException
            Try
                RunProgram(
                    Sub(objMDI, objMain)
                        Dim colSkipped() As ToolStripItem = {objMDI.mnuFileExit, objMDI.mnuAdminDataConversion(1), objMDI.mnuAdminDataConversion(2), objMDI.mnuAutoEnrolmentControlCentre}
                        Dim objTimer As New Timer With {.Interval = 100}
                        Dim blnClosing As Boolean
                        ' Closes the screens and dialogs the click opened, not again while one is closing; Default
                        ' Company counts itself changed once it has loaded, so it is closed as it stands.
                        AddHandler objTimer.Tick,
                            Sub()
                                If blnClosing Then Return
                                blnClosing = True
                                For Each objForm As Form In Application.OpenForms.Cast(Of Form)().Where(Function(objOpen) objOpen.Visible AndAlso objOpen IsNot objMDI AndAlso objOpen IsNot objMain AndAlso
                                                                                                          objOpen.GetType().Name <> "MessageBoxForm" AndAlso Not TypeOf objOpen Is Global.VALDEVEL.frmDisplayMessage).ToList()
                                    If TypeOf objForm Is frmDefaultCompanyTemplate Then DirectCast(objForm, frmDefaultCompanyTemplate).Dirty = False
                                    colClosed.Add(objForm)
                                    objForm.Close()
                                Next
                                blnClosing = False
                            End Sub
                        objMDI.optQPay.PerformClick()
                        ClickEmployee(objMain)
                        objTimer.Start()
                        ' Open and Pay leaves the pay screen open, which disables the other menus, so it comes last.
                        For Each objItem As ToolStripItem In EnabledItems(objMDI.MainMenu1.Items).Except(colSkipped).OrderBy(Function(objEnabled) objEnabled Is objMDI.mnuEmployeeMaintenance(8)).ToList()
                            strItem = objItem.Name
                            Try
                                objItem.PerformClick()
                                Application.DoEvents()
                            Catch ex As Exception
                                colEnded.Add(strItem & ": " & ex.Message)
                            End Try
                        Next
                        objTimer.Stop()
                    End Sub)
            Finally
                RemoveHandler Application.ThreadException, ThreadException
                DisposeOpenForms(colClosed)
            End Try
            Assert.Empty(colEnded)
        End Sub

    End Class

End Namespace
