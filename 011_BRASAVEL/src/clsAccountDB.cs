using DORVAVO;
using DORVAVO.Datasets.Standard;

namespace BRASAVEL
{
    /// <summary>
    /// Business-layer reads of the 2017-18 AccountDB table.
    /// </summary>
    public class clsAccountDB
    {
        public bool GetAccountDBRows(ref dstAccountDB.tblAccountDBDataTable rdtAccountDB)
        {
            return new clsDALAccountDB().SelectRows(ref rdtAccountDB);
        }
    }
}
