using System.Data;
using System.Data.SqlClient;
using DORVAVO.Datasets.Standard;

namespace DORVAVO
{
    /// <summary>
    /// The reads of the 2017-18 PlannedResource table that the year-end migration makes.
    /// </summary>
    public class clsDALPlannedResource
    {
        public bool SelectByFKUser(int vintFK, ref dstPlannedResource.tblPlannedResourceDataTable rdtPlannedResource)
        {
            return clsDALProcedure.Fill("spSelectByFKForPlannedResourceByUser", rdtPlannedResource, new SqlParameter("@lngFK", SqlDbType.Int) { Value = vintFK });
        }
    }
}
