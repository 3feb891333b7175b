using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using System.IO;
using System.Linq;
using CSharpTests.SqlServer;
using IXVENOR;
using IXVENOR.Datasets.Extended;
using IXVENOR.Datasets.Standard;
using Xunit;

namespace CSharpTests.IXVENOR
{
    /// <summary>
    /// The payroll data layer without its server: the connection string it builds from
    /// DataFiles\Payroll.ini beside IXVENOR.dll, the parameters its builders put into a command,
    /// the typed tables its callers fill, and a row's way through its procedures on the payroll
    /// database. The collection keeps the tests that write that Payroll.ini apart.
    /// </summary>
    [Collection("DataFiles Payroll.ini")]
    public class DataLayerTests
    {
        private static void WriteIni(string vstrDatabaseKeys)
        {
            string strDataFiles = Path.Combine(Path.GetDirectoryName(typeof(clsConnection).Assembly.Location), "DataFiles");
            Directory.CreateDirectory(strDataFiles);
            File.WriteAllText(Path.Combine(strDataFiles, "Payroll.ini"), "[Database]\r\n" + vstrDatabaseKeys);
        }

        /// <summary>The parameters an internal clsDALXParameter class adds for a row or object.</summary>
        private static SqlParameterCollection Parameters(string vstrClass, object vobjRow, clsEnum.enmSQLOperation venmOperation)
        {
            object objParameter = Activator.CreateInstance(typeof(clsConnection).Assembly.GetType("IXVENOR." + vstrClass), true);
            object[] arrArguments = { new SqlCommand(), vobjRow, venmOperation };
            Assert.True((bool)objParameter.GetType().GetMethod("SetParameter", new[] { typeof(SqlCommand).MakeByRefType(), vobjRow.GetType(), typeof(clsEnum.enmSQLOperation) }).Invoke(objParameter, arrArguments));
            return ((SqlCommand)arrArguments[0]).Parameters;
        }

        [Fact]
        public void ConnectionStringPointsOtherYearsAtThe1819DatabaseWithoutItsFileSuffix()
        {
            string strConnection = "";

            WriteIni("DataSource=localhost\r\nDatabaseName=Payroll1920.Mdf\r\nConnectionTimeout=15\r\nAuthentication=windows\r\n");
            Assert.True(new clsConnection().GetConnectionString(ref strConnection));
            Assert.StartsWith("Server=localhost;Database=Payroll1819;Uid=sa;Pwd=", strConnection);
            Assert.EndsWith(";Connection Timeout=15;Integrated Security=SSPI", strConnection);
        }

        [Fact]
        public void ConnectionStringKeepsTheSqlLoginOfPayrollIni()
        {
            string strConnection = "";

            WriteIni("DataSource=server\\payroll\r\nDatabaseName=Payroll1718\r\nUserID=payroll\r\nConnectionTimeout=1\r\nAuthentication=SQL\r\n");
            Assert.True(new clsConnection().GetConnectionString(ref strConnection));
            Assert.StartsWith("Server=server\\payroll;Database=Payroll1819;Uid=payroll;Pwd=", strConnection);
            Assert.EndsWith(";Connection Timeout=1", strConnection);
        }

        [Fact]
        public void RowParametersSendDefaultsForNullColumnsAndTheKeyOnlyOnUpdate()
        {
            dstTeam.tblTeamDataTable dtTeam = new dstTeam.tblTeamDataTable();
            dstTeam.tblTeamRow drTeam = dtTeam.NewtblTeamRow();
            drTeam.lngPKTeam = 12;
            drTeam.lngFKTeamPreviousYear = 4;
            dtTeam.AddtblTeamRow(drTeam);

            SqlParameterCollection colInsert = Parameters("clsDALTeamParameter", drTeam, clsEnum.enmSQLOperation.Insert);
            Assert.False(colInsert.Contains("@lngPK"));
            Assert.Equal("", colInsert["@strTeamName"].Value);
            Assert.Equal(4, colInsert["@lngFKTeamPreviousYear"].Value);

            SqlParameterCollection colUpdate = Parameters("clsDALTeamParameter", drTeam, clsEnum.enmSQLOperation.Update);
            Assert.Equal(12, colUpdate["@lngPK"].Value);
            Assert.Equal(3, colUpdate.Count);
        }

        [Fact]
        public void ListObjectParametersSendTheObjectsValues()
        {
            global::IXVENOR.Lists.Table.Role objRole = new global::IXVENOR.Lists.Table.Role();
            objRole.lngPKRole = 3;
            objRole.strRole = "Payroll clerk";
            objRole.blnDeletable = true;

            SqlParameterCollection colUpdate = Parameters("clsDALRoleParameter", objRole, clsEnum.enmSQLOperation.Update);
            Assert.Equal(3, colUpdate["@lngPK"].Value);
            Assert.Equal("Payroll clerk", colUpdate["@strRole"].Value);
            Assert.Equal(true, colUpdate["@blnDeletable"].Value);
        }

