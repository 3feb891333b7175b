/*
 * Holds one contact record as plain storage: integer columns, name, email, telephone, company, and
 * a four-line address with postcode and country. Every private field is reached through a public
 * property with a direct get and set, with no validation of format or length. The constructor puts
 * 0 into every integer and an empty string into every text field, so a new object never yields
 * null until a caller assigns one.
 */
namespace IXVENOR.Lists.Table
{
    public class AEContact
    {
        #region private variables

        /// <summary>
        /// Each integer here starts at 0 from the constructor, so a freshly created contact and one
        /// whose columns really hold 0 look the same to any code reading these properties.
        /// </summary>
        private int _lngPKAEContact;
        private int _lngFKLUTitle;
        private int _lngContactType;
        private string _strSurname;
        private string _strForename;
        private string _strEmail;
        private string _strTelephoneNumber;
        private string _strCompanyName;
        /// <summary>
        /// The address is kept as four separate lines plus postcode and country rather than one
        /// block, so each line is stored and read on its own and any of them may be empty.
        /// </summary>
        private string _strAddress1;
        private string _strAddress2;
        private string _strAddress3;
        private string _strAddress4;
        private string _strPostcode;
        private string _strCountry;
        private int _lngFKCompany;
        private int _lngWPKAEContact;
        /// <summary>
        /// lngenmPortalRowStatus is kept as a plain int, so nothing in this class limits it to a
        /// defined set of values; any integer assigned is stored unchanged.
        /// </summary>
        private int _lngenmPortalRowStatus;
        private int _lngFKAEContactPreviousYear;

        #endregion private variables.

        #region public variables

        public int lngPKAEContact { get { return _lngPKAEContact; } set { _lngPKAEContact = value; } }
        public int lngFKLUTitle { get { return _lngFKLUTitle; } set { _lngFKLUTitle = value; } }
        public int lngContactType { get { return _lngContactType; } set { _lngContactType = value; } }
        public string strSurname { get { return _strSurname; } set { _strSurname = value; } }
        public string strForename { get { return _strForename; } set { _strForename = value; } }
        public string strEmail { get { return _strEmail; } set { _strEmail = value; } }
        public string strTelephoneNumber { get { return _strTelephoneNumber; } set { _strTelephoneNumber = value; } }
        public string strCompanyName { get { return _strCompanyName; } set { _strCompanyName = value; } }
        public string strAddress1 { get { return _strAddress1; } set { _strAddress1 = value; } }
        public string strAddress2 { get { return _strAddress2; } set { _strAddress2 = value; } }
        public string strAddress3 { get { return _strAddress3; } set { _strAddress3 = value; } }
        public string strAddress4 { get { return _strAddress4; } set { _strAddress4 = value; } }
        public string strPostcode { get { return _strPostcode; } set { _strPostcode = value; } }
        public string strCountry { get { return _strCountry; } set { _strCountry = value; } }
        public int lngFKCompany { get { return _lngFKCompany; } set { _lngFKCompany = value; } }
        public int lngWPKAEContact { get { return _lngWPKAEContact; } set { _lngWPKAEContact = value; } }
        public int lngenmPortalRowStatus { get { return _lngenmPortalRowStatus; } set { _lngenmPortalRowStatus = value; } }
        public int lngFKAEContactPreviousYear { get { return _lngFKAEContactPreviousYear; } set { _lngFKAEContactPreviousYear = value; } }

        #endregion public variables


        /// <summary>
        /// Constructor
        /// </summary>
        public AEContact()
        {
            // Strings start as empty rather than null, so they can be concatenated or written out
            // before being assigned; lngFKAEContactPreviousYear also starts at 0, like the other
            // integers.
            _lngPKAEContact = 0;
            _lngFKLUTitle = 0;
            _lngContactType = 0;
            _strSurname = "";
            _strForename = "";
            _strEmail = "";
            _strTelephoneNumber = "";
            _strCompanyName = "";
            _strAddress1 = "";
            _strAddress2 = "";
            _strAddress3 = "";
            _strAddress4 = "";
            _strPostcode = "";
            _strCountry = "";
            _lngFKCompany = 0;
            _lngWPKAEContact = 0;
            _lngenmPortalRowStatus = 0;
            _lngFKAEContactPreviousYear = 0;
        }


    }
}
