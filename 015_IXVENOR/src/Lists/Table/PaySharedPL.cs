/*
 * Holds one record of keys, period dates, an amount, a not-due flag with its reason, split-day
 * counts, a week number and an ID as mutable properties. Each property reads and writes its
 * private field directly, with no validation or side effects, so every value stays as the caller
 * last set it. New instances start at 0, false, empty strings and, for both dates, the shared
 * clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING.
 */
using System;
using GalneRen.Generic.Constants;

namespace IXVENOR.Lists.Table
{
    public class PaySharedPL
    {
        //Variables
        private int _lngPKPaySharedPL = 0;
        private int _lngFKPay = 0;
        private int _lngFKPartnerDetails = 0;
        private DateTime _dtmSharedPLThisPeriodStartDate = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
        private DateTime _dtmSharedPLThisPeriodEndDate = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
        private double _dblSharedPLThisPeriodAmount = 0;
        /// <summary>
        /// The flag and its reason are separate fields: setting the flag neither requires nor
        /// clears the reason, and the reason can be filled while the flag stays false.
        /// </summary>
        private bool _blnSharedPLNotDue = false;
        private string _strSharedPLNotDueReason = "";
        /// <summary>
        /// Split-day counts are doubles, so fractional days such as 0.5 can be stored; nothing here
        /// adds the brought-forward value to this period's.
        /// </summary>
        private double _dblBFSplitDaysTaken = 0;
        private double _dblSplitDaysTakenThisPeriod = 0;
        /// <summary>
        /// The week number starts at 0 and has no range check, so 0 or a negative value is kept as
        /// set.
        /// </summary>
        private int _lngWeekNo = 0;
        private string _strID = "";

        #region PublicMethods
        public int lngPKPaySharedPL { get => _lngPKPaySharedPL; set => _lngPKPaySharedPL = value; }
        public int lngFKPay { get => _lngFKPay; set => _lngFKPay = value; }
        public int lngFKPartnerDetails { get => _lngFKPartnerDetails; set => _lngFKPartnerDetails = value; }
        /// <summary>
        /// Neither date is checked against the other, so an end date earlier than the start date is
        /// stored unchanged.
        /// </summary>
        public DateTime dtmSharedPLThisPeriodStartDate { get => _dtmSharedPLThisPeriodStartDate; set => _dtmSharedPLThisPeriodStartDate = value; }
        public DateTime dtmSharedPLThisPeriodEndDate { get => _dtmSharedPLThisPeriodEndDate; set => _dtmSharedPLThisPeriodEndDate = value; }
        public double dblSharedPLThisPeriodAmount { get => _dblSharedPLThisPeriodAmount; set => _dblSharedPLThisPeriodAmount = value; }
        public bool blnSharedPLNotDue { get => _blnSharedPLNotDue; set => _blnSharedPLNotDue = value; }
        public string strSharedPLNotDueReason { get => _strSharedPLNotDueReason; set => _strSharedPLNotDueReason = value; }
        public double dblBFSplitDaysTaken { get => _dblBFSplitDaysTaken; set => _dblBFSplitDaysTaken = value; }
        public double dblSplitDaysTakenThisPeriod { get => _dblSplitDaysTakenThisPeriod; set => _dblSplitDaysTakenThisPeriod = value; }
        public int lngWeekNo { get => _lngWeekNo; set => _lngWeekNo = value; }
        public string strID { get => _strID; set => _strID = value; }

        #endregion
    }
}
