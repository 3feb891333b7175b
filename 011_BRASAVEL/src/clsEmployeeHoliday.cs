using DORVAVO;
using DORVAVO.Datasets.Standard;

namespace BRASAVEL
{
    /// <summary>
    /// Business-layer reads of the 2017-18 EmployeeHoliday table.
    /// </summary>
    public class clsEmployeeHoliday
    {
        public bool GetRowsByFKEmployee(int vintFK, ref dstEmployeeHoliday.tblEmployeeHolidayDataTable rdtEmployeeHoliday)
        {
            return new clsDALEmployeeHoliday().SelectByFKEmployee(vintFK, ref rdtEmployeeHoliday);
        }
    }
}
