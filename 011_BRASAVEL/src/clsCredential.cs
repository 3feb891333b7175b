using DORVAVO;
using DORVAVO.Datasets.Standard;

namespace BRASAVEL
{
    /// <summary>
    /// Business-layer reads of the 2017-18 Credential table.
    /// </summary>
    public class clsCredential
    {
        public bool GetCredentialRow(int vintPK, ref dstCredential.tblCredentialDataTable rdtCredential)
        {
            return new clsDALCredential().SelectRow(vintPK, ref rdtCredential);
        }

        public bool GetCredentialRows(ref dstCredential.tblCredentialDataTable rdtCredential)
        {
            return new clsDALCredential().SelectRows(ref rdtCredential);
        }
    }
}
