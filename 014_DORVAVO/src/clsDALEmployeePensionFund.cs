using System.Data;
using System.Data.SqlClient;
using DORVAVO.Datasets.Standard;

namespace DORVAVO
{
    /// <summary>
    /// The reads of the 2017-18 EmployeePensionFund table that the year-end migration makes.
    /// </summary>
    public class clsDALEmployeePensionFund
    {
        public bool SelectEmployeeAEPensionByFKEmployee(int vintFK, ref Datasets.Extended.dstxEmployeeAutoEnrolmentPension.vwEmployeeAutoEnrolmentPensionByEmployeeDataTable rdtTable)
        {
            return clsDALProcedure.Fill("spxSelectEmployeePensionFundEmployeeAEPensionByFKEmployee", rdtTable,
                new SqlParameter("@lngFK", SqlDbType.Int) { Value = vintFK });
        }
    }
}
