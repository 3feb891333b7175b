using System.Data;
using System.Data.SqlClient;
using DORVAVO.Datasets.Standard;

namespace DORVAVO
{
    /// <summary>
    /// The reads of the 2017-18 EmployeeLoanBenefitInKind table that the year-end migration makes.
    /// </summary>
    public class clsDALEmployeeLoanBenefitInKind
    {
        public bool SelectByFKEmployee(int vintFK, ref dstEmployeeLoanBenefitInKind.tblEmployeeLoanBenefitInKindDataTable rdtEmployeeLoanBenefitInKind)
        {
            return clsDALProcedure.Fill("spSelectByFKForEmployeeLoanBenefitInKindByEmployee", rdtEmployeeLoanBenefitInKind, new SqlParameter("@lngFK", SqlDbType.Int) { Value = vintFK });
        }
    }
}
