using System.Data;
using System.Data.SqlClient;
using DORVAVO.Datasets.Standard;

namespace DORVAVO
{
    /// <summary>
    /// The reads of the 2017-18 Bureau table that the year-end migration makes.
    /// </summary>
    public class clsDALBureau
    {
        public bool SelectRows(ref dstBureau.tblBureauDataTable rdtBureau)
        {
            return clsDALProcedure.Fill("spSelectAllBureau", rdtBureau);
        }
    }
}
