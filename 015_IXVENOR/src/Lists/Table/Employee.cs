/*
 * Holds one employee record as a flat set of mutable values, with one private field and one public
 * get/set property per value and a constructor that gives every value a starting default. No
 * member computes, checks or links values: whatever a caller assigns is stored and handed back
 * unchanged, so rules about ranges, required values or agreement between related values must be
 * kept by the code that fills or reads the object. The constructor sets ints and doubles to zero,
 * the single long to zero, bools to false, strings to the empty string and every DateTime to the
 * shared clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING value. A new instance therefore has no
 * null strings and a known date in every date slot. There is no required order of calls; any
 * property may be set or read in any order once the object exists.
 */
namespace IXVENOR.Lists.Table
{
    /// <summary>
    /// Plain mutable class with no Equals or GetHashCode override, so two Employee instances
    /// holding identical values still compare unequal by reference. Assigning one Employee variable
    /// to another shares a single object rather than copying it, so a change made through either
    /// reference is seen through both.
    /// </summary>
    public class Employee
    {
        /// <summary>
        /// Each underscore field is the only storage for the public property whose name is the same
        /// without the leading underscore. Nothing else in the class reads or writes these fields
        /// directly; even the constructor goes through the properties. Any change to how a value is
        /// held therefore only has to be made in the field and its matching property.
        /// </summary>
        private int _lngPKEmployee;
        private int _lngFKCompany;
        private int _lngFKBankAccount;
        private int _lngFKDivision;
        private int _lngFKDepartment;
        private int _lngFKLocation;
        private int _lngFKLUTitle;
        private int _lngFKLUNICode;
        private int _lngFKLUPayrollStatus;
        private int _lngFKLUPaymentMethod;
        private int _lngFKLUVPDBName;
        /// <summary>
        /// Bool fields start at false, both from the C# default for a bool and from the
        /// constructor. Each flag is independent: nothing in this class clears or sets one flag
        /// because another changed.
        /// </summary>
        private bool _blnRecLock;
        private bool _blnQPayMode;
        /// <summary>
        /// String fields would be null under the C# default; the constructor replaces that with the
        /// empty string. After construction a caller can still assign null, and the property will
        /// then return null, so code reading these strings can only rely on non-null values if
        /// nothing has written null since construction.
        /// </summary>
        private string _strStaffNo;
        private string _strCostCode;
        private string _strSurname;
        private string _strForenames;
        private string _strSalutation;
        private int _lngGender;
        private string _strEmailAddress;
        private string _strAddress1;
        private string _strAddress2;
        private string _strAddress3;
        private string _strAddress4;
        private string _strPostcode;
        private string _strPhoneNumber;
        private int _lngMaritalStatus;
        /// <summary>
        /// DateTime is a value type, so these fields can never be null. Their C# default would be
        /// DateTime.MinValue, but the constructor sets every one of them to
        /// clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING, so readers that check for "not yet
        /// set" should compare against that constant rather than against DateTime.MinValue.
        /// </summary>
        private System.DateTime _dtmDOB;
        private System.DateTime _dtmJoinDate;
        private System.DateTime _dtmLeaveDate;
        private bool _blnDirector;
        private System.DateTime _dtmDirectorDate;
        private bool _blnApplyDirectorNIRules;
        private bool _blnClearDirectorBFNI;
        private string _strCurTaxCode;
        private bool _blnCumulativeTaxBasis;
        private int _lngCalculationType;
        private string _strNINumber;
        private bool _blnNIHoliday;
        private bool _blnNICodeChanged;
        private bool _blnProRataFirstPayment;
        private int _lngProRataCalculationType;
        /// <summary>
        /// Double fields hold binary floating-point values and start at 0. No rounding, limit or
        /// sign check is applied here, so a negative or fractional value is stored exactly as
        /// given.
        /// </summary>
        private double _dblProRataDaysWorked;
        private double _dblPayRate;
        private bool _blnSalaried;
        private System.DateTime _dtmPayDate;
        private double _dblStdHours;
        private bool _blnPayOvertime;
        private bool _blnStudentLoan;
        private int _lngCurTaxPeriodWM;
        private int _lngCurTaxAtWM;
        private int _lngLastPayWM;
        private int _lngLastTaxWM;
        private int _lngLastPayStatus;
        private bool _blnSSPAllowed;
        private System.DateTime _dtmSSPStartDate;
        private int _lngSSPQualifyingDays;
        private bool _blnHolidayHours;
        private double _dblHolsAllowance;
        private double _dblHolsTaken;
        private double _dblHolidayGPPer;
        private bool _blnPensWks;
        private double _dblP45GP;
        private double _dblP45Tax;
        private bool _blnPaid;
        private bool _blnIR35;
        private string _strNotes;
        private bool _blnLocked;
        private System.DateTime _dtmLockedDate;
        private string _strLockedBy;
        private System.DateTime _dtmCreationDate;
        private System.DateTime _dtmModificationDate;
        private int _lngStartPayWM;
        private double _dblSalary;
        private string _strIRPRNumber;
        private int _lngNoWeeksSSP;
        private System.DateTime _dtmLastPIWDate;
        private bool _blnHolCreditsChanged;
        private bool _blnHolDaysChanged;
        private bool _blnRecalcHolCredits;
        private double _dblBFHolidayCreditsAccrued;
        private double _dblCFHolidayCreditsAccrued;
        private double _dblBFHolidayCreditsTaken;
        private double _dblCFHolidayCreditsTaken;
        private double _dblBFHolidayCreditsAdjustment;
        private double _dblCFHolidayCreditsAdjustment;
        private System.DateTime _dtmStudentLoanStartDate;
        private int _lngFKLUPayFrequency;
        private int _lngCityEmployeeCode;
        private bool _blnP14P60Printed;
        private bool _blnIRRemittancePrinted;
        private bool _blnP60Printed;
        private string _strEmailPassword;
        private int _lngPaymentType;
        private bool _blnFurtherPaymentToBeMade;
        private bool _blnP38Sdeclaration;
        private System.DateTime _dtmP45EnteredDate;
        private string _strP451CorrelationID;
        private string _strP451Status;
        private bool _blnWNUDue;
        private string _strWNUCorrelationID;
        private string _strWNUStatus;
        private bool _blnUserDefinedFlag1;
        private bool _blnUserDefinedFlag2;
        private bool _blnUserDefinedFlag3;
        private bool _blnUserDefinedFlag4;
        private bool _blnUserDefinedFlag5;
        private string _strNewTaxCode;
        private bool _blnNewTaxCodeTaxBasis;
        private System.DateTime _dtmNewTaxCodeEffectiveDate;
        private System.DateTime _dtmSLoanStopDate;
        private string _strP451Error;
        private string _strWNUError;
        private string _strOldStaffNo;
        private double _dblSubContractorUTR;
        private string _strTradingName;
        private string _strCompanyRegistrationNumber;
        private string _strSubcontractorVerificationNumber;
        private int _lngTaxTreatment;
        private string _strCISCorrelationID;
        private string _strCISStatus;
        private string _strCISError;
        private int _lngBusinessType;
        private double _dblPartnershipUTR;
        private string _strPartnershipName;
        private bool _blnP6Details;
        private bool _blnSubcontractor;
        private string _strHRVerificatioNo;
        private System.DateTime _dtmP453Received;
        private System.DateTime _dtmP46Received;
        private bool _blnSpouseBereaved;
        private string _strP46PenCorrId;
        private string _strP46PenStatus;
        private string _strP46PenError;
        private bool _blnResetHolidayCredits;
        private System.DateTime _dtmTUPE;
        private string _strPhoneNumber2;
        private bool _blnApprentice;
        private System.DateTime _dtmEffectiveDateOfCurrentTaxCode;
        private bool _blnMigrationDone;
        private string _strOldIRPRNo;
        private string _strPassportNo;
        private string _strForeignCountry;
        private bool _blnIrregularPayment;
        private string _strNormalHoursWorked;
        private bool _blnFPSSubmitted;
        private System.DateTime _dtmLongTermSicknessenddate;
        private System.DateTime _dtmWorkerPostponeDate;
        private System.DateTime _dtmJobholderOptOut;
        private System.DateTime _dtmOptInEnrolment;
        private string _strNVRCorrID;
        private string _strNVRStatus;
        private bool _blnCasualWorker;
        private int _lngAECategory;
        private int _lngFKLUPensionSchemeType;
        private bool _blnExludedFromAE;
        private bool _blnEmpInQualifyingSchemePriorToStaging;
        private double _dblEYUTaxablePay;
        private System.DateTime _dtmAssessAfterOptIn;
        private bool _blnEJTriggeredDuringQualifyingPension;
        private System.DateTime _dtmEmpPostponementEndDate;
        private System.DateTime _dtmDateEmpLastOptedOut;
        private System.DateTime _dtmDateEmpCeasedContribs;
        private bool _blnAlreadyInQualifyingScheme;
        private bool _blnActiveAEPension;
        private bool _blnImpracticalToReportWork;
        private string _strOptoutRef;
        private bool _blnOldPayrollIDUnknown;
        private System.DateTime _dtmEJPostponementDate;
        private bool _blnQualTransferToAE;
        private bool _blnPostponementLetterReceived;
        private bool _blnPensionProviderNotifiedLeaver;
        private System.DateTime _dtmContractualEnrolment;
        private int _lngNOWPensionRecordType;
        private int _lngRetirementAge;
        private System.DateTime _dtmAESchemeJoinDate;
        private System.DateTime _dtmAEEmployeeEligibleDate;
        private double _dblQualifyingEarnings;
        private System.DateTime _dtmCategorisationDate;
        private string _strVATNumber;
        private System.DateTime _dtmDateSetToLeft;
        private int _lngWPKEmployee;
        private System.DateTime _dtmBFAlreadyPayingIntoAEScheme;
        private System.DateTime _dtmBFAlreadyPayingIntoQualifyingScheme;
        private double _dblAlreadyPaidEEPension;
        private double _dblAlreadyPaidERPension;
        private double _dblAlreadyPaidAVCPension;
        private int _lngenmPortalRowStatus;
        private System.DateTime _dtmEnrolWorkersSubmissionSent;
        private int _lngenmStudentLoanPlanType;
        private System.DateTime _dtmApprenticeshipEndDate;
        private int _lngenm3YearReenromentStatus;
        private int _lngWFKCompany;
        private string _strAutoEnrolmentNotes;
        private bool _blnNoPostponement;
        /// <summary>
        /// The only field in the class declared as long; every other integer field is an int.
        /// Values above Int32.MaxValue (2,147,483,647) fit here, but copying this value into one of
        /// the int fields would need an explicit cast, which can lose the upper bits.
        /// </summary>
        private long _lngWFKPortalRegistration;
        private bool _blnLeaverSubmittedToPensionSync;
        private int _lngFKPensionSyncTransactionWhereLeaverSubmitted;
        private int _lngPeriodAEAssessWorkersTurnedOn;
        private int _lngOptOutViaAPI;
        private double _dblTaxableBenefitsYTD;
        private System.DateTime _dtmDateAEAssessWorkersTurnedOn;
        private int _lngFKEmployeePreviousYear;
        private int _lngFKPayrollGroup;
        private string _strID;

