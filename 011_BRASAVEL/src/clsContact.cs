using DORVAVO;
using DORVAVO.Datasets.Standard;

namespace BRASAVEL
{
    /// <summary>
    /// Business-layer reads of the 2017-18 Contact table.
    /// </summary>
    public class clsContact
    {
        public bool GetContactRow(int vintPK, ref dstContact.tblContactDataTable rdtContact)
        {
            return new clsDALContact().SelectRow(vintPK, ref rdtContact);
        }

        /// <summary>
        /// The surname and forename of the contact whose key is vintPK; false, leaving them as they were, when there is none.
        /// </summary>
        public bool GetContactSurnameAndForename(int vintPK, ref string rstrSurname, ref string rstrForename)
        {
            dstContact.tblContactDataTable dtContact = new dstContact.tblContactDataTable();

            if (new clsDALContact().SelectRow(vintPK, ref dtContact) && dtContact.Count > 0)
            {
                rstrSurname = dtContact[0].strSurname;
                rstrForename = dtContact[0].strForename;
                return true;
            }
            return false;
        }
    }
}
