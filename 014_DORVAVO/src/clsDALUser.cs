using System.Data;
using System.Data.SqlClient;
using DORVAVO.Datasets.Standard;

namespace DORVAVO
{
    /// <summary>
    /// The reads of the 2017-18 User table that the year-end migration makes.
    /// </summary>
    public class clsDALUser
    {
        public bool SelectRow(int vintPK, ref dstUser.tblUserDataTable rdtUser)
        {
            return clsDALProcedure.Fill("spSelect1User", rdtUser, new SqlParameter("@lngPK", SqlDbType.Int) { Value = vintPK });
        }
    }
}