        /// <summary>
        /// Every property follows this pattern: the getter returns the backing field and the setter
        /// stores the incoming value with no validation, conversion or change notification. Setting
        /// lngPKEmployee to -5, for example, and then reading it back returns -5.
        /// </summary>
        public int lngPKEmployee { get => _lngPKEmployee; set => _lngPKEmployee = value; }

        /// <summary>
        /// Integer properties accept any int, including zero and negative numbers. Zero is also the
        /// value a freshly constructed object reports, so a caller cannot tell from this class
        /// alone whether zero was assigned on purpose or never assigned.
        /// </summary>
        public int lngFKCompany { get => _lngFKCompany; set => _lngFKCompany = value; }

        public int lngFKBankAccount { get => _lngFKBankAccount; set => _lngFKBankAccount = value; }

        public int lngFKDivision { get => _lngFKDivision; set => _lngFKDivision = value; }

        public int lngFKDepartment { get => _lngFKDepartment; set => _lngFKDepartment = value; }

        public int lngFKLocation { get => _lngFKLocation; set => _lngFKLocation = value; }

        public int lngFKLUTitle { get => _lngFKLUTitle; set => _lngFKLUTitle = value; }

        public int lngFKLUNICode { get => _lngFKLUNICode; set => _lngFKLUNICode = value; }

