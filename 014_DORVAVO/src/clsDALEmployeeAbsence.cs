using System.Data;
using System.Data.SqlClient;
using DORVAVO.Datasets.Standard;

namespace DORVAVO
{
    /// <summary>
    /// The reads of the 2017-18 EmployeeAbsence table that the year-end migration makes.
    /// </summary>
    public class clsDALEmployeeAbsence
    {
        public bool SelectByFKEmployee(int vintFK, ref dstEmployeeAbsence.tblEmployeeAbsenceDataTable rdtEmployeeAbsence)
        {
            return clsDALProcedure.Fill("spSelectByFKForEmployeeAbsenceByEmployee", rdtEmployeeAbsence, new SqlParameter("@lngFK", SqlDbType.Int) { Value = vintFK });
        }
    }
}
