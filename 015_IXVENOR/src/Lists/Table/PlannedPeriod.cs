/*
 * Holds one planned period as a mutable object: six public auto-properties, and a parameterless
 * constructor that sets each one, so a new instance never relies on language defaults.
 */
using System;

namespace IXVENOR.Lists.Table
{
    public class PlannedPeriod
    {
		#region Properties
		public int lngPKPlannedPeriod { get; set; }
		public int lngFKPlannedResource { get; set; }
		public DateTime dtmStartTime { get; set; }
		public DateTime dtmEndTime { get; set; }
		public double dblDuration { get; set; }
		public int lngFKPlannedPeriodPreviousYear { get; set; }
		#endregion
        
        #region Constructors
        public PlannedPeriod()
        {
            //set property defaults
            this.lngPKPlannedPeriod = 0;
            this.lngFKPlannedResource = 0;
            // Both times start at the shared clsDefaultColumnValues date, so code checking for an
            // unset time must compare against that constant.
            this.dtmStartTime = GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
            this.dtmEndTime = GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
            // dblDuration is not derived from the two times here, so callers must keep it in step
            // with them.
            this.dblDuration = 0;
            this.lngFKPlannedPeriodPreviousYear = 0;
		}
        #endregion
    }
}