        public int lngFKLUPayrollStatus { get => _lngFKLUPayrollStatus; set => _lngFKLUPayrollStatus = value; }

        public int lngFKLUPaymentMethod { get => _lngFKLUPaymentMethod; set => _lngFKLUPaymentMethod = value; }

        public int lngFKLUVPDBName { get => _lngFKLUVPDBName; set => _lngFKLUVPDBName = value; }

        /// <summary>
        /// Like every other bool here, this flag carries no behaviour of its own inside this class.
        /// Setting it to true does not stop other properties from being changed.
        /// </summary>
        public bool blnRecLock { get => _blnRecLock; set => _blnRecLock = value; }

        public bool blnQPayMode { get => _blnQPayMode; set => _blnQPayMode = value; }

        /// <summary>
        /// Strings are stored by reference exactly as given. Assigning null is allowed and will be
        /// returned by the getter, and no trimming, length limit or formatting is applied, so "
        /// ABC " comes back with its spaces intact.
        /// </summary>
        public string strStaffNo { get => _strStaffNo; set => _strStaffNo = value; }

        public string strCostCode { get => _strCostCode; set => _strCostCode = value; }

        public string strSurname { get => _strSurname; set => _strSurname = value; }

        public string strForenames { get => _strForenames; set => _strForenames = value; }

        public string strSalutation { get => _strSalutation; set => _strSalutation = value; }

        public int lngGender { get => _lngGender; set => _lngGender = value; }

        public string strEmailAddress { get => _strEmailAddress; set => _strEmailAddress = value; }

        public string strAddress1 { get => _strAddress1; set => _strAddress1 = value; }

        public string strAddress2 { get => _strAddress2; set => _strAddress2 = value; }

        public string strAddress3 { get => _strAddress3; set => _strAddress3 = value; }

        public string strAddress4 { get => _strAddress4; set => _strAddress4 = value; }

        public string strPostcode { get => _strPostcode; set => _strPostcode = value; }

        public string strPhoneNumber { get => _strPhoneNumber; set => _strPhoneNumber = value; }

        public int lngMaritalStatus { get => _lngMaritalStatus; set => _lngMaritalStatus = value; }

        /// <summary>
        /// Returns whatever DateTime was last assigned, with its Kind and time of day unchanged;
        /// nothing strips the time portion or converts between local and UTC. Until a caller
        /// assigns a date, it returns the dtm_DEFAULT_VALUE_SETTING constant set by the
        /// constructor.
        /// </summary>
        public System.DateTime dtmDOB { get => _dtmDOB; set => _dtmDOB = value; }

        /// <summary>
        /// Join, leave and other date pairs are stored independently. This class does not check
        /// that one date comes before another, so a leave date earlier than the join date is held
        /// as given.
        /// </summary>
        public System.DateTime dtmJoinDate { get => _dtmJoinDate; set => _dtmJoinDate = value; }

        public System.DateTime dtmLeaveDate { get => _dtmLeaveDate; set => _dtmLeaveDate = value; }

        public bool blnDirector { get => _blnDirector; set => _blnDirector = value; }

        public System.DateTime dtmDirectorDate { get => _dtmDirectorDate; set => _dtmDirectorDate = value; }

        public bool blnApplyDirectorNIRules { get => _blnApplyDirectorNIRules; set => _blnApplyDirectorNIRules = value; }

        public bool blnClearDirectorBFNI { get => _blnClearDirectorBFNI; set => _blnClearDirectorBFNI = value; }

        /// <summary>
        /// The current and new tax code strings, their basis flags and their effective dates are
        /// separate properties. Assigning strNewTaxCode leaves strCurTaxCode untouched; any
        /// hand-over from one to the other has to be done by the caller.
        /// </summary>
        public string strCurTaxCode { get => _strCurTaxCode; set => _strCurTaxCode = value; }

        public bool blnCumulativeTaxBasis { get => _blnCumulativeTaxBasis; set => _blnCumulativeTaxBasis = value; }

        public int lngCalculationType { get => _lngCalculationType; set => _lngCalculationType = value; }

        public string strNINumber { get => _strNINumber; set => _strNINumber = value; }

        public bool blnNIHoliday { get => _blnNIHoliday; set => _blnNIHoliday = value; }

        public bool blnNICodeChanged { get => _blnNICodeChanged; set => _blnNICodeChanged = value; }

        public bool blnProRataFirstPayment { get => _blnProRataFirstPayment; set => _blnProRataFirstPayment = value; }

        public int lngProRataCalculationType { get => _lngProRataCalculationType; set => _lngProRataCalculationType = value; }

        public double dblProRataDaysWorked { get => _dblProRataDaysWorked; set => _dblProRataDaysWorked = value; }

        /// <summary>
        /// Pay rate, salary and standard hours are independent doubles. None is worked out from the
        /// others: setting dblPayRate to 10 and dblStdHours to 40 leaves dblSalary at whatever it
        /// held before, such as the constructor's 0.
        /// </summary>
        public double dblPayRate { get => _dblPayRate; set => _dblPayRate = value; }

        public bool blnSalaried { get => _blnSalaried; set => _blnSalaried = value; }

        public System.DateTime dtmPayDate { get => _dtmPayDate; set => _dtmPayDate = value; }

        public double dblStdHours { get => _dblStdHours; set => _dblStdHours = value; }

        public bool blnPayOvertime { get => _blnPayOvertime; set => _blnPayOvertime = value; }

        /// <summary>
        /// The student loan flag, its start and stop dates and lngenmStudentLoanPlanType are four
        /// unrelated slots to this class. Turning the flag off does not reset the dates or the plan
        /// type.
        /// </summary>
        public bool blnStudentLoan { get => _blnStudentLoan; set => _blnStudentLoan = value; }

        /// <summary>
        /// These int counters are stored as plain numbers with no upper or lower bound enforced
        /// here. A caller writing 0, -1 or a very large value gets that same number back.
        /// </summary>
        public int lngCurTaxPeriodWM { get => _lngCurTaxPeriodWM; set => _lngCurTaxPeriodWM = value; }

