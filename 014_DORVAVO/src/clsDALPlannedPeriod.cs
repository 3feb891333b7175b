using System.Data;
using System.Data.SqlClient;
using DORVAVO.Datasets.Standard;

namespace DORVAVO
{
    /// <summary>
    /// The reads of the 2017-18 PlannedPeriod table that the year-end migration makes.
    /// </summary>
    public class clsDALPlannedPeriod
    {
        public bool SelectByFKPlannedResource(int vintFK, ref dstPlannedPeriod.tblPlannedPeriodDataTable rdtPlannedPeriod)
        {
            return clsDALProcedure.Fill("spSelectByFKForPlannedPeriodByPlannedResource", rdtPlannedPeriod, new SqlParameter("@lngFK", SqlDbType.Int) { Value = vintFK });
        }
    }
}
