/*
 * Holds one P38A record, tied to a company by the int lngFKCompany, as plain data with eighteen
 * pass-through properties over private fields. The constructor resets the four ints and
 * dblTotalPay to 0, the eleven strings to empty, and both dates to the shared
 * dtm_DEFAULT_VALUE_SETTING constant, which is why System is imported for DateTime. No member
 * validates names, address lines or the date range.
 */
using System;

namespace IXVENOR.Lists.Table
{
    /// <summary>
    /// Auto generated code.
    /// </summary>
    public class P38A
    {
        // Private variable definitions

        private int lngPKP38AField;
        private int lngFKCompanyField;
        private string strSurnameField;
        private string strForenamesField;
        /// <summary>
        /// The address is split over four separate strings plus postcode and country. Each starts
        /// empty and is set on its own, so unused lines stay "" unless a caller assigns null.
        /// </summary>
        private string strAddress1Field;
        private string strAddress2Field;
        private string strAddress3Field;
        private string strAddress4Field;
        private string strPostcodeField;
        private string strCountryField;
        /// <summary>
        /// strNINumber is free text with no format check, and it starts as "".
        /// </summary>
        private string strNINumberField;
        private string strWorkTypeField;
        private DateTime dtmStartDateField;
        /// <summary>
        /// dtmEndDate is not checked against dtmStartDate. Both begin at the same default constant,
        /// so a new object has equal start and end dates.
        /// </summary>
        private DateTime dtmEndDateField;
        /// <summary>
        /// dblTotalPay starts at 0 and takes any double, including a negative value.
        /// </summary>
        private double dblTotalPayField;
        private string strSectionField;
        /// <summary>
        /// lngFKP38ACorrelationID and lngFKP38APreviousYear are plain ints set to 0 on
        /// construction, and nothing here resolves them to other P38A objects.
        /// </summary>
        private int lngFKP38ACorrelationIDField;
        private int lngFKP38APreviousYearField;


        // Public properties definitions

        public int lngPKP38A { get { return lngPKP38AField; } set { lngPKP38AField = value; } }
        public int lngFKCompany { get { return lngFKCompanyField; } set { lngFKCompanyField = value; } }
        public string strSurname { get { return strSurnameField; } set { strSurnameField = value; } }
        public string strForenames { get { return strForenamesField; } set { strForenamesField = value; } }
        public string strAddress1 { get { return strAddress1Field; } set { strAddress1Field = value; } }
        public string strAddress2 { get { return strAddress2Field; } set { strAddress2Field = value; } }
        public string strAddress3 { get { return strAddress3Field; } set { strAddress3Field = value; } }
        public string strAddress4 { get { return strAddress4Field; } set { strAddress4Field = value; } }
        public string strPostcode { get { return strPostcodeField; } set { strPostcodeField = value; } }
        public string strCountry { get { return strCountryField; } set { strCountryField = value; } }
        public string strNINumber { get { return strNINumberField; } set { strNINumberField = value; } }
        public string strWorkType { get { return strWorkTypeField; } set { strWorkTypeField = value; } }
        public DateTime dtmStartDate { get { return dtmStartDateField; } set { dtmStartDateField = value; } }
        public DateTime dtmEndDate { get { return dtmEndDateField; } set { dtmEndDateField = value; } }
        public double dblTotalPay { get { return dblTotalPayField; } set { dblTotalPayField = value; } }
        public string strSection { get { return strSectionField; } set { strSectionField = value; } }
        public int lngFKP38ACorrelationID { get { return lngFKP38ACorrelationIDField; } set { lngFKP38ACorrelationIDField = value; } }
        public int lngFKP38APreviousYear { get { return lngFKP38APreviousYearField; } set { lngFKP38APreviousYearField = value; } }


        /// <summary>
        /// Auto generated constructor
        /// </summary>
        public P38A()
        {
            //Clear or initialise all inputs
            lngPKP38A = 0;
            lngFKCompany = 0;
            strSurname = "";
            strForenames = "";
            strAddress1 = "";
            strAddress2 = "";
            strAddress3 = "";
            strAddress4 = "";
            strPostcode = "";
            strCountry = "";
            strNINumber = "";
            strWorkType = "";
            dtmStartDate = GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
            dtmEndDate = GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
            dblTotalPay = 0;
            strSection = "";
            lngFKP38ACorrelationID = 0;
            lngFKP38APreviousYear = 0;

        }


    }//end of class P38A

}//end of Namespace
