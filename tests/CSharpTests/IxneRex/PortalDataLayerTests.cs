using System;
using System.Data;
using System.Data.SqlClient;
using System.IO;
using System.Reflection;
using CSharpTests.SqlServer;
using IxneRex;
using IxneRex.Datasets.Standard;
using Xunit;

namespace CSharpTests.IxneRex
{
    /// <summary>
    /// The portal data layer: the connection string it builds from DataFiles\Payroll.ini beside
    /// IxneRex.dll, the stored-procedure parameters its parameter classes build, and its rows
    /// written and read through the procedures on the payroll database.
    /// The collection keeps the tests that write that Payroll.ini from running side by side.
    /// </summary>
    [Collection("DataFiles Payroll.ini")]
    public class PortalDataLayerTests
    {
        private static void WriteIni(string vstrDatabaseKeys)
        {
            string strDataFiles = Path.Combine(Path.GetDirectoryName(typeof(clsConnection).Assembly.Location), "DataFiles");
            Directory.CreateDirectory(strDataFiles);
            File.WriteAllText(Path.Combine(strDataFiles, "Payroll.ini"), "[Database]\r\n" + vstrDatabaseKeys);
        }

        /// <summary>The parameters an internal clsDALPortalXParameter class adds for the row.</summary>
        private static SqlParameterCollection Parameters(string vstrClass, DataRow vdrRow, clsEnum.enmSQLOperation venmOperation)
        {
            object objParameter = Activator.CreateInstance(typeof(clsConnection).Assembly.GetType("IxneRex." + vstrClass), true);
            object[] arrArguments = { new SqlCommand(), vdrRow, venmOperation };
            Assert.True((bool)objParameter.GetType().GetMethod("SetParameter").Invoke(objParameter, arrArguments));
            return ((SqlCommand)arrArguments[0]).Parameters;
        }

        [Fact]
        public void ConnectionStringIsBuiltFromPayrollIni()
        {
            string strConnection = "";

            WriteIni("DataSource=localhost\r\nDatabaseName=PORTAL.MDF\r\nConnectionTimout=15\r\nAuthentication=windows\r\n");
            Assert.True(new clsConnection().GetConnectionString(ref strConnection));
            Assert.StartsWith("Server=localhost;Database=PORTAL;Uid=sa;Pwd=", strConnection);
            Assert.EndsWith(";Connection Timeout=15;Integrated Security=SSPI", strConnection);

            WriteIni("DataSource=localhost\r\nDatabaseName=Portal\r\nUserID=portal\r\nConnectionTimout=1\r\nAuthentication=SQL\r\n");
            Assert.True(new clsConnection().GetConnectionString(ref strConnection));
            Assert.StartsWith("Server=localhost;Database=Portal;Uid=portal;Pwd=", strConnection);
            Assert.EndsWith(";Connection Timeout=1", strConnection);

            // The data file extension goes in any letter case.
            WriteIni("DataSource=localhost\r\nDatabaseName=Payroll1819.mdf\r\n");
            Assert.True(new clsConnection().GetConnectionString(ref strConnection));
            Assert.StartsWith("Server=localhost;Database=Payroll1819;", strConnection);
        }

        [Fact]
        public void ARegistrationInsertedIsFoundOnlyByItsEmailAddressAndPassword()
        {
            dstPortalRegistration.tblPortalRegistrationDataTable dtRegistration = new dstPortalRegistration().tblPortalRegistration;
            dstPortalRegistration.tblPortalRegistrationRow drRegistration = dtRegistration.NewtblPortalRegistrationRow();
            long lngWPK = 0;
            drRegistration.strEmailAddress = "registrant@example.com";
            drRegistration.strPassword = "secret";

            SqlServerHost.WritePayrollIni();
            Assert.True(new clsDALPortalRegistration().InsertRow(drRegistration, ref lngWPK));
            Assert.True(new clsDALPortalRegistration().SelectRowByEmailAddressAndPassword("registrant@example.com", "secret", ref dtRegistration));
            Assert.Single(dtRegistration.Rows);
            Assert.Equal(lngWPK, dtRegistration[0].lngWPKPortalRegistration);

            dtRegistration = new dstPortalRegistration().tblPortalRegistration;
            new clsDALPortalRegistration().SelectRowByEmailAddressAndPassword("registrant@example.com", "wrong", ref dtRegistration);
            Assert.Empty(dtRegistration.Rows);
        }

