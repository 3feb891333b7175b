/*
 * Holds an employee-linked record combining two flags, six event dates, an adjustment, earnings
 * figures and a provided flag, each behind a pass-through property. The constructor sets flags to
 * false, numbers to zero and all six dates to the shared default constant, so a new object reads
 * as a record with nothing filled in. No field is derived from another; callers set and read every
 * date and flag independently.
 */
namespace IXVENOR.Lists.Table
{
    public class EmployeeSPP
    {
        #region Declarations

        private int _lngPKEmployeeSPP;
        private int _lngFKEmployee;
        /// <summary>
        /// blnAdoption and blnStillBirth are stored independently. No rule here stops both being
        /// true at once or ties either flag to which dates are filled in.
        /// </summary>
        private bool _blnAdoption;
        /// <summary>
        /// Each date field below accepts any DateTime. Unset ones carry the default constant rather
        /// than DateTime.MinValue, so an unset check must compare against that constant.
        /// </summary>
        private System.DateTime _dtmMatchNotified;
        private System.DateTime _dtmExpectedDate;
        private System.DateTime _dtmActualDate;
        private bool _blnStillBirth;
        private System.DateTime _dtmNotifiedLeaveStart;
        private System.DateTime _dtmSPPStop;
        /// <summary>
        /// Stored as a whole number, unlike the double amounts beside it, so only integral
        /// adjustments fit.
        /// </summary>
        private int _lngBasicAdjustment;
        /// <summary>
        /// Kept alongside dblLEL as two plain doubles. Since the class computes nothing, any
        /// comparison between them is left to callers.
        /// </summary>
        private double _dblAverageWeeklyEarnings;
        private bool _blnSC3Provided;
        private double _dblLEL;
        /// <summary>
        /// Independent of the start and stop dates. Nothing checks the order of start, end and
        /// stop.
        /// </summary>
        private System.DateTime _dtmNotifiedLeaveEnd;
        private int _lngFKEmployeeSPPPreviousYear;

        #endregion

        #region Properties

        public int lngPKEmployeeSPP
        {
            get { return _lngPKEmployeeSPP; }
            set { _lngPKEmployeeSPP = value; }
        }

        public int lngFKEmployee
        {
            get { return _lngFKEmployee; }
            set { _lngFKEmployee = value; }
        }

        public bool blnAdoption
        {
            get { return _blnAdoption; }
            set { _blnAdoption = value; }
        }

        public System.DateTime dtmMatchNotified
        {
            get { return _dtmMatchNotified; }
            set { _dtmMatchNotified = value; }
        }

        public System.DateTime dtmExpectedDate
        {
            get { return _dtmExpectedDate; }
            set { _dtmExpectedDate = value; }
        }

        public System.DateTime dtmActualDate
        {
            get { return _dtmActualDate; }
            set { _dtmActualDate = value; }
        }

        public bool blnStillBirth
        {
            get { return _blnStillBirth; }
            set { _blnStillBirth = value; }
        }

        public System.DateTime dtmNotifiedLeaveStart
        {
            get { return _dtmNotifiedLeaveStart; }
            set { _dtmNotifiedLeaveStart = value; }
        }

        public System.DateTime dtmSPPStop
        {
            get { return _dtmSPPStop; }
            set { _dtmSPPStop = value; }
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

        public bool blnSC3Provided
        {
            get { return _blnSC3Provided; }
            set { _blnSC3Provided = value; }
        }

        public double dblLEL
        {
            get { return _dblLEL; }
            set { _dblLEL = value; }
        }

        public System.DateTime dtmNotifiedLeaveEnd
        {
            get { return _dtmNotifiedLeaveEnd; }
            set { _dtmNotifiedLeaveEnd = value; }
        }

        public int lngFKEmployeeSPPPreviousYear
        {
            get { return _lngFKEmployeeSPPPreviousYear; }
            set { _lngFKEmployeeSPPPreviousYear = value; }
        }

        #endregion

        #region Creat Table

        public EmployeeSPP()
        {
            //------------------------ RECORD IDENTIFIERS ------------------------
            lngPKEmployeeSPP = 0;
            lngFKEmployee = 0;
            //------------------------ SPP DATA ------------------------
            blnAdoption = false;
            dtmMatchNotified = GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
            dtmExpectedDate = GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
            dtmActualDate = GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
            blnStillBirth = false;
            dtmNotifiedLeaveStart = GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
            // Every date, including this stop date, starts at the same constant, so "not yet set"
            // looks identical across all six dates.
            dtmSPPStop = GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
            lngBasicAdjustment = 0;
            dblAverageWeeklyEarnings = 0;
            blnSC3Provided = false;
            dblLEL = 0;
            dtmNotifiedLeaveEnd = GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
            //------------------------ SUBMITS ONLY ------------------------
            lngFKEmployeeSPPPreviousYear = 0;
        }

        #endregion
    }
}
