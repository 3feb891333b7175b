/*
 * Holds one company's settings as a flat, mutable set of values. Each private field is read and
 * written through a matching public property whose getter returns the field and whose setter
 * stores the value unchanged, with no validation, conversion or change notification. The
 * parameterless constructor sets the starting state by assigning through those properties: numbers
 * get 0, bools false, strings the empty string, the logo image null, and the DateTime members a
 * shared default taken from GalneRen.Generic.Constants.clsDefaultColumnValues. No member calls
 * another, and nothing depends on call order after construction, so any combination of values can
 * be stored, including null strings and negative numbers.
 */
using System;
using System.Drawing;

namespace IXVENOR.Lists.Table
{
	/// <summary>
	/// Company is a public class with no base class besides object and no interfaces, so instances
	/// compare by reference. Two Company objects holding identical values are not equal under == or
	/// the default Equals. A method that receives an instance can change the caller's object.
	/// </summary>
	public class Company
	{
		#region Private Data Members
		/// <summary>
		/// Backing field for lngPKCompany. Each field name is its property name with a leading
		/// underscore, and each property reads and writes its field by that name. Renaming a field
		/// therefore means editing both the get and the set of its property.
		/// </summary>
		private int _lngPKCompany;
		/// <summary>
		/// Fields with the lngFK prefix are plain ints. The class holds only the number, not an
		/// object of another type, so nothing here checks that a value such as 42 matches anything;
		/// a fresh instance carries 0.
		/// </summary>
		private int _lngFKBankAccount;
		private int _lngFKLUPayFrequency;
		private int _lngFKLUBACSFileFormat;
		private int _lngFKContact;
		private int _lngFKPayslipReport;
		/// <summary>
		/// _strGLCode is a single string, while the ten int fields after it store a length and a
		/// position for each named segment. No code here slices the string with them, so a length
		/// of 5 at position 10 is stored even against an eight-character code.
		/// </summary>
		private string _strGLCode;
		private int _lngGLCodeCompanyLength;
		private int _lngGLCodeDivisionLength;
		private int _lngGLCodeDepartmentLength;
		private int _lngGLCodeLocationLength;
		private int _lngGLCodeEventLength;
		/// <summary>
		/// The position fields start at 0 in the constructor, like the lengths. This class never
		/// reads these values, so it does not settle whether 0 or 1 marks the first character.
		/// </summary>
		private int _lngGLCodeCompanyPosition;
		private int _lngGLCodeDivisionPosition;
		private int _lngGLCodeDepartmentPosition;
		private int _lngGLCodeLocationPosition;
		private int _lngGLCodeEventPosition;
		/// <summary>
		/// The name, address and contact strings are independent fields. Nothing joins the four
		/// address lines or requires earlier lines to be filled first, so _strAddress3 can hold
		/// text while _strAddress1 is empty.
		/// </summary>
		private string _strVPCompanyRef;
		private string _strCompanyName;
		private string _strAddress1;
		private string _strAddress2;
		private string _strAddress3;
		private string _strAddress4;
		private string _strPostcode;
		private string _strCountry;
		private string _strPhoneNumber;
		private string _strTaxRef;
		private string _strAutoPayRef;
		private string _strAutoPayAcNo;
		private string _strAutoPayCustomerNumber;
		/// <summary>
		/// These three bool flags share their suffixes with the three _lngViewBy ints below. The
		/// class keeps no rule between a flag and its int, so a flag may be false while the
		/// matching int is non-zero, or the reverse.
		/// </summary>
		private bool _blnDepartment;
		private bool _blnDivision;
		private bool _blnLocation;
		private int _lngViewByDepartment;
		private int _lngViewByDivision;
		private int _lngViewByLocation;
		/// <summary>
		/// _lngNICMethod and _lngCalculationType are ints with no enum type behind them here; any
		/// value, including a negative one, is stored and read back unchanged.
		/// </summary>
		private int _lngNICMethod;
		private int _lngCalculationType;
		private bool _blnSERelief;
		private bool _blnForenamesOnPayslip;
		private bool _blnDisplayForenames;
		private bool _blnShowPayMethod;
		private bool _blnPrintZeroNetPay;
		private string _strEOYPermit;
		/// <summary>
		/// _dblRounding is a double, so a value like 0.01 is kept as the nearest binary fraction
		/// rather than exactly. An exact == comparison against a decimal literal can therefore
		/// fail.
		/// </summary>
		private double _dblRounding;
		/// <summary>
		/// _lngStaffNoLength is an int with no lower bound. The constructor sets 0, and a negative
		/// length assigned later is stored as given.
		/// </summary>
		private int _lngStaffNoLength;
		private bool _blnPayPeriodsAccepted;
		/// <summary>
		/// _blnClosed and _blnLocked are independent bools. Setting either one does not touch
		/// _dtmLockedDate or _strLockedBy, which change only through their own setters.
		/// </summary>
		private bool _blnClosed;
		private bool _blnLocked;
		private bool _blnTaxCodesUplifted;
		private bool _blnPrintSecurityPayslipBoxes;
		/// <summary>
		/// The three sort options are separate bools rather than one choice, so more than one of
		/// them can be true at once. This class does not decide which one wins.
		/// </summary>
		private bool _blnSortByStaffNumber;
		private bool _blnSortByStaffName;
		private bool _blnSortByCurrentTaxPeriod;
		private bool _blnIncludeLeavers;
		private bool _blnAlwaysExpandDisplayTree;
		private int _lngMigrationToNextTaxYear;
		private bool _blnSinglePayslipPerPage;
		private bool _blnShowBACSHeader;
		private int _lngSchemeType;
		private string _strECON;
		private string _strECONSuffix;
		private int _lngECONSchemeType;
		/// <summary>
		/// _dtmLockedDate, _dtmCreationDate and _dtmModificationDate are DateTime value-type
		/// fields, so they can never be null. A fresh instance holds the shared default from
		/// clsDefaultColumnValues, not a timestamp of construction; the class never reads the
		/// clock.
		/// </summary>
		private DateTime _dtmLockedDate;
		private string _strLockedBy;
		private DateTime _dtmCreationDate;
		private DateTime _dtmModificationDate;
		private string _strBACSDefaultPath;
		private bool _blnShowHolidayPay;
		private bool _blnShowEmployersPension;
		private bool _blnPrintSalutation;
		private bool _blnSuppressTitles;
		private bool _blnShowAddressOnPayrollLabels;
		private bool _blnPayifNoHours;
		/// <summary>
		/// _dblHolidayGPPer and _dblGrossPayLimit are doubles stored without range checks; a value
		/// of -5 or 150 is kept exactly as assigned.
		/// </summary>
		private double _dblHolidayGPPer;
		private double _dblGrossPayLimit;
		private int _lngTreeViewDisplayOrder;
		private bool _blnShowHolidayCredits;
		private string _strRemittersNarrative;
		private string _strBeneficiaryNarrative;
		private bool _blnPageThrowSections;
		private bool _blnSupressSupercededP11;
		private bool _blnParallelRun;
		private bool _blnBacsReportIncOpenedEmp;
		/// <summary>
		/// _dtmGoLiveDate is one of the DateTime fields the constructor sets from the shared
		/// default. That default is declared in another namespace, so its value can change without
		/// any edit to this class.
		/// </summary>
		private DateTime _dtmGoLiveDate;
		private int _lngFKTaxDistrict;
		private string _strCompanyGLCode;
		private bool _blnDisableHolCreditWarning;
		private bool _blnCalcAuditNINetRebate;
		private bool _blnSuppressTitleShading;
		private bool _blnHolCreditsIncStatPayments;
		/// <summary>
		/// _strSenderId and _strAuthenicationValue are plain strings. The second keeps its spelling
		/// as it stands, and any code that binds to members by name has to use that exact spelling.
		/// </summary>
		private string _strSenderId;
		private string _strAuthenicationValue;
		private string _strP14UniqueID;
		private bool _blnEOYAccepted;
		private string _strClientNumber;
		/// <summary>
		/// _lngCompanyIndex, _lngAverageHoursPeriod and _lngFontSize are ints. The constructor sets
		/// the font size to 0 and the property passes it through unchanged, so any reader gets 0
		/// until a caller assigns another value.
		/// </summary>
		private int _lngCompanyIndex;
		private int _lngAverageHoursPeriod;
		private int _lngFontSize;
		private bool _blnShowEeCostIRRem;
		private bool _blnEmployeePayAdvice;
		private int _lngFKSection;
		private string _strEmailAddress;
		private string _strAccountOfficeRef;
		private string _strAccountOffice;
		/// <summary>
		/// _strEmailPassword is held as an ordinary string. The class applies no transformation
		/// when it is read or written, and the constructor starts it as the empty string.
		/// </summary>
		private string _strEmailPassword;
		/// <summary>
		/// _dtmCessationDate starts at the shared default date. Because DateTime cannot be null,
		/// that default value is the only way this class can show a date that has not been
		/// assigned.
		/// </summary>
		private DateTime _dtmCessationDate;
		private bool _blnFBI2Registered;
		private bool _blnCHAPSAdviceIndicator;
		private string _strCHAPSPaymentNarrative;
		/// <summary>
		/// Three groups of correlation ID, status and error strings follow: one group with no part
		/// name and one each for the P35 and P14 parts. The three fields in a group are not
		/// connected, so setting a status does not clear the matching error or ID.
		/// </summary>
		private string _strEOYCorreleationID;
		private string _strEOYStatus;
		private string _strEOYP35PartCorreleationID;
		private string _strEOYP35PartStatus;
		private string _strEOYP14PartCorreleationID;
		private string _strEOYP14PartStatus;
		private string _strEOYError;
		private string _strEOYP35PartError;
		private string _strEOYP14PartError;
		private bool _blnYTDIRRem;
		/// <summary>
		/// These are five numbered label strings rather than an array, so the count is fixed at
		/// five. A sixth label would need its own field, property and constructor line.
		/// </summary>
		private string _strUserDefinedLabel1;
		private string _strUserDefinedLabel2;
		private string _strUserDefinedLabel3;
		private string _strUserDefinedLabel4;
		private string _strUserDefinedLabel5;
		/// <summary>
		/// _lngFKCompanyExtension is an int like the other FK-named fields and holds 0 on a new
		/// instance.
		/// </summary>
		private int _lngFKCompanyExtension;
		private bool _blnWindowedOHPZ1;
		private string _strLogoLocation;
		/// <summary>
		/// _imgLogo holds a System.Drawing.Image reference next to _strLogoLocation. The two are
		/// not linked: setting the path does not load an image, and setting the image does not
		/// update the path. Company does not implement IDisposable, so releasing the image's
		/// resources is left to the code that assigns it.
		/// </summary>
		private Image _imgLogo;
		private string _strCoRegNo;
		private string _strVATNo;
		private string _strAccountNo;
		private bool _blnPrePrintedStationary;
		private bool _blnNonDisclosure;
		/// <summary>
		/// _lngNextInvoiceNo and _lngInvoiceNumberSeed are separate ints. This class never
		/// increments either, and neither setter requires the next number to be at least the seed.
		/// </summary>
		private int _lngNextInvoiceNo;
		private string _strPaymentTerms;
		private string _strInvoiceSchedule;
		private string _strInvoiceTemplate;
		private int _lngInvoiceLines;
		/// <summary>
		/// The _strInvCell fields hold one string for each invoice item, such as employee number,
		/// rate, totals and logo. They are independent and each starts as the empty string, so an
		/// unset item reads as "" rather than null.
		/// </summary>
		private string _strInvCellEmployeeNo;
		private string _strInvCellEmployeeName;
		private string _strInvCellPosition;
		private string _strInvCellDescription;
		private string _strInvCellRate;
		private string _strInvCellHours;
		private string _strInvCellValue;
		private string _strInvCellReference;
		private string _strInvCellCoRegNo;
		private string _strInvCellVATNo;
		private string _strInvCellInvoiceNo;
		private string _strInvCellInvoiceDate;
		private string _strInvCellPONumber;
		private string _strInvCellAccountNo;
		private string _strInvCellPaymentTerms;
		private string _strInvCellLogo;
		private string _strInvCellTotalNet;
		private string _strInvCellTotalVAT;
		private string _strInvCellInvoiceTotal;
		/// <summary>
		/// _lngInvoiceDetailStartRow is an int that starts at 0 and has no lower bound. Nothing
		/// here ties it to _lngInvoiceLines or to the cell strings.
		/// </summary>
		private int _lngInvoiceDetailStartRow;
		private string _strInvCellInvoiceHeading;
		private string _strInvoiceFolder;
		private string _strInvCellCustomerAddress;
		private bool _blnSuppressTreeView;
		private string _strSubmissionSerialNo;
		/// <summary>
		/// _lngCompanyBacsNo is an int, while _strAPACSBACSNumber further down is a string. They
		/// are separate fields, and setting one does not change the other.
		/// </summary>
		private int _lngCompanyBacsNo;
		private bool _blnShowERNI;
		private bool _blnAllowHolAccRelease;
		private string _strTemplateRef;
		private int _lngMAMUTCompanyDatabaseID;
		private int _lngBasicPayAdjustment;
		private bool _blnThreePartP45Stat;
		/// <summary>
		/// _lngBacsPaymentType is an int with no enum type attached here, so any int is accepted.
		/// </summary>
		private int _lngBacsPaymentType;
		private bool _blnExcludeOnHold;
		private bool _blnShowErsNIEarnOnCalcAudit;
		private bool _blnPrintBoxesOnMasterMailer;
		private bool _blnBankOfAmericaFormat;
		private string _strCMECReference;
		private bool _blnDEOFormat;
		private bool _blnEncryptemail;
		private bool _blnSuppressAddressOPHZ;
		private string _strAPACSBACSNumber;
		private string _strAutoReportsFolder;
		private bool _blnEmailPayslipToEmp;
		/// <summary>
		/// _strPayFreqMigrated is a string, not a bool or an int, so it holds whatever text the
		/// caller writes. The constructor starts it as the empty string.
		/// </summary>
		private string _strPayFreqMigrated;
		private bool _blnSalaried;
		/// <summary>
		/// _lngTargetPK defaults to 0 like _lngPKCompany, but the two are separate fields and this
		/// class never copies one into the other.
		/// </summary>
		private int _lngTargetPK;
		/// <summary>
		/// The RTI-named bools and _lngFKRTILog are independent. Setting one flag does not set the
		/// log key or the onboarded flag.
		/// </summary>
		private bool _blnRTIEnabled;
		private bool _blnBACSTELIP;
		private int _lngFKRTILog;
		private bool _blnRTIOnboarded;
		private bool _blnFinalSubmissionSubmitted;
		private bool _blnIrregularPayment;
		/// <summary>
		/// _strNormalHoursWorked is a string, while _dblStdHours below is a double. This class
		/// never parses the text, so "37.5" here and 40 in _dblStdHours can be stored side by side.
		/// </summary>
		private string _strNormalHoursWorked;
		private bool _blnHolidayHours;
		/// <summary>
		/// _dblHolsAllowance, _dblPayRate and _dblStdHours are doubles with no range checks; a
		/// negative rate is stored as given.
		/// </summary>
		private double _dblHolsAllowance;
		private int _lngFKLUPaymentMethod;
		private double _dblPayRate;
		private double _dblStdHours;
		private int _lngFKLUPensionSchemeType;
		private int _lngFKLUNICode;
		private int _lngFKPensionFund;
		private string _strFaxNumber;
		private string _strWebsite;
		/// <summary>
		/// _blnHMRCPaymentQuarterly is a bool, separate from the int _lngHMRCPayment further down.
		/// The two can hold values that do not agree.
		/// </summary>
		private bool _blnHMRCPaymentQuarterly;
		private string _strWorkTimes;
		private string _strQuarterlyRptText;
		private string _strQuartRptModified;
		private string _strSignature;
		private bool _blnPayDirect;
		/// <summary>
		/// _dblTotalDue and _dblEOYTotalSSPRecovery are stored totals, not computed ones. No
		/// property recalculates them when other fields change.
		/// </summary>
		private double _dblTotalDue;
		private double _dblEOYTotalSSPRecovery;
		private string _strFooter;
		private int _lngFKContactBureau;
		private bool _blnTotalLinesOnUmbrella;
		/// <summary>
		/// _dtmDutyStart and _dtmDBPasingEnd are DateTime fields with no order kept between them,
		/// so an end earlier than the start is stored as given.
		/// </summary>
		private DateTime _dtmDutyStart;
		private DateTime _dtmDBPasingEnd;
		/// <summary>
		/// There are four postponement ints, one per pay frequency: weekly, two-weekly, four-weekly
		/// and monthly. The same pattern repeats below for new employees and for the EJ set, each
		/// with an extra PostponeAll int. That makes three parallel groups, and adding a frequency
		/// means editing all three.
		/// </summary>
		private int _lngWeeklyPostponement;
		private int _lngTwoWeeklyPostponement;
		private int _lngFourWeeklyPostponement;
		private int _lngMonthlyPostponement;
		/// <summary>
		/// _lngEASNumberOfParts is an int and _strEASUniquePartID is a string. A count of 0 with a
		/// non-empty ID, or the reverse, is accepted.
		/// </summary>
		private int _lngEASNumberOfParts;
		private string _strEASUniquePartID;
		private DateTime _dtmEPSInactivityDate;
		/// <summary>
		/// _lngAnnualTaxMonth is an int with no 1 to 12 check. The constructor's 0 and a value such
		/// as 13 are both stored unchanged.
		/// </summary>
		private int _lngAnnualTaxMonth;
		private int _lngHMRCPayment;
		private bool _blnSplitPAYEScheme;
		private bool _blnOnePageCalcAuditReport;
		/// <summary>
		/// _blnForiegnTaxDeduction and _lngFKAdditionDeductionForiegnTax keep their spelling as it
		/// stands. The flag does not require the key to be non-zero.
		/// </summary>
		private bool _blnForiegnTaxDeduction;
		private int _lngFKAdditionDeductionForiegnTax;
		/// <summary>
		/// Fields whose names include Talmevik are ordinary bools like the rest; this class
		/// attaches no behaviour to them.
		/// </summary>
		private bool _blnAllowTalmevikToAssessWorkers;
		private int _lngFKAEPensionSchemeType;
		/// <summary>
		/// _dtmThreeYearAnniversary and _dtmNextThreeYearAnniversary further down are separate
		/// DateTime fields. Neither is computed from the other, so moving one forward by three
		/// years is left to callers.
		/// </summary>
		private DateTime _dtmThreeYearAnniversary;
		private bool _blnStagingAssesmentRun;
		/// <summary>
		/// _lngEmploymentAllowance is an int, while _dblBFEmpAllowance later is a double.
		/// Whole-number and fractional allowance values live in different fields with no conversion
		/// between them.
		/// </summary>
		private int _lngEmploymentAllowance;
		private string _strCOTAXUTR;
		private string _strSAUTR;
		/// <summary>
		/// _lngFKBankAccountHMRC is a second bank account key beside _lngFKBankAccount. Both
		/// default to 0, and either may equal the other.
		/// </summary>
		private int _lngFKBankAccountHMRC;
		private bool _blnUseBankForHMRCREpayments;
		private bool _blnBankAccountDetailsSentToHMRC;
		private DateTime _dtmEmpAllowSubmissionDate;
		private bool _blnMicroEmployerTempRelaxation;
		private bool _blnPostponeAssessonStaging;
		private bool _blnPostponeNewEmployees;
		private bool _blnEnableEJPostponement;
		private bool _blnPRPalignedToTaxperiod;
		private bool _blnProRataAgreement;
		/// <summary>
		/// _dtmDelayAssessmentDate starts at the shared default date like the other DateTime
		/// fields.
		/// </summary>
		private DateTime _dtmDelayAssessmentDate;
		/// <summary>
		/// This is the new-employee postponement group. _lngPostponeAllNewEmps is an int, not a
		/// bool, so values other than 0 and 1 can be stored.
		/// </summary>
		private int _lngWeeklyPostponementNewEmp;
		private int _lngTwoWeeklyPostponementNewEmp;
		private int _lngFourWeeklyPostponementNewEmp;
		private int _lngMonthlyPostponementNewEmp;
		private int _lngPostponeAllNewEmps;
		/// <summary>
		/// The EJ postponement group has the same shape as the new-employee group, and
		/// _lngPostponeAllEJs is likewise an int.
		/// </summary>
		private int _lngWeeklyPostponementEJ;
		private int _lngTwoWeeklyPostponementEJ;
		private int _lngFourWeeklyPostponementEJ;
		private int _lngMonthlyPostponementEJ;
		private int _lngPostponeAllEJs;
		/// <summary>
		/// These three bools sit beside the postponement ints; setting a whole-month flag does not
		/// change any stored period count.
		/// </summary>
		private bool _blnDefineOwnPostponementOnStaging;
		private bool _blnWholeMonthPostponementOnNewEmp;
		private bool _blnWholeMonthPostponementOnEJ;
		private int _lngEffectiveDateOption;
		/// <summary>
		/// The email settings that follow are independent fields: delivery method, SMTP server,
		/// port, login, password, sender name and address, the SSL flag, subject and message.
		/// Nothing checks the format of the server name or the sender address.
		/// </summary>
		private int _lngEmailDeliveryMethodEnum;
		private string _strEmailSmtpServer;
		/// <summary>
		/// _lngEmailSmtpPortNo accepts any int. TCP ports run from 0 to 65535, so a value such as
		/// 70000 would be stored here even though no port has that number. The constructor default
		/// is 0.
		/// </summary>
		private int _lngEmailSmtpPortNo;
		private string _strEmailLoginName;
		private string _strEmailLoginPassword;
		private string _strEmailSenderName;
		private double _dblBFEmpAllowance;
		/// <summary>
		/// _lngEASetAndEPSSubmittedPeriod is a plain int period number with no bounds, like
		/// _lngEABroughtForwardPeriod and _lngApprenticeLevyBFPeriod below.
		/// </summary>
		private int _lngEASetAndEPSSubmittedPeriod;
		private bool _blnEmailSmtpSSL;
		private string _strEmailSenderAddress;
		private DateTime _dtmLastDateOfReportedInactivity;
		private string _strEmailSubject;
		private string _strEmailMessage;
		/// <summary>
		/// _lngWPKCompany is a second int key next to _lngPKCompany; the class keeps them apart and
		/// never compares them.
		/// </summary>
		private int _lngWPKCompany;
		/// <summary>
		/// Fields with enm in their names are stored as int, not as an enum type, so the compiler
		/// does not limit them to declared members. Setting one from an enum needs a cast such as
		/// (int)someEnum, and any int, for example -1, is kept as given.
		/// </summary>
		private int _lngenmPortalRowStatus;
		private int _lngEABroughtForwardPeriod;
		/// <summary>
		/// The auto-enrolment progress bools are independent. Setting a later step to true does not
		/// require the earlier ones to be true.
		/// </summary>
		private bool _blnAEActionPlanCreated;
		private bool _blnAECostAnalysisProduced;
		private bool _blnAEEmployerDataVerified;
		private bool _blnAEDeclarationOfComplianceSubmitted;
		private bool _blnTalmevikToSubmitAEComms;
		private bool _blnTalmevikToProduceAELetters;
		/// <summary>
		/// _strCompanyEmailSubject and _strCompanyEmailMessage are separate from _strEmailSubject
		/// and _strEmailMessage above; writing one pair does not change the other.
		/// </summary>
		private string _strCompanyEmailSubject;
		private string _strCompanyEmailMessage;
		private bool _blnNestRetrieveCurrentSetupDetails;
		/// <summary>
		/// In this payslip date group, _lngDayOfMonth is an int with no 1 to 31 check, so the
		/// constructor's 0 and a value like 32 are both stored. The week-in-month and day-of-week
		/// values are enm-prefixed ints with no range checks either.
		/// </summary>
		private int _lngenmMonthlyPayslipDateSetting;
		private int _lngDayOfMonth;
		private int _lngenmWeekInMonth;
		private int _lngenmDayOfWeek;
		private string _strAutoEnrolmentNotes;
		private DateTime _dtmNextThreeYearAnniversary;
		/// <summary>
		/// In the invoice settings, _lngInvoiceDueDays is an int that may be zero or negative. The
		/// prefix and suffix strings are kept apart from any number, so no formatted invoice number
		/// is stored here.
		/// </summary>
		private int _lngFKLUInvoiceFrequency;
		private int _lngenmInvoiceMethod;
		private int _lngInvoiceDueDays;
		private int _lngenmAutoChaseLevel;
		private bool _blnVATApplicable;
		private bool _blnEnableInvoicing;
		private string _strInvoicePrefix;
		private string _strInvoiceSuffix;
		private int _lngInvoiceNumberSeed;
		private int _lngenmPayPeriodPRPType;
		/// <summary>
		/// These four strings hold letter text. Each starts as the empty string and is stored as
		/// given, whatever its length.
		/// </summary>
		private string _strAutoEnrolmentLetter;
		private string _strAutoEnrolmentInsert;
		private string _strNonEnrolmentLetter;
		private string _strPostponementLetter;
		/// <summary>
		/// _dtmLastSyncedWithPensionProvider and _dtmReEnrolmentDate are set to the shared default
		/// date on construction, not to the current time.
		/// </summary>
		private DateTime _dtmLastSyncedWithPensionProvider;
		private DateTime _dtmReEnrolmentDate;
		private string _strCompaniesHouseNumber;
		private string _strPensionsRegulatorLetterCode;
		private bool _blnCompanyAutoEnrolmentSettingsSelected;
		private bool _blnQualifyingEarningsConfigured;
		private int _lngenmNetToGrossPensionOperation;
		private string _strAccountingReference;
		private int _lngenmBillingModel;
		/// <summary>
		/// _lngWFKPortalRegistration is declared long, while the other numeric keys are int, so it
		/// can hold a value beyond int.MaxValue such as 3000000000. Copying it into an int needs an
		/// explicit cast and would not keep such a value.
		/// </summary>
		private long _lngWFKPortalRegistration;
		private int _lngenmApprenticeLevyClaimStatus;
		/// <summary>
		/// The apprentice levy amounts are doubles with separate override fields. This class never
		/// chooses between an amount and its override, so each is stored and read on its own.
		/// </summary>
		private double _dblApprenticeLevyAllowance;
		private double _dblBFApprenticeLevyPaid;
		private int _lngApprenticeLevyBFPeriod;
		private bool _blnAERedeclarationOfComplianceSubmitted;
		/// <summary>
		/// _dblInvoiceDiscountAmount is a double with no sign check, so a negative discount is
		/// stored as given.
		/// </summary>
		private double _dblInvoiceDiscountAmount;
		private bool _blnBasicPlusHolidayInUmbrellaEarnings;
		private double _dblApprenticeLevyOverride;
		private double _dblApprenticeLevyAllowanceOverride;
		private int _lngenmInvoiceDateOption;
		/// <summary>
		/// _strBACSReference is a standalone string, not linked in this class to
		/// _strAPACSBACSNumber or _lngCompanyBacsNo.
		/// </summary>
		private string _strBACSReference;
		private int _lngenmPortalSynchronisation;
		/// <summary>
		/// _lngFKCompanyPreviousYear is an int key that defaults to 0; nothing here follows it to
		/// load another Company.
		/// </summary>
		private int _lngFKCompanyPreviousYear;
		/// <summary>
		/// The portal access and release-timing settings are enm-prefixed ints, one for each
		/// document kind, each defaulting to 0.
		/// </summary>
		private int _lngenmEmployeePortalAccess;
		private int _lngenmEmployeePayslipReleaseTiming;
		private int _lngenmEmployeeP60ReleaseTiming;
		private int _lngenmEmployeeP45ReleaseTiming;
		private int _lngenmPayslipType;
		private int _lngenmCompanyPortalAccess;
		private int _lngenmAllowCompanyToSetRemittancePaid;
		private bool _blnUsePayrollGroupsForReportDistribution;
		/// <summary>
		/// _strID is a string identifier separate from the int keys _lngPKCompany and
		/// _lngWPKCompany. A fresh instance has "" here and 0 in both ints.
		/// </summary>
		private string _strID;
		/// <summary>
		/// This is the last field. A new setting needs a field, a property and a constructor line
		/// so the three sections stay in step.
		/// </summary>
		private int _lngenmTriAnnualReEnrolmentType;
		#endregion Private Data Members

