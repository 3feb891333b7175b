/*
 * Holds the column values of one activity record in memory: an integer key, integer foreign keys,
 * integer enumerator codes, and text, date, flag and duration values. Each public property reads
 * or writes its private field directly, with no checks and no side effects. The constructor is the
 * only place with logic, and that logic is just setting defaults. Ints start at 0, strings at "",
 * the flag at false, doubles at 0.00, and every DateTime at a shared default constant. Callers
 * fill the properties after construction; nothing ties one field to another.
 */
using System;

namespace IXVENOR.Lists.Table
{
    /// <summary>
    /// A mutable data holder: any code with a reference can change any field at any time, and no
    /// member validates input or keeps fields consistent with each other.
    /// </summary>
    public class Activity
    {
        #region class variables

        #region Primary Key
        /// <summary>
        /// Starts at 0 from the constructor; nothing here assigns or checks a real key, so a caller
        /// must set it.
        /// </summary>
        private int _lngPKActivity;
        #endregion

        #region Foreign Keys
        /// <summary>
        /// Each foreign key is a plain int. The class never checks that it points at an existing
        /// row, and 0 is what a new instance carries until a caller sets it.
        /// </summary>
        private int _lngFKLUActivityType;
        private int _lngFKLUPayFrequency;
        private int _lngFKCreatedBy;
        private int _lngFKAssignedTo;
        private int _lngFKOwner;

        #region enumerators
        /// <summary>
        /// Stored as raw ints rather than enum types, so any int value, including negative or
        /// out-of-range ones, is accepted as is.
        /// </summary>
        private int _lngenmAction;
        private int _lngenmProgress;
        private int _lngenmState;
        #endregion
        #endregion
        #region other variables
        /// <summary>
        /// The constructor sets these to "", but the setters accept null, which then replaces that
        /// default.
        /// </summary>
        private string _strSubject;
        private string _strDescription;
        /// <summary>
        /// DueDate is independent of ActualStart and ActualEnd; no ordering between these dates is
        /// enforced.
        /// </summary>
        private System.DateTime _dtmDueDate;
        /// <summary>
        /// This flag is not tied to lngenmRecurringType, lngenmDayOfWeek, lngenmWeekInMonth or
        /// lngDayInMonth. Setting it false leaves those values in place, and setting them does not
        /// set it.
        /// </summary>
        private bool _blnRecurringActivity;
        /// <summary>
        /// dblActualDuration is not computed from dtmActualStart and dtmActualEnd; a caller must
        /// set it separately.
        /// </summary>
        private double _dblEstimatedDuration;
        private double _dblActualDuration;

        private System.DateTime _dtmActualStart;

        private System.DateTime _dtmActualEnd;

        /// <summary>
        /// These are not updated automatically when other properties change; a caller must set
        /// them.
        /// </summary>
        private System.DateTime _dtmCreatedOn;

        private System.DateTime _dtmModifiedOn;
        private int _lngFKLUActivityGroup;
        private int _lngenmRecurringType;
        private int _lngenmDayOfWeek;
        private int _lngenmWeekInMonth;
        /// <summary>
        /// Any int is accepted here, with no check against days in a month.
        /// </summary>
        private int _lngDayInMonth;
        private int _lngPayWM;
        private System.DateTime _dtmPayslipDate;
        /// <summary>
        /// Kept as free text defaulting to ""; its format is not checked.
        /// </summary>
        private string _strTaxYear;
        /// <summary>
        /// These hold durations as DateTime values next to the double duration fields above.
        /// Neither form is derived from or synchronised with the other, so a caller that changes
        /// one must update the other if both are read.
        /// </summary>
        private System.DateTime _dtmTimeEstimatedDuration;
        private System.DateTime _dtmTimeActualDuration;
        /// <summary>
        /// An int key defaulting to 0 like the other foreign keys, with no check on what it refers
        /// to.
        /// </summary>
        private int _lngFKActivityPreviousYear;
        #endregion
        #endregion

