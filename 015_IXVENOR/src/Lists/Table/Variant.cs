/*
 * Holds one variant's settings as a plain record: key and type numbers, the application title,
 * link and lock flags, file and folder paths, contact details and web addresses, plus a key
 * pointing at another variant. Every property can be read and written freely, and the constructor
 * sets each one to zero, false or an empty string, so a new instance has no null strings.
 */
namespace IXVENOR.Lists.Table
{
    public class Variant
    {
        public int lngPKVariant { get; set; }
        public int lngVariantType { get; set; }
        public string strApplicationTitle { get; set; }
        public bool blnEnableVPLink { get; set; }
        public string strVPFileLocation { get; set; }
        public bool blnVPImportLocked { get; set; }
        public bool blnBatchImportLocked { get; set; }
        /// <summary>
        /// Names the user tied to the batch import lock, but nothing in this class links its value
        /// to blnBatchImportLocked.
        /// </summary>
        public string strBatchLockedUser { get; set; }
        public string strBatchPath { get; set; }
        public string strImportFilePath { get; set; }
        public string strPaySSFilePath { get; set; }
        public string strCSVEmployeeImportPath { get; set; }
        public string strCSVCompanyExportPath { get; set; }
        public string strCompanyName { get; set; }
        public string strTelephoneNumber { get; set; }
        public string strRenewWebsite { get; set; }
        public string strOrderformWebsite { get; set; }
        public string strBulletinWebsite { get; set; }
        /// <summary>
        /// Holds the key of the previous year's variant. It is zero after construction, and this
        /// class gives zero no special meaning.
        /// </summary>
        public int lngFKVariantPreviousYear { get; set; }

        public Variant()
        {
            lngPKVariant = 0;
            lngVariantType = 0;
            strApplicationTitle = "";
            blnEnableVPLink = false;
            strVPFileLocation = "";
            blnVPImportLocked = false;
            blnBatchImportLocked = false;
            strBatchLockedUser = "";
            strBatchPath = "";
            strImportFilePath = "";
            strPaySSFilePath = "";
            strCSVEmployeeImportPath = "";
            strCSVCompanyExportPath = "";
            strCompanyName = "";
            strTelephoneNumber = "";
            strRenewWebsite = "";
            strOrderformWebsite = "";
            strBulletinWebsite = "";
            lngFKVariantPreviousYear = 0;
        }    
    }
}
