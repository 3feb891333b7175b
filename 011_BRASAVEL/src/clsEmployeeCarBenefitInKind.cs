using DORVAVO;
using DORVAVO.Datasets.Standard;

namespace BRASAVEL
{
    /// <summary>
    /// Business-layer reads of the 2017-18 EmployeeCarBenefitInKind table.
    /// </summary>
    public class clsEmployeeCarBenefitInKind
    {
        public bool GetRowsByFKEmployee(int vintFK, ref dstEmployeeCarBenefitInKind.tblEmployeeCarBenefitInKindDataTable rdtEmployeeCarBenefitInKind)
        {
            return new clsDALEmployeeCarBenefitInKind().SelectByFKEmployee(vintFK, ref rdtEmployeeCarBenefitInKind);
        }
    }
}
