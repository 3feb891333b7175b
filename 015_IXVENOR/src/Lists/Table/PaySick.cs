/*
 * Holds one sick-period record as plain mutable state. It has sixteen private fields, each exposed
 * through a public get/set property that stores and returns the value unchanged, and a constructor
 * that gives every field a starting value. No property validates, converts or derives anything.
 * The object only carries values between the code that fills it and the code that reads it, and
 * any rule linking two fields has to be kept by that code.
 */
using System;
using GalneRen.Generic.Constants;

namespace IXVENOR.Lists.Table
{
    /// <summary>
    /// The class declares no base type and is not partial, so the code here is the whole class;
    /// Equals and GetHashCode keep their reference-based defaults, and two instances holding
    /// identical values are not equal.
    /// </summary>
    public class PaySick
    {
        /// <summary>
        /// Although the fields carry an lng prefix, this one and the other lng fields are 32-bit
        /// int, so they hold at most 2,147,483,647.
        /// </summary>
        private int _lngPKPaySick;
        private int _lngFKPay;
        /// <summary>
        /// Start and end dates are set independently, and nothing here requires the end to fall on
        /// or after the start, so callers that need an ordered range must check it themselves.
        /// </summary>
        private DateTime _dtmSickStartDate;
        private DateTime _dtmSickEndDate;
        private int _lngSickHours;
        private DateTime _dtmStartPIW;
        private DateTime _dtmEndPIW;
        /// <summary>
        /// This amount is a double, so values built by repeated addition can pick up binary
        /// rounding; 0.1 + 0.2, for example, is stored as 0.30000000000000004.
        /// </summary>
        private double _dblSSPDue;
        /// <summary>
        /// The flag and the reason string below are separate fields: setting the flag neither fills
        /// nor clears the reason.
        /// </summary>
        private bool _blnSSPNotDue;
        private string _strSSPNotDueReason;
        private int _lngQualifyingDays;
        private double _dblAverageWeeklyEarnings;
        private double _dblTotalNumberOfWeeks;
        /// <summary>
        /// These two waiting-day counts have no link in this class, so updating one leaves the
        /// other unchanged.
        /// </summary>
        private int _lngWaitingDays;
        private int _lngTotalWaitingDays;
        private string _strID;
        public int lngPKPaySick
        {
            get
            {
                return _lngPKPaySick;
            }
            set
            {
                _lngPKPaySick = value;
            }
        }
        public int lngFKPay
        {
            get
            {
                return _lngFKPay;
            }
            set
            {
                _lngFKPay = value;
            }
        }
        public DateTime dtmSickStartDate
        {
            get
            {
                return _dtmSickStartDate;
            }
            set
            {
                _dtmSickStartDate = value;
            }
        }
        public DateTime dtmSickEndDate
        {
            get
            {
                return _dtmSickEndDate;
            }
            set
            {
                _dtmSickEndDate = value;
            }
        }
        public int lngSickHours
        {
            get
            {
                return _lngSickHours;
            }
            set
            {
                _lngSickHours = value;
            }
        }
        public DateTime dtmStartPIW
        {
            get
            {
                return _dtmStartPIW;
            }
            set
            {
                _dtmStartPIW = value;
            }
        }
        public DateTime dtmEndPIW
        {
            get
            {
                return _dtmEndPIW;
            }
            set
            {
                _dtmEndPIW = value;
            }
        }
        public double dblSSPDue
        {
            get
            {
                return _dblSSPDue;
            }
            set
            {
                _dblSSPDue = value;
            }
        }
        public bool blnSSPNotDue
        {
            get
            {
                return _blnSSPNotDue;
            }
            set
            {
                _blnSSPNotDue = value;
            }
        }
        public string strSSPNotDueReason
        {
            get
            {
                return _strSSPNotDueReason;
            }
            set
            {
                _strSSPNotDueReason = value;
            }
        }
        public int lngQualifyingDays
        {
            get
            {
                return _lngQualifyingDays;
            }
            set
            {
                _lngQualifyingDays = value;
            }
        }
        public double dblAverageWeeklyEarnings
        {
            get
            {
                return _dblAverageWeeklyEarnings;
            }
            set
            {
                _dblAverageWeeklyEarnings = value;
            }
        }
        public double dblTotalNumberOfWeeks
        {
            get
            {
                return _dblTotalNumberOfWeeks;
            }
            set
            {
                _dblTotalNumberOfWeeks = value;
            }
        }
        public int lngWaitingDays
        {
            get
            {
                return _lngWaitingDays;
            }
            set
            {
                _lngWaitingDays = value;
            }
        }
        public int lngTotalWaitingDays
        {
            get
            {
                return _lngTotalWaitingDays;
            }
            set
            {
                _lngTotalWaitingDays = value;
            }
        }
        public string strID
        {
            get
            {
                return _strID;
            }
            set
            {
                _strID = value;
            }
        }
        /// <summary>
        /// Numbers start at 0, the flag at false, both strings at empty and all four dates at the
        /// shared constant from clsDefaultColumnValues. A date that has not been filled should
        /// therefore be detected by comparing with that constant rather than with
        /// default(DateTime).
        /// </summary>
        public PaySick()
        {
            _lngPKPaySick = 0;
            _lngFKPay = 0;
            _dtmSickStartDate = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
            _dtmSickEndDate = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
            _lngSickHours = 0;
            _dtmStartPIW = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
            _dtmEndPIW = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
            _dblSSPDue = 0d;
            _blnSSPNotDue = false;
            // The reason starts empty rather than null, but the setter stores whatever it is
            // given, so null can still arrive later.
            _strSSPNotDueReason = "";
            _lngQualifyingDays = 0;
            _dblAverageWeeklyEarnings = 0d;
            _dblTotalNumberOfWeeks = 0d;
            _lngWaitingDays = 0;
            _lngTotalWaitingDays = 0;
            _strID = "";
        }
    }
}
