/*
 * Holds one registration record: a sender id, an authentication value, an email address, agent id,
 * company, four agent address lines, postcode, country and default currency. Alongside these sit
 * integer keys named for the row, a contact, LUSender and a previous year. Properties are bare
 * get/set pairs with no trimming, length checks or format checks. The constructor sets every
 * string to empty and every integer to 0.
 */
namespace IXVENOR.Lists.Table
{
    public class FBIRegistration
    {
        private int _lngPKFBIRegistration;
        private int _lngFKContact;
        private string _strSenderId;
        private string _strAuthenicationValue;
        private string _strEmailAddress;
        private string _strAgentID;
        private string _strCompany;
        /// <summary>
        /// The agent address is kept as four separate lines plus postcode and country. There is no
        /// combined address property, so callers join the lines themselves, and any of them may be
        /// empty.
        /// </summary>
        private string _strAgentAddressLine1;
        private string _strAgentAddressLine2;
        private string _strAgentAddressLine3;
        private string _strAgentAddressLine4;
        private string _strAgentPostCode;
        private string _strAgentCountry;
        private string _strDefaultCurrency;
        /// <summary>
        /// lngFKLUSender is a plain int. This class neither loads an LUSender object nor checks
        /// that the number matches one, and a fresh object holds 0.
        /// </summary>
        private int _lngFKLUSender;
        private int _lngFKFBIRegistrationPreviousYear;

        public int lngPKFBIRegistration
        {
            get { return _lngPKFBIRegistration; }
            set { _lngPKFBIRegistration = value; }
        }

        public int lngFKContact
        {
            get { return _lngFKContact; }
            set { _lngFKContact = value; }
        }

        public string strSenderId
        {
            get { return _strSenderId; }
            set { _strSenderId = value; }
        }

        public string strAuthenicationValue
        {
            get { return _strAuthenicationValue; }
            set { _strAuthenicationValue = value; }
        }

        public string strEmailAddress
        {
            get { return _strEmailAddress; }
            set { _strEmailAddress = value; }
        }

        public string strAgentID
        {
            get { return _strAgentID; }
            set { _strAgentID = value; }
        }

        public string strCompany
        {
            get { return _strCompany; }
            set { _strCompany = value; }
        }

        public string strAgentAddressLine1
        {
            get { return _strAgentAddressLine1; }
            set { _strAgentAddressLine1 = value; }
        }

        public string strAgentAddressLine2
        {
            get { return _strAgentAddressLine2; }
            set { _strAgentAddressLine2 = value; }
        }

        public string strAgentAddressLine3
        {
            get { return _strAgentAddressLine3; }
            set { _strAgentAddressLine3 = value; }
        }

        public string strAgentAddressLine4
        {
            get { return _strAgentAddressLine4; }
            set { _strAgentAddressLine4 = value; }
        }

        public string strAgentPostCode
        {
            get { return _strAgentPostCode; }
            set { _strAgentPostCode = value; }
        }

        public string strAgentCountry
        {
            get { return _strAgentCountry; }
            set { _strAgentCountry = value; }
        }

        public string strDefaultCurrency
        {
            get { return _strDefaultCurrency; }
            set { _strDefaultCurrency = value; }
        }

        public int lngFKLUSender
        {
            get { return _lngFKLUSender; }
            set { _lngFKLUSender = value; }
        }

        public int lngFKFBIRegistrationPreviousYear
        {
            get { return _lngFKFBIRegistrationPreviousYear; }
            set { _lngFKFBIRegistrationPreviousYear = value; }
        }

        /// <summary>
        /// Every string starts empty rather than null, so callers can put any property straight
        /// into a message or a parameter without a null check.
        /// </summary>
        public FBIRegistration()
        {
            lngPKFBIRegistration = 0;
            lngFKContact = 0;
            strSenderId = "";
            strAuthenicationValue = "";
            strEmailAddress = "";
            strAgentID = "";
            strCompany = "";
            strAgentAddressLine1 = "";
            strAgentAddressLine2 = "";
            strAgentAddressLine3 = "";
            strAgentAddressLine4 = "";
            strAgentPostCode = "";
            strAgentCountry = "";
            strDefaultCurrency = "";
            lngFKLUSender = 0;
            lngFKFBIRegistrationPreviousYear = 0;
        }
    }
}
