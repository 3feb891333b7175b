using System;
using System.Collections.Generic;
using System.Data;
using System.Linq;
using System.Windows.Forms;
using AutoEnrolmentControlCentre;
using CSharpTests.SqlServer;
using IXVENOR.Datasets.Extended;
using Xunit;
using static CSharpTests.VALDEVEL.UpliftWizardTests;

namespace CSharpTests.AECC
{
    /// <summary>
    /// The Auto Enrolment Control Centre program as 010 starts it, on the payroll database of the SQL Server stand-in,
    /// and its window's grids over tables the test fills.
    /// </summary>
    [Collection("DataFiles Payroll.ini")]
    public class ControlCentreTests
    {
        /// <summary>
        /// Runs the program's Main; closes each message it shows, and the window once it is open, after
        /// reading the company names of its grids, one list a tab.
        /// </summary>
        private static List<string> RunProgram(string[] varrArguments, List<List<string>> rlsWindowGridCompanies)
        {
            Timer tmrClose = new Timer { Interval = 200 };
            tmrClose.Tick += (sender, e) =>
            {
                foreach (frmGlobalAEControlCentre frmWindow in Application.OpenForms.OfType<frmGlobalAEControlCentre>().Where(frm => frm.Visible).ToList())
                {
                    rlsWindowGridCompanies.AddRange(frmWindow.Controls.OfType<TabControl>().Single().TabPages.Cast<TabPage>().Select(tabPage => GridValues(tabPage, "strCompanyName")));
                    frmWindow.Close();
                }
            };
            tmrClose.Start();
            try { return CloseMessagesDuring(() => typeof(frmGlobalAEControlCentre).Assembly.EntryPoint.Invoke(null, new object[] { varrArguments })); }
            finally { tmrClose.Dispose(); }
        }

        private static string CurrentUserDisplayName()
        {
            return (string)typeof(frmGlobalAEControlCentre).Assembly.GetType("AutoEnrolmentControlCentre.clsGlobal").GetField("strCurrentUserDisplayName").GetValue(null);
        }

        /// <summary>
        /// The payroll database of the README's setup, with a company that staged last year: one employee
        /// assessed, one not, and one assessment awaiting its submission to the pension provider.
        /// </summary>
        private static void UsingStagedCompany(Action vactAction)
        {
            SqlServerHost.WritePayrollIni();
            if (!mblnStagedCompanyAdded)
                SqlServerHost.Execute("INSERT INTO tblCompany (strCompanyName, lngFKSection, dtmDutyStart) VALUES ('Staged Ltd', 1, '20170301')",
                    "INSERT INTO tblEmployee (lngFKCompany, strStaffNo, strSurname, dtmCategorisationDate) SELECT lngPKCompany, '1', 'Lee', '20170301' FROM tblCompany WHERE strCompanyName = 'Staged Ltd'",
                    "INSERT INTO tblEmployee (lngFKCompany, strStaffNo, strSurname) SELECT lngPKCompany, '2', 'Ray' FROM tblCompany WHERE strCompanyName = 'Staged Ltd'",
                    "INSERT INTO tblAutoEnrolHistory (lngFKEmployee, lngenmSubmissionStatus, lngenmLetterStatus) SELECT MIN(lngPKEmployee), 1, 4 FROM tblEmployee WHERE strSurname = 'Lee'");
            mblnStagedCompanyAdded = true;
            vactAction();
        }

        private static bool mblnStagedCompanyAdded;

        [Fact]
        public void StartedWithoutArgumentsTheDashboardListsTheDatabasesCompanyItsAssessmentsAndSubmission()
        {
            UsingStagedCompany(() =>
            {
                List<List<string>> lsWindowGridCompanies = new List<List<string>>();

                Assert.Empty(RunProgram(new string[0], lsWindowGridCompanies));
                // Pre-staging, post-staging (without a default AE scheme) and the submission list the company.
                Assert.Equal(4, lsWindowGridCompanies.Count);
                Assert.All(lsWindowGridCompanies.Take(3), lsCompanies => Assert.Contains("Staged Ltd", lsCompanies));
                var dtPreStaging = new dstxCompanyAutoEnrolmentStatus2.vwCompanyAutoEnrolmentStatus2DataTable();
                new global::IXVENOR.clsDALCompanyAutoEnrolmentStatus2().SelectRows(ref dtPreStaging);
                Assert.Equal(50, dtPreStaging.Single(drRow => drRow.strCompanyName == "Staged Ltd").intChecklistTasksCompleted);
                var dtPostStaging = new dstxAEPostStagingSummary.vwAEPostStagingSummaryDataTable();
                new global::IXVENOR.clsDALAEPostStagingSummary().SelectRows(ref dtPostStaging);
                var drPostStaging = dtPostStaging.Single(drRow => drRow.strCompanyName == "Staged Ltd");
                Assert.Equal(new object[] { 1, 1, "Default AE scheme is required" }, new object[] { drPostStaging.lngSubmissionsCount, drPostStaging.lngCommsCount, drPostStaging.strWarning });
            });
        }

