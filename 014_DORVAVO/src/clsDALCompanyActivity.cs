using System.Data;
using System.Data.SqlClient;
using DORVAVO.Datasets.Standard;

namespace DORVAVO
{
    /// <summary>
    /// The reads of the 2017-18 CompanyActivity table that the year-end migration makes.
    /// </summary>
    public class clsDALCompanyActivity
    {
        public bool SelectByFKCompany(int vintFK, ref dstCompanyActivity.tblCompanyActivityDataTable rdtCompanyActivity)
        {
            return clsDALProcedure.Fill("spSelectByFKForCompanyActivityByCompany", rdtCompanyActivity, new SqlParameter("@lngFK", SqlDbType.Int) { Value = vintFK });
        }
    }
}
