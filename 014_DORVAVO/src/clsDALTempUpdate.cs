using System.Data;
using System.Data.SqlClient;
using DORVAVO.Datasets.Standard;

namespace DORVAVO
{
    /// <summary>
    /// The reads of the 2017-18 updates from the portal that the year-end migration makes.
    /// </summary>
    public class clsDALTempUpdate
    {
        public bool SelectTempUpdateRowsByenmProcessStateAndWFKCompany(int vintWFKCompany, GalneRen.Payroll.Enums.SyncProcessState venmenmValue, ref dstTempUpdate.tblTempUpdateDataTable rdtTempUpdate)
        {
            return clsDALProcedure.Fill("spxSelectTempUpdateRowsByenmProcessStateAndWFKCompany", rdtTempUpdate,
                new SqlParameter("@lngWFKCompany", SqlDbType.Int) { Value = vintWFKCompany },
                new SqlParameter("@lngenmValue", SqlDbType.Int) { Value = (int)venmenmValue });
        }
    }
}
