using System.Data;
using System.Data.SqlClient;
using DORVAVO.Datasets.Standard;

namespace DORVAVO
{
    /// <summary>
    /// The reads of the 2017-18 Role table that the year-end migration makes.
    /// </summary>
    public class clsDALRole
    {
        public bool SelectRow(int vintPK, ref dstRole.tblRoleDataTable rdtRole)
        {
            return clsDALProcedure.Fill("spSelect1Role", rdtRole, new SqlParameter("@lngPK", SqlDbType.Int) { Value = vintPK });
        }

        public bool SelectRows(ref dstRole.tblRoleDataTable rdtRole)
        {
            return clsDALProcedure.Fill("spSelectAllRole", rdtRole);
        }
    }
}
