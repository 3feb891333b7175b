Imports System.Windows.Forms
Imports GALNETEC

Namespace GALNETEC

    ' The Auto Enrolment menu's pension provider screens on the SQL Server stand-in's payroll database: a
    ' pension file layout made in Create/Edit Pension File and exported from a period's pays, and the
    ' PensionSync jobs against the PensionSync stand-in (account, scheme scope, a period's submission to
    ' Legal & General and PensionSync's answer to it).
    Public Class PensionScreensTests
        Implements IDisposable

        Private ReadOnly mcolMessages As New List(Of String)
        Private ReadOnly mobjPensionSync As Global.PensionSyncService.PensionSyncService
        Private ReadOnly mobjMDI As frmMDI

        Public Sub New()
            Dim objFree As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
            objFree.Start()
            Dim intPort As Integer = CType(objFree.LocalEndpoint, Net.IPEndPoint).Port
            objFree.Stop()
            mobjPensionSync = New Global.PensionSyncService.PensionSyncService("http://localhost:" & intPort & "/pensionsync/", 0)
            mobjPensionSync.Start()
            Global.TelvaLia.Properties.Settings.Default("PensionSyncServiceURL") = mobjPensionSync.Prefix

            UsingPayrollDatabase(
                Sub()
                    gobjGlobalData = New clsGlobalData With {.TaxYear = "2018-2019", .TALMEVIKSystemDate = Today}
                    gobjGlobalData.CurrentUser = New Global.CYRITO.clsUser With {.PKUser = 1, .FKCurrentSection = 1}
                    gobjGlobalData.CurrentEmployee = New Global.CYRITO.clsEmployee With {.PKEmployee = -1}
                    gobjGlobalData.CurrentConfiguration = New Global.CYRITO.clsConfiguration
                    gobjGlobalData.CurrentVariant = New Global.CYRITO.clsVariant
                    gobjCYRITO = New Global.CYRITO.clsQTACBL
                    gobjMessage = New Global.VALDEVEL.Message.clsMessage
                End Sub)
            mobjMDI = New frmMDI
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            mobjPensionSync.Dispose()
            mobjMDI.Dispose()
            DisposeOpenForms()
        End Sub

        ' A company made the current one, with an employee paid monthly in period 1 into its fund with the provider.
        Private Sub AddCompanyPaidInto(ByVal strCompany As String, ByVal strProvider As String, ByVal blnPensionSync As Integer)
            UsingPayrollDatabase(
                Sub()
                    Dim intPKCompany As Integer = CInt(Execute("INSERT INTO tblCompany (strCompanyName, lngFKSection) VALUES ('" & strCompany & "', 1)", "SELECT MAX(lngPKCompany) FROM tblCompany"))
                    Execute("INSERT INTO tblUserCompany (lngFKUser, lngFKCompany) VALUES (1, " & intPKCompany & ")",
                            "INSERT INTO tblBeneficiaryType (strBeneficiaryType, blnPensionSync) VALUES ('" & strProvider & "', " & blnPensionSync & ")",
                            "INSERT INTO tblBeneficiary (strBeneficiary, lngFKBeneficiaryType) SELECT '" & strProvider & "', MAX(lngPKBeneficiaryType) FROM tblBeneficiaryType",
                            "INSERT INTO tblPensionFund (lngFKCompany, lngFKBeneficiary, strSchemeRef) SELECT " & intPKCompany & ", MAX(lngPKBeneficiary), 'SCH001' FROM tblBeneficiary",
                            "INSERT INTO tblEmployee (lngFKCompany, strNINumber, strForenames, strSurname, dtmDOB) VALUES (" & intPKCompany & ", 'AB123456C', 'Ann', 'Smith', '19800101')",
                            "INSERT INTO tblPay (lngFKEmployee, lngFKLUPayFrequency, lngPayWM, dtmPayDate) SELECT MAX(lngPKEmployee), 1, 1, '20180425' FROM tblEmployee",
                            "INSERT INTO tblPayPensionFund (lngFKPay, lngFKPensionFund, dblEePensionablePay, dblMPER, dblMPEE) " &
                            "SELECT (SELECT MAX(lngPKPay) FROM tblPay), (SELECT MAX(lngPKPensionFund) FROM tblPensionFund), 2000, 20, 40")
                    gobjGlobalData.CurrentCompany = New Global.CYRITO.clsCompany With {.PKCompany = intPKCompany, .CompanyName = strCompany, .FKSection = 1}
                End Sub)
        End Sub

        <Fact>
        Public Sub PensionFile_MadeInCreateEdit_IsExportedFromThePeriodsPays()
            Dim strFolder As String = Path.Combine(Path.GetTempPath(), "pension-" & Guid.NewGuid().ToString("N"))
            AddCompanyPaidInto("Export Ltd", "NEST", 0)

            OnScreen(Of frmCreatePensionExport)(Sub() mobjMDI.CreateEditPensionFileToolStripMenuItem.PerformClick(),
                Sub(frmScreen)
                    frmScreen.txtName.Text = "NEST"
                    frmScreen.txtFolder.Text = strFolder
                    frmScreen.txtColumns.Text = "tblEmployee.strNINumber, tblEmployee.strSurname, tblPayPensionFund.dblMPEE, tblPayPensionFund.dblMPER"
                    frmScreen.txtFrom.Text = "tblPay INNER JOIN tblEmployee ON tblEmployee.lngPKEmployee = tblPay.lngFKEmployee INNER JOIN tblPayPensionFund ON tblPayPensionFund.lngFKPay = tblPay.lngPKPay"
                    frmScreen.txtWhere.Text = "tblEmployee.lngFKCompany = @lngFKCompany AND tblPay.lngFKLUPayFrequency = @lngFKLUPayFrequency AND tblPay.lngPayWM = @lngTaxWM"
                    frmScreen.txtHeader.Text = "SELECT 'H', strCompanyName FROM tblCompany WHERE lngPKCompany = @lngFKCompany"
                    frmScreen.cmdSave.PerformClick()
                End Sub, mcolMessages)
            OnScreen(Of frmSelectPensionExport)(Sub() mobjMDI.NESTToolStripMenuItem.PerformClick(),
                Sub(frmScreen)
                    frmScreen.cboPayPeriod.SelectedIndex = 0
                    frmScreen.cmdExport.PerformClick()
                End Sub, mcolMessages)

            Assert.Equal({"The pension file NEST has been saved.", "The pension file " & Path.Combine(strFolder, "NEST Monthly 1.csv") & " has been created with 2 lines."}, mcolMessages)
            Assert.Equal({"H,Export Ltd", "AB123456C,Smith,40,20"}, File.ReadAllLines(Path.Combine(strFolder, "NEST Monthly 1.csv")))
        End Sub

        <Fact>
        Public Sub PensionSync_AccountSchemeAndSubmission_AreAnsweredByPensionSync()
            Dim colResults As New List(Of String)
            AddCompanyPaidInto("Sync Ltd", "Legal & General", 1)

            OnScreen(Of frmCreatePensionSyncAccount)(Sub() mobjMDI.mnuAECreatePensonSyncAccount.PerformClick(),
                Sub(frmScreen)
                    frmScreen.txtName.Text = "Payroll Practice"
                    frmScreen.cmdCreate.PerformClick()
                End Sub, mcolMessages)
            Run(Of frmOpenPensionSyncAdmin)(mobjMDI.mnuCreatePensionScheme, "cmdSubmit", colResults)
            Run(Of frmSubmitPensionSyncMembersAndConts)(mobjMDI.mnuAELegalAndGeneralContributions, "cmdSubmit", colResults)
            Run(Of frmRetrievePensionSyncUpdates)(mobjMDI.mnuRetrieveWorkerChangesLegalAndGeneral, "cmdRetrieve", colResults)

            Assert.Equal({"PensionSync account INT000001 created."}, mcolMessages)
            Assert.Equal({"Scheme SCH001 of Sync Ltd is in scope.", "1 pay(s) of period 1 submitted to LegalAndGeneral as job 1.", "Period 1 job 1: Completed - 1 member(s) processed"}, colResults)
            ' The transaction holds PensionSync's answer, and is linked to the pay it submitted.
            UsingPayrollDatabase(
                Sub()
                    Assert.Equal("Completed", CStr(Execute("SELECT strPensionSyncStatus FROM tblPensionSyncTransaction WHERE lngenmStatus = 3")))
                    Assert.Equal(1, CInt(Execute("SELECT COUNT(*) FROM tblPensionSyncSubmissionPayLink")))
                End Sub)
        End Sub

        <Fact>
        Public Sub StatutoryLeaveErContribution_IsFixedForTheLeave_ThenPutBackAfterIt()
            Dim intPKEmployee As Integer
            Dim ShowForPeriod As Func(Of GalneRen.Payroll.Enums.StatutoryPeriod, Date, Date, String, Double) =
                Function(enmPeriod, dtmStart, dtmEnd, strContribution)
                    ' As the pay screen opens it: the leave's dates in its first period, the pay period's in the period it ends.
                    Using frmScreen As New frmStatutoryLeaveErPensionContributions With {.AbsenceType = GalneRen.Payroll.Enums.AbsenceType.MaternityPay,
                        .StatutoryPeriod = enmPeriod, .StartDate = dtmStart, .EndDate = dtmEnd}
                        OnScreen(Of frmStatutoryLeaveErPensionContributions)(Sub() frmScreen.ShowDialog(),
                            Sub(frmShown)
                                If strContribution <> "" Then frmShown.txtContribution.Text = strContribution
                                frmShown.cmdOK.PerformClick()
                            End Sub, mcolMessages)
                        Return frmScreen.ErPensionContributionsAdjusted
                    End Using
                End Function
            AddCompanyPaidInto("Leave Ltd", "NEST", 0)
            UsingPayrollDatabase(
                Sub()
                    intPKEmployee = CInt(Execute("SELECT MAX(lngPKEmployee) FROM tblEmployee"))
                    Execute("INSERT INTO tblEmployeePensionFund (lngFKEmployee, lngFKPensionFund, blnAEPension, blnEmployerPercentage, dblErPercent) SELECT " & intPKEmployee & ", MAX(lngPKPensionFund), 1, 1, 3 FROM tblPensionFund")
                End Sub)
            gobjGlobalData.CurrentEmployee = New Global.CYRITO.clsEmployee With {.PKEmployee = intPKEmployee}

            Assert.Equal(55, ShowForPeriod(GalneRen.Payroll.Enums.StatutoryPeriod.FirstPeriod, #2018-05-01#, #2019-01-20#, "55"))
            UsingPayrollDatabase(Sub() Assert.Equal(55.0, CDbl(Execute("SELECT dblMPER FROM tblEmployeePensionFund WHERE blnEmployerPercentage = 0 AND lngFKEmployee = " & intPKEmployee))))
            ' The 3% from before the leave is what the period after it offers and puts back.
            Assert.Equal(3, ShowForPeriod(GalneRen.Payroll.Enums.StatutoryPeriod.PeriodAfterEnd, #2019-01-01#, #2019-01-31#, ""))
            UsingPayrollDatabase(Sub() Assert.Equal(3.0, CDbl(Execute("SELECT dblErPercent FROM tblEmployeePensionFund WHERE blnEmployerPercentage = 1 AND lngFKEmployee = " & intPKEmployee))))
            Assert.Empty(mcolMessages)
        End Sub

        ' Opens the screen of type T from its menu item, presses its button, and keeps the results it lists.
        Private Sub Run(Of T As Form)(ByVal mnuItem As ToolStripMenuItem, ByVal strButton As String, ByVal colResults As List(Of String))
            OnScreen(Of T)(Sub() mnuItem.PerformClick(),
                Sub(frmScreen)
                    DirectCast(frmScreen.Controls(strButton), Button).PerformClick()
                    colResults.AddRange(DirectCast(frmScreen.Controls("lstResults"), ListBox).Items.Cast(Of String)())
                End Sub, mcolMessages)
        End Sub

    End Class

End Namespace