        #region Properties
        #region Primary Key
        /// <summary>
        /// All properties follow this pattern: the getter returns the backing field and the setter
        /// stores the value unchanged. Adding logic to a setter would also affect the constructor,
        /// which assigns through these properties.
        /// </summary>
        public int lngPKActivity
        {
            get
            {
                return _lngPKActivity;
            }
            set
            {
                _lngPKActivity = value;
            }
        }
        #endregion

        #region Foreign Keys
        public int lngFKLUActivityType
        {
            get
            {
                return _lngFKLUActivityType;
            }
            set
            {
                _lngFKLUActivityType = value;
            }
        }
        public int lngFKLUPayFrequency
        {
            get
            {
                return _lngFKLUPayFrequency;
            }
            set
            {
                _lngFKLUPayFrequency = value;
            }
        }
        public int lngFKCreatedBy
        {
            get
            {
                return _lngFKCreatedBy;
            }
            set
            {
                _lngFKCreatedBy = value;
            }
        }
        public int lngFKAssignedTo
        {
            get
            {
                return _lngFKAssignedTo;
            }
            set
            {
                _lngFKAssignedTo = value;
            }
        }
        public int lngFKOwner
        {
            get
            {
                return _lngFKOwner;
            }
            set
            {
                _lngFKOwner = value;
            }
        }
        #region enumerators
        public int lngenmAction
        {
            get
            {
                return _lngenmAction;
            }
            set
            {
                _lngenmAction = value;
            }
        }
        public int lngenmProgress
        {
            get
            {
                return _lngenmProgress;
            }
            set
            {
                _lngenmProgress = value;
            }
        }
        public int lngenmState
        {
            get
            {
                return _lngenmState;
            }
            set
            {
                _lngenmState = value;
            }
        }
        #endregion
        #endregion

        #region other variables
        /// <summary>
        /// No trimming or length check, so a value longer than any storage limit will only fail
        /// wherever it is later written.
        /// </summary>
        public string strSubject
        {
            get
            {
                return _strSubject;
            }
            set
            {
                _strSubject = value;
            }
        }
        public string strDescription
        {
            get
            {
                return _strDescription;
            }
            set
            {
                _strDescription = value;
            }
        }
        public DateTime dtmDueDate
        {
            get
            {
                return _dtmDueDate;
            }
            set
            {
                _dtmDueDate = value;
            }
        }
        public bool blnRecurringActivity
        {
            get
            {
                return _blnRecurringActivity;
            }
            set
            {
                _blnRecurringActivity = value;
            }
        }
        /// <summary>
        /// Any double is accepted, including negative values, NaN and infinity.
        /// </summary>
        public double dblEstimatedDuration
        {
            get
            {
                return _dblEstimatedDuration;
            }
            set
            {
                _dblEstimatedDuration = value;
            }
        }
        public double dblActualDuration
        {
            get
            {
                return _dblActualDuration;
            }
            set
            {
                _dblActualDuration = value;
            }
        }
        public DateTime dtmActualStart
        {
            get
            {
                return _dtmActualStart;
            }
            set
            {
                _dtmActualStart = value;
            }
        }
        public DateTime dtmActualEnd
        {
            get
            {
                return _dtmActualEnd;
            }
            set
            {
                _dtmActualEnd = value;
            }
        }
        public DateTime dtmCreatedOn
        {
            get
            {
                return _dtmCreatedOn;
            }
            set
            {
                _dtmCreatedOn = value;
            }
        }
        public DateTime dtmModifiedOn
        {
            get
            {
                return _dtmModifiedOn;
            }
            set
            {
                _dtmModifiedOn = value;
            }
        }
        public int lngFKLUActivityGroup
        {
            get
            {
                return _lngFKLUActivityGroup;
            }
            set
            {
                _lngFKLUActivityGroup = value;
            }
        }
        public int lngenmRecurringType
        {
            get
            {
                return _lngenmRecurringType;
            }
            set
            {
                _lngenmRecurringType = value;
            }
        }
        public int lngenmDayOfWeek
        {
            get
            {
                return _lngenmDayOfWeek;
            }
            set
            {
                _lngenmDayOfWeek = value;
            }
        }
        public int lngenmWeekInMonth
        {
            get
            {
                return _lngenmWeekInMonth;
            }
            set
            {
                _lngenmWeekInMonth = value;
            }
        }
        public int lngDayInMonth
        {
            get
            {
                return _lngDayInMonth;
            }
            set
            {
                _lngDayInMonth = value;
            }
        }
        public int lngPayWM
        {
            get
            {
                return _lngPayWM;
            }
            set
            {
                _lngPayWM = value;
            }
        }
        public DateTime dtmPayslipDate
        {
            get
            {
                return _dtmPayslipDate;
            }
            set
            {
                _dtmPayslipDate = value;
            }
        }
        public string strTaxYear
        {
            get
            {
                return _strTaxYear;
            }
            set
            {
                _strTaxYear = value;
            }
        }
        /// <summary>
        /// The date part of this DateTime comes from whatever the caller or the constructor's
        /// default supplies; the class does not normalise it.
        /// </summary>
        public DateTime dtmTimeEstimatedDuration
        {
            get
            {
                return _dtmTimeEstimatedDuration;
            }
            set
            {
                _dtmTimeEstimatedDuration = value;
            }
        }
        public DateTime dtmTimeActualDuration
        {
            get
            {
                return _dtmTimeActualDuration;
            }
            set
            {
                _dtmTimeActualDuration = value;
            }
        }
        public int lngFKActivityPreviousYear
        {
            get
            {
                return _lngFKActivityPreviousYear;
            }
            set
            {
                _lngFKActivityPreviousYear = value;
            }
        }
        #endregion
        #endregion

