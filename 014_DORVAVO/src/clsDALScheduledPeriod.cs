using System.Data;
using System.Data.SqlClient;
using DORVAVO.Datasets.Standard;

namespace DORVAVO
{
    /// <summary>
    /// The reads of the 2017-18 ScheduledPeriod table that the year-end migration makes.
    /// </summary>
    public class clsDALScheduledPeriod
    {
        public bool SelectByFKResourceSchedule(int vintFK, ref dstScheduledPeriod.tblScheduledPeriodDataTable rdtScheduledPeriod)
        {
            return clsDALProcedure.Fill("spSelectByFKForScheduledPeriodByResourceSchedule", rdtScheduledPeriod, new SqlParameter("@lngFK", SqlDbType.Int) { Value = vintFK });
        }
    }
}
