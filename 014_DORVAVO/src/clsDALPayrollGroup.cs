using System.Data;
using System.Data.SqlClient;
using DORVAVO.Datasets.Standard;

namespace DORVAVO
{
    /// <summary>
    /// The reads of the 2017-18 PayrollGroup table that the year-end migration makes.
    /// </summary>
    public class clsDALPayrollGroup
    {
        public bool SelectByFKCompany(int vintFK, ref dstPayrollGroup.tblPayrollGroupDataTable rdtPayrollGroup)
        {
            return clsDALProcedure.Fill("spSelectByFKForPayrollGroupByCompany", rdtPayrollGroup, new SqlParameter("@lngFK", SqlDbType.Int) { Value = vintFK });
        }
    }
}
