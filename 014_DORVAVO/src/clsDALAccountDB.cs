using System.Data;
using System.Data.SqlClient;
using DORVAVO.Datasets.Standard;

namespace DORVAVO
{
    /// <summary>
    /// The reads of the 2017-18 AccountDB table that the year-end migration makes.
    /// </summary>
    public class clsDALAccountDB
    {
        public bool SelectRows(ref dstAccountDB.tblAccountDBDataTable rdtAccountDB)
        {
            return clsDALProcedure.Fill("spSelectAllAccountDB", rdtAccountDB);
        }
    }
}
