using DORVAVO;
using DORVAVO.Datasets.Standard;

namespace BRASAVEL
{
    /// <summary>
    /// Business-layer reads of the 2017-18 LUActivityType table.
    /// </summary>
    public class clsLUActivityType
    {
        public bool GetLUActivityTypeRows(ref dstLUActivityType.tblLUActivityTypeDataTable rdtLUActivityType)
        {
            return new clsDALLUActivityType().SelectRows(ref rdtLUActivityType);
        }

        /// <summary>
        /// The name and description of the activity type whose key is vintPK; false, leaving them as they were, when there is none.
        /// </summary>
        public bool GetLUActivityTypeNameAndDescription(int vintPK, ref string rstrActivityTypeName, ref string rstrDescription)
        {
            dstLUActivityType.tblLUActivityTypeDataTable dtLUActivityType = new dstLUActivityType.tblLUActivityTypeDataTable();

            if (new clsDALLUActivityType().SelectRow(vintPK, ref dtLUActivityType) && dtLUActivityType.Count > 0)
            {
                rstrActivityTypeName = dtLUActivityType[0].strActivityTypeName;
                rstrDescription = dtLUActivityType[0].strDescription;
                return true;
            }
            return false;
        }
    }
}
