using DORVAVO;
using DORVAVO.Datasets.Standard;

namespace BRASAVEL
{
    /// <summary>
    /// Business-layer reads of the 2017-18 PensionFundtoCredential table.
    /// </summary>
    public class clsPensionFundtoCredential
    {
        public bool GetRowsByFKPensionFund(int vintFK, ref dstPensionFundtoCredential.tblPensionFundtoCredentialDataTable rdtPensionFundtoCredential)
        {
            return new clsDALPensionFundtoCredential().SelectByFKPensionFund(vintFK, ref rdtPensionFundtoCredential);
        }
    }
}
