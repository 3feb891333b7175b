using DORVAVO;
using DORVAVO.Datasets.Standard;

namespace BRASAVEL
{
    /// <summary>
    /// Business-layer reads of the 2017-18 EmployeeAbsence table.
    /// </summary>
    public class clsEmployeeAbsence
    {
        public bool GetRowsByFKEmployee(int vintFK, ref dstEmployeeAbsence.tblEmployeeAbsenceDataTable rdtEmployeeAbsence)
        {
            return new clsDALEmployeeAbsence().SelectByFKEmployee(vintFK, ref rdtEmployeeAbsence);
        }
    }
}
