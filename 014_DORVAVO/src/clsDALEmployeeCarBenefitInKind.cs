using System.Data;
using System.Data.SqlClient;
using DORVAVO.Datasets.Standard;

namespace DORVAVO
{
    /// <summary>
    /// The reads of the 2017-18 EmployeeCarBenefitInKind table that the year-end migration makes.
    /// </summary>
    public class clsDALEmployeeCarBenefitInKind
    {
        public bool SelectByFKEmployee(int vintFK, ref dstEmployeeCarBenefitInKind.tblEmployeeCarBenefitInKindDataTable rdtEmployeeCarBenefitInKind)
        {
            return clsDALProcedure.Fill("spSelectByFKForEmployeeCarBenefitInKindByEmployee", rdtEmployeeCarBenefitInKind, new SqlParameter("@lngFK", SqlDbType.Int) { Value = vintFK });
        }
    }
}
