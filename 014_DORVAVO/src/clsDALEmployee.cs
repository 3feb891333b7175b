using System.Data;
using System.Data.SqlClient;
using DORVAVO.Datasets.Standard;

namespace DORVAVO
{
    /// <summary>
    /// The reads of the 2017-18 Employee table that the year-end migration makes.
    /// </summary>
    public class clsDALEmployee
    {
        public bool SelectRow(int vintPK, ref dstEmployee.tblEmployeeDataTable rdtEmployee)
        {
            return clsDALProcedure.Fill("spSelect1Employee", rdtEmployee, new SqlParameter("@lngPK", SqlDbType.Int) { Value = vintPK });
        }
    }
}