        [Fact]
        public void EmployeesAreSelectedByTheirCompanyAndUpdatedByTheirKey()
        {
            dstPortalEmployee.tblPortalEmployeeDataTable dtEmployee = new dstPortalEmployee().tblPortalEmployee;

            SqlServerHost.WritePayrollIni();
            SqlServerHost.Execute("INSERT INTO tblPortalEmployee (lngFKCompany, strSurname) VALUES (70, 'Smith')", "INSERT INTO tblPortalEmployee (lngFKCompany, strSurname) VALUES (71, 'Jones')");
            Assert.True(new clsDALPortalEmployee().SelectByFKCompany(70, ref dtEmployee));
            Assert.Single(dtEmployee.Rows);
            dstPortalEmployee.tblPortalEmployeeRow drEmployee = (dstPortalEmployee.tblPortalEmployeeRow)dtEmployee.Rows[0];
            Assert.Equal("Smith", drEmployee.strSurname);

            drEmployee.strSurname = "Smyth";
            Assert.True(new clsDALPortalEmployee().UpdateRow(drEmployee));
            dtEmployee = new dstPortalEmployee().tblPortalEmployee;
            new clsDALPortalEmployee().SelectByFKCompany(70, ref dtEmployee);
            Assert.Single(dtEmployee.Rows);
            Assert.Equal("Smyth", dtEmployee.Rows[0]["strSurname"]);
        }

        [Fact]
        public void InsertSendsTheRowWithoutItsKeyAndNullsAsDefaults()
        {
            dstPortalUser.tblPortalUserDataTable dtUser = new dstPortalUser().tblPortalUser;
            dstPortalUser.tblPortalUserRow drUser = dtUser.NewtblPortalUserRow();
            long lngWPK = 0;
            drUser.strEmailAddress = "payroll@example.com";
            drUser.lngWFKPortalRegistration = 5000000000;

            SqlParameterCollection colParameters = Parameters("clsDALPortalUserParameter", drUser, clsEnum.enmSQLOperation.Insert);
            Assert.False(colParameters.Contains("@lngWPK"));
            Assert.Equal("payroll@example.com", colParameters["@strEmailAddress"].Value);
            Assert.Equal(SqlDbType.BigInt, colParameters["@lngWFKPortalRegistration"].SqlDbType);
            Assert.Equal(5000000000L, colParameters["@lngWFKPortalRegistration"].Value);
            Assert.Equal("", colParameters["@strPassword"].Value);
            Assert.Equal(0, Convert.ToInt32(colParameters["@lngenmRole"].Value));
            Assert.Equal(clsDefaultColumnValues.dtm_DEFAULT_VALUE, colParameters["@dtmCreated"].Value);

            DataTable dtResult = new DataTable();
            SqlServerHost.WritePayrollIni();
            Assert.True(new clsDALPortalUser().InsertRow(drUser, ref lngWPK));
            Assert.True(new clsDALDynamicSQL().SelectRows(ref dtResult, "SELECT strEmailAddress, lngWFKPortalRegistration FROM tblPortalUser WHERE lngWPKPortalUser = " + lngWPK));
            Assert.Equal("payroll@example.com", dtResult.Rows[0]["strEmailAddress"]);
            Assert.Equal(5000000000L, Convert.ToInt64(dtResult.Rows[0]["lngWFKPortalRegistration"]));
        }