		#region Public Data Members
		/// <summary>
		/// Each public property below is a get/set pair over its field with no logic. Reading
		/// returns exactly what was last set, and the setter contains no code that throws.
		/// </summary>
		public int lngPKCompany
		{
			get { return _lngPKCompany; }
			set { _lngPKCompany = value; }
		}
		public int lngFKBankAccount
		{
			get { return _lngFKBankAccount; }
			set { _lngFKBankAccount = value; }
		}
		public int lngFKLUPayFrequency
		{
			get { return _lngFKLUPayFrequency; }
			set { _lngFKLUPayFrequency = value; }
		}
		public int lngFKLUBACSFileFormat
		{
			get { return _lngFKLUBACSFileFormat; }
			set { _lngFKLUBACSFileFormat = value; }
		}
		public int lngFKContact
		{
			get { return _lngFKContact; }
			set { _lngFKContact = value; }
		}
		public int lngFKPayslipReport
		{
			get { return _lngFKPayslipReport; }
			set { _lngFKPayslipReport = value; }
		}
		/// <summary>
		/// strGLCode accepts null as well as text; the constructor's "" only sets the starting
		/// state.
		/// </summary>
		public string strGLCode
		{
			get { return _strGLCode; }
			set { _strGLCode = value; }
		}
		/// <summary>
		/// Assigning a GL code length does not reshape strGLCode or any other member.
		/// </summary>
		public int lngGLCodeCompanyLength
		{
			get { return _lngGLCodeCompanyLength; }
			set { _lngGLCodeCompanyLength = value; }
		}
		public int lngGLCodeDivisionLength
		{
			get { return _lngGLCodeDivisionLength; }
			set { _lngGLCodeDivisionLength = value; }
		}
		public int lngGLCodeDepartmentLength
		{
			get { return _lngGLCodeDepartmentLength; }
			set { _lngGLCodeDepartmentLength = value; }
		}
		public int lngGLCodeLocationLength
		{
			get { return _lngGLCodeLocationLength; }
			set { _lngGLCodeLocationLength = value; }
		}
		public int lngGLCodeEventLength
		{
			get { return _lngGLCodeEventLength; }
			set { _lngGLCodeEventLength = value; }
		}
		/// <summary>
		/// The position properties pair by name with the length properties above. A position of 3
		/// and a length of 4 are stored as two numbers and are never applied to the string in this
		/// class.
		/// </summary>
		public int lngGLCodeCompanyPosition
		{
			get { return _lngGLCodeCompanyPosition; }
			set { _lngGLCodeCompanyPosition = value; }
		}
		public int lngGLCodeDivisionPosition
		{
			get { return _lngGLCodeDivisionPosition; }
			set { _lngGLCodeDivisionPosition = value; }
		}
		public int lngGLCodeDepartmentPosition
		{
			get { return _lngGLCodeDepartmentPosition; }
			set { _lngGLCodeDepartmentPosition = value; }
		}
		public int lngGLCodeLocationPosition
		{
			get { return _lngGLCodeLocationPosition; }
			set { _lngGLCodeLocationPosition = value; }
		}
		public int lngGLCodeEventPosition
		{
			get { return _lngGLCodeEventPosition; }
			set { _lngGLCodeEventPosition = value; }
		}
		public string strVPCompanyRef
		{
			get { return _strVPCompanyRef; }
			set { _strVPCompanyRef = value; }
		}
		/// <summary>
		/// strCompanyName passes null through if null is assigned. After that, any call to a string
		/// method on the returned value throws NullReferenceException.
		/// </summary>
		public string strCompanyName
		{
			get { return _strCompanyName; }
			set { _strCompanyName = value; }
		}
		public string strAddress1
		{
			get { return _strAddress1; }
			set { _strAddress1 = value; }
		}
		public string strAddress2
		{
			get { return _strAddress2; }
			set { _strAddress2 = value; }
		}
		public string strAddress3
		{
			get { return _strAddress3; }
			set { _strAddress3 = value; }
		}
		public string strAddress4
		{
			get { return _strAddress4; }
			set { _strAddress4 = value; }
		}
		public string strPostcode
		{
			get { return _strPostcode; }
			set { _strPostcode = value; }
		}
		public string strCountry
		{
			get { return _strCountry; }
			set { _strCountry = value; }
		}
		public string strPhoneNumber
		{
			get { return _strPhoneNumber; }
			set { _strPhoneNumber = value; }
		}
		public string strTaxRef
		{
			get { return _strTaxRef; }
			set { _strTaxRef = value; }
		}
		public string strAutoPayRef
		{
			get { return _strAutoPayRef; }
			set { _strAutoPayRef = value; }
		}
		public string strAutoPayAcNo
		{
			get { return _strAutoPayAcNo; }
			set { _strAutoPayAcNo = value; }
		}
		public string strAutoPayCustomerNumber
		{
			get { return _strAutoPayCustomerNumber; }
			set { _strAutoPayCustomerNumber = value; }
		}
		public bool blnDepartment
		{
			get { return _blnDepartment; }
			set { _blnDepartment = value; }
		}
		public bool blnDivision
		{
			get { return _blnDivision; }
			set { _blnDivision = value; }
		}
		public bool blnLocation
		{
			get { return _blnLocation; }
			set { _blnLocation = value; }
		}
		public int lngViewByDepartment
		{
			get { return _lngViewByDepartment; }
			set { _lngViewByDepartment = value; }
		}
		public int lngViewByDivision
		{
			get { return _lngViewByDivision; }
			set { _lngViewByDivision = value; }
		}
		public int lngViewByLocation
		{
			get { return _lngViewByLocation; }
			set { _lngViewByLocation = value; }
		}
		public int lngNICMethod
		{
			get { return _lngNICMethod; }
			set { _lngNICMethod = value; }
		}
		public int lngCalculationType
		{
			get { return _lngCalculationType; }
			set { _lngCalculationType = value; }
		}
		public bool blnSERelief
		{
			get { return _blnSERelief; }
			set { _blnSERelief = value; }
		}
		public bool blnForenamesOnPayslip
		{
			get { return _blnForenamesOnPayslip; }
			set { _blnForenamesOnPayslip = value; }
		}
		public bool blnDisplayForenames
		{
			get { return _blnDisplayForenames; }
			set { _blnDisplayForenames = value; }
		}
		public bool blnShowPayMethod
		{
			get { return _blnShowPayMethod; }
			set { _blnShowPayMethod = value; }
		}
		public bool blnPrintZeroNetPay
		{
			get { return _blnPrintZeroNetPay; }
			set { _blnPrintZeroNetPay = value; }
		}
		public string strEOYPermit
		{
			get { return _strEOYPermit; }
			set { _strEOYPermit = value; }
		}
		/// <summary>
		/// dblRounding returns the stored double unchanged; the property itself does no rounding.
		/// </summary>
		public double dblRounding
		{
			get { return _dblRounding; }
			set { _dblRounding = value; }
		}
		public int lngStaffNoLength
		{
			get { return _lngStaffNoLength; }
			set { _lngStaffNoLength = value; }
		}
		public bool blnPayPeriodsAccepted
		{
			get { return _blnPayPeriodsAccepted; }
			set { _blnPayPeriodsAccepted = value; }
		}
		public bool blnClosed
		{
			get { return _blnClosed; }
			set { _blnClosed = value; }
		}
		/// <summary>
		/// blnLocked is a plain flag; its getter does not look at dtmLockedDate or strLockedBy.
		/// </summary>
		public bool blnLocked
		{
			get { return _blnLocked; }
			set { _blnLocked = value; }
		}
		public bool blnTaxCodesUplifted
		{
			get { return _blnTaxCodesUplifted; }
			set { _blnTaxCodesUplifted = value; }
		}
		public bool blnPrintSecurityPayslipBoxes
		{
			get { return _blnPrintSecurityPayslipBoxes; }
			set { _blnPrintSecurityPayslipBoxes = value; }
		}
		public bool blnSortByStaffNumber
		{
			get { return _blnSortByStaffNumber; }
			set { _blnSortByStaffNumber = value; }
		}
		public bool blnSortByStaffName
		{
			get { return _blnSortByStaffName; }
			set { _blnSortByStaffName = value; }
		}
		public bool blnSortByCurrentTaxPeriod
		{
			get { return _blnSortByCurrentTaxPeriod; }
			set { _blnSortByCurrentTaxPeriod = value; }
		}
		public bool blnIncludeLeavers
		{
			get { return _blnIncludeLeavers; }
			set { _blnIncludeLeavers = value; }
		}
		public bool blnAlwaysExpandDisplayTree
		{
			get { return _blnAlwaysExpandDisplayTree; }
			set { _blnAlwaysExpandDisplayTree = value; }
		}
		public int lngMigrationToNextTaxYear
		{
			get { return _lngMigrationToNextTaxYear; }
			set { _lngMigrationToNextTaxYear = value; }
		}
		public bool blnSinglePayslipPerPage
		{
			get { return _blnSinglePayslipPerPage; }
			set { _blnSinglePayslipPerPage = value; }
		}
		public bool blnShowBACSHeader
		{
			get { return _blnShowBACSHeader; }
			set { _blnShowBACSHeader = value; }
		}
		public int lngSchemeType
		{
			get { return _lngSchemeType; }
			set { _lngSchemeType = value; }
		}
		public string strECON
		{
			get { return _strECON; }
			set { _strECON = value; }
		}
		public string strECONSuffix
		{
			get { return _strECONSuffix; }
			set { _strECONSuffix = value; }
		}
		public int lngECONSchemeType
		{
			get { return _lngECONSchemeType; }
			set { _lngECONSchemeType = value; }
		}
		/// <summary>
		/// dtmLockedDate returns a DateTime value, not a reference, so a caller can change the
		/// stored date only through this setter.
		/// </summary>
		public DateTime dtmLockedDate
		{
			get { return _dtmLockedDate; }
			set { _dtmLockedDate = value; }
		}
		public string strLockedBy
		{
			get { return _strLockedBy; }
			set { _strLockedBy = value; }
		}
		/// <summary>
		/// dtmCreationDate and dtmModificationDate are settable like the rest. The class does not
		/// update the modification date when other properties change.
		/// </summary>
		public DateTime dtmCreationDate
		{
			get { return _dtmCreationDate; }
			set { _dtmCreationDate = value; }
		}
		public DateTime dtmModificationDate
		{
			get { return _dtmModificationDate; }
			set { _dtmModificationDate = value; }
		}
		public string strBACSDefaultPath
		{
			get { return _strBACSDefaultPath; }
			set { _strBACSDefaultPath = value; }
		}
		public bool blnShowHolidayPay
		{
			get { return _blnShowHolidayPay; }
			set { _blnShowHolidayPay = value; }
		}
		public bool blnShowEmployersPension
		{
			get { return _blnShowEmployersPension; }
			set { _blnShowEmployersPension = value; }
		}
		public bool blnPrintSalutation
		{
			get { return _blnPrintSalutation; }
			set { _blnPrintSalutation = value; }
		}
		public bool blnSuppressTitles
		{
			get { return _blnSuppressTitles; }
			set { _blnSuppressTitles = value; }
		}
		public bool blnShowAddressOnPayrollLabels
		{
			get { return _blnShowAddressOnPayrollLabels; }
			set { _blnShowAddressOnPayrollLabels = value; }
		}
		public bool blnPayifNoHours
		{
			get { return _blnPayifNoHours; }
			set { _blnPayifNoHours = value; }
		}
		public double dblHolidayGPPer
		{
			get { return _dblHolidayGPPer; }
			set { _dblHolidayGPPer = value; }
		}
		public double dblGrossPayLimit
		{
			get { return _dblGrossPayLimit; }
			set { _dblGrossPayLimit = value; }
		}
		public int lngTreeViewDisplayOrder
		{
			get { return _lngTreeViewDisplayOrder; }
			set { _lngTreeViewDisplayOrder = value; }
		}
		public bool blnShowHolidayCredits
		{
			get { return _blnShowHolidayCredits; }
			set { _blnShowHolidayCredits = value; }
		}
		public string strRemittersNarrative
		{
			get { return _strRemittersNarrative; }
			set { _strRemittersNarrative = value; }
		}
		public string strBeneficiaryNarrative
		{
			get { return _strBeneficiaryNarrative; }
			set { _strBeneficiaryNarrative = value; }
		}
		public bool blnPageThrowSections
		{
			get { return _blnPageThrowSections; }
			set { _blnPageThrowSections = value; }
		}
		public bool blnSupressSupercededP11
		{
			get { return _blnSupressSupercededP11; }
			set { _blnSupressSupercededP11 = value; }
		}
		public bool blnParallelRun
		{
			get { return _blnParallelRun; }
			set { _blnParallelRun = value; }
		}
		public bool blnBacsReportIncOpenedEmp
		{
			get { return _blnBacsReportIncOpenedEmp; }
			set { _blnBacsReportIncOpenedEmp = value; }
		}
		public DateTime dtmGoLiveDate
		{
			get { return _dtmGoLiveDate; }
			set { _dtmGoLiveDate = value; }
		}
		public int lngFKTaxDistrict
		{
			get { return _lngFKTaxDistrict; }
			set { _lngFKTaxDistrict = value; }
		}
		public string strCompanyGLCode
		{
			get { return _strCompanyGLCode; }
			set { _strCompanyGLCode = value; }
		}
		public bool blnDisableHolCreditWarning
		{
			get { return _blnDisableHolCreditWarning; }
			set { _blnDisableHolCreditWarning = value; }
		}
		public bool blnCalcAuditNINetRebate
		{
			get { return _blnCalcAuditNINetRebate; }
			set { _blnCalcAuditNINetRebate = value; }
		}
		public bool blnSuppressTitleShading
		{
			get { return _blnSuppressTitleShading; }
			set { _blnSuppressTitleShading = value; }
		}
		public bool blnHolCreditsIncStatPayments
		{
			get { return _blnHolCreditsIncStatPayments; }
			set { _blnHolCreditsIncStatPayments = value; }
		}
		public string strSenderId
		{
			get { return _strSenderId; }
			set { _strSenderId = value; }
		}
		/// <summary>
		/// strAuthenicationValue keeps the field's spelling. Renaming it changes the public member
		/// name that other code binds to.
		/// </summary>
		public string strAuthenicationValue
		{
			get { return _strAuthenicationValue; }
			set { _strAuthenicationValue = value; }
		}
		public string strP14UniqueID
		{
			get { return _strP14UniqueID; }
			set { _strP14UniqueID = value; }
		}
		public bool blnEOYAccepted
		{
			get { return _blnEOYAccepted; }
			set { _blnEOYAccepted = value; }
		}
		public string strClientNumber
		{
			get { return _strClientNumber; }
			set { _strClientNumber = value; }
		}
		public int lngCompanyIndex
		{
			get { return _lngCompanyIndex; }
			set { _lngCompanyIndex = value; }
		}
		public int lngAverageHoursPeriod
		{
			get { return _lngAverageHoursPeriod; }
			set { _lngAverageHoursPeriod = value; }
		}
		/// <summary>
		/// lngFontSize returns whatever int was stored, including 0 or a negative value.
		/// </summary>
		public int lngFontSize
		{
			get { return _lngFontSize; }
			set { _lngFontSize = value; }
		}
		public bool blnShowEeCostIRRem
		{
			get { return _blnShowEeCostIRRem; }
			set { _blnShowEeCostIRRem = value; }
		}
		public bool blnEmployeePayAdvice
		{
			get { return _blnEmployeePayAdvice; }
			set { _blnEmployeePayAdvice = value; }
		}
		public int lngFKSection
		{
			get { return _lngFKSection; }
			set { _lngFKSection = value; }
		}
		public string strEmailAddress
		{
			get { return _strEmailAddress; }
			set { _strEmailAddress = value; }
		}
		public string strAccountOfficeRef
		{
			get { return _strAccountOfficeRef; }
			set { _strAccountOfficeRef = value; }
		}
		public string strAccountOffice
		{
			get { return _strAccountOffice; }
			set { _strAccountOffice = value; }
		}
		/// <summary>
		/// strEmailPassword has a public getter like the other strings, so any code holding the
		/// Company instance can read it.
		/// </summary>
		public string strEmailPassword
		{
			get { return _strEmailPassword; }
			set { _strEmailPassword = value; }
		}
		public DateTime dtmCessationDate
		{
			get { return _dtmCessationDate; }
			set { _dtmCessationDate = value; }
		}
		public bool blnFBI2Registered
		{
			get { return _blnFBI2Registered; }
			set { _blnFBI2Registered = value; }
		}
		public bool blnCHAPSAdviceIndicator
		{
			get { return _blnCHAPSAdviceIndicator; }
			set { _blnCHAPSAdviceIndicator = value; }
		}
		public string strCHAPSPaymentNarrative
		{
			get { return _strCHAPSPaymentNarrative; }
			set { _strCHAPSPaymentNarrative = value; }
		}
		public string strEOYCorreleationID
		{
			get { return _strEOYCorreleationID; }
			set { _strEOYCorreleationID = value; }
		}
		public string strEOYStatus
		{
			get { return _strEOYStatus; }
			set { _strEOYStatus = value; }
		}
		public string strEOYP35PartCorreleationID
		{
			get { return _strEOYP35PartCorreleationID; }
			set { _strEOYP35PartCorreleationID = value; }
		}
		public string strEOYP35PartStatus
		{
			get { return _strEOYP35PartStatus; }
			set { _strEOYP35PartStatus = value; }
		}
		public string strEOYP14PartCorreleationID
		{
			get { return _strEOYP14PartCorreleationID; }
			set { _strEOYP14PartCorreleationID = value; }
		}
		public string strEOYP14PartStatus
		{
			get { return _strEOYP14PartStatus; }
			set { _strEOYP14PartStatus = value; }
		}
		public string strEOYError
		{
			get { return _strEOYError; }
			set { _strEOYError = value; }
		}
		public string strEOYP35PartError
		{
			get { return _strEOYP35PartError; }
			set { _strEOYP35PartError = value; }
		}
		public string strEOYP14PartError
		{
			get { return _strEOYP14PartError; }
			set { _strEOYP14PartError = value; }
		}
		public bool blnYTDIRRem
		{
			get { return _blnYTDIRRem; }
			set { _blnYTDIRRem = value; }
		}
		public string strUserDefinedLabel1
		{
			get { return _strUserDefinedLabel1; }
			set { _strUserDefinedLabel1 = value; }
		}
		/// <summary>
		/// Labels 2 to 5 behave like label 1: each reads back exactly the string last written, with
		/// no link to the others.
		/// </summary>
		public string strUserDefinedLabel2
		{
			get { return _strUserDefinedLabel2; }
			set { _strUserDefinedLabel2 = value; }
		}
		public string strUserDefinedLabel3
		{
			get { return _strUserDefinedLabel3; }
			set { _strUserDefinedLabel3 = value; }
		}
		public string strUserDefinedLabel4
		{
			get { return _strUserDefinedLabel4; }
			set { _strUserDefinedLabel4 = value; }
		}
		public string strUserDefinedLabel5
		{
			get { return _strUserDefinedLabel5; }
			set { _strUserDefinedLabel5 = value; }
		}
		public int lngFKCompanyExtension
		{
			get { return _lngFKCompanyExtension; }
			set { _lngFKCompanyExtension = value; }
		}
		public bool blnWindowedOHPZ1
		{
			get { return _blnWindowedOHPZ1; }
			set { _blnWindowedOHPZ1 = value; }
		}
		public string strLogoLocation
		{
			get { return _strLogoLocation; }
			set { _strLogoLocation = value; }
		}
		/// <summary>
		/// imgLogo hands out the same Image object that was stored, not a copy. Disposing the
		/// returned image therefore affects every later reader of this property.
		/// </summary>
		public Image imgLogo
		{
			get { return _imgLogo; }
			set { _imgLogo = value; }
		}
		public string strCoRegNo
		{
			get { return _strCoRegNo; }
			set { _strCoRegNo = value; }
		}
		public string strVATNo
		{
			get { return _strVATNo; }
			set { _strVATNo = value; }
		}
		public string strAccountNo
		{
			get { return _strAccountNo; }
			set { _strAccountNo = value; }
		}
		public bool blnPrePrintedStationary
		{
			get { return _blnPrePrintedStationary; }
			set { _blnPrePrintedStationary = value; }
		}
		public bool blnNonDisclosure
		{
			get { return _blnNonDisclosure; }
			set { _blnNonDisclosure = value; }
		}
		/// <summary>
		/// lngNextInvoiceNo is stored as given, and any increment happens outside this class. An
		/// int tops out at 2147483647.
		/// </summary>
		public int lngNextInvoiceNo
		{
			get { return _lngNextInvoiceNo; }
			set { _lngNextInvoiceNo = value; }
		}
		public string strPaymentTerms
		{
			get { return _strPaymentTerms; }
			set { _strPaymentTerms = value; }
		}
		public string strInvoiceSchedule
		{
			get { return _strInvoiceSchedule; }
			set { _strInvoiceSchedule = value; }
		}
		public string strInvoiceTemplate
		{
			get { return _strInvoiceTemplate; }
			set { _strInvoiceTemplate = value; }
		}
		public int lngInvoiceLines
		{
			get { return _lngInvoiceLines; }
			set { _lngInvoiceLines = value; }
		}
		public string strInvCellEmployeeNo
		{
			get { return _strInvCellEmployeeNo; }
			set { _strInvCellEmployeeNo = value; }
		}
		public string strInvCellEmployeeName
		{
			get { return _strInvCellEmployeeName; }
			set { _strInvCellEmployeeName = value; }
		}
		public string strInvCellPosition
		{
			get { return _strInvCellPosition; }
			set { _strInvCellPosition = value; }
		}
		public string strInvCellDescription
		{
			get { return _strInvCellDescription; }
			set { _strInvCellDescription = value; }
		}
		public string strInvCellRate
		{
			get { return _strInvCellRate; }
			set { _strInvCellRate = value; }
		}
		public string strInvCellHours
		{
			get { return _strInvCellHours; }
			set { _strInvCellHours = value; }
		}
		public string strInvCellValue
		{
			get { return _strInvCellValue; }
			set { _strInvCellValue = value; }
		}
		public string strInvCellReference
		{
			get { return _strInvCellReference; }
			set { _strInvCellReference = value; }
		}
		public string strInvCellCoRegNo
		{
			get { return _strInvCellCoRegNo; }
			set { _strInvCellCoRegNo = value; }
		}
		public string strInvCellVATNo
		{
			get { return _strInvCellVATNo; }
			set { _strInvCellVATNo = value; }
		}
		public string strInvCellInvoiceNo
		{
			get { return _strInvCellInvoiceNo; }
			set { _strInvCellInvoiceNo = value; }
		}
		public string strInvCellInvoiceDate
		{
			get { return _strInvCellInvoiceDate; }
			set { _strInvCellInvoiceDate = value; }
		}
		public string strInvCellPONumber
		{
			get { return _strInvCellPONumber; }
			set { _strInvCellPONumber = value; }
		}
		public string strInvCellAccountNo
		{
			get { return _strInvCellAccountNo; }
			set { _strInvCellAccountNo = value; }
		}
		public string strInvCellPaymentTerms
		{
			get { return _strInvCellPaymentTerms; }
			set { _strInvCellPaymentTerms = value; }
		}
		public string strInvCellLogo
		{
			get { return _strInvCellLogo; }
			set { _strInvCellLogo = value; }
		}
		public string strInvCellTotalNet
		{
			get { return _strInvCellTotalNet; }
			set { _strInvCellTotalNet = value; }
		}
		public string strInvCellTotalVAT
		{
			get { return _strInvCellTotalVAT; }
			set { _strInvCellTotalVAT = value; }
		}
		public string strInvCellInvoiceTotal
		{
			get { return _strInvCellInvoiceTotal; }
			set { _strInvCellInvoiceTotal = value; }
		}
		public int lngInvoiceDetailStartRow
		{
			get { return _lngInvoiceDetailStartRow; }
			set { _lngInvoiceDetailStartRow = value; }
		}
		public string strInvCellInvoiceHeading
		{
			get { return _strInvCellInvoiceHeading; }
			set { _strInvCellInvoiceHeading = value; }
		}
		public string strInvoiceFolder
		{
			get { return _strInvoiceFolder; }
			set { _strInvoiceFolder = value; }
		}
		public string strInvCellCustomerAddress
		{
			get { return _strInvCellCustomerAddress; }
			set { _strInvCellCustomerAddress = value; }
		}
		public bool blnSuppressTreeView
		{
			get { return _blnSuppressTreeView; }
			set { _blnSuppressTreeView = value; }
		}
		/// <summary>
		/// strSubmissionSerialNo is a string, so leading zeros such as "007" are kept, which an int
		/// property would not do.
		/// </summary>
		public string strSubmissionSerialNo
		{
			get { return _strSubmissionSerialNo; }
			set { _strSubmissionSerialNo = value; }
		}
		public int lngCompanyBacsNo
		{
			get { return _lngCompanyBacsNo; }
			set { _lngCompanyBacsNo = value; }
		}
		public bool blnShowERNI
		{
			get { return _blnShowERNI; }
			set { _blnShowERNI = value; }
		}
		public bool blnAllowHolAccRelease
		{
			get { return _blnAllowHolAccRelease; }
			set { _blnAllowHolAccRelease = value; }
		}
		public string strTemplateRef
		{
			get { return _strTemplateRef; }
			set { _strTemplateRef = value; }
		}
		public int lngMAMUTCompanyDatabaseID
		{
			get { return _lngMAMUTCompanyDatabaseID; }
			set { _lngMAMUTCompanyDatabaseID = value; }
		}
		public int lngBasicPayAdjustment
		{
			get { return _lngBasicPayAdjustment; }
			set { _lngBasicPayAdjustment = value; }
		}
		public bool blnThreePartP45Stat
		{
			get { return _blnThreePartP45Stat; }
			set { _blnThreePartP45Stat = value; }
		}
		public int lngBacsPaymentType
		{
			get { return _lngBacsPaymentType; }
			set { _lngBacsPaymentType = value; }
		}
		public bool blnExcludeOnHold
		{
			get { return _blnExcludeOnHold; }
			set { _blnExcludeOnHold = value; }
		}
		public bool blnShowErsNIEarnOnCalcAudit
		{
			get { return _blnShowErsNIEarnOnCalcAudit; }
			set { _blnShowErsNIEarnOnCalcAudit = value; }
		}
		public bool blnPrintBoxesOnMasterMailer
		{
			get { return _blnPrintBoxesOnMasterMailer; }
			set { _blnPrintBoxesOnMasterMailer = value; }
		}
		public bool blnBankOfAmericaFormat
		{
			get { return _blnBankOfAmericaFormat; }
			set { _blnBankOfAmericaFormat = value; }
		}
		public string strCMECReference
		{
			get { return _strCMECReference; }
			set { _strCMECReference = value; }
		}
		public bool blnDEOFormat
		{
			get { return _blnDEOFormat; }
			set { _blnDEOFormat = value; }
		}
		public bool blnEncryptemail
		{
			get { return _blnEncryptemail; }
			set { _blnEncryptemail = value; }
		}
		public bool blnSuppressAddressOPHZ
		{
			get { return _blnSuppressAddressOPHZ; }
			set { _blnSuppressAddressOPHZ = value; }
		}
		public string strAPACSBACSNumber
		{
			get { return _strAPACSBACSNumber; }
			set { _strAPACSBACSNumber = value; }
		}
		public string strAutoReportsFolder
		{
			get { return _strAutoReportsFolder; }
			set { _strAutoReportsFolder = value; }
		}
		public bool blnEmailPayslipToEmp
		{
			get { return _blnEmailPayslipToEmp; }
			set { _blnEmailPayslipToEmp = value; }
		}
		/// <summary>
		/// strPayFreqMigrated returns the raw string; the class does not parse it.
		/// </summary>
		public string strPayFreqMigrated
		{
			get { return _strPayFreqMigrated; }
			set { _strPayFreqMigrated = value; }
		}
		public bool blnSalaried
		{
			get { return _blnSalaried; }
			set { _blnSalaried = value; }
		}
		public int lngTargetPK
		{
			get { return _lngTargetPK; }
			set { _lngTargetPK = value; }
		}
		public bool blnRTIEnabled
		{
			get { return _blnRTIEnabled; }
			set { _blnRTIEnabled = value; }
		}
		public bool blnBACSTELIP
		{
			get { return _blnBACSTELIP; }
			set { _blnBACSTELIP = value; }
		}
		public int lngFKRTILog
		{
			get { return _lngFKRTILog; }
			set { _lngFKRTILog = value; }
		}
		public bool blnRTIOnboarded
		{
			get { return _blnRTIOnboarded; }
			set { _blnRTIOnboarded = value; }
		}
		public bool blnFinalSubmissionSubmitted
		{
			get { return _blnFinalSubmissionSubmitted; }
			set { _blnFinalSubmissionSubmitted = value; }
		}
		public bool blnIrregularPayment
		{
			get { return _blnIrregularPayment; }
			set { _blnIrregularPayment = value; }
		}
		public string strNormalHoursWorked
		{
			get { return _strNormalHoursWorked; }
			set { _strNormalHoursWorked = value; }
		}
		public bool blnHolidayHours
		{
			get { return _blnHolidayHours; }
			set { _blnHolidayHours = value; }
		}
		public double dblHolsAllowance
		{
			get { return _dblHolsAllowance; }
			set { _dblHolsAllowance = value; }
		}
		public int lngFKLUPaymentMethod
		{
			get { return _lngFKLUPaymentMethod; }
			set { _lngFKLUPaymentMethod = value; }
		}
		public double dblPayRate
		{
			get { return _dblPayRate; }
			set { _dblPayRate = value; }
		}
		public double dblStdHours
		{
			get { return _dblStdHours; }
			set { _dblStdHours = value; }
		}
		public int lngFKLUPensionSchemeType
		{
			get { return _lngFKLUPensionSchemeType; }
			set { _lngFKLUPensionSchemeType = value; }
		}
		public int lngFKLUNICode
		{
			get { return _lngFKLUNICode; }
			set { _lngFKLUNICode = value; }
		}
		public int lngFKPensionFund
		{
			get { return _lngFKPensionFund; }
			set { _lngFKPensionFund = value; }
		}
		public string strFaxNumber
		{
			get { return _strFaxNumber; }
			set { _strFaxNumber = value; }
		}
		public string strWebsite
		{
			get { return _strWebsite; }
			set { _strWebsite = value; }
		}
		public bool blnHMRCPaymentQuarterly
		{
			get { return _blnHMRCPaymentQuarterly; }
			set { _blnHMRCPaymentQuarterly = value; }
		}
		public string strWorkTimes
		{
			get { return _strWorkTimes; }
			set { _strWorkTimes = value; }
		}
		public string strQuarterlyRptText
		{
			get { return _strQuarterlyRptText; }
			set { _strQuarterlyRptText = value; }
		}
		public string strQuartRptModified
		{
			get { return _strQuartRptModified; }
			set { _strQuartRptModified = value; }
		}
		public string strSignature
		{
			get { return _strSignature; }
			set { _strSignature = value; }
		}
		public bool blnPayDirect
		{
			get { return _blnPayDirect; }
			set { _blnPayDirect = value; }
		}
		public double dblTotalDue
		{
			get { return _dblTotalDue; }
			set { _dblTotalDue = value; }
		}
		/// <summary>
		/// dblEOYTotalSSPRecovery returns the stored double; reading it does not recompute anything
		/// from other members.
		/// </summary>
		public double dblEOYTotalSSPRecovery
		{
			get { return _dblEOYTotalSSPRecovery; }
			set { _dblEOYTotalSSPRecovery = value; }
		}
		public string strFooter
		{
			get { return _strFooter; }
			set { _strFooter = value; }
		}
		public int lngFKContactBureau
		{
			get { return _lngFKContactBureau; }
			set { _lngFKContactBureau = value; }
		}
		public bool blnTotalLinesOnUmbrella
		{
			get { return _blnTotalLinesOnUmbrella; }
			set { _blnTotalLinesOnUmbrella = value; }
		}
		public DateTime dtmDutyStart
		{
			get { return _dtmDutyStart; }
			set { _dtmDutyStart = value; }
		}
		public DateTime dtmDBPasingEnd
		{
			get { return _dtmDBPasingEnd; }
			set { _dtmDBPasingEnd = value; }
		}
		/// <summary>
		/// These are the first postponement group's properties; the constructor sets all four to 0.
		/// </summary>
		public int lngWeeklyPostponement
		{
			get { return _lngWeeklyPostponement; }
			set { _lngWeeklyPostponement = value; }
		}
		public int lngTwoWeeklyPostponement
		{
			get { return _lngTwoWeeklyPostponement; }
			set { _lngTwoWeeklyPostponement = value; }
		}
		public int lngFourWeeklyPostponement
		{
			get { return _lngFourWeeklyPostponement; }
			set { _lngFourWeeklyPostponement = value; }
		}
		public int lngMonthlyPostponement
		{
			get { return _lngMonthlyPostponement; }
			set { _lngMonthlyPostponement = value; }
		}
		public int lngEASNumberOfParts
		{
			get { return _lngEASNumberOfParts; }
			set { _lngEASNumberOfParts = value; }
		}
		public string strEASUniquePartID
		{
			get { return _strEASUniquePartID; }
			set { _strEASUniquePartID = value; }
		}
		public DateTime dtmEPSInactivityDate
		{
			get { return _dtmEPSInactivityDate; }
			set { _dtmEPSInactivityDate = value; }
		}
		public int lngAnnualTaxMonth
		{
			get { return _lngAnnualTaxMonth; }
			set { _lngAnnualTaxMonth = value; }
		}
		public int lngHMRCPayment
		{
			get { return _lngHMRCPayment; }
			set { _lngHMRCPayment = value; }
		}
		public bool blnSplitPAYEScheme
		{
			get { return _blnSplitPAYEScheme; }
			set { _blnSplitPAYEScheme = value; }
		}
		public bool blnOnePageCalcAuditReport
		{
			get { return _blnOnePageCalcAuditReport; }
			set { _blnOnePageCalcAuditReport = value; }
		}
		public bool blnForiegnTaxDeduction
		{
			get { return _blnForiegnTaxDeduction; }
			set { _blnForiegnTaxDeduction = value; }
		}
		public int lngFKAdditionDeductionForiegnTax
		{
			get { return _lngFKAdditionDeductionForiegnTax; }
			set { _lngFKAdditionDeductionForiegnTax = value; }
		}
		public bool blnAllowTalmevikToAssessWorkers
		{
			get { return _blnAllowTalmevikToAssessWorkers; }
			set { _blnAllowTalmevikToAssessWorkers = value; }
		}
		public int lngFKAEPensionSchemeType
		{
			get { return _lngFKAEPensionSchemeType; }
			set { _lngFKAEPensionSchemeType = value; }
		}
		public DateTime dtmThreeYearAnniversary
		{
			get { return _dtmThreeYearAnniversary; }
			set { _dtmThreeYearAnniversary = value; }
		}
		public bool blnStagingAssesmentRun
		{
			get { return _blnStagingAssesmentRun; }
			set { _blnStagingAssesmentRun = value; }
		}
		/// <summary>
		/// lngEmploymentAllowance is an int, so a fractional amount like 12.5 can only be assigned
		/// with an explicit cast, which drops the fraction and stores 12.
		/// </summary>
		public int lngEmploymentAllowance
		{
			get { return _lngEmploymentAllowance; }
			set { _lngEmploymentAllowance = value; }
		}
		public string strCOTAXUTR
		{
			get { return _strCOTAXUTR; }
			set { _strCOTAXUTR = value; }
		}
		public string strSAUTR
		{
			get { return _strSAUTR; }
			set { _strSAUTR = value; }
		}
		public int lngFKBankAccountHMRC
		{
			get { return _lngFKBankAccountHMRC; }
			set { _lngFKBankAccountHMRC = value; }
		}
		public bool blnUseBankForHMRCREpayments
		{
			get { return _blnUseBankForHMRCREpayments; }
			set { _blnUseBankForHMRCREpayments = value; }
		}
		public bool blnBankAccountDetailsSentToHMRC
		{
			get { return _blnBankAccountDetailsSentToHMRC; }
			set { _blnBankAccountDetailsSentToHMRC = value; }
		}
		public DateTime dtmEmpAllowSubmissionDate
		{
			get { return _dtmEmpAllowSubmissionDate; }
			set { _dtmEmpAllowSubmissionDate = value; }
		}
		public bool blnMicroEmployerTempRelaxation
		{
			get { return _blnMicroEmployerTempRelaxation; }
			set { _blnMicroEmployerTempRelaxation = value; }
		}
		public bool blnPostponeAssessonStaging
		{
			get { return _blnPostponeAssessonStaging; }
			set { _blnPostponeAssessonStaging = value; }
		}
		public bool blnPostponeNewEmployees
		{
			get { return _blnPostponeNewEmployees; }
			set { _blnPostponeNewEmployees = value; }
		}
		public bool blnEnableEJPostponement
		{
			get { return _blnEnableEJPostponement; }
			set { _blnEnableEJPostponement = value; }
		}
		public bool blnPRPalignedToTaxperiod
		{
			get { return _blnPRPalignedToTaxperiod; }
			set { _blnPRPalignedToTaxperiod = value; }
		}
		public bool blnProRataAgreement
		{
			get { return _blnProRataAgreement; }
			set { _blnProRataAgreement = value; }
		}
		public DateTime dtmDelayAssessmentDate
		{
			get { return _dtmDelayAssessmentDate; }
			set { _dtmDelayAssessmentDate = value; }
		}
		public int lngWeeklyPostponementNewEmp
		{
			get { return _lngWeeklyPostponementNewEmp; }
			set { _lngWeeklyPostponementNewEmp = value; }
		}
		public int lngTwoWeeklyPostponementNewEmp
		{
			get { return _lngTwoWeeklyPostponementNewEmp; }
			set { _lngTwoWeeklyPostponementNewEmp = value; }
		}
		public int lngFourWeeklyPostponementNewEmp
		{
			get { return _lngFourWeeklyPostponementNewEmp; }
			set { _lngFourWeeklyPostponementNewEmp = value; }
		}
		public int lngMonthlyPostponementNewEmp
		{
			get { return _lngMonthlyPostponementNewEmp; }
			set { _lngMonthlyPostponementNewEmp = value; }
		}
		/// <summary>
		/// lngPostponeAllNewEmps is an int property, so code that treats it as a flag has to agree
		/// on its own values, such as 0 and 1.
		/// </summary>
		public int lngPostponeAllNewEmps
		{
			get { return _lngPostponeAllNewEmps; }
			set { _lngPostponeAllNewEmps = value; }
		}
		public int lngWeeklyPostponementEJ
		{
			get { return _lngWeeklyPostponementEJ; }
			set { _lngWeeklyPostponementEJ = value; }
		}
		public int lngTwoWeeklyPostponementEJ
		{
			get { return _lngTwoWeeklyPostponementEJ; }
			set { _lngTwoWeeklyPostponementEJ = value; }
		}
		public int lngFourWeeklyPostponementEJ
		{
			get { return _lngFourWeeklyPostponementEJ; }
			set { _lngFourWeeklyPostponementEJ = value; }
		}
		public int lngMonthlyPostponementEJ
		{
			get { return _lngMonthlyPostponementEJ; }
			set { _lngMonthlyPostponementEJ = value; }
		}
		public int lngPostponeAllEJs
		{
			get { return _lngPostponeAllEJs; }
			set { _lngPostponeAllEJs = value; }
		}
		public bool blnDefineOwnPostponementOnStaging
		{
			get { return _blnDefineOwnPostponementOnStaging; }
			set { _blnDefineOwnPostponementOnStaging = value; }
		}
		public bool blnWholeMonthPostponementOnNewEmp
		{
			get { return _blnWholeMonthPostponementOnNewEmp; }
			set { _blnWholeMonthPostponementOnNewEmp = value; }
		}
		public bool blnWholeMonthPostponementOnEJ
		{
			get { return _blnWholeMonthPostponementOnEJ; }
			set { _blnWholeMonthPostponementOnEJ = value; }
		}
		public int lngEffectiveDateOption
		{
			get { return _lngEffectiveDateOption; }
			set { _lngEffectiveDateOption = value; }
		}
		public int lngEmailDeliveryMethodEnum
		{
			get { return _lngEmailDeliveryMethodEnum; }
			set { _lngEmailDeliveryMethodEnum = value; }
		}
		public string strEmailSmtpServer
		{
			get { return _strEmailSmtpServer; }
			set { _strEmailSmtpServer = value; }
		}
		/// <summary>
		/// lngEmailSmtpPortNo returns the stored int unchecked, so the constructor's 0 comes back
		/// as 0.
		/// </summary>
		public int lngEmailSmtpPortNo
		{
			get { return _lngEmailSmtpPortNo; }
			set { _lngEmailSmtpPortNo = value; }
		}
		public string strEmailLoginName
		{
			get { return _strEmailLoginName; }
			set { _strEmailLoginName = value; }
		}
		public string strEmailLoginPassword
		{
			get { return _strEmailLoginPassword; }
			set { _strEmailLoginPassword = value; }
		}
		public string strEmailSenderName
		{
			get { return _strEmailSenderName; }
			set { _strEmailSenderName = value; }
		}
		/// <summary>
		/// dblBFEmpAllowance is a double; assigning an int such as 3000 converts implicitly and
		/// stores 3000.0.
		/// </summary>
		public double dblBFEmpAllowance
		{
			get { return _dblBFEmpAllowance; }
			set { _dblBFEmpAllowance = value; }
		}
		public int lngEASetAndEPSSubmittedPeriod
		{
			get { return _lngEASetAndEPSSubmittedPeriod; }
			set { _lngEASetAndEPSSubmittedPeriod = value; }
		}
		/// <summary>
		/// blnEmailSmtpSSL is independent of lngEmailSmtpPortNo; setting it does not change the
		/// port.
		/// </summary>
		public bool blnEmailSmtpSSL
		{
			get { return _blnEmailSmtpSSL; }
			set { _blnEmailSmtpSSL = value; }
		}
		public string strEmailSenderAddress
		{
			get { return _strEmailSenderAddress; }
			set { _strEmailSenderAddress = value; }
		}
		public DateTime dtmLastDateOfReportedInactivity
		{
			get { return _dtmLastDateOfReportedInactivity; }
			set { _dtmLastDateOfReportedInactivity = value; }
		}
		public string strEmailSubject
		{
			get { return _strEmailSubject; }
			set { _strEmailSubject = value; }
		}
		public string strEmailMessage
		{
			get { return _strEmailMessage; }
			set { _strEmailMessage = value; }
		}
		public int lngWPKCompany
		{
			get { return _lngWPKCompany; }
			set { _lngWPKCompany = value; }
		}
		/// <summary>
		/// To store an enum here, assign it cast to int and cast back when reading. That
		/// round-trips, and an int with no matching enum member also round-trips unchanged.
		/// </summary>
		public int lngenmPortalRowStatus
		{
			get { return _lngenmPortalRowStatus; }
			set { _lngenmPortalRowStatus = value; }
		}
		public int lngEABroughtForwardPeriod
		{
			get { return _lngEABroughtForwardPeriod; }
			set { _lngEABroughtForwardPeriod = value; }
		}
		public bool blnAEActionPlanCreated
		{
			get { return _blnAEActionPlanCreated; }
			set { _blnAEActionPlanCreated = value; }
		}
		public bool blnAECostAnalysisProduced
		{
			get { return _blnAECostAnalysisProduced; }
			set { _blnAECostAnalysisProduced = value; }
		}
		public bool blnAEEmployerDataVerified
		{
			get { return _blnAEEmployerDataVerified; }
			set { _blnAEEmployerDataVerified = value; }
		}
		public bool blnAEDeclarationOfComplianceSubmitted
		{
			get { return _blnAEDeclarationOfComplianceSubmitted; }
			set { _blnAEDeclarationOfComplianceSubmitted = value; }
		}
		public bool blnTalmevikToSubmitAEComms
		{
			get { return _blnTalmevikToSubmitAEComms; }
			set { _blnTalmevikToSubmitAEComms = value; }
		}
		public bool blnTalmevikToProduceAELetters
		{
			get { return _blnTalmevikToProduceAELetters; }
			set { _blnTalmevikToProduceAELetters = value; }
		}
		public string strCompanyEmailSubject
		{
			get { return _strCompanyEmailSubject; }
			set { _strCompanyEmailSubject = value; }
		}
		public string strCompanyEmailMessage
		{
			get { return _strCompanyEmailMessage; }
			set { _strCompanyEmailMessage = value; }
		}
		public bool blnNestRetrieveCurrentSetupDetails
		{
			get { return _blnNestRetrieveCurrentSetupDetails; }
			set { _blnNestRetrieveCurrentSetupDetails = value; }
		}
		public int lngenmMonthlyPayslipDateSetting
		{
			get { return _lngenmMonthlyPayslipDateSetting; }
			set { _lngenmMonthlyPayslipDateSetting = value; }
		}
		/// <summary>
		/// lngDayOfMonth takes any int. Both 31 and 0 are stored, and months shorter than 31 days
		/// are not considered here.
		/// </summary>
		public int lngDayOfMonth
		{
			get { return _lngDayOfMonth; }
			set { _lngDayOfMonth = value; }
		}
		public int lngenmWeekInMonth
		{
			get { return _lngenmWeekInMonth; }
			set { _lngenmWeekInMonth = value; }
		}
		public int lngenmDayOfWeek
		{
			get { return _lngenmDayOfWeek; }
			set { _lngenmDayOfWeek = value; }
		}
		public string strAutoEnrolmentNotes
		{
			get { return _strAutoEnrolmentNotes; }
			set { _strAutoEnrolmentNotes = value; }
		}
		public DateTime dtmNextThreeYearAnniversary
		{
			get { return _dtmNextThreeYearAnniversary; }
			set { _dtmNextThreeYearAnniversary = value; }
		}
		public int lngFKLUInvoiceFrequency
		{
			get { return _lngFKLUInvoiceFrequency; }
			set { _lngFKLUInvoiceFrequency = value; }
		}
		public int lngenmInvoiceMethod
		{
			get { return _lngenmInvoiceMethod; }
			set { _lngenmInvoiceMethod = value; }
		}
		public int lngInvoiceDueDays
		{
			get { return _lngInvoiceDueDays; }
			set { _lngInvoiceDueDays = value; }
		}
		public int lngenmAutoChaseLevel
		{
			get { return _lngenmAutoChaseLevel; }
			set { _lngenmAutoChaseLevel = value; }
		}
		public bool blnVATApplicable
		{
			get { return _blnVATApplicable; }
			set { _blnVATApplicable = value; }
		}
		public bool blnEnableInvoicing
		{
			get { return _blnEnableInvoicing; }
			set { _blnEnableInvoicing = value; }
		}
		public string strInvoicePrefix
		{
			get { return _strInvoicePrefix; }
			set { _strInvoicePrefix = value; }
		}
		public string strInvoiceSuffix
		{
			get { return _strInvoiceSuffix; }
			set { _strInvoiceSuffix = value; }
		}
		/// <summary>
		/// lngInvoiceNumberSeed and lngNextInvoiceNo are written separately. Setting the seed to
		/// 1000 leaves lngNextInvoiceNo at whatever it held, which is 0 on a new instance.
		/// </summary>
		public int lngInvoiceNumberSeed
		{
			get { return _lngInvoiceNumberSeed; }
			set { _lngInvoiceNumberSeed = value; }
		}
		public int lngenmPayPeriodPRPType
		{
			get { return _lngenmPayPeriodPRPType; }
			set { _lngenmPayPeriodPRPType = value; }
		}
		public string strAutoEnrolmentLetter
		{
			get { return _strAutoEnrolmentLetter; }
			set { _strAutoEnrolmentLetter = value; }
		}
		public string strAutoEnrolmentInsert
		{
			get { return _strAutoEnrolmentInsert; }
			set { _strAutoEnrolmentInsert = value; }
		}
		public string strNonEnrolmentLetter
		{
			get { return _strNonEnrolmentLetter; }
			set { _strNonEnrolmentLetter = value; }
		}
		public string strPostponementLetter
		{
			get { return _strPostponementLetter; }
			set { _strPostponementLetter = value; }
		}
		public DateTime dtmLastSyncedWithPensionProvider
		{
			get { return _dtmLastSyncedWithPensionProvider; }
			set { _dtmLastSyncedWithPensionProvider = value; }
		}
		public DateTime dtmReEnrolmentDate
		{
			get { return _dtmReEnrolmentDate; }
			set { _dtmReEnrolmentDate = value; }
		}
		public string strCompaniesHouseNumber
		{
			get { return _strCompaniesHouseNumber; }
			set { _strCompaniesHouseNumber = value; }
		}
		public string strPensionsRegulatorLetterCode
		{
			get { return _strPensionsRegulatorLetterCode; }
			set { _strPensionsRegulatorLetterCode = value; }
		}
		public bool blnCompanyAutoEnrolmentSettingsSelected
		{
			get { return _blnCompanyAutoEnrolmentSettingsSelected; }
			set { _blnCompanyAutoEnrolmentSettingsSelected = value; }
		}
		public bool blnQualifyingEarningsConfigured
		{
			get { return _blnQualifyingEarningsConfigured; }
			set { _blnQualifyingEarningsConfigured = value; }
		}
		public int lngenmNetToGrossPensionOperation
		{
			get { return _lngenmNetToGrossPensionOperation; }
			set { _lngenmNetToGrossPensionOperation = value; }
		}
		public string strAccountingReference
		{
			get { return _strAccountingReference; }
			set { _strAccountingReference = value; }
		}
		public int lngenmBillingModel
		{
			get { return _lngenmBillingModel; }
			set { _lngenmBillingModel = value; }
		}
		/// <summary>
		/// An int can be assigned here without a cast because int converts implicitly to long.
		/// Reading the value into an int needs an explicit cast.
		/// </summary>
		public long lngWFKPortalRegistration
		{
			get { return _lngWFKPortalRegistration; }
			set { _lngWFKPortalRegistration = value; }
		}
		public int lngenmApprenticeLevyClaimStatus
		{
			get { return _lngenmApprenticeLevyClaimStatus; }
			set { _lngenmApprenticeLevyClaimStatus = value; }
		}
		/// <summary>
		/// dblApprenticeLevyAllowance and dblBFApprenticeLevyPaid are separate; no remaining
		/// balance is derived from them here.
		/// </summary>
		public double dblApprenticeLevyAllowance
		{
			get { return _dblApprenticeLevyAllowance; }
			set { _dblApprenticeLevyAllowance = value; }
		}
		public double dblBFApprenticeLevyPaid
		{
			get { return _dblBFApprenticeLevyPaid; }
			set { _dblBFApprenticeLevyPaid = value; }
		}
		public int lngApprenticeLevyBFPeriod
		{
			get { return _lngApprenticeLevyBFPeriod; }
			set { _lngApprenticeLevyBFPeriod = value; }
		}
		public bool blnAERedeclarationOfComplianceSubmitted
		{
			get { return _blnAERedeclarationOfComplianceSubmitted; }
			set { _blnAERedeclarationOfComplianceSubmitted = value; }
		}
		public double dblInvoiceDiscountAmount
		{
			get { return _dblInvoiceDiscountAmount; }
			set { _dblInvoiceDiscountAmount = value; }
		}
		public bool blnBasicPlusHolidayInUmbrellaEarnings
		{
			get { return _blnBasicPlusHolidayInUmbrellaEarnings; }
			set { _blnBasicPlusHolidayInUmbrellaEarnings = value; }
		}
		/// <summary>
		/// Each override property returns only its own field. Nothing here falls back to
		/// dblApprenticeLevyAllowance when an override is 0.
		/// </summary>
		public double dblApprenticeLevyOverride
		{
			get { return _dblApprenticeLevyOverride; }
			set { _dblApprenticeLevyOverride = value; }
		}
		public double dblApprenticeLevyAllowanceOverride
		{
			get { return _dblApprenticeLevyAllowanceOverride; }
			set { _dblApprenticeLevyAllowanceOverride = value; }
		}
		public int lngenmInvoiceDateOption
		{
			get { return _lngenmInvoiceDateOption; }
			set { _lngenmInvoiceDateOption = value; }
		}
		public string strBACSReference
		{
			get { return _strBACSReference; }
			set { _strBACSReference = value; }
		}
		public int lngenmPortalSynchronisation
		{
			get { return _lngenmPortalSynchronisation; }
			set { _lngenmPortalSynchronisation = value; }
		}
		public int lngFKCompanyPreviousYear
		{
			get { return _lngFKCompanyPreviousYear; }
			set { _lngFKCompanyPreviousYear = value; }
		}
		/// <summary>
		/// The portal access and release-timing properties are plain ints; the class does not check
		/// how they combine.
		/// </summary>
		public int lngenmEmployeePortalAccess
		{
			get { return _lngenmEmployeePortalAccess; }
			set { _lngenmEmployeePortalAccess = value; }
		}
		public int lngenmEmployeePayslipReleaseTiming
		{
			get { return _lngenmEmployeePayslipReleaseTiming; }
			set { _lngenmEmployeePayslipReleaseTiming = value; }
		}
		public int lngenmEmployeeP60ReleaseTiming
		{
			get { return _lngenmEmployeeP60ReleaseTiming; }
			set { _lngenmEmployeeP60ReleaseTiming = value; }
		}
		public int lngenmEmployeeP45ReleaseTiming
		{
			get { return _lngenmEmployeeP45ReleaseTiming; }
			set { _lngenmEmployeeP45ReleaseTiming = value; }
		}
		public int lngenmPayslipType
		{
			get { return _lngenmPayslipType; }
			set { _lngenmPayslipType = value; }
		}
		public int lngenmCompanyPortalAccess
		{
			get { return _lngenmCompanyPortalAccess; }
			set { _lngenmCompanyPortalAccess = value; }
		}
		public int lngenmAllowCompanyToSetRemittancePaid
		{
			get { return _lngenmAllowCompanyToSetRemittancePaid; }
			set { _lngenmAllowCompanyToSetRemittancePaid = value; }
		}
		public bool blnUsePayrollGroupsForReportDistribution
		{
			get { return _blnUsePayrollGroupsForReportDistribution; }
			set { _blnUsePayrollGroupsForReportDistribution = value; }
		}
		/// <summary>
		/// strID can be set to null through this setter even though the constructor starts it as
		/// "".
		/// </summary>
		public string strID
		{
			get { return _strID; }
			set { _strID = value; }
		}
		public int lngenmTriAnnualReEnrolmentType
		{
			get { return _lngenmTriAnnualReEnrolmentType; }
			set { _lngenmTriAnnualReEnrolmentType = value; }
		}
		#endregion Public Data Members

