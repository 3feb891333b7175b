using System.Data;
using System.Data.SqlClient;
using DORVAVO.Datasets.Standard;

namespace DORVAVO
{
    /// <summary>
    /// The reads of the 2017-18 Location table that the year-end migration makes.
    /// </summary>
    public class clsDALLocation
    {
        public bool SelectRow(int vintPK, ref dstLocation.tblLocationDataTable rdtLocation)
        {
            return clsDALProcedure.Fill("spSelect1Location", rdtLocation, new SqlParameter("@lngPK", SqlDbType.Int) { Value = vintPK });
        }
    }
}
