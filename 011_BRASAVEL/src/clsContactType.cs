using DORVAVO;
using DORVAVO.Datasets.Standard;

namespace BRASAVEL
{
    /// <summary>
    /// Business-layer reads of the 2017-18 ContactType table.
    /// </summary>
    public class clsContactType
    {
        public bool GetDistinctContactTypesByContact(int vintFKContact, ref dstContactType.tblContactTypeDataTable rdtContactType)
        {
            return new clsDALContactType().SelectDistinctContactTypesByFKContact(vintFKContact, ref rdtContactType);
        }

        /// <summary>
        /// The key of the contact's contact type row of type vlngenmContactType; 0 when there is none.
        /// </summary>
        public static int GetContactTypePKByContactandenmContactType(int vintFKContact, int vlngenmContactType)
        {
            dstContactType.tblContactTypeDataTable dtContactType = new dstContactType.tblContactTypeDataTable();

            if (new clsDALContactType().SelectContactTypeByContactandenmContactType(vintFKContact, vlngenmContactType, ref dtContactType) && dtContactType.Count > 0)
            {
                return dtContactType[0].lngPKContactType;
            }
            return 0;
        }
    }
}
