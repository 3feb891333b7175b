using DORVAVO;
using DORVAVO.Datasets.Standard;

namespace BRASAVEL
{
    /// <summary>
    /// Business-layer reads of the 2017-18 EmployeePensionFund table.
    /// </summary>
    public class clsEmployeePensionFund
    {
        public bool GetEmployeeAEPension(int vintFK, ref DORVAVO.Datasets.Extended.dstxEmployeeAutoEnrolmentPension.vwEmployeeAutoEnrolmentPensionByEmployeeDataTable rdtEmployeeAutoEnrolmentPension)
        {
            return new clsDALEmployeePensionFund().SelectEmployeeAEPensionByFKEmployee(vintFK, ref rdtEmployeeAutoEnrolmentPension);
        }
    }
}
