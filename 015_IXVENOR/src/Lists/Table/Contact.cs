/*
 * Carries one contact record as a flat set of values: name, email, telephone and fax details,
 * company and address lines, display and email texts, and invoice settings. Each property reads
 * and writes only its own backing field, with no checks, conversion or link to any other property,
 * so one value can change without touching the rest. The constructor gives every string an empty
 * value, every integer zero and every flag false. Callers fill in the real values afterwards
 * through the setters.
 */
using System.Xml.Serialization;

namespace IXVENOR.Lists.Table
{
    public class Contact
    {

        #region Members
        /// <summary>
        /// Integer members stay zero until a caller sets them, and this class gives zero no special
        /// meaning of its own.
        /// </summary>
        int _lngPKContact;
        int _lngFKLUTitle;
        string _strSurname;
        string _strForename;
        string _strEmail;
        string _strEmailType;
        bool _blnEmailPreferred;
        /// <summary>
        /// The telephone group and the fax group below have the same five parts in the same order:
        /// number, mobile flag, type text, preferred flag and extension. The email group has only
        /// address, type and preferred flag.
        /// </summary>
        string _strTelephoneNumber;
        bool _blnTelephoneMobile;
        string _strTelephoneType;
        bool _blnTelephonePreferred;
        string _strTelephoneExtension;
        string _strFaxNumber;
        bool _blnFaxMobile;
        string _strFaxType;
        bool _blnFaxPreferred;
        string _strFaxExtension;
        bool _blnBureau;
        string _strCompanyName;
        string _strBacsNo;
        /// <summary>
        /// These are four separate address lines plus postcode and country. None of them is joined
        /// or checked here, so any may stay empty.
        /// </summary>
        string _strAddress1;
        string _strAddress2;
        string _strAddress3;
        string _strAddress4;
        string _strPostcode;
        string _strCountry;
        string _strLogoLocation;
        string _strWebsite;
        string _strWorkTimes;
        string _strSignature;
        string _strFooter;
        string _strEmailSubject;
        string _strEmailMessage;
        string _strCompanyEmailSubject;
        string _strCompanyEmailMessage;
        /// <summary>
        /// Prefix, suffix and seed are stored side by side, but nothing in this class combines them
        /// into an invoice number or advances the seed.
        /// </summary>
        string _strInvoicePrefix;
        string _strInvoiceSuffix;
        int _lngInvoiceNumberSeed;
        string _strCompaniesHouseNumber;
        string _strVATNo;
        string _strInvoicePaymentMessage;
        string _strInvoiceFooter;
        /// <summary>
        /// lngFKPriceList and lngFKContactPreviousYear are bare integers, and this class stores
        /// them without looking up or checking what they refer to.
        /// </summary>
        int _lngFKPriceList;
        string _strInvoiceLogoLocation;
        int _lngFKContactPreviousYear;
        #endregion


        #region Properties
        /// <summary>
        /// All properties below are pass-through accessors. A setter stores exactly what it is
        /// given, including null or an empty string, and a getter hands it back unchanged.
        /// </summary>
        public int lngPKContact { get { return _lngPKContact; } set { _lngPKContact = value; } }

        public int lngFKLUTitle { get { return _lngFKLUTitle; } set { _lngFKLUTitle = value; } }

        public string strSurname { get { return _strSurname; } set { _strSurname = value; } }

        public string strForename { get { return _strForename; } set { _strForename = value; } }

        public string strEmail { get { return _strEmail; } set { _strEmail = value; } }

        public string strEmailType { get { return _strEmailType; } set { _strEmailType = value; } }

        /// <summary>
        /// The preferred flags for email, telephone and fax are independent bools, so more than one
        /// can be true at once, and nothing here keeps them exclusive.
        /// </summary>
        public bool blnEmailPreferred { get { return _blnEmailPreferred; } set { _blnEmailPreferred = value; } }

        public string strTelephoneNumber { get { return _strTelephoneNumber; } set { _strTelephoneNumber = value; } }

        public bool blnTelephoneMobile { get { return _blnTelephoneMobile; } set { _blnTelephoneMobile = value; } }

        public string strTelephoneType { get { return _strTelephoneType; } set { _strTelephoneType = value; } }

        public bool blnTelephonePreferred { get { return _blnTelephonePreferred; } set { _blnTelephonePreferred = value; } }

        public string strTelephoneExtension { get { return _strTelephoneExtension; } set { _strTelephoneExtension = value; } }

        public string strFaxNumber { get { return _strFaxNumber; } set { _strFaxNumber = value; } }

        public bool blnFaxMobile { get { return _blnFaxMobile; } set { _blnFaxMobile = value; } }

        public string strFaxType { get { return _strFaxType; } set { _strFaxType = value; } }

        public bool blnFaxPreferred { get { return _blnFaxPreferred; } set { _blnFaxPreferred = value; } }

        public string strFaxExtension { get { return _strFaxExtension; } set { _strFaxExtension = value; } }

        public bool blnBureau { get { return _blnBureau; } set { _blnBureau = value; } }

        public string strCompanyName { get { return _strCompanyName; } set { _strCompanyName = value; } }

