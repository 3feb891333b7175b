using System.Data;
using System.Data.SqlClient;
using DORVAVO.Datasets.Standard;

namespace DORVAVO
{
    /// <summary>
    /// The reads of the 2017-18 CompanyAutomatedReport table that the year-end migration makes.
    /// </summary>
    public class clsDALCompanyAutomatedReport
    {
        public bool SelectRow(int vintPK, ref dstCompanyAutomatedReport.tblCompanyAutomatedReportDataTable rdtCompanyAutomatedReport)
        {
            return clsDALProcedure.Fill("spSelect1CompanyAutomatedReport", rdtCompanyAutomatedReport, new SqlParameter("@lngPK", SqlDbType.Int) { Value = vintPK });
        }
    }
}