        [Fact]
        public void StartedWithUserAndPasswordTheLogInFindsTheUserAndOpensTheDashboard()
        {
            UsingStagedCompany(() =>
            {
                List<List<string>> lsWindowGridCompanies = new List<List<string>>();

                // The new installation's user, whose password is empty, written to standard input as 010 does.
                System.IO.TextReader objIn = Console.In;
                Console.SetIn(new System.IO.StringReader(Environment.NewLine));
                try { Assert.Empty(RunProgram(new[] { "SVR," }, lsWindowGridCompanies)); }
                finally { Console.SetIn(objIn); }
                Assert.Contains("Staged Ltd", lsWindowGridCompanies[0]);
                Assert.NotNull(CurrentUserDisplayName());
            });
        }

        [Fact]
        public void AnArgumentWithoutAPasswordEndsInTheErrorMessage()
        {
            List<List<string>> lsWindowGridCompanies = new List<List<string>>();

            Assert.Equal(new[] { new IndexOutOfRangeException().Message }, RunProgram(new[] { "Ann" }, lsWindowGridCompanies));
            Assert.Empty(lsWindowGridCompanies);
        }

        private static void AddRow(DataTable vdtTable, params object[] varrColumnValues)
        {
            DataRow drRow = vdtTable.NewRow();
            for (int intValue = 0; intValue < varrColumnValues.Length; intValue += 2)
                drRow[(string)varrColumnValues[intValue]] = varrColumnValues[intValue + 1];
            vdtTable.Rows.Add(drRow);
        }

        private static List<string> GridValues(TabPage vtabPage, string vstrColumn)
        {
            return vtabPage.Controls.OfType<DataGridView>().Single().Rows.Cast<DataGridViewRow>().Select(dgrRow => Convert.ToString(dgrRow.Cells[vstrColumn].Value)).ToList();
        }