        [Fact]
        public void TypedTablesGiveTypedRowsKeysAndLinq()
        {
            dstTeam.tblTeamDataTable dtTeam = new dstTeam.tblTeamDataTable();
            dstTeam.tblTeamRow drFirst = (dstTeam.tblTeamRow)dtTeam.NewRow();
            drFirst.strTeamName = "Payroll";
            dtTeam.Rows.Add(drFirst);
            dstTeam.tblTeamRow drSecond = dtTeam.NewtblTeamRow();
            drSecond.strTeamName = "Pensions";
            dtTeam.AddtblTeamRow(drSecond);

            Assert.NotEqual(drFirst.lngPKTeam, drSecond.lngPKTeam);
            Assert.Same(drSecond, dtTeam.FindBylngPKTeam(drSecond.lngPKTeam));
            Assert.True(drFirst.IslngFKTeamPreviousYearNull());
            Assert.Equal("Pensions", dtTeam.Where(r => r.strTeamName.StartsWith("Pen")).CopyToDataTable().Rows[0]["strTeamName"]);

            dstxPortalEmployee.vwPortalEmployeeDataTable dtEmployee = new dstxPortalEmployee().vwPortalEmployee;
            dstxPortalEmployee.vwPortalEmployeeRow drEmployee = dtEmployee.NewvwPortalEmployeeRow();
            drEmployee.strSurname = "Smith";
            Assert.Equal("Smith", drEmployee.strSurname);
            Assert.True(drEmployee.IsdtmDOBNull());
        }

        [Fact]
        public void RowsInsertedThroughTheProceduresAreSelectedUpdatedAndDeleted()
        {
            dstTeam.tblTeamDataTable dtTeam = new dstTeam.tblTeamDataTable();
            dstTeam.tblTeamRow drTeam = dtTeam.NewtblTeamRow();
            drTeam.strTeamName = "Payroll";
            drTeam.lngFKTeamPreviousYear = 4;
            int intPK = 0;

            SqlServerHost.WritePayrollIni();
            clsDALTeam objTeam = new clsDALTeam();
            Assert.True(objTeam.InsertRow(drTeam, ref intPK));
            Assert.True(objTeam.SelectRow(intPK, ref dtTeam));
            dstTeam.tblTeamRow drRead = dtTeam.FindBylngPKTeam(intPK);
            Assert.Equal("Payroll", drRead.strTeamName);
            Assert.Equal(4, drRead.lngFKTeamPreviousYear);

            drRead.strTeamName = "Pensions";
            Assert.True(objTeam.UpdateRow(drRead));
            dtTeam = new dstTeam.tblTeamDataTable();
            Assert.True(objTeam.SelectRowsOrderByTeamName(ref dtTeam));
            Assert.Contains(dtTeam, r => r.lngPKTeam == intPK && r.strTeamName == "Pensions");

            Assert.True(objTeam.DeleteRow(intPK));
            dtTeam = new dstTeam.tblTeamDataTable();
            objTeam.SelectRow(intPK, ref dtTeam);
            Assert.Empty(dtTeam.Rows);
        }

        [Fact]
        public void NoticesAreSavedFromRowsWithoutDatesAndFromObjectsWithTheirXml()
        {
            SqlServerHost.WritePayrollIni();
            int intPK = 0;
            clsDALNotificationUpdate objUpdates = new clsDALNotificationUpdate();
            global::IXVENOR.Lists.Table.NotificationUpdate objUpdate = new global::IXVENOR.Lists.Table.NotificationUpdate();
            objUpdate.strTaxCode = "1185L";
            objUpdate.XMLFile = "<P6/>";
            Assert.True(objUpdates.InsertRow(objUpdate, ref intPK));
            List<global::IXVENOR.Lists.Table.NotificationUpdate> lsUpdates = new List<global::IXVENOR.Lists.Table.NotificationUpdate>();
            Assert.True(objUpdates.SelectRow(intPK, ref lsUpdates));
            lsUpdates[0].strTaxCode = "1250L";
            Assert.True(objUpdates.UpdateRow(lsUpdates[0]));
            lsUpdates.Clear();
            objUpdates.SelectRow(intPK, ref lsUpdates);
            Assert.Equal("1250L", lsUpdates[0].strTaxCode);
            Assert.Equal("<P6/>", lsUpdates[0].XMLFile);

            clsDALNotifications objNotifications = new clsDALNotifications();
            dstNotifications.tblNotificationsDataTable dtNotifications = new dstNotifications.tblNotificationsDataTable();
            dstNotifications.tblNotificationsRow drNotice = dtNotifications.NewtblNotificationsRow();
            drNotice.strNotificationText = "Penalty";
            Assert.True(objNotifications.InsertRow(drNotice, ref intPK));
            Assert.True(objNotifications.SelectRow(intPK, ref dtNotifications));
            Assert.Equal(new DateTime(1800, 1, 1), dtNotifications.FindBylngPKNotifications(intPK).datDateDue);

            global::IXVENOR.Lists.Table.Notifications objNotice = new global::IXVENOR.Lists.Table.Notifications();
            objNotice.XMLFile = "<Penalty/>";
            Assert.True(objNotifications.InsertRow(objNotice, ref intPK));
            Assert.Equal("<Penalty/>", SqlServerHost.Execute("SELECT XMLFile FROM tblNotifications WHERE lngPKNotifications = " + intPK));
        }
    }
}
