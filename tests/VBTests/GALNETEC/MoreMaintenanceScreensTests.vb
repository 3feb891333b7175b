Imports System.Windows.Forms
Imports GALNETEC

Namespace GALNETEC

    ' More screens of the Company and Admin menus, opened from their menu items on the SQL Server
    ' stand-in's payroll database: pension schemes, the company's e-mail messages, a section's
    ' change and the MAMUT database connection.
    Public Class MoreMaintenanceScreensTests
        Implements IDisposable

        Private ReadOnly mcolMessages As New List(Of String)
        Private ReadOnly mobjMDI As New frmMDI
        Private mintPKCompany As Integer

        Public Sub New()
            UsingPayrollDatabase(AddressOf SetGlobals)
        End Sub

        ' The program's globals, with a company of its own that the user can view as the current one.
        Private Sub SetGlobals()
            gobjGlobalData = New clsGlobalData With {.TaxYear = "2018-2019", .TALMEVIKSystemDate = Today}
            gobjGlobalData.CurrentUser = New Global.CYRITO.clsUser With {.PKUser = 1, .FKCurrentSection = 1}
            gobjGlobalData.CurrentEmployee = New Global.CYRITO.clsEmployee With {.PKEmployee = -1}
            gobjGlobalData.CurrentConfiguration = New Global.CYRITO.clsConfiguration
            gobjGlobalData.CurrentVariant = New Global.CYRITO.clsVariant
            gobjCYRITO = New Global.CYRITO.clsQTACBL
            gobjMessage = New Global.VALDEVEL.Message.clsMessage
            mintPKCompany = CInt(Execute("INSERT INTO tblCompany (strCompanyName, lngFKSection) VALUES ('Schemes Ltd', 1)", "SELECT MAX(lngPKCompany) FROM tblCompany"))
            Execute("INSERT INTO tblUserCompany (lngFKUser, lngFKCompany, blnEmployeeView, blnCompanyView) VALUES (1, " & mintPKCompany & ", 1, 1)")
            gobjGlobalData.CurrentCompany = New Global.CYRITO.clsCompany With {.PKCompany = mintPKCompany, .CompanyName = "Schemes Ltd", .FKSection = 1}
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            mobjMDI.Dispose()
            DisposeOpenForms()
        End Sub


        <Fact>
        Public Sub CompanyPensions_AddsAScheme_ChangesIt_AndRefusesASecondOfTheSameName()
            OnScreen(Of frmPensionMaintenance)(Sub() mobjMDI.mnuCompany_Click(mobjMDI.mnuCompany(7), EventArgs.Empty),
                Sub(frmScreen)
                    frmScreen.txtName.Text = "Group Pension"
                    frmScreen.txtEePercentage.Text = "5"
                    frmScreen.cmdSave.PerformClick()
                    frmScreen.txtErPercentage.Text = "3"
                    frmScreen.cmdSave.PerformClick()
                    frmScreen.cmdNew.PerformClick()
                    frmScreen.txtName.Text = "GROUP PENSION"
                    frmScreen.cmdSave.PerformClick()
                End Sub, mcolMessages)
            Assert.Contains("Pension Fund Name must be unique", mcolMessages)
            UsingPayrollDatabase(Sub()
                                     Assert.Equal(1, CInt(Execute("SELECT COUNT(*) FROM tblPensionFund WHERE lngFKCompany = " & mintPKCompany)))
                                     Assert.Equal(3.0, CDbl(Execute("SELECT dblErPercentage FROM tblPensionFund WHERE lngFKCompany = " & mintPKCompany & " AND dblEePercentage = 5")))
                                 End Sub)
        End Sub

        <Fact>
        Public Sub CompanyEmailMessages_SetTheEmployeesPayslipMessage_ThatTheEmailingThenFinds()
            Dim strSubject As String = ""
            Dim strMessage As String = ""

            UsingPayrollDatabase(Sub() Execute("INSERT INTO tblEmailMessage (strName, strSubject, strMessage) VALUES ('Payslip note', 'Your payslip', 'Attached.')"))
            OnScreen(Of frmEmailMessageManagement)(Sub() mobjMDI.mnuCompanyEmailMessageManagement.PerformClick(),
                Sub(frmScreen)
                    frmScreen.cboFunction.SelectedIndex = frmScreen.cboFunction.FindStringExact("Payslip")
                    frmScreen.cboRecipient.SelectedIndex = frmScreen.cboRecipient.FindStringExact("Employee")
                    frmScreen.cboMessage.SelectedIndex = frmScreen.cboMessage.FindStringExact("Payslip note")
                    frmScreen.cmdSave.PerformClick()
                    mcolMessages.AddRange(frmScreen.lstCompanyEmailMessages.Items.Cast(Of String)())
                End Sub, mcolMessages)
            Assert.Contains("Payslip, Employee: Payslip note", mcolMessages)
            UsingPayrollDatabase(Sub() Assert.True(New Global.VALRAVAN.clsEmailMessage().GetEmailMessageByFeatureAndRecipient(Global.GalneRen.Payroll.Enums.Recipient.Employee,
                                                       Global.GalneRen.Payroll.Enums.EmailFunction.Payslip, mintPKCompany, strSubject, strMessage)))
            Assert.Equal("Your payslip", strSubject)
        End Sub

        <Fact>
        Public Sub CompanyBulkEmployeeAdditions_AuditsTheAdditionGivenToEachEmployee()
            UsingPayrollDatabase(Sub() Execute("INSERT INTO tblEmployee (lngFKCompany, strForenames, strSurname) VALUES (" & mintPKCompany & ", 'Ann', 'Smith')",
                                               "INSERT INTO tblAdditionDeduction (lngFKCompany, strShortDesc, strDescription, blnAddition) VALUES (" & mintPKCompany & ", 'BON', 'Bonus', 1)"))
            gobjGlobalData.CurrentUser.UserName = "SVR"
            OnScreen(Of frmCreateEmpAddDed)(Sub() mobjMDI.mnuCompanyBulk_Click(mobjMDI.mnuCompanyBulk(4), EventArgs.Empty),
                Sub(frmScreen)
                    frmScreen.txtRate.Text = "1"
                    frmScreen.txtValue.Text = "50"
                    frmScreen.cmdOK.PerformClick()
                End Sub, mcolMessages)
            UsingPayrollDatabase(Sub() Assert.Equal("*** Schemes Ltd - Employee: Ann Smith - Addition: Bonus Added *** - User Name : SVR",
                                                    CStr(Execute("SELECT strChangeDescription FROM tblAudit WHERE lngFKCompany = " & mintPKCompany))))
        End Sub

        <Fact>
        Public Sub CompanySections_ChangesASectionsDescription()
            UsingPayrollDatabase(Sub() Execute("INSERT INTO tblSection (strSection, strDescription, blnModifiable) VALUES ('South', 'Southern', 1)"))
            OnScreen(Of frmSectionMaintenance)(Sub() mobjMDI.mnuCompanySections_Click(mobjMDI.mnuCompanySections(1), EventArgs.Empty),
                Sub(frmScreen)
                    frmScreen.lvwSections.FindItemWithText("South").Selected = True
                    frmScreen.txtDescription.Text = "Southern clients"
                    frmScreen.cmdSave.PerformClick()
                End Sub, mcolMessages)
            UsingPayrollDatabase(Sub() Assert.Equal("Southern clients", CStr(Execute("SELECT strDescription FROM tblSection WHERE strSection = 'South'"))))
        End Sub

        <Fact>
        Public Sub AdminMamutDatabaseSetup_SavesTheConnectionInTheConfiguration()
            OnScreen(Of frmMAMUTDatabaseSetup)(Sub() mobjMDI.MamutDatabaseSetupToolStripMenuItem.PerformClick(),
                Sub(frmScreen)
                    frmScreen.txtServerName.Text = "accounts"
                    frmScreen.txtInstanceName.Text = "MAMUT"
                    frmScreen.txtSystemDatabaseID.Text = "7"
                    frmScreen.cmdSave.PerformClick()
                End Sub, mcolMessages)
            UsingPayrollDatabase(Sub()
                                     Assert.Equal("accounts MAMUT", CStr(Execute("SELECT strMAMUTServerName + ' ' + strMAMUTInstanceName FROM tblConfiguration")))
                                     Assert.Equal(7, CInt(Execute("SELECT lngMAMUTSystemDatabaseID FROM tblConfiguration")))
                                 End Sub)
        End Sub

    End Class

End Namespace
