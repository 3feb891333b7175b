/*
 * Holds one audit record as settable properties: company and employee keys, separate changed date
 * and time, a change description, old and new values as text, a processing flag and a
 * previous-year key.
 */
namespace IXVENOR.Lists.Table
{
    public class Audit
    {
        /// <summary>
        /// Keys start at zero, strings empty and the flag false, and both date and time start from
        /// the shared default constant.
        /// </summary>
        public Audit()
        {
            lngPKAudit = 0;
            lngFKCompany = 0;
            lngFKEmployee = 0;
            dtmDateChanged = GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
            dtmTimeChanged = GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
            strChangeDescription = "";
            strOldValue = "";
            strNewValue = "";
            blnProcessing = false;
            lngFKAuditPreviousYear = 0;
        }

        public int lngPKAudit { get; set; }

        public int lngFKCompany { get; set; }

        public int lngFKEmployee { get; set; }

        public System.DateTime dtmDateChanged { get; set; }

        public System.DateTime dtmTimeChanged { get; set; }

        public string strChangeDescription { get; set; }

        public string strOldValue { get; set; }

        public string strNewValue { get; set; }

        public bool blnProcessing { get; set; }

        public int lngFKAuditPreviousYear { get; set; }
    }
}
