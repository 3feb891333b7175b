using DORVAVO;
using DORVAVO.Datasets.Standard;

namespace BRASAVEL
{
    /// <summary>
    /// Business-layer reads of the 2017-18 Location table.
    /// </summary>
    public class clsLocation
    {
        public bool GetLocationRow(int vintPK, ref dstLocation.tblLocationDataTable rdtLocation)
        {
            return new clsDALLocation().SelectRow(vintPK, ref rdtLocation);
        }
    }
}