        #region methods
        /// <summary>
        /// Sets every property to a known value so a new instance never exposes a null string. The
        /// assignments go through the setters rather than the fields, so any logic later added to a
        /// setter runs here too.
        /// </summary>
        public Activity()
        {
            //Primary key
            this.lngPKActivity = 0;
            //Foreign Keys
            this.lngFKLUActivityType = 0;
            // Foreign keys and enumerator codes all start at 0 here; the class gives 0 no special
            // handling of its own.
            this.lngFKLUPayFrequency = 0;
            this.lngFKCreatedBy = 0;
            this.lngFKAssignedTo = 0;
            this.lngFKOwner = 0;
            //Enumerators
            this.lngenmAction = 0;
            this.lngenmProgress = 0;
            this.lngenmState = 0;

            //other columns
            this.strSubject = "";
            this.strDescription = "";
            // Every DateTime property, not just this one, takes the same external constant instead
            // of default(DateTime). Changing that constant changes the starting dates of every new
            // instance, and this line depends on that type being reachable at run time.
            this.dtmDueDate = GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
            // A fresh instance is non-recurring, and the recurrence-related ints below also start
            // at 0.
            this.blnRecurringActivity = false;
            // Both durations start at zero; the DateTime forms of the durations below get the
            // shared date default, not a zero time span.
            this.dblEstimatedDuration = 0.00;
            this.dblActualDuration = 0.00;
            this.dtmActualStart = GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
            this.dtmActualEnd = GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
            this.dtmCreatedOn = GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
            this.dtmModifiedOn = GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
            this.lngFKLUActivityGroup = 0;
            this.lngenmRecurringType = 0;
            this.lngenmDayOfWeek = 0;
            this.lngenmWeekInMonth = 0;
            this.lngDayInMonth = 0;
            this.lngPayWM = 0;
            this.dtmPayslipDate = GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
            // Set to "" like the other strings, so code reading a new instance sees empty text
            // rather than null.
            this.strTaxYear = "";
            this.dtmTimeEstimatedDuration = GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
            this.dtmTimeActualDuration = GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
            // The last assignment; any field added to the class needs its own default here, or it
            // keeps the language default (0, null, false or DateTime.MinValue).
            this.lngFKActivityPreviousYear = 0;
        }
        #endregion
    }
}
