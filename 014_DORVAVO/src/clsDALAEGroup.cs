using System.Data;
using System.Data.SqlClient;
using DORVAVO.Datasets.Standard;

namespace DORVAVO
{
    /// <summary>
    /// The reads of the 2017-18 AEGroup table that the year-end migration makes.
    /// </summary>
    public class clsDALAEGroup
    {
        public bool SelectNoneRecordByFKCompany(int vintFK, ref dstAEGroup.tblAEGroupDataTable rdtTable)
        {
            return clsDALProcedure.Fill("spxSelectAEGroupNoneRecordByFKCompany", rdtTable,
                new SqlParameter("@lngFK", SqlDbType.Int) { Value = vintFK });
        }
    }
}