        public int lngCurTaxAtWM { get => _lngCurTaxAtWM; set => _lngCurTaxAtWM = value; }

        public int lngLastPayWM { get => _lngLastPayWM; set => _lngLastPayWM = value; }

        public int lngLastTaxWM { get => _lngLastTaxWM; set => _lngLastTaxWM = value; }

        public int lngLastPayStatus { get => _lngLastPayStatus; set => _lngLastPayStatus = value; }

        public bool blnSSPAllowed { get => _blnSSPAllowed; set => _blnSSPAllowed = value; }

        public System.DateTime dtmSSPStartDate { get => _dtmSSPStartDate; set => _dtmSSPStartDate = value; }

        public int lngSSPQualifyingDays { get => _lngSSPQualifyingDays; set => _lngSSPQualifyingDays = value; }

        public bool blnHolidayHours { get => _blnHolidayHours; set => _blnHolidayHours = value; }

        public double dblHolsAllowance { get => _dblHolsAllowance; set => _dblHolsAllowance = value; }

        public double dblHolsTaken { get => _dblHolsTaken; set => _dblHolsTaken = value; }

        public double dblHolidayGPPer { get => _dblHolidayGPPer; set => _dblHolidayGPPer = value; }

        public bool blnPensWks { get => _blnPensWks; set => _blnPensWks = value; }

        public double dblP45GP { get => _dblP45GP; set => _dblP45GP = value; }

        public double dblP45Tax { get => _dblP45Tax; set => _dblP45Tax = value; }

        public bool blnPaid { get => _blnPaid; set => _blnPaid = value; }

        public bool blnIR35 { get => _blnIR35; set => _blnIR35 = value; }

        public string strNotes { get => _strNotes; set => _strNotes = value; }

        /// <summary>
        /// The lock flag, the locked date and the locked-by string do not update one another.
        /// Setting blnLocked to true leaves dtmLockedDate at its previous value, which after
        /// construction is the default constant, and leaves strLockedBy empty unless a caller fills
        /// it.
        /// </summary>
        public bool blnLocked { get => _blnLocked; set => _blnLocked = value; }

        public System.DateTime dtmLockedDate { get => _dtmLockedDate; set => _dtmLockedDate = value; }

        public string strLockedBy { get => _strLockedBy; set => _strLockedBy = value; }

        /// <summary>
        /// Creation and modification dates are not stamped automatically: construction sets both to
        /// the default constant, and setting any other property does not touch dtmModificationDate.
        /// </summary>
        public System.DateTime dtmCreationDate { get => _dtmCreationDate; set => _dtmCreationDate = value; }

        public System.DateTime dtmModificationDate { get => _dtmModificationDate; set => _dtmModificationDate = value; }

        public int lngStartPayWM { get => _lngStartPayWM; set => _lngStartPayWM = value; }

        public double dblSalary { get => _dblSalary; set => _dblSalary = value; }

        public string strIRPRNumber { get => _strIRPRNumber; set => _strIRPRNumber = value; }

        public int lngNoWeeksSSP { get => _lngNoWeeksSSP; set => _lngNoWeeksSSP = value; }

        public System.DateTime dtmLastPIWDate { get => _dtmLastPIWDate; set => _dtmLastPIWDate = value; }

        public bool blnHolCreditsChanged { get => _blnHolCreditsChanged; set => _blnHolCreditsChanged = value; }

        public bool blnHolDaysChanged { get => _blnHolDaysChanged; set => _blnHolDaysChanged = value; }

        public bool blnRecalcHolCredits { get => _blnRecalcHolCredits; set => _blnRecalcHolCredits = value; }

        /// <summary>
        /// Brought-forward and carried-forward pairs are held separately and never derived from
        /// each other here. For example, setting dblBFHolidayCreditsAccrued to 5 leaves
        /// dblCFHolidayCreditsAccrued at 0 on a new object; any carry-forward arithmetic belongs to
        /// the code that uses this class.
        /// </summary>
        public double dblBFHolidayCreditsAccrued { get => _dblBFHolidayCreditsAccrued; set => _dblBFHolidayCreditsAccrued = value; }

        public double dblCFHolidayCreditsAccrued { get => _dblCFHolidayCreditsAccrued; set => _dblCFHolidayCreditsAccrued = value; }

        public double dblBFHolidayCreditsTaken { get => _dblBFHolidayCreditsTaken; set => _dblBFHolidayCreditsTaken = value; }

        public double dblCFHolidayCreditsTaken { get => _dblCFHolidayCreditsTaken; set => _dblCFHolidayCreditsTaken = value; }

        public double dblBFHolidayCreditsAdjustment { get => _dblBFHolidayCreditsAdjustment; set => _dblBFHolidayCreditsAdjustment = value; }

        public double dblCFHolidayCreditsAdjustment { get => _dblCFHolidayCreditsAdjustment; set => _dblCFHolidayCreditsAdjustment = value; }

        public System.DateTime dtmStudentLoanStartDate { get => _dtmStudentLoanStartDate; set => _dtmStudentLoanStartDate = value; }

        public int lngFKLUPayFrequency { get => _lngFKLUPayFrequency; set => _lngFKLUPayFrequency = value; }

        public int lngCityEmployeeCode { get => _lngCityEmployeeCode; set => _lngCityEmployeeCode = value; }

        public bool blnP14P60Printed { get => _blnP14P60Printed; set => _blnP14P60Printed = value; }

        public bool blnIRRemittancePrinted { get => _blnIRRemittancePrinted; set => _blnIRRemittancePrinted = value; }

        public bool blnP60Printed { get => _blnP60Printed; set => _blnP60Printed = value; }

        /// <summary>
        /// Returned exactly as stored, like every other string here. No transformation is applied
        /// when the value is written or read.
        /// </summary>
        public string strEmailPassword { get => _strEmailPassword; set => _strEmailPassword = value; }

        public int lngPaymentType { get => _lngPaymentType; set => _lngPaymentType = value; }

        public bool blnFurtherPaymentToBeMade { get => _blnFurtherPaymentToBeMade; set => _blnFurtherPaymentToBeMade = value; }

        public bool blnP38Sdeclaration { get => _blnP38Sdeclaration; set => _blnP38Sdeclaration = value; }

        public System.DateTime dtmP45EnteredDate { get => _dtmP45EnteredDate; set => _dtmP45EnteredDate = value; }

