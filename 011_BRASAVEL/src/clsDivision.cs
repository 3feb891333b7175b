using DORVAVO;
using DORVAVO.Datasets.Standard;

namespace BRASAVEL
{
    /// <summary>
    /// Business-layer reads of the 2017-18 Division table.
    /// </summary>
    public class clsDivision
    {
        public bool GetDivisionRow(int vintPK, ref dstDivision.tblDivisionDataTable rdtDivision)
        {
            return new clsDALDivision().SelectRow(vintPK, ref rdtDivision);
        }
    }
}
