/*
 * Holds one notification row as a mutable object: private fields sit behind get/set properties
 * that store and return values unchanged, and the constructor gives each field a starting value
 * before any property is used. Integers and the double start at 0, the boolean at false, strings
 * at "", and the three DateTime fields at the shared
 * clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING constant. Nothing in the class checks, converts
 * or links values, so any rule between fields rests with the code that fills and reads an
 * instance.
 */
using System;

namespace IXVENOR.Lists.Table
{
    /// <summary>
    /// No Equals or GetHashCode override appears here, so two instances with identical field values
    /// are still unequal under default reference equality.
    /// </summary>
    public class Notifications
    {
        /// <summary>
        /// Starts at 0 from the constructor; the class cannot tell a never-assigned key from a
        /// stored key of 0, so code that needs that difference has to track it separately.
        /// </summary>
        private System.Int32 _lngPKNotifications;

        /// <summary>
        /// PK_Notifications
        /// </summary>
        public System.Int32 lngPKNotifications
        {
            get { return _lngPKNotifications; }
            // The setter accepts any Int32, negatives and 0 included; no range or uniqueness check
            // is made.
            set { _lngPKNotifications = value; }
        }

        private System.Int32 _lngFKCompany;

        /// <summary>
        /// FK_Company
        /// </summary>
        public System.Int32 lngFKCompany
        {
            get { return _lngFKCompany; }
            set { _lngFKCompany = value; }
        }

        /// <summary>
        /// Starts at the shared dtm_DEFAULT_VALUE_SETTING constant rather than default(DateTime),
        /// so a test for an unset issue date has to compare against that same constant.
        /// </summary>
        private System.DateTime _datIssueDate;

        /// <summary>
        /// IssueDate
        /// </summary>
        public System.DateTime datIssueDate
        {
            get { return _datIssueDate; }
            set { _datIssueDate = value; }
        }

        /// <summary>
        /// Same starting value as _datIssueDate; the class does not order the two dates, so a
        /// received date earlier than the issue date is stored as given.
        /// </summary>
        private System.DateTime _datReceivedDate;

        /// <summary>
        /// ReceivedDate
        /// </summary>
        public System.DateTime datReceivedDate
        {
            get { return _datReceivedDate; }
            set { _datReceivedDate = value; }
        }

        /// <summary>
        /// Tax year values are kept as free text and not parsed; "" is the starting value, and a
        /// setter call can replace it with null, since none of the string setters check their
        /// input.
        /// </summary>
        private System.String _strTaxYearEnd;

        /// <summary>
        /// TaxYearEnd
        /// </summary>
        public System.String strTaxYearEnd
        {
            get { return _strTaxYearEnd; }
            set { _strTaxYearEnd = value; }
        }

        /// <summary>
        /// An Int32 code with no mapping in this class; 0 is its starting value and any integer is
        /// accepted.
        /// </summary>
        private System.Int32 _lngFormType;

        /// <summary>
        /// FormType
        /// </summary>
        public System.Int32 lngFormType
        {
            get { return _lngFormType; }
            set { _lngFormType = value; }
        }

        private System.Int32 _lngSequenceNumber;

        /// <summary>
        /// SequenceNumber
        /// </summary>
        public System.Int32 lngSequenceNumber
        {
            get { return _lngSequenceNumber; }
            set { _lngSequenceNumber = value; }
        }

        private System.String _strHeaderText;

        /// <summary>
        /// HeaderText
        /// </summary>
        public System.String strHeaderText
        {
            get { return _strHeaderText; }
            set { _strHeaderText = value; }
        }

        private System.String _strEmployerRef;

        /// <summary>
        /// EmployerRef
        /// </summary>
        public System.String strEmployerRef
        {
            get { return _strEmployerRef; }
            set { _strEmployerRef = value; }
        }

        private System.String _strName1;

        /// <summary>
        /// Name1
        /// </summary>
        public System.String strName1
        {
            get { return _strName1; }
            set { _strName1 = value; }
        }

        private System.String _strName2;

        /// <summary>
        /// Name2
        /// </summary>
        public System.String strName2
        {
            get { return _strName2; }
            set { _strName2 = value; }
        }

        /// <summary>
        /// Unlike its neighbours, this field has no type prefix in its name; it still starts as ""
        /// and stores whatever it is given.
        /// </summary>
        private System.String _XMLFile;

        /// <summary>
        /// XMLFile
        /// </summary>
        public System.String XMLFile
        {
            get { return _XMLFile; }
            set { _XMLFile = value; }
        }

        private System.String _strAORef;

