using System.Data;
using System.Data.SqlClient;
using DORVAVO.Datasets.Standard;

namespace DORVAVO
{
    /// <summary>
    /// The reads of the 2017-18 Division table that the year-end migration makes.
    /// </summary>
    public class clsDALDivision
    {
        public bool SelectRow(int vintPK, ref dstDivision.tblDivisionDataTable rdtDivision)
        {
            return clsDALProcedure.Fill("spSelect1Division", rdtDivision, new SqlParameter("@lngPK", SqlDbType.Int) { Value = vintPK });
        }
    }
}
