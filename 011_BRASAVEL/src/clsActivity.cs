using DORVAVO;
using DORVAVO.Datasets.Standard;

namespace BRASAVEL
{
    /// <summary>
    /// Business-layer reads of the 2017-18 Activity table.
    /// </summary>
    public class clsActivity
    {
        public bool GetActivityRow(int vintPK, ref dstActivity.tblActivityDataTable rdtActivity)
        {
            return new clsDALActivity().SelectRow(vintPK, ref rdtActivity);
        }
    }
}
