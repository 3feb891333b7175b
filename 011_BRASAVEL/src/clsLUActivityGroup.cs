using DORVAVO;
using DORVAVO.Datasets.Standard;

namespace BRASAVEL
{
    /// <summary>
    /// Business-layer reads of the 2017-18 LUActivityGroup table.
    /// </summary>
    public class clsLUActivityGroup
    {
        public bool GetLUActivityGroupRow(int vintPK, ref dstLUActivityGroup.tblLUActivityGroupDataTable rdtLUActivityGroup)
        {
            return new clsDALLUActivityGroup().SelectRow(vintPK, ref rdtLUActivityGroup);
        }

        public bool GetLUActivityGroupRows(ref dstLUActivityGroup.tblLUActivityGroupDataTable rdtLUActivityGroup)
        {
            return new clsDALLUActivityGroup().SelectRows(ref rdtLUActivityGroup);
        }
    }
}