        public string strBacsNo { get { return _strBacsNo; } set { _strBacsNo = value; } }

        public string strAddress1 { get { return _strAddress1; } set { _strAddress1 = value; } }

        public string strAddress2 { get { return _strAddress2; } set { _strAddress2 = value; } }

        public string strAddress3 { get { return _strAddress3; } set { _strAddress3 = value; } }

        public string strAddress4 { get { return _strAddress4; } set { _strAddress4 = value; } }

        public string strPostcode { get { return _strPostcode; } set { _strPostcode = value; } }

        public string strCountry { get { return _strCountry; } set { _strCountry = value; } }

        public string strLogoLocation { get { return _strLogoLocation; } set { _strLogoLocation = value; } }

        public string strWebsite { get { return _strWebsite; } set { _strWebsite = value; } }

        public string strWorkTimes { get { return _strWorkTimes; } set { _strWorkTimes = value; } }

        public string strSignature { get { return _strSignature; } set { _strSignature = value; } }

        public string strFooter { get { return _strFooter; } set { _strFooter = value; } }

        public string strEmailSubject { get { return _strEmailSubject; } set { _strEmailSubject = value; } }
        
        public string strEmailMessage { get { return _strEmailMessage; } set { _strEmailMessage = value; } }

        public string strCompanyEmailSubject { get { return _strCompanyEmailSubject; } set { _strCompanyEmailSubject = value; } }
       
        public string strCompanyEmailMessage { get { return _strCompanyEmailMessage; } set { _strCompanyEmailMessage = value; } }

        public string strInvoicePrefix { get { return _strInvoicePrefix; } set { _strInvoicePrefix = value; } }

        public string strInvoiceSuffix { get { return _strInvoiceSuffix; } set { _strInvoiceSuffix = value; } }

        /// <summary>
        /// Any int is accepted here, including zero or a negative value, and the seed is never
        /// incremented by this class.
        /// </summary>
        public int lngInvoiceNumberSeed { get { return _lngInvoiceNumberSeed; } set { _lngInvoiceNumberSeed = value; } }

        public string strCompaniesHouseNumber { get { return _strCompaniesHouseNumber; } set { _strCompaniesHouseNumber = value; } }

        public string strVATNo { get { return _strVATNo; } set { _strVATNo = value; } }

        public string strInvoicePaymentMessage { get { return _strInvoicePaymentMessage; } set { _strInvoicePaymentMessage = value; } }

        public string strInvoiceFooter { get { return _strInvoiceFooter; } set { _strInvoiceFooter = value; } }

        public int lngFKPriceList { get { return _lngFKPriceList; } set { _lngFKPriceList = value; } }

        public string strInvoiceLogoLocation { get { return _strInvoiceLogoLocation; } set { _strInvoiceLogoLocation = value; } }

        public int lngFKContactPreviousYear { get { return _lngFKContactPreviousYear; } set { _lngFKContactPreviousYear = value; } }


        #endregion




        #region Constructor
        /// <summary>
        /// Assigns through the properties rather than the fields, so any logic later added to a
        /// setter would also run during construction.
        /// </summary>
        public Contact()
        {
            // The zero and false assignments repeat the language defaults for int and bool fields,
            // but the empty-string assignments matter. Without them every string property would
            // start as null, and a caller reading one before setting it would get null.
            this.lngPKContact = 0;
            this.lngFKLUTitle = 0;
            this.strSurname = "";
            this.strForename = "";
            this.strEmail = "";
            this.strEmailType = "";
            this.blnEmailPreferred = false;
            this.strTelephoneNumber = "";
            this.blnTelephoneMobile = false;
            this.strTelephoneType = "";
            this.blnTelephonePreferred = false;
            this.strTelephoneExtension = "";
            this.strFaxNumber = "";
            this.blnFaxMobile = false;
            this.strFaxType = "";
            this.blnFaxPreferred = false;
            this.strFaxExtension = "";
            this.blnBureau = false;
            this.strCompanyName = "";
            this.strBacsNo = "";
            this.strAddress1 = "";
            this.strAddress2  = "";
            this.strAddress3 = "";
            this.strAddress4 = "";
            this.strPostcode = "";
            this.strCountry = "";
            this.strLogoLocation = "";
            this.strWebsite = "";
            this.strWorkTimes = "";
            this.strSignature = "";
            this.strFooter = "";
            this.strEmailSubject = "";
            this.strEmailMessage = "";
            this.strCompanyEmailSubject = "";
            this.strCompanyEmailMessage = "";
            this.strInvoicePrefix = "";
            this.strInvoiceSuffix  = "";
            this.lngInvoiceNumberSeed = 0;
            this.strCompaniesHouseNumber = "";
            this.strVATNo = "";
            this.strInvoicePaymentMessage = "";
            this.strInvoiceFooter = "";
            this.lngFKPriceList = 0;
            this.strInvoiceLogoLocation = "";
            // This is the last assignment, and with it every one of the forty-five members
            // declared above has an explicit starting value.
            this.lngFKContactPreviousYear = 0;
        }
        #endregion


    }
}
