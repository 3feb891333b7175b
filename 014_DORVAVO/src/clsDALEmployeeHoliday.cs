using System.Data;
using System.Data.SqlClient;
using DORVAVO.Datasets.Standard;

namespace DORVAVO
{
    /// <summary>
    /// The reads of the 2017-18 EmployeeHoliday table that the year-end migration makes.
    /// </summary>
    public class clsDALEmployeeHoliday
    {
        public bool SelectByFKEmployee(int vintFK, ref dstEmployeeHoliday.tblEmployeeHolidayDataTable rdtEmployeeHoliday)
        {
            return clsDALProcedure.Fill("spSelectByFKForEmployeeHolidayByEmployee", rdtEmployeeHoliday, new SqlParameter("@lngFK", SqlDbType.Int) { Value = vintFK });
        }
    }
}
