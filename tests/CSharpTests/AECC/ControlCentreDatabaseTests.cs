using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;
using AutoEnrolmentControlCentre;
using CSharpTests.SqlServer;
using Xunit;
using static CSharpTests.VALDEVEL.UpliftWizardTests;

namespace CSharpTests.AECC
{
    /// <summary>
    /// The control centre's section filter and its header sort on the companies it reads from the payroll database.
    /// </summary>
    [Collection("DataFiles Payroll.ini")]
    public class ControlCentreDatabaseTests
    {
        private static List<string> GridValues(TabPage vtabPage, string vstrColumn)
        {
            return vtabPage.Controls.OfType<DataGridView>().Single().Rows.Cast<DataGridViewRow>().Select(dgrRow => Convert.ToString(dgrRow.Cells[vstrColumn].Value)).ToList();
        }

        [Fact]
        public void TheSectionFilterAndTheHeaderSortWorkOnTheDatabasesCompanies()
        {
            SqlServerHost.WritePayrollIni();
            int intPKSection = Convert.ToInt32(SqlServerHost.Execute("INSERT INTO tblSection (strSection, strDescription) VALUES ('North', 'North'); SELECT CAST(SCOPE_IDENTITY() AS int)"));
            SqlServerHost.Execute(
                $"INSERT INTO tblCompany (strCompanyName, lngFKSection, dtmDutyStart) VALUES ('Zeta North Ltd', {intPKSection}, '20190301')",
                $"INSERT INTO tblCompany (strCompanyName, lngFKSection, dtmDutyStart) VALUES ('Alpha North Ltd', {intPKSection}, '20190301')",
                "INSERT INTO tblCompany (strCompanyName, lngFKSection, dtmDutyStart) VALUES ('Beta South Ltd', 1, '20190301')");

            using (frmGlobalAEControlCentre frmWindow = new frmGlobalAEControlCentre())
            {
                Assert.Empty(CloseMessagesDuring(frmWindow.Show));
                TabPage tabPreStaging = Field<TabPage>(frmWindow, "tabPreStaging");
                Assert.Contains("Beta South Ltd", GridValues(tabPreStaging, "strCompanyName"));

                Field<ComboBox>(frmWindow, "cboSection").SelectedValue = intPKSection;
                Assert.Empty(CloseMessagesDuring(Field<Button>(frmWindow, "btnFilter").PerformClick));
                Assert.Equal(new[] { "Alpha North Ltd", "Zeta North Ltd" }, GridValues(tabPreStaging, "strCompanyName").OrderBy(strName => strName));

                DataGridView dgvGrid = tabPreStaging.Controls.OfType<DataGridView>().Single();
                var evaHeaderClick = new DataGridViewCellMouseEventArgs(dgvGrid.Columns["strCompanyName"].Index, -1, 0, 0, new MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0));
                Call(dgvGrid, "OnColumnHeaderMouseClick", evaHeaderClick);
                Assert.Equal(new[] { "Alpha North Ltd", "Zeta North Ltd" }, GridValues(tabPreStaging, "strCompanyName"));
                Call(dgvGrid, "OnColumnHeaderMouseClick", evaHeaderClick);
                Assert.Equal(new[] { "Zeta North Ltd", "Alpha North Ltd" }, GridValues(tabPreStaging, "strCompanyName"));
            }
        }
    }
}
