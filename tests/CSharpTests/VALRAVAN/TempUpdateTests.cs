using System;
using System.Collections.Generic;
using System.Linq;
using CSharpTests.SqlServer;
using IXVENOR.Datasets.Standard;
using VALRAVAN;
using Xunit;

namespace CSharpTests.VALRAVAN
{
    /// <summary>
    /// A change downloaded from the portal, applied to the payroll database by the business layer.
    /// </summary>
    [Collection("DataFiles Payroll.ini")]
    public class TempUpdateTests
    {
        [Fact]
        public void APayRateChangeForAnEmployeeWithoutPayHistoryStartsTheHistory()
        {
            List<clsBLLMessage> lsMessages = new List<clsBLLMessage>();
            int intWPK = new Random().Next(100000, 1000000);
            dstTempUpdate.tblTempUpdateDataTable dtTempUpdate = new dstTempUpdate.tblTempUpdateDataTable();
            dstTempUpdate.tblTempUpdateRow drTempUpdate = dtTempUpdate.NewtblTempUpdateRow();

            SqlServerHost.WritePayrollIni();
            SqlServerHost.Execute($"INSERT INTO tblEmployee (strSurname, lngWPKEmployee, lngFKLUPayFrequency) VALUES ('Smith', {intWPK}, 4)");
            drTempUpdate.strTableName = "tblEmployee";
            drTempUpdate.strFieldName = "dblPayRate";
            drTempUpdate.strOldValue = "0";
            drTempUpdate.strNewValue = "12.5";
            drTempUpdate.strDataType = "System.Double";
            drTempUpdate.lngWebPrimaryKey = intWPK;
            drTempUpdate.dtmCreated = new DateTime(2018, 5, 1, 9, 30, 0);

            Assert.True(new clsTempUpdate().ProcessTempUpdateRecord(drTempUpdate, ref lsMessages), string.Join("; ", lsMessages.Select(m => m.MessageDescription)));
            Assert.Equal(12.5, Convert.ToDouble(SqlServerHost.Execute($"SELECT dblPayRate FROM tblEmployee WHERE lngWPKEmployee = {intWPK}")));
            Assert.Equal(12.5, Convert.ToDouble(SqlServerHost.Execute("SELECT h.dblPayRate FROM tblPayHistory h INNER JOIN tblEmployee e ON e.lngPKEmployee = h.lngFKEmployee " +
                $"WHERE e.lngWPKEmployee = {intWPK} AND h.dtmStartDate = '20180501 09:30:00' AND h.lngFKPayFrequency = 4")));
        }
    }
}
