/*
 * Holds one pension fund's settings as plain mutable state. It has sixty-four private fields, each
 * exposed through a public get/set property that stores and returns the value unchanged, and a
 * constructor that gives every field a starting value. Nothing here computes, validates or
 * cross-checks fields, so flags that ought to agree, percentages, limits and key values are all
 * left to the code that fills and reads the object. Dates start at the shared constant from
 * clsDefaultColumnValues, strings at empty, numbers at 0 and flags at false.
 */
using GalneRen.Generic.Constants;
using System;

namespace IXVENOR.Lists.Table
{
    /// <summary>
    /// The class declares no base type and is not partial, so the code here is the whole class;
    /// equality stays reference-based, and two instances with the same values are not equal.
    /// </summary>
    public class PensionFund
    {
        /// <summary>
        /// This is the record's own integer key. Like every lng field here it is a 32-bit int
        /// despite the prefix, and it stays 0 until a caller assigns it through lngPKPensionFund.
        /// </summary>
        private int _lngPKPensionFund;
        /// <summary>
        /// These are references to other records held as plain ints; nothing checks that a number
        /// points at an existing row, and a new object carries 0 in each.
        /// </summary>
        private int _lngFKCompany;
        private int _lngFKGeneralLedger;
        /// <summary>
        /// The name and reference are free text with no length or format check; both start as empty
        /// strings, not null.
        /// </summary>
        private string _strPensionFundName;
        private string _strSchemeRef;
        /// <summary>
        /// Two parallel groups follow, each made of a string, a suffix string and an int scheme
        /// type. The groups are stored separately, and filling one leaves the other at its empty or
        /// zero value.
        /// </summary>
        private string _strSCONCOMP;
        private string _strSCONCOMPSuffix;
        private int _lngSCONCOMPSchemeType;
        private string _strSCONCOSR;
        private string _strSCONCOSRSuffix;
        private int _lngSCONCOSRSchemeType;
        /// <summary>
        /// This flag and the int selection below are independent; choosing a selection value does
        /// not set the flag, and the reverse is also true.
        /// </summary>
        private bool _blnIRAPP;
        private int _lngECONSCONSelection;
        /// <summary>
        /// This general flag sits beside separate employee and employer flags further down
        /// (blnEeGrossLessBasicRateTax and blnErGrossLessBasicRateTax). All three are independent
        /// fields that this class does not keep in step, so callers must decide which one governs.
        /// </summary>
        private bool _blnGrossLessBasicRateTax;
        private bool _blnHoliday;
        /// <summary>
        /// The lock date and the lock owner string are set separately; clearing strLockedBy does
        /// not reset the date.
        /// </summary>
        private DateTime _dtmLockedDate;
        private string _strLockedBy;
        /// <summary>
        /// The creation and modification dates are not stamped automatically when a property
        /// changes, so dtmModificationDate moves only when a caller assigns it.
        /// </summary>
        private DateTime _dtmCreationDate;
        private DateTime _dtmModificationDate;
        private bool _blnEeGrossLessBasicRateTax;
        private bool _blnErGrossLessBasicRateTax;
        /// <summary>
        /// Ee and Er flags come in pairs throughout the class, one for each side. Each pair is two
        /// separate fields, so setting the employee flag leaves the employer flag as it was.
        /// </summary>
        private bool _blnEeCalcBetweenLELandUAP;
        private bool _blnErCalcBetweenLELandUAP;
        private bool _blnEeCalcBetweenLELandUEL;
        private bool _blnErCalcBetweenLELandUEL;
        private bool _blnErPaysEeNIRebate;
        /// <summary>
        /// These percentages are doubles with no range check. The class does not fix whether 5 or
        /// 0.05 means five percent, so writers and readers must use the same scale.
        /// </summary>
        private double _dblEePercentage;
        private double _dblErPercentage;
        private bool _blnEeAboveUEL;
        private bool _blnErAboveUEL;
        private bool _blnQualifyingScheme;
        /// <summary>
        /// The amount and the blnMaxContribution flag below are independent: the amount is kept
        /// when the flag is false, and the flag can be true while the amount is still 0.
        /// </summary>
        private double _dblMaximumContribution;
        private bool _blnNetPayArrangement;
        private bool _blnMaxContribution;
        private bool _blnEmployeeCalcBetweenAELowerAndUpper;
        private bool _blnErCalcBetweenAELowerAndUpper;
        /// <summary>
        /// The two minimums are separate doubles; nothing requires the total minimum to be at least
        /// the employee minimum.
        /// </summary>
        private double _dblMinEEContribution;
        private double _dblMinTotalContribution;
        /// <summary>
        /// This is another int reference; 0 is its value until a caller assigns a row.
        /// </summary>
        private int _lngFKBeneficiary;
        /// <summary>
        /// The default flag and the type number are independent. Several PensionFund objects can
        /// each have this flag set, because nothing here compares one instance with another.
        /// </summary>
        private bool _blnDefaultAEPension;
        private int _lngAEPensionType;
        private bool _blnSelfCertified;
        private bool _blnSalaryExchange;
        /// <summary>
        /// This amount is a double, with the same binary rounding as the other double fields.
        /// </summary>
        private double _dblErNICReinvestment;
        /// <summary>
        /// These three code strings are stored as given, and each starts empty.
        /// </summary>
        private string _strNOWPayCode;
        private string _strNOWERCode;
        private string _strNOWSchemeCode;
        private bool _blnPapdisFormat;
        /// <summary>
        /// Both are int references that default to 0.
        /// </summary>
        private int _lngFKAEGroup;
        private int _lngFKPaymentSource;
        private bool _blnUseQEDefinitionForPensionablePay;
        /// <summary>
        /// This int is a second key beside lngPKPensionFund. The two are stored independently, and
        /// neither is copied from the other.
        /// </summary>
        private int _lngWPKPensionFund;
        /// <summary>
        /// The lngenm fields hold their value as a plain int rather than an enum type, so any int
        /// is accepted and stored without error, including values outside the set the readers
        /// expect.
        /// </summary>
        private int _lngenmPortalRowStatus;
        /// <summary>
        /// The submission date and the acknowledgement id are separate fields. Recording one does
        /// not update the other, and the date starts at the shared constant while the id starts at
        /// 0.
        /// </summary>
        private DateTime _dtmSchemeSetupSubmissionSent;
        private int _lngAcknowledgementId;
        /// <summary>
        /// These two flags are plain booleans with no link to the submission fields around them.
        /// </summary>
        private bool _blnPensionSyncScopeSubmitted;
        private bool _blnUsePensionProviderAPI;
        /// <summary>
        /// This int reference to a submission record defaults to 0.
        /// </summary>
        private int _lngFKSchemeSetupSubmissionID;
        private int _lngenmPensionSchemeStatus;
        private int _lngenmEmployeeReferenceTypeForComms;
        /// <summary>
        /// This text is stored as given, with no format check.
        /// </summary>
        private string _strPensionSchemeRegistryNumber;
        /// <summary>
        /// This int reference to a fund row for a previous year is not checked, so it may hold any
        /// value, including this fund's own key.
        /// </summary>
        private int _lngFKPensionFundPreviousYear;
        private bool _blnReinvestAllEmployeeSavings;
        /// <summary>
        /// The string id is separate from the integer keys above and starts as an empty string.
        /// </summary>
        private string _strID;
        public int lngPKPensionFund
        {
            get
            {
                return _lngPKPensionFund;
            }
            set
            {
                _lngPKPensionFund = value;
            }
        }
        public int lngFKCompany
        {
            get
            {
                return _lngFKCompany;
            }
            set
            {
                _lngFKCompany = value;
            }
        }
        public int lngFKGeneralLedger
        {
            get
            {
                return _lngFKGeneralLedger;
            }
            set
            {
                _lngFKGeneralLedger = value;
            }
        }
        public string strPensionFundName
        {
            get
            {
                return _strPensionFundName;
            }
            set
            {
                _strPensionFundName = value;
            }
        }
        public string strSchemeRef
        {
            get
            {
                return _strSchemeRef;
            }
            set
            {
                _strSchemeRef = value;
            }
        }
        public string strSCONCOMP
        {
            get
            {
                return _strSCONCOMP;
            }
            set
            {
                _strSCONCOMP = value;
            }
        }
        public string strSCONCOMPSuffix
        {
            get
            {
                return _strSCONCOMPSuffix;
            }
            set
            {
                _strSCONCOMPSuffix = value;
            }
        }
        public int lngSCONCOMPSchemeType
        {
            get
            {
                return _lngSCONCOMPSchemeType;
            }
            set
            {
                _lngSCONCOMPSchemeType = value;
            }
        }
        public string strSCONCOSR
        {
            get
            {
                return _strSCONCOSR;
            }
            set
            {
                _strSCONCOSR = value;
            }
        }
        public string strSCONCOSRSuffix
        {
            get
            {
                return _strSCONCOSRSuffix;
            }
            set
            {
                _strSCONCOSRSuffix = value;
            }
        }
        public int lngSCONCOSRSchemeType
        {
            get
            {
                return _lngSCONCOSRSchemeType;
            }
            set
            {
                _lngSCONCOSRSchemeType = value;
            }
        }
        public bool blnIRAPP
        {
            get
            {
                return _blnIRAPP;
            }
            set
            {
                _blnIRAPP = value;
            }
        }
        public int lngECONSCONSelection
        {
            get
            {
                return _lngECONSCONSelection;
            }
            set
            {
                _lngECONSCONSelection = value;
            }
        }
        public bool blnGrossLessBasicRateTax
        {
            get
            {
                return _blnGrossLessBasicRateTax;
            }
            set
            {
                _blnGrossLessBasicRateTax = value;
            }
        }
        public bool blnHoliday
        {
            get
            {
                return _blnHoliday;
            }
            set
            {
                _blnHoliday = value;
            }
        }
        public DateTime dtmLockedDate
        {
            get
            {
                return _dtmLockedDate;
            }
            set
            {
                _dtmLockedDate = value;
            }
        }
        public string strLockedBy
        {
            get
            {
                return _strLockedBy;
            }
            set
            {
                _strLockedBy = value;
            }
        }
        public DateTime dtmCreationDate
        {
            get
            {
                return _dtmCreationDate;
            }
            set
            {
                _dtmCreationDate = value;
            }
        }
        public DateTime dtmModificationDate
        {
            get
            {
                return _dtmModificationDate;
            }
            set
            {
                _dtmModificationDate = value;
            }
        }
        public bool blnEeGrossLessBasicRateTax
        {
            get
            {
                return _blnEeGrossLessBasicRateTax;
            }
            set
            {
                _blnEeGrossLessBasicRateTax = value;
            }
        }
        public bool blnErGrossLessBasicRateTax
        {
            get
            {
                return _blnErGrossLessBasicRateTax;
            }
            set
            {
                _blnErGrossLessBasicRateTax = value;
            }
        }
        public bool blnEeCalcBetweenLELandUAP
        {
            get
            {
                return _blnEeCalcBetweenLELandUAP;
            }
            set
            {
                _blnEeCalcBetweenLELandUAP = value;
            }
        }
        public bool blnErCalcBetweenLELandUAP
        {
            get
            {
                return _blnErCalcBetweenLELandUAP;
            }
            set
            {
                _blnErCalcBetweenLELandUAP = value;
            }
        }
        public bool blnEeCalcBetweenLELandUEL
        {
            get
            {
                return _blnEeCalcBetweenLELandUEL;
            }
            set
            {
                _blnEeCalcBetweenLELandUEL = value;
            }
        }
        public bool blnErCalcBetweenLELandUEL
        {
            get
            {
                return _blnErCalcBetweenLELandUEL;
            }
            set
            {
                _blnErCalcBetweenLELandUEL = value;
            }
        }
        public bool blnErPaysEeNIRebate
        {
            get
            {
                return _blnErPaysEeNIRebate;
            }
            set
            {
                _blnErPaysEeNIRebate = value;
            }
        }
        public double dblEePercentage
        {
            get
            {
                return _dblEePercentage;
            }
            set
            {
                _dblEePercentage = value;
            }
        }
        public double dblErPercentage
        {
            get
            {
                return _dblErPercentage;
            }
            set
            {
                _dblErPercentage = value;
            }
        }
        public bool blnEeAboveUEL
        {
            get
            {
                return _blnEeAboveUEL;
            }
            set
            {
                _blnEeAboveUEL = value;
            }
        }
        public bool blnErAboveUEL
        {
            get
            {
                return _blnErAboveUEL;
            }
            set
            {
                _blnErAboveUEL = value;
            }
        }
        public bool blnQualifyingScheme
        {
            get
            {
                return _blnQualifyingScheme;
            }
            set
            {
                _blnQualifyingScheme = value;
            }
        }
        public double dblMaximumContribution
        {
            get
            {
                return _dblMaximumContribution;
            }
            set
            {
                _dblMaximumContribution = value;
            }
        }
        public bool blnNetPayArrangement
        {
            get
            {
                return _blnNetPayArrangement;
            }
            set
            {
                _blnNetPayArrangement = value;
            }
        }
        public bool blnMaxContribution
        {
            get
            {
                return _blnMaxContribution;
            }
            set
            {
                _blnMaxContribution = value;
            }
        }
        public bool blnEmployeeCalcBetweenAELowerAndUpper
        {
            get
            {
                return _blnEmployeeCalcBetweenAELowerAndUpper;
            }
            set
            {
                _blnEmployeeCalcBetweenAELowerAndUpper = value;
            }
        }
        public bool blnErCalcBetweenAELowerAndUpper
        {
            get
            {
                return _blnErCalcBetweenAELowerAndUpper;
            }
            set
            {
                _blnErCalcBetweenAELowerAndUpper = value;
            }
        }
        public double dblMinEEContribution
        {
            get
            {
                return _dblMinEEContribution;
            }
            set
            {
                _dblMinEEContribution = value;
            }
        }
        public double dblMinTotalContribution
        {
            get
            {
                return _dblMinTotalContribution;
            }
            set
            {
                _dblMinTotalContribution = value;
            }
        }
        public int lngFKBeneficiary
        {
            get
            {
                return _lngFKBeneficiary;
            }
            set
            {
                _lngFKBeneficiary = value;
            }
        }
        public bool blnDefaultAEPension
        {
            get
            {
                return _blnDefaultAEPension;
            }
            set
            {
                _blnDefaultAEPension = value;
            }
        }
        public int lngAEPensionType
        {
            get
            {
                return _lngAEPensionType;
            }
            set
            {
                _lngAEPensionType = value;
            }
        }
        public bool blnSelfCertified
        {
            get
            {
                return _blnSelfCertified;
            }
            set
            {
                _blnSelfCertified = value;
            }
        }
        public bool blnSalaryExchange
        {
            get
            {
                return _blnSalaryExchange;
            }
            set
            {
                _blnSalaryExchange = value;
            }
        }
        public double dblErNICReinvestment
        {
            get
            {
                return _dblErNICReinvestment;
            }
            set
            {
                _dblErNICReinvestment = value;
            }
        }
        public string strNOWPayCode
        {
            get
            {
                return _strNOWPayCode;
            }
            set
            {
                _strNOWPayCode = value;
            }
        }
        public string strNOWERCode
        {
            get
            {
                return _strNOWERCode;
            }
            set
            {
                _strNOWERCode = value;
            }
        }
        public string strNOWSchemeCode
        {
            get
            {
                return _strNOWSchemeCode;
            }
            set
            {
                _strNOWSchemeCode = value;
            }
        }
        public bool blnPapdisFormat
        {
            get
            {
                return _blnPapdisFormat;
            }
            set
            {
                _blnPapdisFormat = value;
            }
        }
        public int lngFKAEGroup
        {
            get
            {
                return _lngFKAEGroup;
            }
            set
            {
                _lngFKAEGroup = value;
            }
        }
        public int lngFKPaymentSource
        {
            get
            {
                return _lngFKPaymentSource;
            }
            set
            {
                _lngFKPaymentSource = value;
            }
        }
        public bool blnUseQEDefinitionForPensionablePay
        {
            get
            {
                return _blnUseQEDefinitionForPensionablePay;
            }
            set
            {
                _blnUseQEDefinitionForPensionablePay = value;
            }
        }
        public int lngWPKPensionFund
        {
            get
            {
                return _lngWPKPensionFund;
            }
            set
            {
                _lngWPKPensionFund = value;
            }
        }
        public int lngenmPortalRowStatus
        {
            get
            {
                return _lngenmPortalRowStatus;
            }
            set
            {
                _lngenmPortalRowStatus = value;
            }
        }
        public DateTime dtmSchemeSetupSubmissionSent
        {
            get
            {
                return _dtmSchemeSetupSubmissionSent;
            }
            set
            {
                _dtmSchemeSetupSubmissionSent = value;
            }
        }
        public int lngAcknowledgementId
        {
            get
            {
                return _lngAcknowledgementId;
            }
            set
            {
                _lngAcknowledgementId = value;
            }
        }
        public bool blnPensionSyncScopeSubmitted
        {
            get
            {
                return _blnPensionSyncScopeSubmitted;
            }
            set
            {
                _blnPensionSyncScopeSubmitted = value;
            }
        }
        public bool blnUsePensionProviderAPI
        {
            get
            {
                return _blnUsePensionProviderAPI;
            }
            set
            {
                _blnUsePensionProviderAPI = value;
            }
        }
        public int lngFKSchemeSetupSubmissionID
        {
            get
            {
                return _lngFKSchemeSetupSubmissionID;
            }
            set
            {
                _lngFKSchemeSetupSubmissionID = value;
            }
        }
        public int lngenmPensionSchemeStatus
        {
            get
            {
                return _lngenmPensionSchemeStatus;
            }
            set
            {
                _lngenmPensionSchemeStatus = value;
            }
        }
        public int lngenmEmployeeReferenceTypeForComms
        {
            get
            {
                return _lngenmEmployeeReferenceTypeForComms;
            }
            set
            {
                _lngenmEmployeeReferenceTypeForComms = value;
            }
        }
        public string strPensionSchemeRegistryNumber
        {
            get
            {
                return _strPensionSchemeRegistryNumber;
            }
            set
            {
                _strPensionSchemeRegistryNumber = value;
            }
        }
        public int lngFKPensionFundPreviousYear
        {
            get
            {
                return _lngFKPensionFundPreviousYear;
            }
            set
            {
                _lngFKPensionFundPreviousYear = value;
            }
        }
        public bool blnReinvestAllEmployeeSavings
        {
            get
            {
                return _blnReinvestAllEmployeeSavings;
            }
            set
            {
                _blnReinvestAllEmployeeSavings = value;
            }
        }
        /// <summary>
        /// strID returns whatever was last assigned, null included, because the setter does not
        /// check its value.
        /// </summary>
        public string strID
        {
            get
            {
                return _strID;
            }
            set
            {
                _strID = value;
            }
        }
        /// <summary>
        /// The constructor assigns each of the sixty-four fields explicitly, in declaration order:
        /// ints to 0, doubles to 0d, flags to false, strings to empty and dates to the shared
        /// constant. Any field added to the class needs a matching line here, or it keeps the
        /// language default, which gives null for a string.
        /// </summary>
        public PensionFund()
        {
            _lngPKPensionFund = 0;
            _lngFKCompany = 0;
            _lngFKGeneralLedger = 0;
            _strPensionFundName = "";
            _strSchemeRef = "";
            _strSCONCOMP = "";
            _strSCONCOMPSuffix = "";
            _lngSCONCOMPSchemeType = 0;
            _strSCONCOSR = "";
            _strSCONCOSRSuffix = "";
            _lngSCONCOSRSchemeType = 0;
            _blnIRAPP = false;
            _lngECONSCONSelection = 0;
            _blnGrossLessBasicRateTax = false;
            _blnHoliday = false;
            // Four dates (locked, creation, modification and submission sent) begin at
            // clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING. A test for a date that has not
            // been filled should compare with that constant rather than with default(DateTime).
            _dtmLockedDate = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
            _strLockedBy = "";
            _dtmCreationDate = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
            _dtmModificationDate = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
            _blnEeGrossLessBasicRateTax = false;
            _blnErGrossLessBasicRateTax = false;
            _blnEeCalcBetweenLELandUAP = false;
            _blnErCalcBetweenLELandUAP = false;
            _blnEeCalcBetweenLELandUEL = false;
            _blnErCalcBetweenLELandUEL = false;
            _blnErPaysEeNIRebate = false;
            _dblEePercentage = 0d;
            _dblErPercentage = 0d;
            _blnEeAboveUEL = false;
            _blnErAboveUEL = false;
            _blnQualifyingScheme = false;
            _dblMaximumContribution = 0d;
            _blnNetPayArrangement = false;
            _blnMaxContribution = false;
            _blnEmployeeCalcBetweenAELowerAndUpper = false;
            _blnErCalcBetweenAELowerAndUpper = false;
            _dblMinEEContribution = 0d;
            _dblMinTotalContribution = 0d;
            _lngFKBeneficiary = 0;
            _blnDefaultAEPension = false;
            _lngAEPensionType = 0;
            _blnSelfCertified = false;
            _blnSalaryExchange = false;
            _dblErNICReinvestment = 0d;
            _strNOWPayCode = "";
            _strNOWERCode = "";
            _strNOWSchemeCode = "";
            _blnPapdisFormat = false;
            _lngFKAEGroup = 0;
            _lngFKPaymentSource = 0;
            _blnUseQEDefinitionForPensionablePay = false;
            // The second key starts at 0 like the main key; the two are set apart and may differ.
            _lngWPKPensionFund = 0;
            // The lngenm status values start at 0, whether or not 0 is one of the values their
            // readers expect.
            _lngenmPortalRowStatus = 0;
            _dtmSchemeSetupSubmissionSent = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
            _lngAcknowledgementId = 0;
            _blnPensionSyncScopeSubmitted = false;
            _blnUsePensionProviderAPI = false;
            _lngFKSchemeSetupSubmissionID = 0;
            _lngenmPensionSchemeStatus = 0;
            _lngenmEmployeeReferenceTypeForComms = 0;
            _strPensionSchemeRegistryNumber = "";
            _lngFKPensionFundPreviousYear = 0;
            _blnReinvestAllEmployeeSavings = false;
            // strID starts empty rather than null, so string methods called on a fresh object do
            // not throw.
            _strID = "";
        }
    }
}
