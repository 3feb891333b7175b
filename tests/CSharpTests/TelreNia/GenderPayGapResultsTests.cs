using System;
using System.Windows.Forms;
using CSharpTests.SqlServer;
using TelreNia;
using Xunit;

namespace CSharpTests.TelreNia
{
    /// <summary>The results screen works out the company's gap from its employees' final-period pay in the payroll database.</summary>
    [Collection("DataFiles Payroll.ini")]
    public class GenderPayGapResultsTests
    {
        [Fact]
        public void TheScreenShowsTheGapOfTheCompanysFinalPeriodPay()
        {
            SqlServerHost.WritePayrollIni();
            int intPKCompany = Convert.ToInt32(SqlServerHost.Execute("INSERT INTO tblCompany (strCompanyName) VALUES ('Gap Ltd'); SELECT CAST(SCOPE_IDENTITY() AS int)"));
            // Women at 10.00 and 12.00 an hour, men at 15.00 and 13.00, paid monthly in month 12; an earlier month is left out.
            foreach (object[] arrEmployee in new[] { new object[] { 1, 160, 1600 }, new object[] { 1, 150, 1800 }, new object[] { 0, 160, 2400 }, new object[] { 0, 100, 1300 } })
            {
                int intPKEmployee = Convert.ToInt32(SqlServerHost.Execute(
                    $"INSERT INTO tblEmployee (lngFKCompany, lngGender, strSurname, lngFKLUPayrollStatus) VALUES ({intPKCompany}, {arrEmployee[0]}, 'Worker', 1); SELECT CAST(SCOPE_IDENTITY() AS int)"));
                SqlServerHost.Execute(
                    $"INSERT INTO tblPay (lngFKEmployee, lngFKLUPayFrequency, lngTaxWM, lngPayWM, dtmPayDate, dblBasicHrs, dblBasicPay) VALUES ({intPKEmployee}, 1, 11, 11, '2019-02-28', 100, 5000)",
                    $"INSERT INTO tblPay (lngFKEmployee, lngFKLUPayFrequency, lngTaxWM, lngPayWM, dtmPayDate, dblBasicHrs, dblBasicPay) VALUES ({intPKEmployee}, 1, 12, 12, '2019-03-29', {arrEmployee[1]}, {arrEmployee[2]})");
            }

            using (frmGenderPayGapResults frmResults = new frmGenderPayGapResults { PKCompany = intPKCompany })
            {
                frmResults.Show();
                ListView lvwResults = (ListView)frmResults.Controls.Find("lvwResults", true)[0];
                Assert.True(lvwResults.Items.Count > 0, frmResults.Controls.Find("lblMessage", true)[0].Text);
                Assert.Equal("21.43", lvwResults.Items[0].SubItems[1].Text);
                Assert.Equal("14", lvwResults.Items[1].SubItems[1].Text);
                Assert.Equal("11", lvwResults.Items[2].SubItems[1].Text);
            }
        }
    }
}
