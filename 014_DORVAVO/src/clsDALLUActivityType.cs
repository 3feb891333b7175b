using System.Data;
using System.Data.SqlClient;
using DORVAVO.Datasets.Standard;

namespace DORVAVO
{
    /// <summary>
    /// The reads of the 2017-18 LUActivityType table that the year-end migration makes.
    /// </summary>
    public class clsDALLUActivityType
    {
        public bool SelectRow(int vintPK, ref dstLUActivityType.tblLUActivityTypeDataTable rdtLUActivityType)
        {
            return clsDALProcedure.Fill("spSelect1LUActivityType", rdtLUActivityType, new SqlParameter("@lngPK", SqlDbType.Int) { Value = vintPK });
        }

        public bool SelectRows(ref dstLUActivityType.tblLUActivityTypeDataTable rdtLUActivityType)
        {
            return clsDALProcedure.Fill("spSelectAllLUActivityType", rdtLUActivityType);
        }
    }
}
