using DORVAVO;
using DORVAVO.Datasets.Standard;

namespace BRASAVEL
{
    /// <summary>
    /// Business-layer reads of the 2017-18 Bureau table.
    /// </summary>
    public class clsBureau
    {
        public bool GetBureauRows(ref dstBureau.tblBureauDataTable rdtBureau)
        {
            return new clsDALBureau().SelectRows(ref rdtBureau);
        }
    }
}
