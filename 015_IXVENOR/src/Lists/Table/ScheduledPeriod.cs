/*
 * Holds one scheduled period as a mutable record: three integer values and a start and end time,
 * each behind a plain get/set property, with defaults set only by the constructor.
 */
using System;
using static GalneRen.Generic.Constants.clsDefaultColumnValues;

namespace IXVENOR.Lists.Table
{
    public class ScheduledPeriod
    {
        private int _lngPKScheduledPeriod;
        private int _lngFKResourceSchedule;
        private DateTime _dtmStartTime;
        private DateTime _dtmEndTime;
        private int _lngFKScheduledPeriodPreviousYear;

        public int lngPKScheduledPeriod
        {
            get { return _lngPKScheduledPeriod; }
            set { _lngPKScheduledPeriod = value; }
        }
        public int lngFKResourceSchedule
        {
            get { return _lngFKResourceSchedule; }
            set { _lngFKResourceSchedule = value; }
        }
        public DateTime dtmStartTime
        {
            get { return _dtmStartTime; }
            set { _dtmStartTime = value; }
        }
        public DateTime dtmEndTime
        {
            get { return _dtmEndTime; }
            set { _dtmEndTime = value; }
        }
        public int lngFKScheduledPeriodPreviousYear
        {
            get { return _lngFKScheduledPeriodPreviousYear; }
            set { _lngFKScheduledPeriodPreviousYear = value; }
        }

        public ScheduledPeriod()
        {
            lngPKScheduledPeriod = 0;
            lngFKResourceSchedule = 0;
            // Both times start at the shared dtm_DEFAULT_VALUE_SETTING constant rather than the
            // DateTime default. Comparing against that constant shows whether a time is still
            // unset. Nothing here checks that the end follows the start.
            dtmStartTime = dtm_DEFAULT_VALUE_SETTING;
            dtmEndTime = dtm_DEFAULT_VALUE_SETTING;
            lngFKScheduledPeriodPreviousYear = 0;
        }
    }
}
