using DORVAVO;
using DORVAVO.Datasets.Standard;

namespace BRASAVEL
{
    /// <summary>
    /// Business-layer reads of the 2017-18 Account table.
    /// </summary>
    public class clsAccount
    {
        public bool GetAccountRow(int vintPK, ref dstAccount.tblAccountDataTable rdtAccount)
        {
            return new clsDALAccount().SelectRow(vintPK, ref rdtAccount);
        }

        public bool GetAccountRows(ref dstAccount.tblAccountDataTable rdtAccount)
        {
            return new clsDALAccount().SelectRows(ref rdtAccount);
        }

        public bool GetRowsByBureau(int vlngFKBureau, ref DORVAVO.Datasets.Extended.dstxSelectAccountsByBureau.spxSelectAccountsByBureauDataTable rdtAccountsByBureau)
        {
            return new clsDALAccount().SelectAccountsByBureau(vlngFKBureau, ref rdtAccountsByBureau);
        }
    }
}
