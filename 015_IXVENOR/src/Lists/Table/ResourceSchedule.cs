using System;
using System.Linq;
using GalneRen.Generic.Constants;

namespace IXVENOR.Lists.Table
{
    /// <summary>
    /// One row per user and day of the week. A row applies from its effective date until a later
    /// row is stored for the same user and day, so reading a schedule means picking the latest row
    /// for that pair.
    /// </summary>
    public class ResourceSchedule
    {   /// <summary>
        /// PK of the Resource Schedule table.
        /// </summary>
        private int lng_PK_RESOURCE_SCHEDULE;
        public int lngPKResourceSchedule
        {
            get { return (this.lng_PK_RESOURCE_SCHEDULE); }
            set { this.lng_PK_RESOURCE_SCHEDULE = value; }
        }
        /// <summary>
        /// FK of the User (Staff) the Resource Schedule is linked to.
        /// </summary>
        private int lng_FK_USER;
        public int lngFKUser
        {
            get { return (this.lng_FK_USER); }
            set { this.lng_FK_USER = value; }
        }
        /// <summary>
        /// Enum of the Day of the Week the record is for.
        /// </summary>
        private int enm_DAY;
        /// <summary>
        /// Holds the day as a plain int. Zero is the constructor default, so it cannot be told
        /// apart from an unset day.
        /// </summary>
        public int lngenmDay
        {
            get { return (this.enm_DAY); }
            set { this.enm_DAY = value; }
        }
        /// <summary>
        /// The Date that is effective (To) for this record - until a subsequent entry is Stored for same User and Day
        /// </summary>
        private DateTime dtm_EFFECTIVE_DATE;
        public DateTime dtmEffectiveDate
        {
            get { return (this.dtm_EFFECTIVE_DATE); }
            set { this.dtm_EFFECTIVE_DATE = value; }
        }
        /// <summary>
        /// FK of the FK of the Resource Schedule table for the previous year.
        /// </summary>
        private int lng_FK_RESOURCE_SCHEDULE_PREVIOUS_YEAR;
        /// <summary>
        /// Zero means no linked row from the previous year, since the constructor starts it at
        /// zero.
        /// </summary>
        public int lngFKResourceSchedulePreviousYear
        {
            get { return (this.lng_FK_RESOURCE_SCHEDULE_PREVIOUS_YEAR); }
            set { this.lng_FK_RESOURCE_SCHEDULE_PREVIOUS_YEAR = value; }
        }
        /// <summary>
        /// Constructor for the clsResourceSchedule class.
        /// </summary>
        public ResourceSchedule()
        {
            //Remember - Use the defaults from the clsGeneric_Constants object...
            this.lngPKResourceSchedule = 0;
            this.lngFKUser = 0;
            this.lngenmDay = 0;
            // Starts from the shared default date rather than DateTime.MinValue, so checks for an
            // unset date should compare against that constant.
            this.dtmEffectiveDate = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
            this.lngFKResourceSchedulePreviousYear = 0;
        }
    }
}
