using DORVAVO;
using DORVAVO.Datasets.Standard;

namespace BRASAVEL
{
    /// <summary>
    /// Business-layer reads of the 2017-18 EmployeeBenefitInKind table.
    /// </summary>
    public class clsEmployeeBenefitInKind
    {
        public bool GetRowsByFKEmployee(int vintFK, ref dstEmployeeBenefitInKind.tblEmployeeBenefitInKindDataTable rdtEmployeeBenefitInKind)
        {
            return new clsDALEmployeeBenefitInKind().SelectByFKEmployee(vintFK, ref rdtEmployeeBenefitInKind);
        }
    }
}
