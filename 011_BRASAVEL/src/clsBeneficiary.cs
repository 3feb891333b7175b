using DORVAVO;
using DORVAVO.Datasets.Standard;

namespace BRASAVEL
{
    /// <summary>
    /// Business-layer reads of the 2017-18 Beneficiary table.
    /// </summary>
    public class clsBeneficiary
    {
        /// <summary>
        /// The name of the beneficiary whose key is vintPK; "" when there is none.
        /// </summary>
        public static string GetBeneficiaryNameFromPK(int vintPK)
        {
            dstBeneficiary.tblBeneficiaryDataTable dtBeneficiary = new dstBeneficiary.tblBeneficiaryDataTable();

            if (new clsDALBeneficiary().SelectRow(vintPK, ref dtBeneficiary) && dtBeneficiary.Count > 0)
            {
                return dtBeneficiary[0].strBeneficiary;
            }
            return "";
        }
    }
}
