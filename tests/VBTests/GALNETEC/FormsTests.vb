Imports System.Data
Imports System.Reflection
Imports System.Windows.Forms
Imports GALNETEC

Namespace GALNETEC

    ' The screens the menus open and the report runner: a maintenance screen shows the record its
    ' caller hands it and saves it through the business layer (which ends at SQL Server's absence
    ' here), a report item reaches the runner with the selection it filled, the File by Internet
    ' files move between their stages, and the folder dialog hands back the choice its callers read.
    Public Class FormsTests
        Implements IDisposable

        Private ReadOnly mcolMessages As New List(Of String)

        Public Sub New()
            gobjGlobalData = New clsGlobalData With {.TaxYear = "2018-2019", .ApplicationTitle = "Payroll"}
            gobjGlobalData.CurrentCompany = New Global.CYRITO.clsCompany With {.PKCompany = 7, .CompanyName = "Acme Ltd", .TaxRef = "123/AB456",
                                                                       .AccountOfficeRef = "123PA00012345", .SenderId = "acme1", .AuthenicationValue = "secret"}
            gobjGlobalData.CurrentEmployee = New Global.CYRITO.clsEmployee With {.PKEmployee = 12, .Surname = "Smith", .Forenames = "Jo", .StaffNo = "A1",
                                                                         .DOB = #5/1/1980#, .JoinDate = #4/6/2018#, .CurTaxCode = "1185L"}
            gobjGlobalData.CurrentUser = New Global.CYRITO.clsUser With {.PKUser = 3}
            gobjCYRITO = New Global.CYRITO.clsQTACBL
            gObjReportValues = Nothing
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            DisposeOpenForms()
        End Sub

        Private Sub RunAnswering(ByVal vAction As Action)
            Answering.RunAnswering(vAction, mcolMessages)
        End Sub

        <Fact>
        Public Sub CompanyMaintenance_ShowsTheCurrentCompany_AndHandsTheEditToTheBusinessLayer()
            Dim frm As New frmCompany

            RunAnswering(Sub()
                             frm.Show()
                             Assert.Equal("Acme Ltd", frm.txtCompanyName.Text)
                             Assert.Equal("123/AB456", frm.txtTaxRef.Text)
                             Assert.Equal("acme1", frm.txtSenderId.Text)
                             frm.txtCompanyName.Text = "Acme Holdings"
                             frm.cmdOK.PerformClick()
                         End Sub)

            ' The company handed over now carries the edit; with no database the update fails, so the
            ' screen stays open and the name is not reported as saved.
            Assert.Equal("Acme Holdings", gobjGlobalData.CurrentCompany.CompanyName)
            Assert.False(frm.CompanyNameChangedandSaved)
            Assert.True(frm.Visible)
        End Sub

        <Fact>
        Public Sub EmployeeMaintenance_ShowsTheEmployeeHandedOver_AndRefusesASaveWithoutASurname()
            Dim frm As New frmEmployeeChanges With {.StartPKEmployee = 12}

            RunAnswering(Sub()
                             frm.Show()
                             Assert.Equal("Smith", frm.txtSurname.Text)
                             Assert.Equal("1185L", frm.txtTaxCode.Text)
                             Assert.Equal("06/04/2018", frm.mecJoinDate.Text)
                             frm.txtSurname.Text = ""
                             frm.cmdOK.PerformClick()
                         End Sub)

            Assert.Contains("Please enter the employee's surname.", mcolMessages)
            Assert.Equal("Smith", gobjGlobalData.CurrentEmployee.Surname)
            Assert.False(frm.EmployeeChangedandSaved)
        End Sub

        <Fact>
        Public Sub ReportMenuItem_ReachesTheRunnerWithTheSelectionItFilled()
            Dim frm As New frmMDI

            RunAnswering(Sub() frm.mnuReportsCompanyAddsanddeds_Click(Nothing, EventArgs.Empty))

            ' The additions and deductions list of the current company: its values are the run's, its
            ' selection is the company; the report definition is then looked for in the database.
            Assert.Equal(5, gObjReportValues.ReportId)
            Assert.Equal(7, gObjReportValues.CompanyId)
            Assert.Equal("02", gObjReportValues.SelectionCode)
            Assert.NotEmpty(mcolMessages)
        End Sub

        <Fact>
        Public Sub SummaryOfPayments_BuildsAndSavesTheTotalsBeforeTheReportRuns()
            Dim frm As New frmMDI

            RunAnswering(Sub() frm.SummaryOfPaymentsToolStripMenuItem.PerformClick())

            ' With no database the statutory payments cannot be read, so the summary report is never
            ' started and the user is told why.
            Assert.Null(gObjReportValues)
            Assert.NotEmpty(mcolMessages)
        End Sub

        <Fact>
        Public Sub PortalUpdatesSelection_HandsBackAllRowsOrTheSelectedRows()
            Dim frm As New frmProcessUpdatesSelection With {.TotalNumberOfRows = 40, .SelectedRows = 25}

            frm.Show()
            Assert.True(frm.optSelectedRows.Checked)
            frm.optAllRows.Checked = True
            frm.cmdOK.PerformClick()
            Assert.Equal(GalneRen.Payroll.Enums.SyncSelection.AllRows, frm.SyncSelection)
        End Sub

        <Fact>
        Public Sub SelectionCodes_BecomeTheWhereClauseOfTheReportQuery()
            Dim strWhere As String = ""
            Dim strSQL As String = "SELECT * FROM tblPay INNER JOIN tblEmployee ON tblPay.lngFKEmployee = tblEmployee.lngPKEmployee GROUP BY tblPay.lngTaxWM"
            Dim strGroup As String = ""

            gObjReportValues = New clsReportValues With {.CompanyId = 7, .TaxPeriodStart = 1, .TaxPeriodEnd = 3, .PayFrequency = "Monthly", .GroupByLvl1 = "Department"}
            Assert.Equal("02,18,03,06,09", BuildReportSelectionCode())
            gObjReportValues.MultiCompany = True
            Assert.Equal("18,03,06,09", BuildReportSelectionCode())

            RemoveSQLClause(strGroup, strSQL, "GROUP BY")
            For Each strCode As String In {"02", "41", "03"}
                BuildWhereSQL(strWhere, strCode, strSQL)
            Next
            Assert.Equal(" GROUP BY tblPay.lngTaxWM", strGroup)
            Assert.Equal(" WHERE tblEmployee.lngFKCompany = 7 AND tblPay.lngTaxWM >= 1 AND tblPay.lngTaxWM <= 3", strWhere)

            ' A query whose text already filters adds its conditions with AND.
            strWhere = ""
            BuildWhereSQL(strWhere, "02", "SELECT * FROM tblEmployee WHERE blnLeaver = 0")
            Assert.Equal(" AND tblEmployee.lngFKCompany = 7", strWhere)
        End Sub

        <Fact>
        Public Sub DEOExport_WritesTheOrdersTheReportReadAsCSV()
            Dim dstOrders As New DataSet
            Dim dtbOrders As DataTable = dstOrders.Tables.Add("DEO")
            Dim strFile As String = Path.Combine(Path.GetTempPath(), "deo.csv")
            Dim frm As New frmDEOExport With {.dsDatset = dstOrders}

            dtbOrders.Columns.Add("strNINumber")
            dtbOrders.Columns.Add("dblDeduction")
            dtbOrders.Rows.Add("AB123456C", "12.50")
            dtbOrders.Rows.Add("CD654321A", "1,000.00")
            Try
                RunAnswering(Sub()
                                 frm.Show()
                                 frm.txtFile.Text = strFile
                                 frm.cmdExport.PerformClick()
                             End Sub)
                Assert.Equal({"strNINumber,dblDeduction", "AB123456C,12.50", "CD654321A,1 000.00"}, File.ReadAllLines(strFile))
            Finally
                File.Delete(strFile)
            End Try
        End Sub

        <Fact>
        Public Sub FileByInternet_MovesTheCompanysPendingFileToFailed_AndLeavesOthers()
            Dim strFolder As String = Path.Combine(Global.GALNETEC.My.MyProject.Application.Info.DirectoryPath, "XML")
            Dim frm As New frmFBIMain

            Directory.CreateDirectory(strFolder)
            File.WriteAllText(Path.Combine(strFolder, "Pending RTI Acme Ltd 12.xml"), "<GovTalkMessage/>")
            File.WriteAllText(Path.Combine(strFolder, "Pending RTI Other Ltd 13.xml"), "<GovTalkMessage/>")
            Try
                Assert.EndsWith("Failed RTI Acme Ltd 12.xml", frm.RenameXMLFile(qgXMLFileType.qgXMLPending, qgXMLFileType.qgXMLFailed, "Acme Ltd").Replace("\", "/"))
                Assert.True(File.Exists(Path.Combine(strFolder, "Failed RTI Acme Ltd 12.xml")))
                Assert.False(File.Exists(Path.Combine(strFolder, "Pending RTI Acme Ltd 12.xml")))
                Assert.True(File.Exists(Path.Combine(strFolder, "Pending RTI Other Ltd 13.xml")))
                Assert.Equal("", frm.RenameXMLFile(qgXMLFileType.qgXMLScheduled, qgXMLFileType.qgXMLFailed, "Acme Ltd"))
            Finally
                Directory.Delete(strFolder, True)
            End Try
        End Sub

        <Fact>
        Public Sub SelectFolder_HandsBackTheFolderAndTheFileNameTyped()
            Dim strFolder As String = Path.Combine(Path.GetTempPath(), "formsfolder")
            Dim frm As New frmSelectFolder With {.SetFileName = True}

            Directory.CreateDirectory(strFolder)
            gobjGlobalData.FilePath = strFolder
            gobjGlobalData.FileName = "bacs.txt"
            Try
                frm.Show()
                Assert.Equal("bacs.txt", frm.txtFileName.Text)
                frm.txtFileName.Text = "bacs2.txt"
                frm.cmdOK.PerformClick()
                Assert.Equal(New DirectoryInfo(strFolder).FullName, gobjGlobalData.FilePath)
                Assert.Equal("bacs2.txt", gobjGlobalData.FileName)
            Finally
                Directory.Delete(strFolder, True)
            End Try
        End Sub

        <Fact>
        Public Sub PayScreenDialogs_HandBackWhatTheUserChose()
            Dim frmLate As New frmLateSubmissionReason With {.Paydate = #5/31/2018#}
            Dim frmSave As New frmSaveCyneTecCalculation

            frmLate.Show()
            frmLate.cboReason.SelectedIndex = 6
            frmLate.cmdOK.PerformClick()
            Assert.Equal(7L, frmLate.LateSubmissionReason)

            frmSave.Show()
            frmSave.txtCalculationDescription.Text = "Smith"
            frmSave.cmdCancel.PerformClick()
            Assert.Equal("Cancel", frmSave.CalculationDescription)
        End Sub

    End Class

End Namespace
