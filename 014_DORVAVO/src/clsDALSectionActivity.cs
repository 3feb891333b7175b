using System.Data;
using System.Data.SqlClient;
using DORVAVO.Datasets.Standard;

namespace DORVAVO
{
    /// <summary>
    /// The reads of the 2017-18 SectionActivity table that the year-end migration makes.
    /// </summary>
    public class clsDALSectionActivity
    {
        public bool SelectByFKSection(int vintFK, ref dstSectionActivity.tblSectionActivityDataTable rdtSectionActivity)
        {
            return clsDALProcedure.Fill("spSelectByFKForSectionActivityBySection", rdtSectionActivity, new SqlParameter("@lngFK", SqlDbType.Int) { Value = vintFK });
        }
    }
}
