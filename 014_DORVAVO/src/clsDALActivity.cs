using System.Data;
using System.Data.SqlClient;
using DORVAVO.Datasets.Standard;

namespace DORVAVO
{
    /// <summary>
    /// The reads of the 2017-18 Activity table that the year-end migration makes.
    /// </summary>
    public class clsDALActivity
    {
        public bool SelectRow(int vintPK, ref dstActivity.tblActivityDataTable rdtActivity)
        {
            return clsDALProcedure.Fill("spSelect1Activity", rdtActivity, new SqlParameter("@lngPK", SqlDbType.Int) { Value = vintPK });
        }
    }
}