        [Fact]
        public void FilterNarrowsTheOpenTabToTheSectionAndItsOwnStatusAndClearShowsAllAgain()
        {
            DateTime dtmUnset = new DateTime(1900, 1, 1);
            var dtPreStaging = new dstxCompanyAutoEnrolmentStatus2.vwCompanyAutoEnrolmentStatus2DataTable();
            AddRow(dtPreStaging, "strCompanyName", "Staged Ltd", "lngFKSection", 2, "dtmDutyStart", DateTime.Today.AddMonths(2), "intChecklistTasksCompleted", 10);
            AddRow(dtPreStaging, "strCompanyName", "Started Ltd", "lngFKSection", 2, "dtmDutyStart", DateTime.Today.AddMonths(-2), "intChecklistTasksCompleted", 50);
            AddRow(dtPreStaging, "strCompanyName", "Other Ltd", "lngFKSection", 3, "dtmDutyStart", DateTime.Today.AddMonths(2), "intChecklistTasksCompleted", 10);
            var dtPostStaging = new dstxAEPostStagingSummary.vwAEPostStagingSummaryDataTable();
            foreach (object[] arrCompany in new[] { new object[] { "Due Ltd", 2 }, new object[] { "Done Ltd", 0 } })
                AddRow(dtPostStaging, "strCompanyName", arrCompany[0], "lngFKSection", 2, "lngSubmissionsCount", arrCompany[1], "lngCommsCount", 0, "strWarning", "",
                    "dtmLastSyncedWithPensionProvider", DateTime.Today, "dtmReEnrolmentDate", dtmUnset, "dtmThreeYearAnniversary", dtmUnset, "blnAERedeclarationOfComplianceSubmitted", false);
            var dtSubmissions = new dstxPensionProviderAPISubmission.vwPensionProviderAPISubmissionDataTable();
            dtSubmissions.Columns.Add("strCompanyName");
            AddRow(dtSubmissions, "strCompanyName", "North Ltd", "lngPKSection", 2, "lngPKCompany", 5);
            AddRow(dtSubmissions, "strCompanyName", "South Ltd", "lngPKSection", 3, "lngPKCompany", 6);
            var dtActivities = new dstxActivities.vwActivitiesDataTable();
            dtActivities.Columns.Add("Progress");
            foreach (object[] arrActivity in new[] { new object[] { "Late", "Overdue" }, new object[] { "On time", "" } })
                AddRow(dtActivities, "strAssignedTo", arrActivity[0], "strWarning", arrActivity[1], "lngenmState", 1, "lngPKSection", 2, "lngPKCompany", 5,
                    "lngenmProgress", 0, "dtmDueDate", DateTime.Today, "Progress", "");

            using (frmGlobalAEControlCentre frmWindow = new frmGlobalAEControlCentre())
            {
                CloseMessagesDuring(frmWindow.Show);
                SetField(frmWindow, "mdtPreStaging", dtPreStaging);
                SetField(frmWindow, "mdtPostStaging", dtPostStaging);
                SetField(frmWindow, "mdtSubmissions", dtSubmissions);
                SetField(frmWindow, "mdtActivities", dtActivities);
                ComboBox cboSection = Field<ComboBox>(frmWindow, "cboSection");
                cboSection.DisplayMember = "strSection";
                cboSection.ValueMember = "lngPKSection";
                cboSection.DataSource = new[] { new { lngPKSection = 0, strSection = "All Sections" }, new { lngPKSection = 2, strSection = "North" }, new { lngPKSection = 3, strSection = "South" } };
                TabControl tabGrids = Field<TabControl>(frmWindow, "tabGrids");
                Button btnFilter = Field<Button>(frmWindow, "btnFilter");

                cboSection.SelectedIndex = 1;
                Field<ComboBox>(frmWindow, "cboPreStagingStatus").SelectedIndex = 2;
                Assert.Empty(CloseMessagesDuring(btnFilter.PerformClick));
                Assert.Equal(new[] { "Staged Ltd" }, GridValues(tabGrids.TabPages[0], "strCompanyName"));

                tabGrids.SelectedIndex = 1;
                Field<ComboBox>(frmWindow, "cboPostStagingStatus").SelectedIndex = 1;
                Assert.Empty(CloseMessagesDuring(btnFilter.PerformClick));
                Assert.Equal(new[] { "Due Ltd" }, GridValues(tabGrids.TabPages[1], "strCompanyName"));

                tabGrids.SelectedIndex = 2;
                Assert.Empty(CloseMessagesDuring(btnFilter.PerformClick));
                Assert.Equal(new[] { "North Ltd" }, GridValues(tabGrids.TabPages[2], "strCompanyName"));

                tabGrids.SelectedIndex = 3;
                Field<ComboBox>(frmWindow, "cboActivityState").SelectedIndex = 1;
                Assert.Empty(CloseMessagesDuring(btnFilter.PerformClick));
                Assert.Equal(new[] { "Late" }, GridValues(tabGrids.TabPages[3], "strAssignedTo"));
                cboSection.SelectedIndex = 2;
                Assert.Equal(new[] { "No records match the filter." }, CloseMessagesDuring(btnFilter.PerformClick));

                tabGrids.SelectedIndex = 0;
                Assert.Empty(CloseMessagesDuring(Field<Button>(frmWindow, "btnClear").PerformClick));
                Assert.Equal(3, GridValues(tabGrids.TabPages[0], "strCompanyName").Count);
            }
        }

        [Fact]
        public void AHeaderClickSortsTheStatusGridByThatColumnAndASecondClickTheOtherWay()
        {
            var dtPreStaging = new dstxCompanyAutoEnrolmentStatus2.vwCompanyAutoEnrolmentStatus2DataTable();
            foreach (string strCompany in new[] { "Beta", "Alpha", "Gamma" })
                AddRow(dtPreStaging, "strCompanyName", strCompany, "lngFKSection", 1, "dtmDutyStart", DateTime.Today, "intChecklistTasksCompleted", 0);

            using (frmGlobalAEControlCentre frmWindow = new frmGlobalAEControlCentre())
            {
                CloseMessagesDuring(frmWindow.Show);
                SetField(frmWindow, "mdtPreStaging", dtPreStaging);
                Field<Button>(frmWindow, "btnFilter").PerformClick();
                TabPage tabPreStaging = Field<TabPage>(frmWindow, "tabPreStaging");
                DataGridView dgvGrid = tabPreStaging.Controls.OfType<DataGridView>().Single();
                var evaHeaderClick = new DataGridViewCellMouseEventArgs(dgvGrid.Columns["strCompanyName"].Index, -1, 0, 0, new MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0));

                Call(dgvGrid, "OnColumnHeaderMouseClick", evaHeaderClick);
                Assert.Equal(new[] { "Alpha", "Beta", "Gamma" }, GridValues(tabPreStaging, "strCompanyName"));
                Call(dgvGrid, "OnColumnHeaderMouseClick", evaHeaderClick);
                Assert.Equal(new[] { "Gamma", "Beta", "Alpha" }, GridValues(tabPreStaging, "strCompanyName"));
            }
        }
    }
}