        /// <summary>
        /// Correlation ID, status and error strings for each submission kind are three unrelated
        /// properties to this class. Setting a status does not clear the matching error string, so
        /// stale text can remain until a caller overwrites it.
        /// </summary>
        public string strP451CorrelationID { get => _strP451CorrelationID; set => _strP451CorrelationID = value; }

        public string strP451Status { get => _strP451Status; set => _strP451Status = value; }

        public bool blnWNUDue { get => _blnWNUDue; set => _blnWNUDue = value; }

        public string strWNUCorrelationID { get => _strWNUCorrelationID; set => _strWNUCorrelationID = value; }

        public string strWNUStatus { get => _strWNUStatus; set => _strWNUStatus = value; }

        /// <summary>
        /// Five independent bool slots with no meaning assigned inside this class. Each starts
        /// false and changes only when a caller sets it.
        /// </summary>
        public bool blnUserDefinedFlag1 { get => _blnUserDefinedFlag1; set => _blnUserDefinedFlag1 = value; }

        public bool blnUserDefinedFlag2 { get => _blnUserDefinedFlag2; set => _blnUserDefinedFlag2 = value; }

        public bool blnUserDefinedFlag3 { get => _blnUserDefinedFlag3; set => _blnUserDefinedFlag3 = value; }

        public bool blnUserDefinedFlag4 { get => _blnUserDefinedFlag4; set => _blnUserDefinedFlag4 = value; }

        public bool blnUserDefinedFlag5 { get => _blnUserDefinedFlag5; set => _blnUserDefinedFlag5 = value; }

        public string strNewTaxCode { get => _strNewTaxCode; set => _strNewTaxCode = value; }

        public bool blnNewTaxCodeTaxBasis { get => _blnNewTaxCodeTaxBasis; set => _blnNewTaxCodeTaxBasis = value; }

        public System.DateTime dtmNewTaxCodeEffectiveDate { get => _dtmNewTaxCodeEffectiveDate; set => _dtmNewTaxCodeEffectiveDate = value; }

        public System.DateTime dtmSLoanStopDate { get => _dtmSLoanStopDate; set => _dtmSLoanStopDate = value; }

        public string strP451Error { get => _strP451Error; set => _strP451Error = value; }

        public string strWNUError { get => _strWNUError; set => _strWNUError = value; }

        public string strOldStaffNo { get => _strOldStaffNo; set => _strOldStaffNo = value; }

        /// <summary>
        /// Stored as a double rather than a string or integer. Very large whole numbers beyond
        /// about 2^53 (9,007,199,254,740,992) cannot all be represented exactly in a double, so
        /// digits at that scale may not round-trip.
        /// </summary>
        public double dblSubContractorUTR { get => _dblSubContractorUTR; set => _dblSubContractorUTR = value; }

        public string strTradingName { get => _strTradingName; set => _strTradingName = value; }

        public string strCompanyRegistrationNumber { get => _strCompanyRegistrationNumber; set => _strCompanyRegistrationNumber = value; }

        public string strSubcontractorVerificationNumber { get => _strSubcontractorVerificationNumber; set => _strSubcontractorVerificationNumber = value; }

        public int lngTaxTreatment { get => _lngTaxTreatment; set => _lngTaxTreatment = value; }

        public string strCISCorrelationID { get => _strCISCorrelationID; set => _strCISCorrelationID = value; }

        public string strCISStatus { get => _strCISStatus; set => _strCISStatus = value; }

        public string strCISError { get => _strCISError; set => _strCISError = value; }

        public int lngBusinessType { get => _lngBusinessType; set => _lngBusinessType = value; }

        /// <summary>
        /// Also held as a double, so the same limit on exactly representable whole numbers applies
        /// here.
        /// </summary>
        public double dblPartnershipUTR { get => _dblPartnershipUTR; set => _dblPartnershipUTR = value; }

        public string strPartnershipName { get => _strPartnershipName; set => _strPartnershipName = value; }

        public bool blnP6Details { get => _blnP6Details; set => _blnP6Details = value; }

        public bool blnSubcontractor { get => _blnSubcontractor; set => _blnSubcontractor = value; }

        public string strHRVerificatioNo { get => _strHRVerificatioNo; set => _strHRVerificatioNo = value; }

        public System.DateTime dtmP453Received { get => _dtmP453Received; set => _dtmP453Received = value; }

        public System.DateTime dtmP46Received { get => _dtmP46Received; set => _dtmP46Received = value; }

        public bool blnSpouseBereaved { get => _blnSpouseBereaved; set => _blnSpouseBereaved = value; }

        public string strP46PenCorrId { get => _strP46PenCorrId; set => _strP46PenCorrId = value; }

        public string strP46PenStatus { get => _strP46PenStatus; set => _strP46PenStatus = value; }

        public string strP46PenError { get => _strP46PenError; set => _strP46PenError = value; }

        public bool blnResetHolidayCredits { get => _blnResetHolidayCredits; set => _blnResetHolidayCredits = value; }

        public System.DateTime dtmTUPE { get => _dtmTUPE; set => _dtmTUPE = value; }

        public string strPhoneNumber2 { get => _strPhoneNumber2; set => _strPhoneNumber2 = value; }

        public bool blnApprentice { get => _blnApprentice; set => _blnApprentice = value; }

        public System.DateTime dtmEffectiveDateOfCurrentTaxCode { get => _dtmEffectiveDateOfCurrentTaxCode; set => _dtmEffectiveDateOfCurrentTaxCode = value; }

        public bool blnMigrationDone { get => _blnMigrationDone; set => _blnMigrationDone = value; }

        public string strOldIRPRNo { get => _strOldIRPRNo; set => _strOldIRPRNo = value; }

        public string strPassportNo { get => _strPassportNo; set => _strPassportNo = value; }

        public string strForeignCountry { get => _strForeignCountry; set => _strForeignCountry = value; }

        public bool blnIrregularPayment { get => _blnIrregularPayment; set => _blnIrregularPayment = value; }

        /// <summary>
        /// Held as a string even though its name mentions hours, so no numeric check is made; any
        /// text, including the empty string from the constructor, is accepted.
        /// </summary>
        public string strNormalHoursWorked { get => _strNormalHoursWorked; set => _strNormalHoursWorked = value; }