		#region Constructors
		/// <summary>
		/// The only constructor takes no arguments, so every Company starts empty and is filled
		/// afterwards through the properties. An object initializer can set chosen properties right
		/// after this body runs.
		/// </summary>
		public Company ()
		{
			// These assignments go through the properties rather than the fields. That makes no
			// difference while the setters are trivial, but any logic added to a setter would also
			// run here, in this order.
			lngPKCompany = 0;
			lngFKBankAccount = 0;
			lngFKLUPayFrequency = 0;
			lngFKLUBACSFileFormat = 0;
			lngFKContact = 0;
			lngFKPayslipReport = 0;
			// Strings start as "" rather than null, so a freshly built instance can have string
			// methods called on these members without a null check.
			strGLCode = "";
			lngGLCodeCompanyLength = 0;
			lngGLCodeDivisionLength = 0;
			lngGLCodeDepartmentLength = 0;
			lngGLCodeLocationLength = 0;
			lngGLCodeEventLength = 0;
			lngGLCodeCompanyPosition = 0;
			lngGLCodeDivisionPosition = 0;
			lngGLCodeDepartmentPosition = 0;
			lngGLCodeLocationPosition = 0;
			lngGLCodeEventPosition = 0;
			strVPCompanyRef = "";
			strCompanyName = "";
			strAddress1 = "";
			strAddress2 = "";
			strAddress3 = "";
			strAddress4 = "";
			strPostcode = "";
			strCountry = "";
			strPhoneNumber = "";
			strTaxRef = "";
			strAutoPayRef = "";
			strAutoPayAcNo = "";
			strAutoPayCustomerNumber = "";
			blnDepartment = false;
			blnDivision = false;
			blnLocation = false;
			lngViewByDepartment = 0;
			lngViewByDivision = 0;
			lngViewByLocation = 0;
			lngNICMethod = 0;
			lngCalculationType = 0;
			blnSERelief = false;
			blnForenamesOnPayslip = false;
			blnDisplayForenames = false;
			blnShowPayMethod = false;
			blnPrintZeroNetPay = false;
			strEOYPermit = "";
			// The int literal 0 converts implicitly to the double 0.0.
			dblRounding = 0;
			lngStaffNoLength = 0;
			blnPayPeriodsAccepted = false;
			blnClosed = false;
			blnLocked = false;
			blnTaxCodesUplifted = false;
			blnPrintSecurityPayslipBoxes = false;
			blnSortByStaffNumber = false;
			blnSortByStaffName = false;
			blnSortByCurrentTaxPeriod = false;
			blnIncludeLeavers = false;
			blnAlwaysExpandDisplayTree = false;
			lngMigrationToNextTaxYear = 0;
			blnSinglePayslipPerPage = false;
			blnShowBACSHeader = false;
			lngSchemeType = 0;
			strECON = "";
			strECONSuffix = "";
			lngECONSchemeType = 0;
			// Each DateTime member takes its starting value from the same shared default in
			// clsDefaultColumnValues.
			dtmLockedDate = GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
			strLockedBy = "";
			dtmCreationDate = GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
			dtmModificationDate = GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
			strBACSDefaultPath = "";
			blnShowHolidayPay = false;
			blnShowEmployersPension = false;
			blnPrintSalutation = false;
			blnSuppressTitles = false;
			blnShowAddressOnPayrollLabels = false;
			blnPayifNoHours = false;
			dblHolidayGPPer = 0;
			dblGrossPayLimit = 0;
			lngTreeViewDisplayOrder = 0;
			blnShowHolidayCredits = false;
			strRemittersNarrative = "";
			strBeneficiaryNarrative = "";
			blnPageThrowSections = false;
			blnSupressSupercededP11 = false;
			blnParallelRun = false;
			blnBacsReportIncOpenedEmp = false;
			dtmGoLiveDate = GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
			lngFKTaxDistrict = 0;
			strCompanyGLCode = "";
			blnDisableHolCreditWarning = false;
			blnCalcAuditNINetRebate = false;
			blnSuppressTitleShading = false;
			blnHolCreditsIncStatPayments = false;
			strSenderId = "";
			strAuthenicationValue = "";
			strP14UniqueID = "";
			blnEOYAccepted = false;
			strClientNumber = "";
			lngCompanyIndex = 0;
			lngAverageHoursPeriod = 0;
			lngFontSize = 0;
			blnShowEeCostIRRem = false;
			blnEmployeePayAdvice = false;
			lngFKSection = 0;
			strEmailAddress = "";
			strAccountOfficeRef = "";
			strAccountOffice = "";
			strEmailPassword = "";
			dtmCessationDate = GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
			blnFBI2Registered = false;
			blnCHAPSAdviceIndicator = false;
			strCHAPSPaymentNarrative = "";
			strEOYCorreleationID = "";
			strEOYStatus = "";
			strEOYP35PartCorreleationID = "";
			strEOYP35PartStatus = "";
			strEOYP14PartCorreleationID = "";
			strEOYP14PartStatus = "";
			strEOYError = "";
			strEOYP35PartError = "";
			strEOYP14PartError = "";
			blnYTDIRRem = false;
			strUserDefinedLabel1 = "";
			strUserDefinedLabel2 = "";
			strUserDefinedLabel3 = "";
			strUserDefinedLabel4 = "";
			strUserDefinedLabel5 = "";
			lngFKCompanyExtension = 0;
			blnWindowedOHPZ1 = false;
			strLogoLocation = "";
			// imgLogo starts null, unlike the string members, which are set to "" here. Code that
			// draws the logo has to handle null until an image is assigned.
			imgLogo = null;
			strCoRegNo = "";
			strVATNo = "";
			strAccountNo = "";
			blnPrePrintedStationary = false;
			blnNonDisclosure = false;
			// lngNextInvoiceNo starts at 0, the same as lngInvoiceNumberSeed, which is set further
			// down.
			lngNextInvoiceNo = 0;
			strPaymentTerms = "";
			strInvoiceSchedule = "";
			strInvoiceTemplate = "";
			lngInvoiceLines = 0;
			strInvCellEmployeeNo = "";
			strInvCellEmployeeName = "";
			strInvCellPosition = "";
			strInvCellDescription = "";
			strInvCellRate = "";
			strInvCellHours = "";
			strInvCellValue = "";
			strInvCellReference = "";
			strInvCellCoRegNo = "";
			strInvCellVATNo = "";
			strInvCellInvoiceNo = "";
			strInvCellInvoiceDate = "";
			strInvCellPONumber = "";
			strInvCellAccountNo = "";
			strInvCellPaymentTerms = "";
			strInvCellLogo = "";
			strInvCellTotalNet = "";
			strInvCellTotalVAT = "";
			strInvCellInvoiceTotal = "";
			lngInvoiceDetailStartRow = 0;
			strInvCellInvoiceHeading = "";
			strInvoiceFolder = "";
			strInvCellCustomerAddress = "";
			blnSuppressTreeView = false;
			strSubmissionSerialNo = "";
			lngCompanyBacsNo = 0;
			blnShowERNI = false;
			blnAllowHolAccRelease = false;
			strTemplateRef = "";
			lngMAMUTCompanyDatabaseID = 0;
			lngBasicPayAdjustment = 0;
			blnThreePartP45Stat = false;
			lngBacsPaymentType = 0;
			blnExcludeOnHold = false;
			blnShowErsNIEarnOnCalcAudit = false;
			blnPrintBoxesOnMasterMailer = false;
			blnBankOfAmericaFormat = false;
			strCMECReference = "";
			blnDEOFormat = false;
			// blnEncryptemail starts false; the property only stores the flag.
			blnEncryptemail = false;
			blnSuppressAddressOPHZ = false;
			strAPACSBACSNumber = "";
			strAutoReportsFolder = "";
			blnEmailPayslipToEmp = false;
			strPayFreqMigrated = "";
			blnSalaried = false;
			lngTargetPK = 0;
			blnRTIEnabled = false;
			blnBACSTELIP = false;
			lngFKRTILog = 0;
			blnRTIOnboarded = false;
			blnFinalSubmissionSubmitted = false;
			blnIrregularPayment = false;
			strNormalHoursWorked = "";
			blnHolidayHours = false;
			dblHolsAllowance = 0;
			lngFKLUPaymentMethod = 0;
			dblPayRate = 0;
			dblStdHours = 0;
			lngFKLUPensionSchemeType = 0;
			lngFKLUNICode = 0;
			lngFKPensionFund = 0;
			strFaxNumber = "";
			strWebsite = "";
			blnHMRCPaymentQuarterly = false;
			strWorkTimes = "";
			strQuarterlyRptText = "";
			strQuartRptModified = "";
			strSignature = "";
			blnPayDirect = false;
			dblTotalDue = 0;
			dblEOYTotalSSPRecovery = 0;
			strFooter = "";
			lngFKContactBureau = 0;
			blnTotalLinesOnUmbrella = false;
			dtmDutyStart = GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
			dtmDBPasingEnd = GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
			lngWeeklyPostponement = 0;
			lngTwoWeeklyPostponement = 0;
			lngFourWeeklyPostponement = 0;
			lngMonthlyPostponement = 0;
			lngEASNumberOfParts = 0;
			strEASUniquePartID = "";
			dtmEPSInactivityDate = GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
			lngAnnualTaxMonth = 0;
			lngHMRCPayment = 0;
			blnSplitPAYEScheme = false;
			blnOnePageCalcAuditReport = false;
			blnForiegnTaxDeduction = false;
			lngFKAdditionDeductionForiegnTax = 0;
			blnAllowTalmevikToAssessWorkers = false;
			lngFKAEPensionSchemeType = 0;
			dtmThreeYearAnniversary = GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
			blnStagingAssesmentRun = false;
			lngEmploymentAllowance = 0;
			strCOTAXUTR = "";
			strSAUTR = "";
			lngFKBankAccountHMRC = 0;
			blnUseBankForHMRCREpayments = false;
			blnBankAccountDetailsSentToHMRC = false;
			dtmEmpAllowSubmissionDate = GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
			blnMicroEmployerTempRelaxation = false;
			blnPostponeAssessonStaging = false;
			blnPostponeNewEmployees = false;
			blnEnableEJPostponement = false;
			blnPRPalignedToTaxperiod = false;
			blnProRataAgreement = false;
			dtmDelayAssessmentDate = GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
			lngWeeklyPostponementNewEmp = 0;
			lngTwoWeeklyPostponementNewEmp = 0;
			lngFourWeeklyPostponementNewEmp = 0;
			lngMonthlyPostponementNewEmp = 0;
			// lngPostponeAllNewEmps starts at 0, the same default as the per-frequency counts
			// beside it.
			lngPostponeAllNewEmps = 0;
			lngWeeklyPostponementEJ = 0;
			lngTwoWeeklyPostponementEJ = 0;
			lngFourWeeklyPostponementEJ = 0;
			lngMonthlyPostponementEJ = 0;
			lngPostponeAllEJs = 0;
			blnDefineOwnPostponementOnStaging = false;
			blnWholeMonthPostponementOnNewEmp = false;
			blnWholeMonthPostponementOnEJ = false;
			lngEffectiveDateOption = 0;
			lngEmailDeliveryMethodEnum = 0;
			strEmailSmtpServer = "";
			// The port starts at 0 along with the other email numbers, while the email strings
			// start empty.
			lngEmailSmtpPortNo = 0;
			strEmailLoginName = "";
			strEmailLoginPassword = "";
			strEmailSenderName = "";
			dblBFEmpAllowance = 0;
			lngEASetAndEPSSubmittedPeriod = 0;
			blnEmailSmtpSSL = false;
			strEmailSenderAddress = "";
			dtmLastDateOfReportedInactivity = GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
			strEmailSubject = "";
			strEmailMessage = "";
			// lngWPKCompany starts at 0, like lngPKCompany at the top of this constructor.
			lngWPKCompany = 0;
			lngenmPortalRowStatus = 0;
			lngEABroughtForwardPeriod = 0;
			blnAEActionPlanCreated = false;
			blnAECostAnalysisProduced = false;
			blnAEEmployerDataVerified = false;
			blnAEDeclarationOfComplianceSubmitted = false;
			blnTalmevikToSubmitAEComms = false;
			blnTalmevikToProduceAELetters = false;
			strCompanyEmailSubject = "";
			strCompanyEmailMessage = "";
			blnNestRetrieveCurrentSetupDetails = false;
			lngenmMonthlyPayslipDateSetting = 0;
			lngDayOfMonth = 0;
			lngenmWeekInMonth = 0;
			lngenmDayOfWeek = 0;
			strAutoEnrolmentNotes = "";
			dtmNextThreeYearAnniversary = GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
			lngFKLUInvoiceFrequency = 0;
			lngenmInvoiceMethod = 0;
			lngInvoiceDueDays = 0;
			lngenmAutoChaseLevel = 0;
			blnVATApplicable = false;
			blnEnableInvoicing = false;
			strInvoicePrefix = "";
			strInvoiceSuffix = "";
			// lngInvoiceNumberSeed starts at 0, so both invoice numbering ints read 0 until a
			// caller sets them.
			lngInvoiceNumberSeed = 0;
			lngenmPayPeriodPRPType = 0;
			strAutoEnrolmentLetter = "";
			strAutoEnrolmentInsert = "";
			strNonEnrolmentLetter = "";
			strPostponementLetter = "";
			dtmLastSyncedWithPensionProvider = GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
			dtmReEnrolmentDate = GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
			strCompaniesHouseNumber = "";
			strPensionsRegulatorLetterCode = "";
			blnCompanyAutoEnrolmentSettingsSelected = false;
			blnQualifyingEarningsConfigured = false;
			lngenmNetToGrossPensionOperation = 0;
			strAccountingReference = "";
			lngenmBillingModel = 0;
			// The int literal 0 widens implicitly to long for this long property.
			lngWFKPortalRegistration = 0;
			lngenmApprenticeLevyClaimStatus = 0;
			dblApprenticeLevyAllowance = 0;
			dblBFApprenticeLevyPaid = 0;
			lngApprenticeLevyBFPeriod = 0;
			blnAERedeclarationOfComplianceSubmitted = false;
			dblInvoiceDiscountAmount = 0;
			blnBasicPlusHolidayInUmbrellaEarnings = false;
			dblApprenticeLevyOverride = 0;
			dblApprenticeLevyAllowanceOverride = 0;
			lngenmInvoiceDateOption = 0;
			strBACSReference = "";
			lngenmPortalSynchronisation = 0;
			lngFKCompanyPreviousYear = 0;
			lngenmEmployeePortalAccess = 0;
			lngenmEmployeePayslipReleaseTiming = 0;
			lngenmEmployeeP60ReleaseTiming = 0;
			lngenmEmployeeP45ReleaseTiming = 0;
			lngenmPayslipType = 0;
			lngenmCompanyPortalAccess = 0;
			lngenmAllowCompanyToSetRemittancePaid = 0;
			blnUsePayrollGroupsForReportDistribution = false;
			strID = "";
			// This is the last assignment. After it the instance holds only constructor defaults,
			// and none of them is derived from another member.
			lngenmTriAnnualReEnrolmentType = 0;
		}
		#endregion Constructors
	}
}
