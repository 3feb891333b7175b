/*
 * Holds one notification update record as a flat data object, with twenty-four private fields each
 * exposed through a pass-through property. The constructor gives every member a starting value:
 * ints and doubles get 0, strings get "", and blnProcessed gets false. All five DateTime members
 * get the shared dtm_DEFAULT_VALUE_SETTING constant rather than the runtime default for DateTime,
 * and the using System directive is needed for that type. Nothing in the class parses XMLFile or
 * fills the other fields from it, and no member sets blnProcessed on its own.
 */
using System;

namespace IXVENOR.Lists.Table
{
    /// <summary>
    /// Auto generated code.
    /// </summary>
    public class NotificationUpdate
    {
        // Private variable definitions

        private int lngPKNotificationUpdateField;
        private int lngFKEmployeeField;
        private DateTime datIssueDateField;
        private DateTime datReceivedDateField;
        private string strTaxYearEndField;
        private int lngFormTypeField;
        /// <summary>
        /// lngSequenceNumber and lngFormType are plain ints that start at 0 and have no range
        /// check.
        /// </summary>
        private int lngSequenceNumberField;
        private string strEmployerRefField;
        private string strTitleField;
        private string strForenamesField;
        private string strSurnameField;
        private string strNINOField;
        private string strWorksNumberField;
        private DateTime datEffectiveDateField;
        private string strTaxCodeField;
        /// <summary>
        /// strWeek1Month1Indicator is a string, not a bool, so it starts as "" and accepts any
        /// text.
        /// </summary>
        private string strWeek1Month1IndicatorField;
        /// <summary>
        /// Each previous total is a double paired with its own currency string. The two are set
        /// independently, so an amount can sit beside an empty currency, as on a new object where
        /// the amount is 0 and the currency is "".
        /// </summary>
        private double dblTotalPreviousPayField;
        private string strTotalPreviousPayCurrencyField;
        private double dblTotalPreviousTaxField;
        private string strTotalPreviousTaxCurrencyField;
        private string XMLFileField;
        private DateTime dtmStudentLoanStartDateField;
        /// <summary>
        /// The student loan start and stop dates are separate fields with no ordering check, so a
        /// stop date earlier than the start date is stored as given.
        /// </summary>
        private DateTime dtmSLoanStopDateField;
        /// <summary>
        /// blnProcessed starts false on every new object, and only a setter call changes it.
        /// </summary>
        private bool blnProcessedField;


        // Public properties definitions

        public int lngPKNotificationUpdate { get { return lngPKNotificationUpdateField; } set { lngPKNotificationUpdateField = value; } }
        public int lngFKEmployee { get { return lngFKEmployeeField; } set { lngFKEmployeeField = value; } }
        public DateTime datIssueDate { get { return datIssueDateField; } set { datIssueDateField = value; } }
        public DateTime datReceivedDate { get { return datReceivedDateField; } set { datReceivedDateField = value; } }
        public string strTaxYearEnd { get { return strTaxYearEndField; } set { strTaxYearEndField = value; } }
        public int lngFormType { get { return lngFormTypeField; } set { lngFormTypeField = value; } }
        public int lngSequenceNumber { get { return lngSequenceNumberField; } set { lngSequenceNumberField = value; } }
        public string strEmployerRef { get { return strEmployerRefField; } set { strEmployerRefField = value; } }
        public string strTitle { get { return strTitleField; } set { strTitleField = value; } }
        public string strForenames { get { return strForenamesField; } set { strForenamesField = value; } }
        public string strSurname { get { return strSurnameField; } set { strSurnameField = value; } }
        public string strNINO { get { return strNINOField; } set { strNINOField = value; } }
        public string strWorksNumber { get { return strWorksNumberField; } set { strWorksNumberField = value; } }
        public DateTime datEffectiveDate { get { return datEffectiveDateField; } set { datEffectiveDateField = value; } }
        public string strTaxCode { get { return strTaxCodeField; } set { strTaxCodeField = value; } }
        public string strWeek1Month1Indicator { get { return strWeek1Month1IndicatorField; } set { strWeek1Month1IndicatorField = value; } }
        public double dblTotalPreviousPay { get { return dblTotalPreviousPayField; } set { dblTotalPreviousPayField = value; } }
        public string strTotalPreviousPayCurrency { get { return strTotalPreviousPayCurrencyField; } set { strTotalPreviousPayCurrencyField = value; } }
        public double dblTotalPreviousTax { get { return dblTotalPreviousTaxField; } set { dblTotalPreviousTaxField = value; } }
        public string strTotalPreviousTaxCurrency { get { return strTotalPreviousTaxCurrencyField; } set { strTotalPreviousTaxCurrencyField = value; } }
        public string XMLFile { get { return XMLFileField; } set { XMLFileField = value; } }
        public DateTime dtmStudentLoanStartDate { get { return dtmStudentLoanStartDateField; } set { dtmStudentLoanStartDateField = value; } }
        public DateTime dtmSLoanStopDate { get { return dtmSLoanStopDateField; } set { dtmSLoanStopDateField = value; } }
        public bool blnProcessed { get { return blnProcessedField; } set { blnProcessedField = value; } }


        /// <summary>
        /// Auto generated constructor
        /// </summary>
        public NotificationUpdate()
        {
            //Clear or initialise all inputs
            lngPKNotificationUpdate = 0;
            lngFKEmployee = 0;
            // Using the shared constant means a date that was never assigned equals
            // dtm_DEFAULT_VALUE_SETTING, which is the value to compare against when testing for an
            // unset date.
            datIssueDate = GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
            datReceivedDate = GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
            strTaxYearEnd = "";
            lngFormType = 0;
            lngSequenceNumber = 0;
            strEmployerRef = "";
            strTitle = "";
            strForenames = "";
            strSurname = "";
            strNINO = "";
            strWorksNumber = "";
            datEffectiveDate = GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
            strTaxCode = "";
            strWeek1Month1Indicator = "";
            dblTotalPreviousPay = 0;
            strTotalPreviousPayCurrency = "";
            dblTotalPreviousTax = 0;
            strTotalPreviousTaxCurrency = "";
            XMLFile = "";
            dtmStudentLoanStartDate = GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
            dtmSLoanStopDate = GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
            blnProcessed = false;

        }


    }//end of class NotificationUpdate

}//end of Namespace