        public bool blnFPSSubmitted { get => _blnFPSSubmitted; set => _blnFPSSubmitted = value; }

        public System.DateTime dtmLongTermSicknessenddate { get => _dtmLongTermSicknessenddate; set => _dtmLongTermSicknessenddate = value; }

        public System.DateTime dtmWorkerPostponeDate { get => _dtmWorkerPostponeDate; set => _dtmWorkerPostponeDate = value; }

        public System.DateTime dtmJobholderOptOut { get => _dtmJobholderOptOut; set => _dtmJobholderOptOut = value; }

        public System.DateTime dtmOptInEnrolment { get => _dtmOptInEnrolment; set => _dtmOptInEnrolment = value; }

        public string strNVRCorrID { get => _strNVRCorrID; set => _strNVRCorrID = value; }

        public string strNVRStatus { get => _strNVRStatus; set => _strNVRStatus = value; }

        public bool blnCasualWorker { get => _blnCasualWorker; set => _blnCasualWorker = value; }

        public int lngAECategory { get => _lngAECategory; set => _lngAECategory = value; }

        public int lngFKLUPensionSchemeType { get => _lngFKLUPensionSchemeType; set => _lngFKLUPensionSchemeType = value; }

        public bool blnExludedFromAE { get => _blnExludedFromAE; set => _blnExludedFromAE = value; }

        public bool blnEmpInQualifyingSchemePriorToStaging { get => _blnEmpInQualifyingSchemePriorToStaging; set => _blnEmpInQualifyingSchemePriorToStaging = value; }

        public double dblEYUTaxablePay { get => _dblEYUTaxablePay; set => _dblEYUTaxablePay = value; }

        public System.DateTime dtmAssessAfterOptIn { get => _dtmAssessAfterOptIn; set => _dtmAssessAfterOptIn = value; }

        public bool blnEJTriggeredDuringQualifyingPension { get => _blnEJTriggeredDuringQualifyingPension; set => _blnEJTriggeredDuringQualifyingPension = value; }

        public System.DateTime dtmEmpPostponementEndDate { get => _dtmEmpPostponementEndDate; set => _dtmEmpPostponementEndDate = value; }

        public System.DateTime dtmDateEmpLastOptedOut { get => _dtmDateEmpLastOptedOut; set => _dtmDateEmpLastOptedOut = value; }

        public System.DateTime dtmDateEmpCeasedContribs { get => _dtmDateEmpCeasedContribs; set => _dtmDateEmpCeasedContribs = value; }

        public bool blnAlreadyInQualifyingScheme { get => _blnAlreadyInQualifyingScheme; set => _blnAlreadyInQualifyingScheme = value; }

        public bool blnActiveAEPension { get => _blnActiveAEPension; set => _blnActiveAEPension = value; }

        public bool blnImpracticalToReportWork { get => _blnImpracticalToReportWork; set => _blnImpracticalToReportWork = value; }

        public string strOptoutRef { get => _strOptoutRef; set => _strOptoutRef = value; }

        public bool blnOldPayrollIDUnknown { get => _blnOldPayrollIDUnknown; set => _blnOldPayrollIDUnknown = value; }

        public System.DateTime dtmEJPostponementDate { get => _dtmEJPostponementDate; set => _dtmEJPostponementDate = value; }

        public bool blnQualTransferToAE { get => _blnQualTransferToAE; set => _blnQualTransferToAE = value; }

        public bool blnPostponementLetterReceived { get => _blnPostponementLetterReceived; set => _blnPostponementLetterReceived = value; }

        public bool blnPensionProviderNotifiedLeaver { get => _blnPensionProviderNotifiedLeaver; set => _blnPensionProviderNotifiedLeaver = value; }

        public System.DateTime dtmContractualEnrolment { get => _dtmContractualEnrolment; set => _dtmContractualEnrolment = value; }

        public int lngNOWPensionRecordType { get => _lngNOWPensionRecordType; set => _lngNOWPensionRecordType = value; }

        public int lngRetirementAge { get => _lngRetirementAge; set => _lngRetirementAge = value; }

        public System.DateTime dtmAESchemeJoinDate { get => _dtmAESchemeJoinDate; set => _dtmAESchemeJoinDate = value; }

        public System.DateTime dtmAEEmployeeEligibleDate { get => _dtmAEEmployeeEligibleDate; set => _dtmAEEmployeeEligibleDate = value; }

        public double dblQualifyingEarnings { get => _dblQualifyingEarnings; set => _dblQualifyingEarnings = value; }

        public System.DateTime dtmCategorisationDate { get => _dtmCategorisationDate; set => _dtmCategorisationDate = value; }

        public string strVATNumber { get => _strVATNumber; set => _strVATNumber = value; }

        public System.DateTime dtmDateSetToLeft { get => _dtmDateSetToLeft; set => _dtmDateSetToLeft = value; }

        public int lngWPKEmployee { get => _lngWPKEmployee; set => _lngWPKEmployee = value; }

        public System.DateTime dtmBFAlreadyPayingIntoAEScheme { get => _dtmBFAlreadyPayingIntoAEScheme; set => _dtmBFAlreadyPayingIntoAEScheme = value; }

        public System.DateTime dtmBFAlreadyPayingIntoQualifyingScheme { get => _dtmBFAlreadyPayingIntoQualifyingScheme; set => _dtmBFAlreadyPayingIntoQualifyingScheme = value; }

        public double dblAlreadyPaidEEPension { get => _dblAlreadyPaidEEPension; set => _dblAlreadyPaidEEPension = value; }

        public double dblAlreadyPaidERPension { get => _dblAlreadyPaidERPension; set => _dblAlreadyPaidERPension = value; }

        public double dblAlreadyPaidAVCPension { get => _dblAlreadyPaidAVCPension; set => _dblAlreadyPaidAVCPension = value; }

        /// <summary>
        /// Properties with the enm prefix are plain ints here. Nothing maps them to an enum type in
        /// this class, so any int value can be stored and read back, whether or not other code
        /// recognises it.
        /// </summary>
        public int lngenmPortalRowStatus { get => _lngenmPortalRowStatus; set => _lngenmPortalRowStatus = value; }

