using System.Data;
using System.Data.SqlClient;
using DORVAVO.Datasets.Standard;

namespace DORVAVO
{
    /// <summary>
    /// The reads of the 2017-18 LUActivityGroup table that the year-end migration makes.
    /// </summary>
    public class clsDALLUActivityGroup
    {
        public bool SelectRow(int vintPK, ref dstLUActivityGroup.tblLUActivityGroupDataTable rdtLUActivityGroup)
        {
            return clsDALProcedure.Fill("spSelect1LUActivityGroup", rdtLUActivityGroup, new SqlParameter("@lngPK", SqlDbType.Int) { Value = vintPK });
        }

        public bool SelectRows(ref dstLUActivityGroup.tblLUActivityGroupDataTable rdtLUActivityGroup)
        {
            return clsDALProcedure.Fill("spSelectAllLUActivityGroup", rdtLUActivityGroup);
        }
    }
}
