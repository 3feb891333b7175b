/*
 * Stores one absence entry for an employee as a plain property bag: a type code, start and end
 * dates, and four taken quantities. Each field is reached through a getter and setter that pass
 * values straight through. The constructor zeroes the numbers and sets both dates to a shared
 * default constant instead of leaving them at default(DateTime).
 */
namespace IXVENOR.Lists.Table
{
    public class EmployeeHoliday
    {
        #region Declarations
        private int _lngPKEmployeeHoliday;
        private int _lngFKEmployee;
        /// <summary>
        /// The absence type is held as a raw int. No enum cast or range check happens here, so any
        /// integer, including undefined codes, is kept as given.
        /// </summary>
        private int _lngenmAbsenceType;
        /// <summary>
        /// Start and end dates are independent fields. Nothing enforces that the start falls on or
        /// before the end.
        /// </summary>
        private System.DateTime _dtmStartDate;
        private System.DateTime _dtmEndDate;
        /// <summary>
        /// Days, hours and pay credits taken are separate doubles, so changing one does not update
        /// the others. The same applies to the actual-credits figure.
        /// </summary>
        private double _dblHolidayTaken;
        private double _dblHolidayHoursTaken;
        private double _dblHolidayPayCreditsTaken;
        private double _dblActualHolidayPayCreditsTaken;
        private int _lngFKEmployeeHolidayPreviousYear;
        #endregion

        #region Properties

        public int lngPKEmployeeHoliday
        {
            get { return _lngPKEmployeeHoliday; }
            set { _lngPKEmployeeHoliday = value; }
        }

        public int lngFKEmployee
        {
            get { return _lngFKEmployee; }
            set { _lngFKEmployee = value; }
        }

        public int lngenmAbsenceType
        {
            get { return _lngenmAbsenceType; }
            set { _lngenmAbsenceType = value; }
        }

        public System.DateTime dtmStartDate
        {
            get { return _dtmStartDate; }
            set { _dtmStartDate = value; }
        }

        public System.DateTime dtmEndDate
        {
            get { return _dtmEndDate; }
            set { _dtmEndDate = value; }
        }

        public double dblHolidayTaken
        {
            get { return _dblHolidayTaken; }
            set { _dblHolidayTaken = value; }
        }

        public double dblHolidayHoursTaken
        {
            get { return _dblHolidayHoursTaken; }
            set { _dblHolidayHoursTaken = value; }
        }

        public double dblHolidayPayCreditsTaken
        {
            get { return _dblHolidayPayCreditsTaken; }
            set { _dblHolidayPayCreditsTaken = value; }
        }

        public double dblActualHolidayPayCreditsTaken
        {
            get { return _dblActualHolidayPayCreditsTaken; }
            set { _dblActualHolidayPayCreditsTaken = value; }
        }

        public int lngFKEmployeeHolidayPreviousYear
        {
            get { return _lngFKEmployeeHolidayPreviousYear; }
            set { _lngFKEmployeeHolidayPreviousYear = value; }
        }

        #endregion

        #region Create Table

        public EmployeeHoliday()
        {
            //------------------------ KEY FIELDS ------------------------
            lngPKEmployeeHoliday = 0;
            lngFKEmployee = 0;
            //------------------------ HOLIDAY FIELDS ------------------------
            lngenmAbsenceType = 0;
            // Both dates take the shared default constant instead of default(DateTime). Code
            // comparing against that constant can then tell an unset date from a real one.
            dtmStartDate = GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
            dtmEndDate = GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
            dblHolidayTaken = 0;
            dblHolidayHoursTaken = 0;
            dblHolidayPayCreditsTaken = 0;
            dblActualHolidayPayCreditsTaken = 0;
            //------------------------ SUBMITS ONLY ------------------------
            lngFKEmployeeHolidayPreviousYear = 0;
        }

        #endregion
    }
}
