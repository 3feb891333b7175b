/*
 * Holds one employee record with six dates, integer adjustment and week fields and two double
 * amounts, as plain storage behind get/set properties. The System import supplies DateTime and
 * Double, and the GalneRen constants import supplies the default date used for every DateTime
 * field. The constructor sets all six dates to that shared constant, the integers to 0 and the
 * doubles to 0.00, so every unset date starts at one common value.
 */
using System;
using GalneRen.Generic.Constants;

namespace IXVENOR.Lists.Table
{
    public class EmployeeSAP
    {
        #region private variables

        private int _lngPKEmployeeSAP;
        private int _lngFKEmployee;
        /// <summary>
        /// DateTime is a value type and cannot be null, so an unset date has to be held as an
        /// actual value; the constructor uses clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING for
        /// this.
        /// </summary>
        private DateTime _dtmMatchNotified;
        private DateTime _dtmExpectedDate;
        private DateTime _dtmActualDate;
        private DateTime _dtmNotifiedLeaveStart;
        private DateTime _dtmSAPStop;
        private int _lngBasicAdjustment;
        /// <summary>
        /// Double here is the same type as double; these amounts are stored exactly as assigned,
        /// with no rounding to pence or any fixed number of places.
        /// </summary>
        private Double _dblAverageWeeklyEarnings;
        private Double _dblLEL;
        private int _lngLatestWeekNo;
        private DateTime _dtmNotifiedLeaveEnd;
        private int _lngFKEmployeeSAPPreviousYear;

        #endregion private variables.

        #region public variables

        public int lngPKEmployeeSAP { get { return _lngPKEmployeeSAP; } set { _lngPKEmployeeSAP = value; } }
        public int lngFKEmployee { get { return _lngFKEmployee; } set { _lngFKEmployee = value; } }
        public DateTime dtmMatchNotified { get { return _dtmMatchNotified; } set { _dtmMatchNotified = value; } }
        public DateTime dtmExpectedDate { get { return _dtmExpectedDate; } set { _dtmExpectedDate = value; } }
        public DateTime dtmActualDate { get { return _dtmActualDate; } set { _dtmActualDate = value; } }
        public DateTime dtmNotifiedLeaveStart { get { return _dtmNotifiedLeaveStart; } set { _dtmNotifiedLeaveStart = value; } }
        public DateTime dtmSAPStop { get { return _dtmSAPStop; } set { _dtmSAPStop = value; } }
        public int lngBasicAdjustment { get { return _lngBasicAdjustment; } set { _lngBasicAdjustment = value; } }
        public Double dblAverageWeeklyEarnings { get { return _dblAverageWeeklyEarnings; } set { _dblAverageWeeklyEarnings = value; } }
        public Double dblLEL { get { return _dblLEL; } set { _dblLEL = value; } }
        public int lngLatestWeekNo { get { return _lngLatestWeekNo; } set { _lngLatestWeekNo = value; } }
        public DateTime dtmNotifiedLeaveEnd { get { return _dtmNotifiedLeaveEnd; } set { _dtmNotifiedLeaveEnd = value; } }
        public int lngFKEmployeeSAPPreviousYear { get { return _lngFKEmployeeSAPPreviousYear; } set { _lngFKEmployeeSAPPreviousYear = value; } }

        #endregion public variables

        /// <summary>
        /// Constructor
        /// </summary>
        public EmployeeSAP()
        {
            _lngPKEmployeeSAP = 0;
            _lngFKEmployee = 0;
            // A stored date equal to this shared constant cannot be told apart from one never
            // assigned, so a date that really has that value would read as unset.
            _dtmMatchNotified = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
            _dtmExpectedDate = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
            _dtmActualDate = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
            _dtmNotifiedLeaveStart = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
            _dtmSAPStop = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
            _lngBasicAdjustment = 0;
            _dblAverageWeeklyEarnings = 0.00;
            _dblLEL = 0.00;
            _lngLatestWeekNo = 0;
            _dtmNotifiedLeaveEnd = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
            _lngFKEmployeeSAPPreviousYear = 0;
        }

    }
}
