using System.Data;
using System.Data.SqlClient;
using DORVAVO.Datasets.Standard;

namespace DORVAVO
{
    /// <summary>
    /// The reads of the 2017-18 EmployeeBenefitInKind table that the year-end migration makes.
    /// </summary>
    public class clsDALEmployeeBenefitInKind
    {
        public bool SelectByFKEmployee(int vintFK, ref dstEmployeeBenefitInKind.tblEmployeeBenefitInKindDataTable rdtEmployeeBenefitInKind)
        {
            return clsDALProcedure.Fill("spSelectByFKForEmployeeBenefitInKindByEmployee", rdtEmployeeBenefitInKind, new SqlParameter("@lngFK", SqlDbType.Int) { Value = vintFK });
        }
    }
}
