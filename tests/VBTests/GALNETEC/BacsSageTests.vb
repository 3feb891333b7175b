Imports System.Windows.Forms
Imports GALNETEC

Namespace GALNETEC

    ' The BACS file screen (the file's name and place, and the format and values its OK hands on) and
    ' the Sage 50 journal export (the journal file of the chosen month), on the company and run that
    ' the program holds; their data reads end at SQL Server's absence with the screens' own messages.
    Public Class BacsSageTests
        Implements IDisposable

        Private ReadOnly mcolMessages As New List(Of String)

        Public Sub New()
            gobjGlobalData = New clsGlobalData With {.TaxYear = "2018-2019"}
            gobjGlobalData.CurrentUser = New Global.CYRITO.clsUser
            gobjGlobalData.CurrentCompany = New Global.CYRITO.clsCompany With {.PKCompany = 7, .CompanyName = "A/B Payroll"}
            gobjGlobalData.CurrentConfiguration = New Global.CYRITO.clsConfiguration
            gobjGlobalData.CurrentVariant = New Global.CYRITO.clsVariant
            gobjCYRITO = New Global.CYRITO.clsQTACBL
            gObjReportValues = New clsReportValues With {.PayFrequency = "Weekly", .TaxPeriodStart = 3}
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            DisposeOpenForms()
        End Sub

        Private Sub RunAnswering(ByVal vAction As Action)
            Answering.RunAnswering(vAction, mcolMessages)
        End Sub

        <Fact>
        Public Sub BACSFile_IsNamedForTheRun_AndOKHandsOnTheChosenBanksValues()
            Dim frm As New frmBACS With {.BacsMode = True}
            Dim strTomorrow As String = Today.AddDays(1).ToString("dd/MM/yyyy")

            RunAnswering(Sub() frm.Show())
            ' Company name without the characters a file name cannot hold, W for weekly, the period
            ' in two digits and today's date; the company's saved format is then read from the database.
            Assert.Equal(Global.GALNETEC.My.MyProject.Application.Info.DirectoryPath & "\Bacs\AB PayrollW03" & Today.ToString("ddMMyy") & ".txt", frm.lblDestination.Text)
            Assert.Equal("AB PayrollW03" & Today.ToString("ddMMyy") & ".txt", gobjGlobalData.FileName)
            Assert.Equal(1, mcolMessages.Count)
            Assert.Contains("The connection cannot be used", mcolMessages(0))

            ' Lloyds Commercial Online suggests tomorrow as the processing date.
            RunAnswering(Sub() frm.radLloydsCOL.Checked = True)
            Assert.Equal(strTomorrow, frm.mecProcessing.Text)
            frm.txtReference.Text = "PAYW03"
            frm.txtRemitters.Text = "ACME WAGES"
            mcolMessages.Clear()
            RunAnswering(Sub() frm.cmdOK.PerformClick())

            Assert.Equal(strTomorrow, gObjReportValues.ProcessingDate)
            Assert.Equal("PAYW03", gObjReportValues.Reference)
            Assert.Equal("ACME WAGES", gobjGlobalData.CurrentCompany.RemittersNarrative)
            ' The company's save finds no database (after the business layer's retries); the
            ' format is handed on, and its lookup in the format list ends at the database's absence
            ' with the error, the screen staying open.
            Assert.Equal(25, gobjGlobalData.BACSFormat)
            Assert.Equal(1, mcolMessages.Count)
            Assert.Contains("The connection cannot be used", mcolMessages(0))
            Assert.True(frm.Visible)
        End Sub

        <Fact>
        Public Sub BACSProcessingDate_MustBeWithinTheNext28Days_AndOverTwoDaysAheadForCrownLine()
            Dim frm As New frmBACS With {.BacsMode = True}
            Dim Press As Action(Of Date) = Sub(vdtmDate)
                                               frm.mecProcessing.Text = vdtmDate.ToString("dd/MM/yyyy")
                                               RunAnswering(Sub() frm.cmdOK.PerformClick())
                                           End Sub

            RunAnswering(Sub() frm.Show())
            RunAnswering(Sub() frm.optBACSNatWestBankLine.Checked = True)
            mcolMessages.Clear()
            Press(Today.AddDays(-1))
            Press(Today.AddDays(30))
            RunAnswering(Sub() frm.optBACSCrownLine.Checked = True)
            Press(Today.AddDays(1))

            Assert.Equal({"The date cannot be in the past.", "You must enter a date no more than 28 days in the future.",
                          "You must enter a date more than 2 days into the future."}, mcolMessages)
            ' A refused date is not handed on.
            Assert.True(String.IsNullOrEmpty(gObjReportValues.ProcessingDate))
        End Sub

        <Fact>
        Public Sub SageJournal_IsWrittenToTheConfiguredFolder_ForTheChosenMonthsCompanyTotals()
            Dim strFolder As String = Path.Combine(Path.GetTempPath(), "sagejournal")
            Dim frm As New frmSageJournalExport

            gobjGlobalData.CurrentCompany.CompanyName = "Acme Ltd"
            gobjGlobalData.CurrentConfiguration.SageJournalPath = strFolder
            ' Built as the menu item builds it; its first read, the company's pay frequency, ends at
            ' the database's absence, after the twelve months are listed.
            RunAnswering(Sub()
                             Try
                                 frm.Show()
                             Catch ex As Exception
                                 mcolMessages.Add(ex.Message)
                             End Try
                         End Sub)
            Assert.Equal(12, frm.cboPayPeriod.Items.Count)
            RunAnswering(Sub() frm.cboPayPeriod.SelectedIndex = 2)
            Assert.Equal(strFolder & "\" & "7 Acme Ltd 3.csv", frm.lblDestination.Text)

            ' A journal date that is no date stops the export before anything is read or written.
            frm.mecJournalDate.Text = "31/13/2018"
            mcolMessages.Clear()
            RunAnswering(Sub() frm.cmdExport.PerformClick())
            Assert.Equal({"Journal date is not a valid date."}, mcolMessages)
            Assert.False(Directory.Exists(strFolder))

            ' What the export runs after its P32 check: the journal file is created and the month's
            ' company totals are asked for.
            Try
                RunAnswering(Sub() frm.CreateSageJournal())
                Assert.True(File.Exists(Path.Combine(strFolder, "7 Acme Ltd 3.csv")))
                Assert.Equal(29, gObjReportValues.ReportId)
                Assert.Equal(7, gObjReportValues.CompanyId)
                Assert.Equal("Monthly", gObjReportValues.PayFrequency)
                Assert.Equal(3, gObjReportValues.TaxPeriodStart)
                Assert.Equal(3, gObjReportValues.TaxPeriodEnd)
                Assert.True(gObjReportValues.SageJournal)
                Assert.Equal("02,18,03,06", gObjReportValues.SelectionCode)
                Assert.Equal(2, mcolMessages.Count)
                Assert.Contains("The connection cannot be used", mcolMessages(1))
            Finally
                If Directory.Exists(strFolder) Then Directory.Delete(strFolder, True)
            End Try
        End Sub

    End Class

End Namespace
