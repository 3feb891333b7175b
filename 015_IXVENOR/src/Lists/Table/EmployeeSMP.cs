/*
 * Carries one SMP record for an employee. It holds expected and actual dates, a stillbirth flag,
 * start, stop and notified-leave dates, several double amounts, an adjustment and a latest week
 * number, plus integer keys for the row, the employee and the previous-year link. Every property
 * reads and writes its backing field directly with no validation, so nothing here keeps the dates
 * in order or the amounts non-negative. The constructor gives each member a known starting value
 * and takes every date from the shared default constant in GalneRen.Generic.Constants.
 */
using System;
using GalneRen.Generic.Constants;

namespace IXVENOR.Lists.Table
{
    public class EmployeeSMP
    {
        private int _lngPKEmployeeSMP;
        private int _lngFKEmployee;
        /// <summary>
        /// The six DateTime fields are value types and can never be null, so an unset date shows
        /// only by still holding the default constant the constructor assigns.
        /// </summary>
        private DateTime _dtmExpectedDate;
        private DateTime _dtmActualDate;
        private bool _blnStillBirth;
        private DateTime _dtmPRIstart;
        private DateTime _dtmNotifiedLeaveStart;
        private DateTime _dtmSMPStop;
        /// <summary>
        /// The three double fields can hold fractional values. lngBasicAdjustment is an int, so it
        /// holds whole numbers only.
        /// </summary>
        private double _dblMAPaid;
        private int _lngBasicAdjustment;
        private double _dblAverageWeeklyEarnings;
        private bool _blnMATB1Provided;
        private double _dblLEL;
        private int _lngLatestWeekNo;
        private DateTime _dtmNotifiedLeaveEnd;
        private int _lngFKEmployeeSMPPreviousYear;

        public int lngPKEmployeeSMP
        {
            get { return _lngPKEmployeeSMP; }
            set { _lngPKEmployeeSMP = value; }
        }

        public int lngFKEmployee
        {
            get { return _lngFKEmployee; }
            set { _lngFKEmployee = value; }
        }

        public DateTime dtmExpectedDate
        {
            get { return _dtmExpectedDate; }
            set { _dtmExpectedDate = value; }
        }

        public DateTime dtmActualDate
        {
            get { return _dtmActualDate; }
            set { _dtmActualDate = value; }
        }

        public bool blnStillBirth
        {
            get { return _blnStillBirth; }
            set { _blnStillBirth = value; }
        }

        public DateTime dtmPRIstart
        {
            get { return _dtmPRIstart; }
            set { _dtmPRIstart = value; }
        }

        public DateTime dtmNotifiedLeaveStart
        {
            get { return _dtmNotifiedLeaveStart; }
            set { _dtmNotifiedLeaveStart = value; }
        }

        public DateTime dtmSMPStop
        {
            get { return _dtmSMPStop; }
            set { _dtmSMPStop = value; }
        }

        public double dblMAPaid
        {
            get { return _dblMAPaid; }
            set { _dblMAPaid = value; }
        }

        public int lngBasicAdjustment
        {
            get { return _lngBasicAdjustment; }
            set { _lngBasicAdjustment = value; }
        }

        public double dblAverageWeeklyEarnings
        {
            get { return _dblAverageWeeklyEarnings; }
            set { _dblAverageWeeklyEarnings = value; }
        }

        public bool blnMATB1Provided
        {
            get { return _blnMATB1Provided; }
            set { _blnMATB1Provided = value; }
        }

        public double dblLEL
        {
            get { return _dblLEL; }
            set { _dblLEL = value; }
        }

        public int lngLatestWeekNo
        {
            get { return _lngLatestWeekNo; }
            set { _lngLatestWeekNo = value; }
        }

        public DateTime dtmNotifiedLeaveEnd
        {
            get { return _dtmNotifiedLeaveEnd; }
            set { _dtmNotifiedLeaveEnd = value; }
        }

        public int lngFKEmployeeSMPPreviousYear
        {
            get { return _lngFKEmployeeSMPPreviousYear; }
            set { _lngFKEmployeeSMPPreviousYear = value; }
        }

        public EmployeeSMP()
        {
            lngPKEmployeeSMP = 0;
            lngFKEmployee = 0;
            // Dates start at clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING rather than
            // default(DateTime). Code that tests whether a date has been filled in should compare
            // against that constant.
            dtmExpectedDate = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
            dtmActualDate = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
            blnStillBirth = false;
            dtmPRIstart = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
            dtmNotifiedLeaveStart = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
            dtmSMPStop = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
            dblMAPaid = 0;
            lngBasicAdjustment = 0;
            dblAverageWeeklyEarnings = 0;
            blnMATB1Provided = false;
            dblLEL = 0;
            lngLatestWeekNo = 0;
            dtmNotifiedLeaveEnd = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
            lngFKEmployeeSMPPreviousYear = 0;
        }
    }
}
