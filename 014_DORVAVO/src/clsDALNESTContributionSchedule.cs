using System.Data;
using System.Data.SqlClient;
using DORVAVO.Datasets.Standard;

namespace DORVAVO
{
    /// <summary>
    /// The reads of the 2017-18 NESTContributionSchedule table that the year-end migration makes.
    /// </summary>
    public class clsDALNESTContributionSchedule
    {
        public bool SelectByFKCompany(int vintFK, ref dstNESTContributionSchedule.tblNESTContributionScheduleDataTable rdtNESTContributionSchedule)
        {
            return clsDALProcedure.Fill("spSelectByFKForNESTContributionScheduleByCompany", rdtNESTContributionSchedule, new SqlParameter("@lngFK", SqlDbType.Int) { Value = vintFK });
        }
    }
}
