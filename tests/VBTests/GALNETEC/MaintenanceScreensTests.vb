Imports System.Windows.Forms
Imports GALNETEC

Namespace GALNETEC

    ' The maintenance screens of the File, Employee, Company, Batch, Admin and Help menus and of the
    ' pay screen, opened from their menu items on the SQL Server stand-in's payroll database: each
    ' shows its rows, saves what the user changes and computes what its first-commit logic computes.
    Public Class MaintenanceScreensTests
        Implements IDisposable

        Private ReadOnly mcolMessages As New List(Of String)

        Public Sub New()
            ' The payroll database is made (and the program first started on it) before the globals are set.
            UsingPayrollDatabase(AddressOf SetGlobals)
        End Sub

        Private Sub SetGlobals()
            gobjGlobalData = New clsGlobalData With {.TaxYear = "2018-2019", .TALMEVIKSystemDate = Today}
            gobjGlobalData.CurrentUser = New Global.CYRITO.clsUser With {.PKUser = 1, .FKCurrentSection = 1}
            gobjGlobalData.CurrentCompany = New Global.CYRITO.clsCompany With {.PKCompany = -1}
            gobjGlobalData.CurrentEmployee = New Global.CYRITO.clsEmployee With {.PKEmployee = -1}
            gobjGlobalData.CurrentConfiguration = New Global.CYRITO.clsConfiguration
            gobjGlobalData.CurrentVariant = New Global.CYRITO.clsVariant
            gobjCYRITO = New Global.CYRITO.clsQTACBL
            gobjMessage = New Global.VALDEVEL.Message.clsMessage
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            DisposeOpenForms()
        End Sub


        <Fact>
        Public Sub AdminBankMaintenance_AddsASortCode_FindsItAsItIsTyped_AndRenamesTheBank()
            Dim objMDI As New frmMDI
            Dim colShown As New List(Of String)

            OnScreen(Of frmBankMaintenance)(Sub() objMDI.mnuAdmin_Click(objMDI.mnuAdmin(25), EventArgs.Empty),
                Sub(frmScreen)
                    frmScreen.cboSortCode.Text = "40-11-22"
                    frmScreen.txtBankName.Text = "Midland"
                    frmScreen.txtBankBranch.Text = "Bristol"
                    frmScreen.cmdNew.PerformClick()
                    colShown.AddRange({frmScreen.cboSortCode.Text, frmScreen.lblBankName.Text, frmScreen.lblBankBranch.Text})
                    frmScreen.txtBankName.Text = "HSBC"
                    frmScreen.cmdSave.PerformClick()
                    colShown.Add(frmScreen.lblBankName.Text)
                End Sub, mcolMessages)
            ' The new code is found again in the list, and its name and branch show beside it.
            Assert.Equal({"40-11-22", "Midland", "Bristol", "HSBC"}, colShown)
            UsingPayrollDatabase(Sub() Assert.Equal("HSBC", CStr(Execute("SELECT strBankName FROM tblLUBank WHERE strBankSortCode = '40-11-22'"))))
            objMDI.Dispose()
        End Sub

        ' A company with one employee, who the user can view; the employee becomes the current one.
        Private Function AddEmployee() As Integer
            Dim intPKCompany As Integer = CInt(Execute("INSERT INTO tblCompany (strCompanyName, lngFKSection) VALUES ('Absence Ltd', 1)", "SELECT MAX(lngPKCompany) FROM tblCompany"))
            Dim intPKEmployee As Integer = CInt(Execute("INSERT INTO tblUserCompany (lngFKUser, lngFKCompany, blnEmployeeView, blnCompanyView) VALUES (1, " & intPKCompany & ", 1, 1)",
                                                        "INSERT INTO tblEmployee (lngFKCompany, strForenames, strSurname, dtmDOB, dtmJoinDate) VALUES (" & intPKCompany & ", 'Ann', 'Smith', '19800101', '20150401')",
                                                        "SELECT MAX(lngPKEmployee) FROM tblEmployee"))
            gobjGlobalData.CurrentCompany = New Global.CYRITO.clsCompany With {.PKCompany = intPKCompany, .CompanyName = "Absence Ltd", .FKSection = 1}
            gobjGlobalData.CurrentEmployee = New Global.CYRITO.clsEmployee With {.PKEmployee = intPKEmployee, .FKCompany = intPKCompany, .Forenames = "Ann", .Surname = "Smith",
                                                                         .JoinDate = #4/1/2015#, .SSPQualifyingDays = 62}
            Return intPKEmployee
        End Function

        <Fact>
        Public Sub EmployeeMenu_AbsenceIsSaved_AndASicknessWithin8WeeksLinksToTheEarlierPIW()
            Dim objMDI As New frmMDI
            Dim intPKEmployee As Integer
            Dim colPIW As New List(Of String)

            UsingPayrollDatabase(Sub()
                                     intPKEmployee = AddEmployee()
                                     Execute("INSERT INTO tblPay (lngFKEmployee, lngFKLUPayFrequency, lngPayWM, dtmPayDate) VALUES (" & intPKEmployee & ", 1, 6, '20180511')",
                                             "INSERT INTO tblPaySick (lngFKPay, dtmSickStartDate, dtmSickEndDate, dtmStartPIW, dtmEndPIW, lngQualifyingDays, blnSSPNotDue) " &
                                             "SELECT MAX(lngPKPay), '20180507', '20180511', '20180507', '20180511', 62, 0 FROM tblPay")
                                 End Sub)
            OnScreen(Of frmEmployeeAbsence)(Sub() objMDI.mnuEmployeeAbsence.PerformClick(),
                Sub(frmScreen)
                    frmScreen.dtpStartDate.Value = #7/2/2018#
                    frmScreen.dtpEndDate.Value = #7/6/2018#
                    frmScreen.txtDescription.Text = "Summer holiday"
                    frmScreen.cmdSave.PerformClick()
                    colPIW.Add(frmScreen.lvwAbsences.Items(0).Text)
                End Sub, mcolMessages)
            Assert.Equal({"AuthorisedHoliday"}, colPIW)
            ' A sickness starting four weeks after the earlier one's PIW began continues that PIW.
            OnScreen(Of frmAbsenceRecording)(Sub() objMDI.AbsenceMaintenance(),
                Sub(frmScreen)
                    frmScreen.dtpSickStart.Value = #6/4/2018#
                    frmScreen.dtpSickEnd.Value = #6/8/2018#
                    frmScreen.cmdCalculatePIW.PerformClick()
                    colPIW = frmScreen.lstPIW.Items.Cast(Of String)().ToList()
                End Sub, mcolMessages)
            Assert.Equal("Period of incapacity: 07/05/2018 to 08/06/2018 (linked to an earlier period)", colPIW(0))
            UsingPayrollDatabase(Sub() Assert.Equal(9, CInt(Execute("SELECT lngenmAbsenceType FROM tblEmployeeAbsence WHERE lngFKEmployee = " & intPKEmployee & " AND strAbsenceDescription = 'Summer holiday'"))))
            objMDI.Dispose()
        End Sub

        <Fact>
        Public Sub CompanySections_AddsASection_AndKeepsTheBlankSectionAsItIs()
            Dim objMDI As New frmMDI

            OnScreen(Of frmSectionMaintenance)(Sub() objMDI.mnuCompanySections_Click(objMDI.mnuCompanySections(1), EventArgs.Empty),
                Sub(frmScreen)
                    frmScreen.lvwSections.Items(0).Selected = True
                    frmScreen.txtSection.Text = "Renamed"
                    frmScreen.cmdSave.PerformClick()
                    frmScreen.cmdNew.PerformClick()
                    frmScreen.txtSection.Text = "North"
                    frmScreen.txtDescription.Text = "Northern clients"
                    frmScreen.cmdSave.PerformClick()
                End Sub, mcolMessages)
            Assert.Contains("The section (None) cannot be changed.", mcolMessages)
            UsingPayrollDatabase(Sub() Assert.Equal("Northern clients", CStr(Execute("SELECT strDescription FROM tblSection WHERE strSection = 'North'"))))
            objMDI.Dispose()
        End Sub

        <Fact>
        Public Sub FilePrinterSetup_ChoosesAPrinterOfThePayroll_ForTheReports()
            Dim objMDI As New frmMDI

            gobjGlobalData.UseTalmevikPrinterForm = True
            UsingPayrollDatabase(Sub() Execute("INSERT INTO tblPrinter (strDeviceName, strPort) VALUES ('Office Laser', 'LPT1')"))
            OnScreen(Of frmPrinter)(Sub() objMDI.mnuFilePrinterSetup.PerformClick(),
                Sub(frmScreen)
                    frmScreen.cboPrinter.SelectedItem = "Office Laser"
                    frmScreen.cboDuplex.SelectedItem = "Vertical"
                    frmScreen.cmdOK.PerformClick()
                End Sub, mcolMessages)
            Assert.Equal("Office Laser", gobjGlobalData.CrystalPrinter)
            Assert.Equal("2", gobjGlobalData.Duplex)
            objMDI.Dispose()
        End Sub

        <Fact>
        Public Sub HelpTaxPeriods_ListsTheWeeksFrom6April_AndTheMonthsTo5April()
            Dim objMDI As New frmMDI
            Dim colPeriods As New List(Of String)

            objMDI.cboTaxYear.Items.Add("2018-2019")
            objMDI.cboTaxYear.SelectedIndex = 0
            OnScreen(Of frmTaxPeriods)(Sub() objMDI.mnuHelp_Click(objMDI.mnuHelp(1), EventArgs.Empty),
                Sub(frmScreen) colPeriods = frmScreen.lvwPeriods.Items.Cast(Of ListViewItem)().Select(Function(o) String.Join(" ", o.SubItems.Cast(Of ListViewItem.ListViewSubItem)().Select(Function(p) p.Text))).ToList(), mcolMessages)
            Assert.Equal("Week 1 06/04/2018 12/04/2018 06/04/2018", colPeriods(0))
            Assert.Equal("Week 53 05/04/2019 05/04/2019 05/04/2019", colPeriods(52))
            Assert.Equal("Month 12 06/03/2019 05/04/2019 ", colPeriods(64))
            objMDI.Dispose()
        End Sub

        <Fact>
        Public Sub BatchSelection_ListsTheCompanysBatches_AndPicksOne()
            Dim objMDI As New frmMDI
            Dim colInput As New List(Of String)

            UsingPayrollDatabase(Sub()
                                     AddEmployee()
                                     Execute("INSERT INTO tblTempBatchInput (lngFKCompany, lngFKEmployee, lngBatchCode, lngSequenceNumber, dblHours, dblAmount, blnProcessed, blnFileImport) " &
                                             "VALUES (" & gobjGlobalData.CurrentCompany.PKCompany & ", " & gobjGlobalData.CurrentEmployee.PKEmployee & ", 5, 1, 7.5, 120, 0, 0)")
                                 End Sub)
            OnScreen(Of frmBatchSelection)(Sub() objMDI.OpenPayImportForm(3),
                Sub(frmScreen)
                    frmScreen.lstBatches.SelectedIndex = 0
                    colInput = frmScreen.lvwBatchInput.Items.Cast(Of ListViewItem)().Select(Function(o) o.SubItems(3).Text).ToList()
                    frmScreen.cmdOK.PerformClick()
                End Sub, mcolMessages)
            Assert.Equal({"120.00"}, colInput)
            Assert.Equal(5, gobjGlobalData.BatchCode)
            objMDI.Dispose()
        End Sub

    End Class

End Namespace
