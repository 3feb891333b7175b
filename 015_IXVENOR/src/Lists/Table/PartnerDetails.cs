/*
 * Stores one partner detail row tied to an employee through lngFKEmployee. The row holds the
 * names, a four-line home address with a post code, strNINumber, an employer name with its own
 * four-line address and post code, a deceased flag with a date, and a previous-year link. Every
 * value sits in a private field behind a get/set property that does no validation. The constructor
 * fills every text field with an empty string and sets the date to the shared default from
 * clsDefaultColumnValues, so a fresh object holds no null strings.
 */
using GalneRen.Generic.Constants;
using System;
 
namespace IXVENOR.Lists.Table
{
    public class PartnerDetails
    {
        private int intpkpartnerdetails;
        private int intfkemployee;
        private string strsurname;
        private string strforenames;
        private string straddress1;
        private string straddress2;
        private string straddress3;
        private string straddress4;
        private string strninumber;
        private string stremployerscompanyname;
        private string stremployeraddress1;
        private string stremployeraddress2;
        private string stremployeraddress3;
        private string stremployeraddress4;
        /// <summary>
        /// blndeceased and dtmdateofdeath are independent fields. Nothing here keeps the date in
        /// step with the flag, so a false flag can sit beside any date and a true flag beside the
        /// default date.
        /// </summary>
        private bool blndeceased;
        private DateTime dtmdateofdeath;
        private string strpostcode;
        private string stremployerspostcode;
        private int intfkpartnerdetailspreviousyear;

        public int lngPKPartnerDetails
        {
            get { return intpkpartnerdetails; }
            set { intpkpartnerdetails = value; }
        }
        public int lngFKEmployee
        {
            get { return intfkemployee; }
            set { intfkemployee = value; }
        }
        public string strSurname
        {
            get { return strsurname; }
            set { strsurname = value; }
        }
        public string strForenames
        {
            get { return strforenames; }
            set { strforenames = value; }
        }
        public string strAddress1
        {
            get { return straddress1; }
            set { straddress1 = value; }
        }
        public string strAddress2
        {
            get { return straddress2; }
            set { straddress2 = value; }
        }
        public string strAddress3
        {
            get { return straddress3; }
            set { straddress3 = value; }
        }
        public string strAddress4
        {
            get { return straddress4; }
            set { straddress4 = value; }
        }
        public string strNINumber
        {
            get { return strninumber; }
            set { strninumber = value; }
        }
        public string strEmployersCompanyName
        {
            get { return stremployerscompanyname; }
            set { stremployerscompanyname = value; }
        }
        public string strEmployerAddress1
        {
            get { return stremployeraddress1; }
            set { stremployeraddress1 = value; }
        }
        public string strEmployerAddress2
        {
            get { return stremployeraddress2; }
            set { stremployeraddress2 = value; }
        }
        public string strEmployerAddress3
        {
            get { return stremployeraddress3; }
            set { stremployeraddress3 = value; }
        }
        public string strEmployerAddress4
        {
            get { return stremployeraddress4; }
            set { stremployeraddress4 = value; }
        }
        public bool blnDeceased
        {
            get { return blndeceased; }
            set { blndeceased = value; }
        }
        public DateTime dtmDateOfDeath
        {
            get { return dtmdateofdeath; }
            set { dtmdateofdeath = value; }
        }
        public string strPostCode
        {
            get { return strpostcode; }
            set { strpostcode = value; }
        }
        /// <summary>
        /// The public name strEmployerPostCode is backed by the field stremployerspostcode, so a
        /// text search for one spelling will not find the other.
        /// </summary>
        public string strEmployerPostCode
        {
            get { return stremployerspostcode; }
            set { stremployerspostcode = value; }
        }
        public int lngFKPartnerDetailsPreviousYear
        {
            get { return intfkpartnerdetailspreviousyear; }
            set { intfkpartnerdetailspreviousyear = value; }
        }
        /// <summary>
        /// Assigns all nineteen properties. Ints get 0 and the flag gets false, which match their
        /// type defaults, while the strings get an empty string instead of null.
        /// </summary>
        public PartnerDetails()
        {
            lngPKPartnerDetails = 0;
            lngFKEmployee = 0;
            strSurname = "";
            strForenames = "";
            strAddress1 = "";
            strAddress2 = "";
            strAddress3 = "";
            strAddress4 = "";
            strNINumber = "";
            strEmployersCompanyName = "";
            strEmployerAddress1 = "";
            strEmployerAddress2 = "";
            strEmployerAddress3 = "";
            strEmployerAddress4 = "";
            blnDeceased = false;
            // The date starts at the shared constant, so an untouched date equals
            // clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING, and code that checks for a missing
            // date must compare against that constant.
            dtmDateOfDeath = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
            strPostCode = "";
            strEmployerPostCode = "";
            lngFKPartnerDetailsPreviousYear = 0;
        }
    }
}
