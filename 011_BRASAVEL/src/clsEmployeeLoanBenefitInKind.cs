using DORVAVO;
using DORVAVO.Datasets.Standard;

namespace BRASAVEL
{
    /// <summary>
    /// Business-layer reads of the 2017-18 EmployeeLoanBenefitInKind table.
    /// </summary>
    public class clsEmployeeLoanBenefitInKind
    {
        public bool GetRowsByFKEmployee(int vintFK, ref dstEmployeeLoanBenefitInKind.tblEmployeeLoanBenefitInKindDataTable rdtEmployeeLoanBenefitInKind)
        {
            return new clsDALEmployeeLoanBenefitInKind().SelectByFKEmployee(vintFK, ref rdtEmployeeLoanBenefitInKind);
        }
    }
}