        public System.DateTime dtmEnrolWorkersSubmissionSent { get => _dtmEnrolWorkersSubmissionSent; set => _dtmEnrolWorkersSubmissionSent = value; }

        public int lngenmStudentLoanPlanType { get => _lngenmStudentLoanPlanType; set => _lngenmStudentLoanPlanType = value; }

        public System.DateTime dtmApprenticeshipEndDate { get => _dtmApprenticeshipEndDate; set => _dtmApprenticeshipEndDate = value; }

        public int lngenm3YearReenromentStatus { get => _lngenm3YearReenromentStatus; set => _lngenm3YearReenromentStatus = value; }

        public int lngWFKCompany { get => _lngWFKCompany; set => _lngWFKCompany = value; }

        public string strAutoEnrolmentNotes { get => _strAutoEnrolmentNotes; set => _strAutoEnrolmentNotes = value; }

        public bool blnNoPostponement { get => _blnNoPostponement; set => _blnNoPostponement = value; }

        /// <summary>
        /// The only long property. Readers that store it in an int need an explicit cast, and
        /// values above Int32.MaxValue will not survive that cast intact.
        /// </summary>
        public long lngWFKPortalRegistration { get => _lngWFKPortalRegistration; set => _lngWFKPortalRegistration = value; }

        public bool blnLeaverSubmittedToPensionSync { get => _blnLeaverSubmittedToPensionSync; set => _blnLeaverSubmittedToPensionSync = value; }

        public int lngFKPensionSyncTransactionWhereLeaverSubmitted { get => _lngFKPensionSyncTransactionWhereLeaverSubmitted; set => _lngFKPensionSyncTransactionWhereLeaverSubmitted = value; }

        public int lngPeriodAEAssessWorkersTurnedOn { get => _lngPeriodAEAssessWorkersTurnedOn; set => _lngPeriodAEAssessWorkersTurnedOn = value; }

        /// <summary>
        /// Declared as an int although many nearby yes/no values are bools, so callers must agree
        /// on which numbers mean what; this class accepts any int.
        /// </summary>
        public int lngOptOutViaAPI { get => _lngOptOutViaAPI; set => _lngOptOutViaAPI = value; }

        public double dblTaxableBenefitsYTD { get => _dblTaxableBenefitsYTD; set => _dblTaxableBenefitsYTD = value; }

        public System.DateTime dtmDateAEAssessWorkersTurnedOn { get => _dtmDateAEAssessWorkersTurnedOn; set => _dtmDateAEAssessWorkersTurnedOn = value; }

        public int lngFKEmployeePreviousYear { get => _lngFKEmployeePreviousYear; set => _lngFKEmployeePreviousYear = value; }

        public int lngFKPayrollGroup { get => _lngFKPayrollGroup; set => _lngFKPayrollGroup = value; }

        /// <summary>
        /// Last property; like the other strings it is empty on a new object and returns null only
        /// if a caller assigns null.
        /// </summary>
        public string strID { get => _strID; set => _strID = value; }

