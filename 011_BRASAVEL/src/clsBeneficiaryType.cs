using DORVAVO;
using DORVAVO.Datasets.Standard;

namespace BRASAVEL
{
    /// <summary>
    /// Business-layer reads of the 2017-18 BeneficiaryType table.
    /// </summary>
    public class clsBeneficiaryType
    {
        public bool GetBeneficiaryTypeRow(int vintPK, ref dstBeneficiaryType.tblBeneficiaryTypeDataTable rdtBeneficiaryType)
        {
            return new clsDALBeneficiaryType().SelectRow(vintPK, ref rdtBeneficiaryType);
        }
    }
}
