using System.Data;
using System.Data.SqlClient;
using DORVAVO.Datasets.Standard;

namespace DORVAVO
{
    /// <summary>
    /// The reads of the 2017-18 ResourceSchedule table that the year-end migration makes.
    /// </summary>
    public class clsDALResourceSchedule
    {
        public bool SelectByFKUser(int vintFK, ref dstResourceSchedule.tblResourceScheduleDataTable rdtResourceSchedule)
        {
            return clsDALProcedure.Fill("spSelectByFKForResourceScheduleByUser", rdtResourceSchedule, new SqlParameter("@lngFK", SqlDbType.Int) { Value = vintFK });
        }
    }
}
