/*
 * Holds one planned-resource row as a plain data object; the constructor sets every integer field
 * to zero and the date to a shared default.
 */
namespace IXVENOR.Lists.Table
{
    public class PlannedResource
    {
        #region Properties
        public int lngPKPlannedResource { get; set; }
        public System.DateTime dtmActivityDate { get; set; }
        public int lngenmAbsenceType { get; set; }
        public int lngFKUser { get; set; }
        public int lngFKPlannedResourcePreviousYear { get; set; }
        #endregion

        #region Constructor
        public PlannedResource()
        {
            lngPKPlannedResource = 0;
            // The default date comes from a shared constant, not from a literal written here.
            dtmActivityDate = GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
            lngenmAbsenceType = 0;
            lngFKUser = 0;
            lngFKPlannedResourcePreviousYear = 0;
        }
        #endregion
    }
}
