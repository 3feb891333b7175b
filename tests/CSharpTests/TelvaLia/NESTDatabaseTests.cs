using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Net;
using System.Net.Sockets;
using CSharpTests.SqlServer;
using GalneRen.Generic;
using TelvaLia.NEST.NESTEnrolWorkers;
using TelvaLia.NEST.NestUpdateContributions;
using VALRAVAN;
using Xunit;

namespace CSharpTests.TelvaLia
{
    /// <summary>
    /// A company's enrolment and contribution schedule built by TelvaLia from its employees' pension pays in the payroll
    /// database, sent to the NEST stand-in and waited for, and recorded as the company's NEST transactions.
    /// </summary>
    [Collection("DataFiles Payroll.ini")]
    public class NESTDatabaseTests
    {
        [Fact]
        public void TheCompanysPensionPaysAreEnrolledAndTheirScheduleRecorded()
        {
            TcpListener objFree = new TcpListener(IPAddress.Loopback, 0);
            objFree.Start();
            int intPort = ((IPEndPoint)objFree.LocalEndpoint).Port;
            objFree.Stop();
            string strEmployers = Path.Combine(Path.GetDirectoryName(typeof(NESTService.NESTService).Assembly.Location), "data", "employers.xml");
            using (NESTService.NESTService objService = new NESTService.NESTService("http://localhost:" + intPort + "/nest/", strEmployers, 0))
            {
                objService.Start();
                global::TelvaLia.Properties.Settings.Default["NESTServiceURL"] = objService.Prefix;
                global::TelvaLia.Properties.Settings.Default["NESTResponseWaitSeconds"] = 30;
                SqlServerHost.WritePayrollIni();
                int intPKCompany = Convert.ToInt32(SqlServerHost.Execute("INSERT INTO tblCompany (strCompanyName, lngFKSection) VALUES ('Nest Direct Ltd', 1); SELECT CAST(SCOPE_IDENTITY() AS int)"));
                SqlServerHost.Execute(
                    "IF NOT EXISTS (SELECT * FROM tblBeneficiary WHERE strBeneficiary = 'NEST') INSERT INTO tblBeneficiary (strBeneficiary) VALUES ('NEST')",
                    $"INSERT INTO tblPensionFund (lngFKCompany, lngFKBeneficiary, strSchemeRef) SELECT {intPKCompany}, MIN(lngPKBeneficiary), 'EMP000000001' FROM tblBeneficiary WHERE strBeneficiary = 'NEST'",
                    $"INSERT INTO tblAEGroup (lngFKCompany, strAEGroup, strNestGroupReference) VALUES ({intPKCompany}, 'Monthly Staff', 'GRP001')",
                    $"INSERT INTO tblPaymentSource (lngFKCompany, strPaymentSource, strNESTPaymentSourceReference) VALUES ({intPKCompany}, 'Main Account', 'PS001')");
                // Two workers paid in month 1 into the NEST fund; month 2's pay is not in the schedule.
                foreach (object[] arrWorker in new[] { new object[] { "AB123456C", "Jane", "Smith", 1, 40, 60 }, new object[] { "CE654321A", "Tom", "Jones", 1, 20, 30 }, new object[] { "CE654321A", "Tom", "Jones", 2, 99, 99 } })
                    SqlServerHost.Execute(
                        $"IF NOT EXISTS (SELECT * FROM tblEmployee WHERE lngFKCompany = {intPKCompany} AND strNINumber = '{arrWorker[0]}') INSERT INTO tblEmployee (lngFKCompany, strNINumber, strForenames, strSurname, dtmDOB) VALUES ({intPKCompany}, '{arrWorker[0]}', '{arrWorker[1]}', '{arrWorker[2]}', '19800517')",
                        $"INSERT INTO tblPay (lngFKEmployee, lngFKLUPayFrequency, lngPayWM, dtmPayDate) SELECT lngPKEmployee, 1, {arrWorker[3]}, '20180430' FROM tblEmployee WHERE lngFKCompany = {intPKCompany} AND strNINumber = '{arrWorker[0]}'",
                        "INSERT INTO tblPayPensionFund (lngFKPay, lngFKPensionFund, lngFKAEGroup, lngFKPaymentSource, dblEePensionablePay, dblMPER, dblMPEE) " +
                        $"SELECT (SELECT MAX(lngPKPay) FROM tblPay), (SELECT MAX(lngPKPensionFund) FROM tblPensionFund WHERE lngFKCompany = {intPKCompany}), (SELECT MAX(lngPKAEGroup) FROM tblAEGroup WHERE lngFKCompany = {intPKCompany}), (SELECT MAX(lngPKPaymentSource) FROM tblPaymentSource WHERE lngFKCompany = {intPKCompany}), 2000, {arrWorker[4]}, {arrWorker[5]}");
                string strLogin = clsEncryption.EncodeUsernamePassword("payroll", "nest-stand-in");
                List<clsBLLMessage> lsMessages = new List<clsBLLMessage>();

                clsNestEnrolWorkers objEnrol = new clsNestEnrolWorkers();
                Assert.True(objEnrol.SubmitEnrolWorkers(1, intPKCompany, 1, strLogin, false, ref lsMessages), string.Join("; ", lsMessages.Select(m => m.MessageDescription)));
                Assert.Equal(new[] { "Enrolled", "Enrolled" }, objEnrol.Response.Worker.Select(w => w.Status));

                clsNestUpdateContributions objContributions = new clsNestUpdateContributions();
                int intFKBeneficiary = Convert.ToInt32(SqlServerHost.Execute("SELECT MIN(lngPKBeneficiary) FROM tblBeneficiary WHERE strBeneficiary = 'NEST'"));
                Assert.True(objContributions.SubmitUpdateContributions(1, intPKCompany, 1, 0, intFKBeneficiary, strLogin, false, ref lsMessages), string.Join("; ", lsMessages.Select(m => m.MessageDescription)));
                Assert.Equal(150m, objContributions.Response.TotalAmountPayable);

                Assert.Equal(objContributions.Response.ScheduleReferenceNumber, SqlServerHost.Execute(
                    $"SELECT strScheduleRefNumber FROM tblNestTransaction WHERE lngFKCompany = {intPKCompany} AND dblTotalAmountPayable = 150 AND lngTaxPeriod = 1"));
                Assert.Equal(2, Convert.ToInt32(SqlServerHost.Execute($"SELECT COUNT(*) FROM tblNestTransaction WHERE lngFKCompany = {intPKCompany}")));
            }
        }
    }
}