        [Fact]
        public void AReportWithoutItsFileAndAnSPPReasonAreSavedAndReportsAreFoundByTheirCompany()
        {
            SqlServerHost.WritePayrollIni();
            dstPortalReport.tblPortalReportRow drReport = new dstPortalReport().tblPortalReport.NewtblPortalReportRow();
            drReport.lngWFKCompany = 8100;
            drReport.lngWFKEmployee = 8200;
            long lngWPK = 0;
            Assert.True(new clsDALPortalReport().InsertRow(drReport, ref lngWPK));
            dstPortalReport.tblPortalReportDataTable dtFound = new dstPortalReport().tblPortalReport;
            Assert.True(new clsDALPortalReport().SelectByFKCompany(8100, ref dtFound));
            Assert.Equal(lngWPK, dtFound[0].lngWPKPortalReport);

            dstPortalPaySPP.tblPortalPaySPPRow drSPP = new dstPortalPaySPP().tblPortalPaySPP.NewtblPortalPaySPPRow();
            drSPP.strSPPNotDueReason = "Not employed for 26 weeks";
            int intPK = 0;
            Assert.True(new clsDALPortalPaySPP().InsertRow(drSPP, ref intPK));
            DataTable dtResult = new DataTable();
            Assert.True(new clsDALDynamicSQL().SelectRows(ref dtResult, "SELECT strSPPNotDueReason FROM tblPortalPaySPP WHERE lngWPKPaySPP = " + intPK));
            Assert.Equal("Not employed for 26 weeks", dtResult.Rows[0][0]);
        }

        [Fact]
        public void UpdateAddsTheKeyOfTheRow()
        {
            dstPortalEmployee.tblPortalEmployeeDataTable dtEmployee = new dstPortalEmployee().tblPortalEmployee;
            dstPortalEmployee.tblPortalEmployeeRow drEmployee = dtEmployee.NewtblPortalEmployeeRow();
            drEmployee.lngWPKPortalEmployee = 6000000000;
            drEmployee.strSurname = "Smith";
            drEmployee.dtmDOB = new DateTime(1980, 5, 17);

            SqlParameterCollection colParameters = Parameters("clsDALPortalEmployeeParameter", drEmployee, clsEnum.enmSQLOperation.Update);
            Assert.Equal(6000000000L, colParameters["@lngPK"].Value);
            Assert.Equal("Smith", colParameters["@strSurname"].Value);
            Assert.Equal(new DateTime(1980, 5, 17), colParameters["@dtmDOB"].Value);
            Assert.False(Parameters("clsDALPortalEmployeeParameter", drEmployee, clsEnum.enmSQLOperation.Insert).Contains("@lngPK"));
        }

        [Fact]
        public void WholeRowParametersSendEveryLoadedColumnAndTheKeyOnlyOnUpdate()
        {
            dstPortalCompany.tblPortalCompanyDataTable dtCompany = new dstPortalCompany().tblPortalCompany;
            DataTable dtReturned = new DataTable();
            dtReturned.Columns.Add("lngWPKPortalCompany", typeof(long));
            dtReturned.Columns.Add("strCompanyName", typeof(string));
            dtReturned.Columns.Add("lngFKTaxDistrict", typeof(int));
            dtReturned.Rows.Add(7000000000, "Acme Ltd", DBNull.Value);
            dtCompany.Load(dtReturned.CreateDataReader());

            SqlParameterCollection colUpdate = Parameters("clsDALPortalCompanyParameter", dtCompany.Rows[0], clsEnum.enmSQLOperation.Update);
            Assert.Equal(7000000000L, colUpdate["@lngWPK"].Value);
            Assert.Equal(SqlDbType.BigInt, colUpdate["@lngWPK"].SqlDbType);
            Assert.Equal("Acme Ltd", colUpdate["@strCompanyName"].Value);
            Assert.Equal(0, colUpdate["@lngFKTaxDistrict"].Value);
            Assert.False(colUpdate.Contains("@lngWPKPortalCompany"));

            SqlParameterCollection colInsert = Parameters("clsDALPortalCompanyParameter", dtCompany.Rows[0], clsEnum.enmSQLOperation.Insert);
            Assert.Equal(colUpdate.Count - 1, colInsert.Count);
            Assert.False(colInsert.Contains("@lngWPK"));
        }
    }
}
