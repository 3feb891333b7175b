/*
 * Holds one activity detail record as plain settable properties: integer key fields, start, end
 * and created dates, an integer progress value and a form name. The constructor gives every
 * property a starting value, so a new instance never holds a null form name.
 */
namespace IXVENOR.Lists.Table
{
    public class ActivityDetail
    {
        public ActivityDetail()
        {
            lngPKActivityDetail = 0;
            lngFKActivity = 0;
            lngFKAssignedTo = 0;
            // All three dates start from the same shared default-column constant that Audit uses,
            // rather than default(DateTime).
            dtmStart = GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
            dtmEnd = GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
            dtmCreated = GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
            lngenmProgress = 0;
            lngFKActivityDetailPreviousYear = 0;
            lngFKCompany = 0;
            lngFKSection = 0;
            strFormName = "";
        }

        public int lngPKActivityDetail { get; set; }

        public int lngFKActivity { get; set; }

        public int lngFKAssignedTo { get; set; }

        public System.DateTime dtmStart { get; set; }

        public System.DateTime dtmEnd { get; set; }

        public System.DateTime dtmCreated { get; set; }

        public int lngenmProgress { get; set; }

        public int lngFKActivityDetailPreviousYear { get; set; }

        public int lngFKCompany { get; set; }

        public int lngFKSection { get; set; }

        public string strFormName { get; set; }
    }
}
