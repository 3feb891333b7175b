using System.Data;
using System.Data.SqlClient;
using DORVAVO.Datasets.Standard;

namespace DORVAVO
{
    /// <summary>
    /// The reads of the 2017-18 Department table that the year-end migration makes.
    /// </summary>
    public class clsDALDepartment
    {
        public bool SelectRow(int vintPK, ref dstDepartment.tblDepartmentDataTable rdtDepartment)
        {
            return clsDALProcedure.Fill("spSelect1Department", rdtDepartment, new SqlParameter("@lngPK", SqlDbType.Int) { Value = vintPK });
        }
    }
}
