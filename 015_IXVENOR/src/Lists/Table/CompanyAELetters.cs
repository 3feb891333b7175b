/*
 * Holds one record as thirteen public properties: eight Int32 values, three Boolean flags and two
 * strings. Every property is a bare get/set with no checks, so the class only carries values
 * between the code that fills it and the code that reads it. It has no methods and shares no
 * state. The constructor puts every property in a known starting state, and callers may then set
 * the rest in any order.
 */
using System;
using System.Data.SqlClient;

namespace IXVENOR.Lists.Table
{
    public class CompanyAELetters
    {
        // Private variables
        private Int32 _lngPKCompanyAELetters;
        /// <summary>
        /// Each backing field below is read and written only by its matching property, so a
        /// property and its field always hold the same value.
        /// </summary>
        private Int32 _lngFKPensionFund;
        private Int32 _lngFKCompany;
        private Int32 _lngFKGeneralAEQueries;
        private Int32 _lngFKSignatoryAELetters;
        private Int32 _lngFKEmpOptOut;
        private Int32 _lngFKEmpOptIn;
        private Boolean _blnApplyDCPhasing;
        private String _strHowToOptOut;
        private String _strHowToOptInNewEmp;
        private Boolean _blnEmpRejoinOnceIn12months;
        private Boolean _blnEmailLettersToEmployees;

        public Int32 lngPKCompanyAELetters
        {
            get { return _lngPKCompanyAELetters; }
            set { _lngPKCompanyAELetters = value; }
        }

        public Int32 lngFKPensionFund
        {
            get { return _lngFKPensionFund; }
            set { _lngFKPensionFund = value; }
        }

        public Int32 lngFKCompany
        {
            get { return _lngFKCompany; }
            set { _lngFKCompany = value; }
        }

        public Int32 lngFKGeneralAEQueries
        {
            get { return _lngFKGeneralAEQueries; }
            set { _lngFKGeneralAEQueries = value; }
        }

        public Int32 lngFKSignatoryAELetters
        {
            get { return _lngFKSignatoryAELetters; }
            set { _lngFKSignatoryAELetters = value; }
        }

        public Int32 lngFKEmpOptOut
        {
            get { return _lngFKEmpOptOut; }
            set { _lngFKEmpOptOut = value; }
        }

        public Int32 lngFKEmpOptIn
        {
            get { return _lngFKEmpOptIn; }
            set { _lngFKEmpOptIn = value; }
        }

        public Boolean blnApplyDCPhasing
        {
            get { return _blnApplyDCPhasing; }
            set { _blnApplyDCPhasing = value; }
        }

        public String strHowToOptOut
        {
            get { return _strHowToOptOut; }
            set { _strHowToOptOut = value; }
        }

        public String strHowToOptInNewEmp
        {
            get { return _strHowToOptInNewEmp; }
            set { _strHowToOptInNewEmp = value; }
        }

        public Boolean blnEmpRejoinOnceIn12months
        {
            get { return _blnEmpRejoinOnceIn12months; }
            set { _blnEmpRejoinOnceIn12months = value; }
        }

        public Boolean blnEmailLettersToEmployees
        {
            get { return _blnEmailLettersToEmployees; }
            set { _blnEmailLettersToEmployees = value; }
        }

        /// <summary>
        /// This is an auto-property with no named backing field, so code inside the class can reach
        /// it only through the property.
        /// </summary>
        public Int32 lngFKCompanyAELettersPreviousYear { get; set; }

        /// <summary>
        /// Initializes a new instance of the CompanyAELetters class.
        /// </summary>
        public CompanyAELetters()
        {
            // The Int32 and Boolean assignments repeat the defaults the runtime already gives
            // fields (0 and false), so they spell out the starting state rather than change it.
            lngPKCompanyAELetters = 0;
            lngFKPensionFund = 0;
            lngFKCompany = 0;
            lngFKGeneralAEQueries = 0;
            lngFKSignatoryAELetters = 0;
            lngFKEmpOptOut = 0;
            lngFKEmpOptIn = 0;
            blnApplyDCPhasing = false;
            // These two lines matter: without them both strings would start as null, and code that
            // read strHowToOptOut or strHowToOptInNewEmp before any assignment would get null
            // instead of an empty string; the setters still accept null later.
            strHowToOptOut = "";
            strHowToOptInNewEmp = "";
            blnEmpRejoinOnceIn12months = false;
            blnEmailLettersToEmployees = false;
            lngFKCompanyAELettersPreviousYear = 0;
        }
    }
}