        /// <summary>
        /// Sets every property to a defined starting value so that a new object can be read in full
        /// before any data is loaded into it. Assignments go through the public setters, so any
        /// logic later added to a setter would also run here during construction, once per
        /// property, in the order listed.
        /// </summary>
        public Employee()
        {
            // Ints are set to zero, which matches the C# default for an int field. Removing these
            // lines would leave the values unchanged; the string and date assignments further down
            // are the ones that change what a new object reports.
            lngPKEmployee = 0;
            lngFKCompany = 0;
            lngFKBankAccount = 0;
            lngFKDivision = 0;
            lngFKDepartment = 0;
            lngFKLocation = 0;
            lngFKLUTitle = 0;
            lngFKLUNICode = 0;
            lngFKLUPayrollStatus = 0;
            lngFKLUPaymentMethod = 0;
            lngFKLUVPDBName = 0;
            // False is also the C# default for a bool, so these assignments keep the starting
            // state explicit without changing it.
            blnRecLock = false;
            blnQPayMode = false;
            // Empty strings replace the null a string field would otherwise hold. Without this
            // line, strStaffNo on a new object would read null, and a caller calling a method such
            // as Length on it would throw a NullReferenceException.
            strStaffNo = "";
            strCostCode = "";
            strSurname = "";
            strForenames = "";
            strSalutation = "";
            lngGender = 0;
            strEmailAddress = "";
            strAddress1 = "";
            strAddress2 = "";
            strAddress3 = "";
            strAddress4 = "";
            strPostcode = "";
            strPhoneNumber = "";
            lngMaritalStatus = 0;
            // Every DateTime property receives the same shared constant from
            // clsDefaultColumnValues rather than DateTime.MinValue. Code that tests whether a date
            // was ever set should compare with that constant, because a new object never reports
            // DateTime.MinValue unless a caller assigns it.
            dtmDOB = GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
            dtmJoinDate = GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
            dtmLeaveDate = GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
            blnDirector = false;
            dtmDirectorDate = GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
            blnApplyDirectorNIRules = false;
            blnClearDirectorBFNI = false;
            strCurTaxCode = "";
            blnCumulativeTaxBasis = false;
            lngCalculationType = 0;
            strNINumber = "";
            blnNIHoliday = false;
            blnNICodeChanged = false;
            blnProRataFirstPayment = false;
            lngProRataCalculationType = 0;
            // The D suffix makes the literal a double, matching the property type. Zero is also
            // the C# default for a double field.
            dblProRataDaysWorked = 0D;
            dblPayRate = 0D;
            blnSalaried = false;
            dtmPayDate = GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
            dblStdHours = 0D;
            blnPayOvertime = false;
            blnStudentLoan = false;
            lngCurTaxPeriodWM = 0;
            lngCurTaxAtWM = 0;
            lngLastPayWM = 0;
            lngLastTaxWM = 0;
            lngLastPayStatus = 0;
            blnSSPAllowed = false;
            dtmSSPStartDate = GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
            lngSSPQualifyingDays = 0;
            blnHolidayHours = false;
            dblHolsAllowance = 0D;
            dblHolsTaken = 0D;
            dblHolidayGPPer = 0D;
            blnPensWks = false;
            dblP45GP = 0D;
            dblP45Tax = 0D;
            blnPaid = false;
            blnIR35 = false;
            strNotes = "";
            blnLocked = false;
            dtmLockedDate = GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
            strLockedBy = "";
            dtmCreationDate = GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
            dtmModificationDate = GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
            lngStartPayWM = 0;
            dblSalary = 0D;
            strIRPRNumber = "";
            lngNoWeeksSSP = 0;
            dtmLastPIWDate = GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
            blnHolCreditsChanged = false;
            blnHolDaysChanged = false;
            blnRecalcHolCredits = false;
            dblBFHolidayCreditsAccrued = 0D;
            dblCFHolidayCreditsAccrued = 0D;
            dblBFHolidayCreditsTaken = 0D;
            dblCFHolidayCreditsTaken = 0D;
            dblBFHolidayCreditsAdjustment = 0D;
            dblCFHolidayCreditsAdjustment = 0D;
            dtmStudentLoanStartDate = GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
            lngFKLUPayFrequency = 0;
            lngCityEmployeeCode = 0;
            blnP14P60Printed = false;
            blnIRRemittancePrinted = false;
            blnP60Printed = false;
            // Set to an empty string like the other text values; no separate treatment is given to
            // this property here.
            strEmailPassword = "";
            lngPaymentType = 0;
            blnFurtherPaymentToBeMade = false;
            blnP38Sdeclaration = false;
            dtmP45EnteredDate = GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
            strP451CorrelationID = "";
            strP451Status = "";
            blnWNUDue = false;
            strWNUCorrelationID = "";
            strWNUStatus = "";
            blnUserDefinedFlag1 = false;
            blnUserDefinedFlag2 = false;
            blnUserDefinedFlag3 = false;
            blnUserDefinedFlag4 = false;
            blnUserDefinedFlag5 = false;
            strNewTaxCode = "";
            blnNewTaxCodeTaxBasis = false;
            dtmNewTaxCodeEffectiveDate = GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
            dtmSLoanStopDate = GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
            strP451Error = "";
            strWNUError = "";
            strOldStaffNo = "";
            // These two double properties start at 0 like the other doubles, so a zero value does
            // not tell a reader whether a number was ever supplied.
            dblSubContractorUTR = 0D;
            strTradingName = "";
            strCompanyRegistrationNumber = "";
            strSubcontractorVerificationNumber = "";
            lngTaxTreatment = 0;
            strCISCorrelationID = "";
            strCISStatus = "";
            strCISError = "";
            lngBusinessType = 0;
            dblPartnershipUTR = 0D;
            strPartnershipName = "";
            blnP6Details = false;
            blnSubcontractor = false;
            strHRVerificatioNo = "";
            dtmP453Received = GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
            dtmP46Received = GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
            blnSpouseBereaved = false;
            strP46PenCorrId = "";
            strP46PenStatus = "";
            strP46PenError = "";
            blnResetHolidayCredits = false;
            dtmTUPE = GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
            strPhoneNumber2 = "";
            blnApprentice = false;
            dtmEffectiveDateOfCurrentTaxCode = GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
            blnMigrationDone = false;
            strOldIRPRNo = "";
            strPassportNo = "";
            strForeignCountry = "";
            blnIrregularPayment = false;
            strNormalHoursWorked = "";
            blnFPSSubmitted = false;
            dtmLongTermSicknessenddate = GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
            dtmWorkerPostponeDate = GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
            dtmJobholderOptOut = GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
            dtmOptInEnrolment = GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
            strNVRCorrID = "";
            strNVRStatus = "";
            blnCasualWorker = false;
            lngAECategory = 0;
            lngFKLUPensionSchemeType = 0;
            blnExludedFromAE = false;
            blnEmpInQualifyingSchemePriorToStaging = false;
            dblEYUTaxablePay = 0D;
            dtmAssessAfterOptIn = GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
            blnEJTriggeredDuringQualifyingPension = false;
            dtmEmpPostponementEndDate = GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
            dtmDateEmpLastOptedOut = GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
            dtmDateEmpCeasedContribs = GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
            blnAlreadyInQualifyingScheme = false;
            blnActiveAEPension = false;
            blnImpracticalToReportWork = false;
            strOptoutRef = "";
            blnOldPayrollIDUnknown = false;
            dtmEJPostponementDate = GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
            blnQualTransferToAE = false;
            blnPostponementLetterReceived = false;
            blnPensionProviderNotifiedLeaver = false;
            dtmContractualEnrolment = GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
            lngNOWPensionRecordType = 0;
            lngRetirementAge = 0;
            dtmAESchemeJoinDate = GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
            dtmAEEmployeeEligibleDate = GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
            dblQualifyingEarnings = 0D;
            dtmCategorisationDate = GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
            strVATNumber = "";
            dtmDateSetToLeft = GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
            // The properties starting with lngW are ordinary ints set to zero here, with no tie in
            // this class to lngPKEmployee or lngFKCompany.
            lngWPKEmployee = 0;
            dtmBFAlreadyPayingIntoAEScheme = GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
            dtmBFAlreadyPayingIntoQualifyingScheme = GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
            dblAlreadyPaidEEPension = 0D;
            dblAlreadyPaidERPension = 0D;
            dblAlreadyPaidAVCPension = 0D;
            lngenmPortalRowStatus = 0;
            dtmEnrolWorkersSubmissionSent = GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
            lngenmStudentLoanPlanType = 0;
            dtmApprenticeshipEndDate = GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
            lngenm3YearReenromentStatus = 0;
            lngWFKCompany = 0;
            strAutoEnrolmentNotes = "";
            blnNoPostponement = false;
            // The L suffix makes the literal a long to match the single long property. Zero is
            // also the C# default for a long.
            lngWFKPortalRegistration = 0L;
            blnLeaverSubmittedToPensionSync = false;
            lngFKPensionSyncTransactionWhereLeaverSubmitted = 0;
            lngPeriodAEAssessWorkersTurnedOn = 0;
            lngOptOutViaAPI = 0;
            dblTaxableBenefitsYTD = 0D;
            dtmDateAEAssessWorkersTurnedOn = GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
            lngFKEmployeePreviousYear = 0;
            lngFKPayrollGroup = 0;
            // Last assignment; after it returns, no property of the new object is null and every
            // date holds the shared default constant.
            strID = "";
        }
    }
}
