/*
 * Carries one auto-enrolment history record as plain read/write properties with no checks in any
 * setter. The constructor puts every field in a known starting state: integers to 0, the flag to
 * false and all six dates to the shared default from clsDefaultColumnValues. Because the dates
 * share that one constant, changing the constant changes the starting value of each date here.
 */
using GalneRen.Generic.Constants;
using System;

namespace IXVENOR.Lists.Table
{
    public class AutoEnrolHistory
    {
        private int _lngPKAutoEnrolHistory;
        private int _lngFKEmployee;
        private int _lngFKpay;
        private DateTime _dtmTypeDate;
        private int _lngAutoEnrolType;
        private DateTime _dtmCreated;
        private DateTime _dtmModified;
        private bool _blnSixteenthBDayLetters;
        private DateTime _dtmPertinentDate;
        /// <summary>
        /// The three lngenm fields are plain ints: any integer is accepted, and nothing here maps
        /// them to named values or checks that they fall in a range.
        /// </summary>
        private int _lngenmLetterStatus;
        private int _lngenmSubmissionMethod;
        private DateTime _dtmSubmissionSent;
        private DateTime _dtmLetterSent;
        private int _lngenmSubmissionStatus;
        /// <summary>
        /// Points to a matching record by key; it starts at 0 like the other key fields, and
        /// nothing in this class resolves or checks the link.
        /// </summary>
        private int _lngFKAutoEnrolHistoryPreviousYear;
        public int lngPKAutoEnrolHistory
        {
            get { return _lngPKAutoEnrolHistory; }
            set { _lngPKAutoEnrolHistory = value; }
        }
        public int lngFKEmployee
        {
            get { return _lngFKEmployee; }
            set { _lngFKEmployee = value; }
        }
        public int lngFKpay
        {
            get { return _lngFKpay; }
            set { _lngFKpay = value; }
        }
        public DateTime dtmTypeDate
        {
            get { return _dtmTypeDate; }
            set { _dtmTypeDate = value; }
        }
        public int lngAutoEnrolType
        {
            get { return _lngAutoEnrolType; }
            set { _lngAutoEnrolType = value; }
        }
        public DateTime dtmCreated
        {
            get { return _dtmCreated; }
            set { _dtmCreated = value; }
        }
        public DateTime dtmModified
        {
            get { return _dtmModified; }
            set { _dtmModified = value; }
        }
        public bool blnSixteenthBDayLetters
        {
            get { return _blnSixteenthBDayLetters; }
            set { _blnSixteenthBDayLetters = value; }
        }
        public DateTime dtmPertinentDate
        {
            get { return _dtmPertinentDate; }
            set { _dtmPertinentDate = value; }
        }
        public int lngenmLetterStatus
        {
            get { return _lngenmLetterStatus; }
            set { _lngenmLetterStatus = value; }
        }
        public int lngenmSubmissionMethod
        {
            get { return _lngenmSubmissionMethod; }
            set { _lngenmSubmissionMethod = value; }
        }
        public DateTime dtmSubmissionSent
        {
            get { return _dtmSubmissionSent; }
            set { _dtmSubmissionSent = value; }
        }
        public DateTime dtmLetterSent
        {
            get { return _dtmLetterSent; }
            set { _dtmLetterSent = value; }
        }
        public int lngenmSubmissionStatus
        {
            get { return _lngenmSubmissionStatus; }
            set { _lngenmSubmissionStatus = value; }
        }
        public int lngFKAutoEnrolHistoryPreviousYear
        {
            get { return _lngFKAutoEnrolHistoryPreviousYear; }
            set { _lngFKAutoEnrolHistoryPreviousYear = value; }
        }
        /// <summary>
        /// Assigns through the properties rather than the backing fields; since each setter only
        /// stores its value, the result is the same as setting the fields directly.
        /// </summary>
        public AutoEnrolHistory()
        {
            lngPKAutoEnrolHistory = 0;
            lngFKEmployee = 0;
            lngFKpay = 0;
            // Dates use the shared default constant rather than default(DateTime), so they all
            // start equal to one another and to the dates in the other Table classes that use it.
            dtmTypeDate = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
            lngAutoEnrolType = 0;
            dtmCreated = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
            dtmModified = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
            blnSixteenthBDayLetters = false;
            dtmPertinentDate = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
            lngenmLetterStatus = 0;
            lngenmSubmissionMethod = 0;
            dtmSubmissionSent = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
            dtmLetterSent = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
            lngenmSubmissionStatus = 0;
            lngFKAutoEnrolHistoryPreviousYear = 0;
        }
    }
}
