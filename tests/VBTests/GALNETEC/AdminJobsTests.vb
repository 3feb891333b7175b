Imports System.Windows.Forms
Imports GALNETEC

Namespace GALNETEC

    ' The Admin menu's jobs, the menu rules and the auto enrolment dialogs of 021 and 018, from their menu
    ' items on the SQL Server stand-in's payroll database, in the trial that the program's first start
    ' set up there (its user, configuration and registration as that start read them).
    Public Class AdminJobsTests
        Implements IDisposable

        Private ReadOnly mcolMessages As New List(Of String)

        Public Sub New()
            gobjGlobalData = New clsGlobalData With {.TaxYear = "2018-2019", .TALMEVIKSystemDate = Today}
            gobjGlobalData.CurrentUser = FirstStart().CurrentUser
            gobjGlobalData.CurrentCompany = New Global.CYRITO.clsCompany With {.PKCompany = -1}
            gobjGlobalData.CurrentEmployee = New Global.CYRITO.clsEmployee With {.PKEmployee = -1}
            gobjGlobalData.CurrentConfiguration = FirstStart().CurrentConfiguration
            gobjGlobalData.CurrentVariant = FirstStart().CurrentVariant
            gobjGlobalData.RegistrationDetails = FirstStart().RegistrationDetails
            gobjGlobalData.DemoMode = FirstStart().DemoMode
            gobjGlobalData.MaxEmployees = FirstStart().MaxEmployees
            gobjGlobalData.Bureau = FirstStart().Bureau
            gobjGlobalData.Specialist = FirstStart().Specialist
            gobjGlobalData.AutoEnrolmentPIN = FirstStart().AutoEnrolmentPIN
            gobjCYRITO = New Global.CYRITO.clsQTACBL
            gobjMessage = New Global.VALDEVEL.Message.clsMessage
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            DisposeOpenForms()
        End Sub

        ' Runs vClick on the payroll database and, once its screen of type T is open, vWork on it.
        Private Sub OnScreen(Of T As Form)(ByVal vClick As Action, ByVal vWork As Action(Of T))
            Dim objTimer As New Timer With {.Interval = 50}
            AddHandler objTimer.Tick,
                Sub()
                    Dim frmScreen As T = Application.OpenForms.OfType(Of T)().FirstOrDefault(Function(f) f.Visible)
                    If frmScreen IsNot Nothing AndAlso vWork IsNot Nothing Then
                        Dim Work As Action(Of T) = vWork
                        vWork = Nothing
                        Work(frmScreen)
                        If Not frmScreen.IsDisposed AndAlso frmScreen.Visible Then frmScreen.Close()
                        If Not frmScreen.IsDisposed AndAlso frmScreen.Visible Then frmScreen.Hide()
                    End If
                End Sub
            UsingPayrollDatabase(
                Sub()
                    Assert.True(ConnectToDatabase())
                    objTimer.Start()
                    Answering.RunAnswering(vClick, mcolMessages)
                    objTimer.Stop()
                End Sub)
        End Sub

        ' A company of the user's with a pension fund, read back as the program loads its current company.
        Private Function AddCompany(ByVal vstrColumns As String, ByVal vstrValues As String) As Integer
            Dim intPKCompany As Integer = CInt(Execute("INSERT INTO tblCompany (strCompanyName, lngFKSection, blnAllowTalmevikToAssessWorkers" & vstrColumns & ") VALUES ('AE Ltd', 1, 1" & vstrValues & ")", "SELECT MAX(lngPKCompany) FROM tblCompany"))
            Dim colCompanys As New Global.CYRITO.clsCompanys
            Execute("INSERT INTO tblUserCompany (lngFKUser, lngFKCompany, blnEmployeeView, blnCompanyView) VALUES (" & gobjGlobalData.CurrentUser.PKUser & ", " & intPKCompany & ", 1, 1)",
                    "INSERT INTO tblPensionFund (lngFKCompany, strPensionFundName, blnQualifyingScheme, dblEePercentage, dblErPercentage) VALUES (" & intPKCompany & ", 'Staff Pension', 1, 1, 1)",
                    "INSERT INTO tblEmployee (lngFKCompany, strForenames, strSurname) VALUES (" & intPKCompany & ", 'Ann', 'Smith')",
                    "INSERT INTO tblEmployeePensionFund (lngFKEmployee, lngFKPensionFund, blnEmployeePercentage, blnEmployerPercentage, dblEePercent, dblErPercent) " &
                    "SELECT MAX(lngPKEmployee), (SELECT MAX(lngPKPensionFund) FROM tblPensionFund), 1, 1, 1, 1 FROM tblEmployee")
            Assert.True(ConnectToDatabase())
            Assert.True(gobjCYRITO.TorteTecSelectEntity("Company", intPKCompany, colCompanys))
            gobjGlobalData.CurrentCompany = colCompanys(1)
            Return intPKCompany
        End Function

        ' The pay screen as frmMDI shows it, in the mode the user's row gives; EnableMenu works on its tree.
        Private Function ShowPayScreen() As frmMDI
            Dim objMain As frmMain = Nothing
            UsingPayrollDatabase(Sub() Answering.RunAnswering(Sub()
                                                                  objMain = New frmMain
                                                                  objMain.Show()
                                                              End Sub, mcolMessages))
            mcolMessages.Clear()
            Return DirectCast(objMain.MdiParent, frmMDI)
        End Function

        <Fact>
        Public Sub AEReEnrolment_ForACompanyNearItsThreeYearAnniversary_ShowsTheDialog_AndSavesTheDateChosen()
            Dim dtmAnniversary As Date = Today.AddMonths(2)
            Dim intPKCompany As Integer

            UsingPayrollDatabase(Sub() intPKCompany = AddCompany(", dtmThreeYearAnniversary", ", '" & dtmAnniversary.ToString("yyyyMMdd") & "'"))
            Dim objMDI As frmMDI = ShowPayScreen()
            UsingPayrollDatabase(Sub() Answering.RunAnswering(Sub() objMDI.EnableMenu(), mcolMessages))
            ' The item shows from six months before the anniversary.
            Assert.True(objMDI.mnuReportsAESelectReEnrolment.Available)
            OnScreen(Of Global.GarveRio.frmAEReEnrolment)(Sub() objMDI.mnuReportsAESelectReEnrolment.PerformClick(),
                Sub(frmScreen)
                    Dim dtpDate As DateTimePicker = frmScreen.Controls.OfType(Of DateTimePicker)().Single()
                    ' The picker holds the date to three months either side of the anniversary.
                    Assert.Equal({dtmAnniversary.AddMonths(-3), dtmAnniversary.AddMonths(3)}, {dtpDate.MinDate, dtpDate.MaxDate})
                    dtpDate.Value = dtmAnniversary.AddMonths(1)
                    frmScreen.Controls.Cast(Of Control)().SelectMany(Function(c) c.Controls.Cast(Of Control)()).OfType(Of Button)().Single(Function(b) b.Text = "Save").PerformClick()
                End Sub)
            Assert.Equal(dtmAnniversary.AddMonths(1), gobjGlobalData.CurrentCompany.ReEnrolmentDate)
            UsingPayrollDatabase(Sub() Assert.Equal(dtmAnniversary.AddMonths(1), CDate(Execute("SELECT dtmReEnrolmentDate FROM tblCompany WHERE lngPKCompany = " & intPKCompany))))
        End Sub

        <Fact>
        Public Sub AEUplift_MovesTheFundsEmployeesFromTheOldRatesToTheFivePercentRates_AndTheFundOnlyWhenAsked()
            Dim objMDI As New frmMDI
            Dim Find As Func(Of Form, String, Control) = Function(frm, strName) frm.Controls.Find(strName, True).Single()

            UsingPayrollDatabase(Sub() AddCompany("", ""))
            OnScreen(Of Global.VALDEVEL.frmAEUpliftPercentages)(Sub() objMDI.UpliftPercentagesForToolStripMenuItem.PerformClick(),
                Sub(frmScreen)
                    DirectCast(Find(frmScreen, "cboPensionFund"), ComboBox).SelectedIndex = 1
                    DirectCast(Find(frmScreen, "btnMainAction"), Button).PerformClick()
                    DirectCast(Find(frmScreen, "rad5PercentTotalContribution"), RadioButton).Checked = True
                    DirectCast(Find(frmScreen, "btnMainAction"), Button).PerformClick()
                End Sub)
            UsingPayrollDatabase(
                Sub()
                    Assert.Equal("3 2 " & CInt(Global.GalneRen.AutoEnrolment.Enums.AERateUpliftState.EmployeeMinimum5PercentC5PercentER),
                                 CStr(Execute("SELECT CAST(dblEePercent AS varchar(10)) + ' ' + CAST(dblErPercent AS varchar(10)) + ' ' + CAST(lngenmAERateUpliftState AS varchar(10)) FROM tblEmployeePensionFund WHERE lngPKEmployeePensionFund = (SELECT MAX(lngPKEmployeePensionFund) FROM tblEmployeePensionFund)")))
                    ' Asked whether to uplift the fund's own rates too, the answer here is No.
                    Assert.Contains("Do you want to uplift the company pension contribution as well as the employee contribution?", mcolMessages)
                    Assert.Equal("1 1", CStr(Execute("SELECT CAST(dblEePercentage AS varchar(10)) + ' ' + CAST(dblErPercentage AS varchar(10)) FROM tblPensionFund WHERE lngPKPensionFund = (SELECT MAX(lngPKPensionFund) FROM tblPensionFund)")))
                End Sub)
            objMDI.Dispose()
        End Sub

        ' The editions' menus come from the licence that CheckRegistration reads from the database's
        ' registration row. Only a valid PIN gets past Sub Main with such a row, so a test (behind the
        ' licence) has the trial that the first start set up: neither edition's items, and, its licence
        ' group starting with 9, no licence expiry check, though its trial period has ended.
        <Fact>
        Public Sub EnableMenu_TheTrialReadFromTheDatabase_GetsNeitherEditionsMenus_AndIsNotHeldToALicenceExpiry()
            UsingPayrollDatabase(Sub() Execute("UPDATE tblConfiguration SET dtmDemoEndDate = '" & Today.AddDays(-1).ToString("yyyyMMdd") & "'"))
            Dim objMDI As frmMDI = ShowPayScreen()

            gobjGlobalData.CurrentUser.QPayMode = True
            UsingPayrollDatabase(Sub()
                                     Assert.True(ConnectToDatabase())
                                     gobjCYRITO.TorteTecSelectConfiguration(gobjGlobalData.CurrentConfiguration)
                                     Answering.RunAnswering(Sub() objMDI.EnableMenu(), mcolMessages)
                                 End Sub)
            Assert.Equal(New String() {}, mcolMessages)
            Assert.Equal({False, False, False, False}, {objMDI.mnuFBIGlobalRTI.Enabled, objMDI.mnuPopupPaySpreadsheet.Enabled, objMDI.mnuGlobalAutomatedReports.Enabled, objMDI.mnuAdminEmailMessageMaintenance.Enabled})
            Assert.True(objMDI.mnuAdminFBI.Enabled)
            gobjGlobalData.CurrentUser.QPayMode = False
        End Sub

        <Fact>
        Public Sub AdminSystemOptions_SavesTheChosenOptionsToTheConfiguration()
            Dim objMDI As New frmMDI

            OnScreen(Of frmSystemOptions)(Sub() objMDI.mnuAdmin(3).PerformClick(),
                Sub(frmScreen)
                    frmScreen.chkDisablePayForAllUsers.Checked = True
                    frmScreen.txtReportTimeDelay.Text = "4"
                    frmScreen.cmdSave.PerformClick()
                End Sub)
            UsingPayrollDatabase(Sub() Assert.Equal({1, 4}, {CInt(Execute("SELECT lngenmLockControls FROM tblConfiguration")), CInt(Execute("SELECT lngReportTimeDelay FROM tblConfiguration"))}))
            objMDI.Dispose()
        End Sub

        <Fact>
        Public Sub AdminChangePassword_StoresTheNewPasswordEncrypted_AndTheOldOneNoLongerSignsOn()
            Dim objMDI As New frmMDI

            OnScreen(Of frmPasswordChange)(Sub() objMDI.mnuAdmin(9).PerformClick(),
                Sub(frmScreen)
                    frmScreen.txtNewPassword.Text = "Payroll1"
                    frmScreen.txtConfirmPassword.Text = "Payroll1"
                    ' The old password's box is left last, as when it is typed after the new one, and is checked.
                    frmScreen.ValidateChildren()
                    frmScreen.cmdSave.PerformClick()
                End Sub)
            Assert.Contains("Password change successful.", mcolMessages)
            UsingPayrollDatabase(
                Sub()
                    Dim strStored As String = CStr(Execute("SELECT strPassword FROM tblUser WHERE lngPKUser = " & gobjGlobalData.CurrentUser.PKUser))
                    Assert.NotEqual("Payroll1", strStored)
                    Assert.True(Global.VALRAVAN.clsUser.IsPasswordValidByEncryptionStatus("Payroll1", strStored, 1))
                    Assert.False(Global.VALRAVAN.clsUser.IsPasswordValidByEncryptionStatus("", strStored, 1))
                End Sub)
            objMDI.Dispose()
        End Sub

        <Fact>
        Public Sub AdminDefaultCompany_SavesTheTemplateThatNewCompaniesTake()
            Dim objMDI As New frmMDI
            Dim colNIMethods As New List(Of String)

            OnScreen(Of frmDefaultCompanyTemplate)(Sub() objMDI.mnuAdmin(6).PerformClick(),
                Sub(frmScreen)
                    frmScreen.txtRounding.Text = "5"
                    frmScreen.cmdSave.PerformClick()
                    ' The save fills the form again; the NI method combo keeps its own two choices.
                    colNIMethods.AddRange(frmScreen.cboNIMethod.Items.Cast(Of String)())
                End Sub)
            Assert.Equal(New String() {}, mcolMessages)
            Assert.Equal({"Exact", "Table"}, colNIMethods)
            UsingPayrollDatabase(Sub() Assert.Equal(5, CInt(Execute("SELECT dblRounding FROM tblDefaultCompany"))))
            objMDI.Dispose()
        End Sub

        <Fact>
        Public Sub AdminUnlockAll_UnlocksTheCompaniesAndEmployees_AuditsEach_AndClearsATaxBillLeftInProgress()
            Dim objMDI As New frmMDI

            ' A Quarterly Tax Bill that stopped before the end left its flag set, as the program also holds it.
            UsingPayrollDatabase(Sub() Execute("INSERT INTO tblCompany (strCompanyName, lngFKSection, blnLocked, strLockedBy) VALUES ('Locked Ltd', 1, 1, 'ANN')",
                                               "INSERT INTO tblEmployee (lngFKCompany, strForenames, strSurname, blnLocked, strLockedBy) SELECT MAX(lngPKCompany), 'Ann', 'Smith', 1, 'ANN' FROM tblCompany",
                                               "UPDATE tblConfiguration SET blnTaxBillInProgress = 1"))
            OnScreen(Of Form)(Sub()
                                  Dim colConfigurations As New Global.CYRITO.clsConfigurations
                                  gobjCYRITO.TorteTecSelectEntities("Configuration", Global.CYRITO.clsQTACBL.TorteTecFieldSelectionEnum.qgFieldsAll, colConfigurations)
                                  gobjGlobalData.CurrentConfiguration = colConfigurations(1)
                                  objMDI.mnuAdmin(7).PerformClick()
                              End Sub, Nothing)
            Assert.Contains("All Records Unlocked", mcolMessages)
            UsingPayrollDatabase(
                Sub()
                    Assert.Equal(0, CInt(Execute("SELECT COUNT(*) FROM tblCompany WHERE blnLocked = 1")) + CInt(Execute("SELECT COUNT(*) FROM tblEmployee WHERE blnLocked = 1")))
                    Assert.Equal(0, CInt(Execute("SELECT COUNT(*) FROM tblConfiguration WHERE blnTaxBillInProgress = 1")))
                    Assert.Equal(2, CInt(Execute("SELECT COUNT(*) FROM tblAudit WHERE strChangeDescription IN ('Company Locked - User Name : SVR', 'Employee Locked - User Name : SVR')")))
                End Sub)
            objMDI.Dispose()
        End Sub

        <Fact>
        Public Sub AdminReindexAndShrink_RunsOnlyWhenNoOtherUserIsLoggedOn()
            Dim objMDI As New frmMDI

            OnScreen(Of Form)(Sub() objMDI.mnuAdmin(35).PerformClick(), Nothing)
            Assert.Equal({"Reindex and Shrink Database Complete."}, mcolMessages)
            mcolMessages.Clear()
            UsingPayrollDatabase(Sub() Execute("INSERT INTO tblUser (strUserName, strPassword, blnLoggedOn) VALUES ('OTHER', '', 1)"))
            OnScreen(Of Form)(Sub() objMDI.mnuAdmin(35).PerformClick(), Nothing)
            Assert.Equal({"Log out all other users"}, mcolMessages)
            UsingPayrollDatabase(Sub() Execute("UPDATE tblUser SET blnLoggedOn = 0 WHERE strUserName = 'OTHER'"))
            objMDI.Dispose()
        End Sub

    End Class

End Namespace
