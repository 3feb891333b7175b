using System.Data;
using System.Data.SqlClient;
using DORVAVO.Datasets.Standard;

namespace DORVAVO
{
    /// <summary>
    /// The reads of the 2017-18 ActivityDetail table that the year-end migration makes.
    /// </summary>
    public class clsDALActivityDetail
    {
        public bool SelectByFKActivity(int vintFK, ref dstActivityDetail.tblActivityDetailDataTable rdtActivityDetail)
        {
            return clsDALProcedure.Fill("spSelectByFKForActivityDetailByActivity", rdtActivityDetail, new SqlParameter("@lngFK", SqlDbType.Int) { Value = vintFK });
        }
    }
}