        /// <summary>
        /// AORef
        /// </summary>
        public System.String strAORef
        {
            get { return _strAORef; }
            set { _strAORef = value; }
        }

        private System.String _strNotificationText;

        /// <summary>
        /// NotificationText
        /// </summary>
        public System.String strNotificationText
        {
            get { return _strNotificationText; }
            set { _strNotificationText = value; }
        }

        private System.String _strLiabilityType1;

        /// <summary>
        /// LiabilityType1
        /// </summary>
        public System.String strLiabilityType1
        {
            get { return _strLiabilityType1; }
            set { _strLiabilityType1 = value; }
        }

        private System.String _strLiabilityType2;

        /// <summary>
        /// LiabilityType2
        /// </summary>
        public System.String strLiabilityType2
        {
            get { return _strLiabilityType2; }
            set { _strLiabilityType2 = value; }
        }

        private System.String _strLiabilityType3;

        /// <summary>
        /// LiabilityType3
        /// </summary>
        public System.String strLiabilityType3
        {
            get { return _strLiabilityType3; }
            set { _strLiabilityType3 = value; }
        }

        /// <summary>
        /// Starts at the shared default constant, as the other two dates do.
        /// </summary>
        private System.DateTime _datDateDue;

        /// <summary>
        /// DateDue
        /// </summary>
        public System.DateTime datDateDue
        {
            get { return _datDateDue; }
            set { _datDateDue = value; }
        }

        private System.String _strFirstTaxYear;

        /// <summary>
        /// FirstTaxYear
        /// </summary>
        public System.String strFirstTaxYear
        {
            get { return _strFirstTaxYear; }
            set { _strFirstTaxYear = value; }
        }

        private System.String _strSecondTaxYear;

        /// <summary>
        /// SecondTaxYear
        /// </summary>
        public System.String strSecondTaxYear
        {
            get { return _strSecondTaxYear; }
            set { _strSecondTaxYear = value; }
        }

        private System.String _strBusinessName1;

        /// <summary>
        /// BusinessName1
        /// </summary>
        public System.String strBusinessName1
        {
            get { return _strBusinessName1; }
            set { _strBusinessName1 = value; }
        }

        private System.String _strBusinessName2;

        /// <summary>
        /// BusinessName2
        /// </summary>
        public System.String strBusinessName2
        {
            get { return _strBusinessName2; }
            set { _strBusinessName2 = value; }
        }

        /// <summary>
        /// Double is binary floating point, so 0.1 and 0.2 added together give 0.30000000000000004
        /// rather than 0.3; exact equality tests on sums of this field can fail.
        /// </summary>
        private System.Double _dblIncentiveAmount;

        /// <summary>
        /// IncentiveAmount
        /// </summary>
        public System.Double dblIncentiveAmount
        {
            get { return _dblIncentiveAmount; }
            set { _dblIncentiveAmount = value; }
        }

        /// <summary>
        /// Held apart from the amount as text; the class does not check that a currency is present
        /// when the amount is non-zero.
        /// </summary>
        private System.String _strIncentiveAmountCurrency;

        /// <summary>
        /// IncentiveAmountCurrency
        /// </summary>
        public System.String strIncentiveAmountCurrency
        {
            get { return _strIncentiveAmountCurrency; }
            set { _strIncentiveAmountCurrency = value; }
        }

        private System.Boolean _blnProcessed;

        /// <summary>
        /// Processed
        /// </summary>
        public System.Boolean blnProcessed
        {
            // The constructor sets this to false; changing it has no other effect, because the
            // setter only stores the value.
            get { return _blnProcessed; }
            set { _blnProcessed = value; }
        }

        /// <summary>
        /// Assigns every field explicitly, in declaration order, so a fresh instance holds no null
        /// strings; the three dates take the shared default constant.
        /// </summary>
        public Notifications()
        {
            _lngPKNotifications = 0;
            _lngFKCompany = 0;
            _datIssueDate = GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
            _datReceivedDate = GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
            _strTaxYearEnd = "";
            _lngFormType = 0;
            _lngSequenceNumber = 0;
            _strHeaderText = "";
            _strEmployerRef = "";
            _strName1 = "";
            _strName2 = "";
            _XMLFile = "";
            _strAORef = "";
            _strNotificationText = "";
            _strLiabilityType1 = "";
            _strLiabilityType2 = "";
            _strLiabilityType3 = "";
            _datDateDue = GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
            _strFirstTaxYear = "";
            _strSecondTaxYear = "";
            _strBusinessName1 = "";
            _strBusinessName2 = "";
            _dblIncentiveAmount = 0;
            _strIncentiveAmountCurrency = "";
            _blnProcessed = false;
        }
    }
}
