/*
 * Holds one pay record as a flat set of values and does no calculation of its own. Each private
 * field is exposed by a public property of the same name (without the underscore) that reads and
 * writes it directly, with no checks, conversions or side effects. The constructor gives every
 * member a starting value. Callers fill the properties, read them back and pass the object on.
 * Nothing here ties one value to another, so figures that depend on others stay whatever the
 * caller last set. The only outside dependency is the shared date default used for every DateTime
 * member.
 */
using System;
using GalneRen.Generic.Constants;

namespace IXVENOR.Lists.Table
{
    /// <summary>
    /// The constructor fully populates a new instance: numbers start at 0, flags at false, strings
    /// at an empty string and dates at the shared default constant. Adding a member means touching
    /// three places kept in the same order: the field list, the property list and the constructor.
    /// </summary>
    public class Pay
    {
        #region Variables
        /// <summary>
        /// Despite the lng prefix, these keys are 32-bit int, holding values up to 2,147,483,647.
        /// Only _lngWPKPay and _lngWFKPortalRegistration further down are long, so copying one of
        /// those into an int member needs an explicit cast, which can overflow.
        /// </summary>
        int _lngPKPay, _lngFKEmployee, _lngFKDivision, _lngFKDepartment, _lngFKLocation, _lngFKLUTaxYear, _lngFKLUPayFrequency, _lngFKLUNICode, _lngFKLUPaymentMethod;
        bool _blnQPayMode;
        /// <summary>
        /// Stored as plain int, and nothing in this class limits them to a range, so zero, negative
        /// or very large numbers are all kept as given.
        /// </summary>
        int _lngTaxWM, _lngPayWM;
        /// <summary>
        /// Starts at clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING rather than
        /// default(DateTime). Code that tests whether a date was set should compare it with that
        /// constant.
        /// </summary>
        DateTime _dtmPayDate;
        /// <summary>
        /// String fields are the only ones whose language default (null) differs from what the
        /// constructor assigns. A setter can still store null, since none of them checks its value.
        /// </summary>
        string _strTaxCode;
        bool _blnCumulativeTaxBasis, _blnDirector;
        DateTime _dtmDirectorDate;
        /// <summary>
        /// Amounts use double, so a figure such as 0.10 is held as the nearest binary fraction.
        /// Adding 0.10 and 0.20 gives 0.30000000000000004, so equality tests on summed amounts only
        /// match after rounding.
        /// </summary>
        double _dblBFNIEarnings, _dblBFNIGrs, _dblBFSSP, _dblBFSMP, _dblBFSPP, _dblBFSAP, _dblBFSLoan, _dblBFWFTC, _dblP45GP, _dblP45Tax, _dblBFGP, _dblBFTax, _dblBFKTax, _dblBFRound, _dblBFHolsTaken, _dblBasicHrs, _dblBasicRate, _dblBasicPay, _dblProRataDaysWorked;
        /// <summary>
        /// Both pro-rata day counts are double, so part days are allowed. On a fresh instance both
        /// are 0, and dividing days worked by days in period then gives NaN in double arithmetic
        /// rather than throwing.
        /// </summary>
        double _dblProRataDaysInPeriod;
        int _lngSSPDays;
        double _dblSSPAmount;
        /// <summary>
        /// These are whole-number counts, unlike the day figures held as double elsewhere in the
        /// record, such as _dblHolDays.
        /// </summary>
        int _lngSSPStdDays, _lngSSPBasicAdj;
        double _dblSSP, _dblSMP, _dblSPP, _dblSAP, _dblSMPReclaim, _dblHolDays;
        bool _blnCalculateStudentLoan;
        double _dblSLoanDedn, _dblNICars, _dblTaxGrs, _dblNIEE, _dblNIER, _dblNITotal, _dblNIEeRebate, _dblNIErRebate, _dblTax, _dblNIEeRefund, _dblNIErRefund;
        string _strNIRefundNICode;
        double _dblNetPay, _dblPayForPeriod, _dblPayCF;
        int _lngCFPeriods;
        double _dblKTaxUnpaid, _dblGrossPay, _dblTaxCredits, _dblPensionDeductions, _dblOtherDeductions, _dblCFRound;
        int _lngNoWksPay;
        /// <summary>
        /// These switch fields only record a choice. No code in this class acts on them, so
        /// toggling one changes nothing else in the object.
        /// </summary>
        bool _blnGrossToNet, _blnExactNICMethod;
        /// <summary>
        /// _lngPayStatus is a bare int. The three PayBackProcess keys each hold a single id that
        /// starts at 0, and nothing in the class keeps them consistent with one another.
        /// </summary>
        int _lngPayStatus, _lngFKPayBackProcessFirst, _lngFKPayBackProcessPrevious, _lngFKPayBackProcessNext;
        DateTime _dtmCreationDate;
        bool _blnPrintAssistantRecord;
        double _dblSPPReclaim, _dblSAPReclaim, _dblHolidayPayCredits;
        bool _blnReportsIgnore;
        double _dblCFHolsTaken, _dblHolAllowance;
        bool _blnHolidayHours;
        double _dblCFTotalFreePayTD, _dblCFTotalTaxablePayTD, _dblBFTaxGrs;
        int _lngNIRecalcFromPeriod;
        /// <summary>
        /// The printed-state flags are independent booleans, so setting one leaves the others
        /// unchanged.
        /// </summary>
        bool _blnPayslipPrinted, _blnP11NIPrinted, _blnP11TaxPrinted, _blnP11ComboPrinted, _blnP45Printed, _blnFinalPayment;
        string _strPayslipMessage;
        int _lngChequeNumber;
        double _dblBFGrossPay, _dblCFGrossPay, _dblOSPP, _dblOSPPReclaim, _dblBFOSPP;
        bool _blnDirectorsNIApplied;
        int _lngFKRTILog;
        string _strBACSReference;
        /// <summary>
        /// The four _dblDed totals are separate doubles. This class does not add them into
        /// _dblOtherDeductions or any other member.
        /// </summary>
        double _dblQEPRP, _dblDedTaxNIC, _dblDedNoTaxNIC, _dblDedTaxNoNIC, _dblDedNoTaxNoNIC, _dblUKlessForiegnTaxDeduction;
        bool _blnForiegnTaxDeduction;
        double _dblBFUKlessForiegnTaxDeduction, _dblBFForeignTax, _dblQualifyingEarnings;
        int _lngLateSubmissionReason, _lngAEContZeroReason;
        double _dblErNICSaving, _dblErNICReinvestment;
        bool _blnStarterInPeriod, _blnLeaverInPeriod;
        /// <summary>
        /// The two PRP dates are independent, and nothing checks that _dtmPRPStartDate falls on or
        /// before _dtmPRPEndDate.
        /// </summary>
        DateTime _dtmPRPStartDate, _dtmPRPEndDate;
        double _dblSharedPL, _dblBFSharedPL, _dblSharedPLReclaim;
        DateTime _dtmDatePayslipEmailed;
        /// <summary>
        /// _lngWPKPay is a long, unlike _lngPKPay, so the two keys are not interchangeable without
        /// a cast.
        /// </summary>
        long _lngWPKPay;
        /// <summary>
        /// Members whose names carry enm are stored as int, so any int can be written to them.
        /// Which numbers are meaningful is decided outside this class.
        /// </summary>
        int _lngenmPortalRowStatus;
        DateTime _dtmUpdateContributionSubmissionsSent;
        int _lngenmPRPDefinition;
        double _dblPensionablePay;
        int _lngenmContributionSubmissionMethod, _lngenmContributionSubmissionStatus, _lngWFKEmployee, _lngenmInvoiceStatus;
        /// <summary>
        /// Like _lngWPKPay this is a long, while _lngWFKEmployee on the line above is an int.
        /// </summary>
        long _lngWFKPortalRegistration;
        double _dblTaxableBenefitTP, _dblBFTaxableBenefit;
        bool _blnBroughtForward;
        int _lngenmReprocessingReason, _lngenmReprocessingCharge, _lngFKPayrollGroup;
        double _dblEENICReinvestment, _dblEETaxReinvestment, _dblSmartPensionReinvestment;
        /// <summary>
        /// _strID is a string key separate from the numeric keys above. It starts as an empty
        /// string, not null.
        /// </summary>
        string _strID;
        #endregion

        #region Properties

        /// <summary>
        /// Every property below is an expression-bodied pass-through to its field. Reading one
        /// returns exactly what was last written, and no property touches any other member.
        /// </summary>
        public int lngPKPay { get => _lngPKPay; set => _lngPKPay = value; }
        public int lngFKEmployee { get => _lngFKEmployee; set => _lngFKEmployee = value; }
        public int lngFKDivision { get => _lngFKDivision; set => _lngFKDivision = value; }
        public int lngFKDepartment { get => _lngFKDepartment; set => _lngFKDepartment = value; }
        public int lngFKLocation { get => _lngFKLocation; set => _lngFKLocation = value; }
        public int lngFKLUTaxYear { get => _lngFKLUTaxYear; set => _lngFKLUTaxYear = value; }
        public int lngFKLUPayFrequency { get => _lngFKLUPayFrequency; set => _lngFKLUPayFrequency = value; }
        public int lngFKLUNICode { get => _lngFKLUNICode; set => _lngFKLUNICode = value; }
        public int lngFKLUPaymentMethod { get => _lngFKLUPaymentMethod; set => _lngFKLUPaymentMethod = value; }
        public bool blnQPayMode { get => _blnQPayMode; set => _blnQPayMode = value; }
        public int lngTaxWM { get => _lngTaxWM; set => _lngTaxWM = value; }
        public int lngPayWM { get => _lngPayWM; set => _lngPayWM = value; }
        public DateTime dtmPayDate { get => _dtmPayDate; set => _dtmPayDate = value; }
        public string strTaxCode { get => _strTaxCode; set => _strTaxCode = value; }
        public bool blnCumulativeTaxBasis { get => _blnCumulativeTaxBasis; set => _blnCumulativeTaxBasis = value; }
        public bool blnDirector { get => _blnDirector; set => _blnDirector = value; }
        public DateTime dtmDirectorDate { get => _dtmDirectorDate; set => _dtmDirectorDate = value; }
        public double dblBFNIEarnings { get => _dblBFNIEarnings; set => _dblBFNIEarnings = value; }
        public double dblBFNIGrs { get => _dblBFNIGrs; set => _dblBFNIGrs = value; }
        public double dblBFSSP { get => _dblBFSSP; set => _dblBFSSP = value; }
        public double dblBFSMP { get => _dblBFSMP; set => _dblBFSMP = value; }
        public double dblBFSPP { get => _dblBFSPP; set => _dblBFSPP = value; }
        public double dblBFSAP { get => _dblBFSAP; set => _dblBFSAP = value; }
        public double dblBFSLoan { get => _dblBFSLoan; set => _dblBFSLoan = value; }
        public double dblBFWFTC { get => _dblBFWFTC; set => _dblBFWFTC = value; }
        public double dblP45GP { get => _dblP45GP; set => _dblP45GP = value; }
        public double dblP45Tax { get => _dblP45Tax; set => _dblP45Tax = value; }
        public double dblBFGP { get => _dblBFGP; set => _dblBFGP = value; }
        public double dblBFTax { get => _dblBFTax; set => _dblBFTax = value; }
        public double dblBFKTax { get => _dblBFKTax; set => _dblBFKTax = value; }
        public double dblBFRound { get => _dblBFRound; set => _dblBFRound = value; }
        public double dblBFHolsTaken { get => _dblBFHolsTaken; set => _dblBFHolsTaken = value; }
        /// <summary>
        /// dblBasicHrs, dblBasicRate and dblBasicPay are stored independently, with no formula
        /// linking them.
        /// </summary>
        public double dblBasicHrs { get => _dblBasicHrs; set => _dblBasicHrs = value; }
        public double dblBasicRate { get => _dblBasicRate; set => _dblBasicRate = value; }
        /// <summary>
        /// Not derived from dblBasicHrs and dblBasicRate. With 37.5 hours at 10.00, dblBasicPay
        /// stays 0 until a caller assigns 375 itself.
        /// </summary>
        public double dblBasicPay { get => _dblBasicPay; set => _dblBasicPay = value; }
        /// <summary>
        /// Writing either pro-rata property does not recompute anything; any ratio of the two has
        /// to be worked out by the caller.
        /// </summary>
        public double dblProRataDaysWorked { get => _dblProRataDaysWorked; set => _dblProRataDaysWorked = value; }
        public double dblProRataDaysInPeriod { get => _dblProRataDaysInPeriod; set => _dblProRataDaysInPeriod = value; }
        public int lngSSPDays { get => _lngSSPDays; set => _lngSSPDays = value; }
        public double dblSSPAmount { get => _dblSSPAmount; set => _dblSSPAmount = value; }
        public int lngSSPStdDays { get => _lngSSPStdDays; set => _lngSSPStdDays = value; }
        public int lngSSPBasicAdj { get => _lngSSPBasicAdj; set => _lngSSPBasicAdj = value; }
        public double dblSSP { get => _dblSSP; set => _dblSSP = value; }
        public double dblSMP { get => _dblSMP; set => _dblSMP = value; }
        public double dblSPP { get => _dblSPP; set => _dblSPP = value; }
        public double dblSAP { get => _dblSAP; set => _dblSAP = value; }
        public double dblSMPReclaim { get => _dblSMPReclaim; set => _dblSMPReclaim = value; }
        public double dblHolDays { get => _dblHolDays; set => _dblHolDays = value; }
        public bool blnCalculateStudentLoan { get => _blnCalculateStudentLoan; set => _blnCalculateStudentLoan = value; }
        public double dblSLoanDedn { get => _dblSLoanDedn; set => _dblSLoanDedn = value; }
        public double dblNICars { get => _dblNICars; set => _dblNICars = value; }
        public double dblTaxGrs { get => _dblTaxGrs; set => _dblTaxGrs = value; }
        public double dblNIEE { get => _dblNIEE; set => _dblNIEE = value; }
        public double dblNIER { get => _dblNIER; set => _dblNIER = value; }
        public double dblNITotal { get => _dblNITotal; set => _dblNITotal = value; }
        public double dblNIEeRebate { get => _dblNIEeRebate; set => _dblNIEeRebate = value; }
        public double dblNIErRebate { get => _dblNIErRebate; set => _dblNIErRebate = value; }
        public double dblTax { get => _dblTax; set => _dblTax = value; }
        public double dblNIEeRefund { get => _dblNIEeRefund; set => _dblNIEeRefund = value; }
        public double dblNIErRefund { get => _dblNIErRefund; set => _dblNIErRefund = value; }
        public string strNIRefundNICode { get => _strNIRefundNICode; set => _strNIRefundNICode = value; }
        /// <summary>
        /// Independent of dblGrossPay and the deduction properties, so writing any of those leaves
        /// this value untouched.
        /// </summary>
        public double dblNetPay { get => _dblNetPay; set => _dblNetPay = value; }
        public double dblPayForPeriod { get => _dblPayForPeriod; set => _dblPayForPeriod = value; }
        public double dblPayCF { get => _dblPayCF; set => _dblPayCF = value; }
        public int lngCFPeriods { get => _lngCFPeriods; set => _lngCFPeriods = value; }
        public double dblKTaxUnpaid { get => _dblKTaxUnpaid; set => _dblKTaxUnpaid = value; }
        public double dblGrossPay { get => _dblGrossPay; set => _dblGrossPay = value; }
        public double dblTaxCredits { get => _dblTaxCredits; set => _dblTaxCredits = value; }
        public double dblPensionDeductions { get => _dblPensionDeductions; set => _dblPensionDeductions = value; }
        public double dblOtherDeductions { get => _dblOtherDeductions; set => _dblOtherDeductions = value; }
        public double dblCFRound { get => _dblCFRound; set => _dblCFRound = value; }
        public int lngNoWksPay { get => _lngNoWksPay; set => _lngNoWksPay = value; }
        public bool blnGrossToNet { get => _blnGrossToNet; set => _blnGrossToNet = value; }
        public bool blnExactNICMethod { get => _blnExactNICMethod; set => _blnExactNICMethod = value; }
        /// <summary>
        /// Accepts any int, because no enum or check narrows the status values here.
        /// </summary>
        public int lngPayStatus { get => _lngPayStatus; set => _lngPayStatus = value; }
        public int lngFKPayBackProcessFirst { get => _lngFKPayBackProcessFirst; set => _lngFKPayBackProcessFirst = value; }
        public int lngFKPayBackProcessPrevious { get => _lngFKPayBackProcessPrevious; set => _lngFKPayBackProcessPrevious = value; }
        public int lngFKPayBackProcessNext { get => _lngFKPayBackProcessNext; set => _lngFKPayBackProcessNext = value; }
        public DateTime dtmCreationDate { get => _dtmCreationDate; set => _dtmCreationDate = value; }
        public bool blnPrintAssistantRecord { get => _blnPrintAssistantRecord; set => _blnPrintAssistantRecord = value; }
        public double dblSPPReclaim { get => _dblSPPReclaim; set => _dblSPPReclaim = value; }
        public double dblSAPReclaim { get => _dblSAPReclaim; set => _dblSAPReclaim = value; }
        public double dblHolidayPayCredits { get => _dblHolidayPayCredits; set => _dblHolidayPayCredits = value; }
        public bool blnReportsIgnore { get => _blnReportsIgnore; set => _blnReportsIgnore = value; }
        public double dblCFHolsTaken { get => _dblCFHolsTaken; set => _dblCFHolsTaken = value; }
        public double dblHolAllowance { get => _dblHolAllowance; set => _dblHolAllowance = value; }
        public bool blnHolidayHours { get => _blnHolidayHours; set => _blnHolidayHours = value; }
        public double dblCFTotalFreePayTD { get => _dblCFTotalFreePayTD; set => _dblCFTotalFreePayTD = value; }
        public double dblCFTotalTaxablePayTD { get => _dblCFTotalTaxablePayTD; set => _dblCFTotalTaxablePayTD = value; }
        public double dblBFTaxGrs { get => _dblBFTaxGrs; set => _dblBFTaxGrs = value; }
        public int lngNIRecalcFromPeriod { get => _lngNIRecalcFromPeriod; set => _lngNIRecalcFromPeriod = value; }
        public bool blnPayslipPrinted { get => _blnPayslipPrinted; set => _blnPayslipPrinted = value; }
        public bool blnP11NIPrinted { get => _blnP11NIPrinted; set => _blnP11NIPrinted = value; }
        public bool blnP11TaxPrinted { get => _blnP11TaxPrinted; set => _blnP11TaxPrinted = value; }
        public bool blnP11ComboPrinted { get => _blnP11ComboPrinted; set => _blnP11ComboPrinted = value; }
        public bool blnP45Printed { get => _blnP45Printed; set => _blnP45Printed = value; }
        public bool blnFinalPayment { get => _blnFinalPayment; set => _blnFinalPayment = value; }
        public string strPayslipMessage { get => _strPayslipMessage; set => _strPayslipMessage = value; }
        public int lngChequeNumber { get => _lngChequeNumber; set => _lngChequeNumber = value; }
        public double dblBFGrossPay { get => _dblBFGrossPay; set => _dblBFGrossPay = value; }
        public double dblCFGrossPay { get => _dblCFGrossPay; set => _dblCFGrossPay = value; }
        public double dblOSPP { get => _dblOSPP; set => _dblOSPP = value; }
        public double dblOSPPReclaim { get => _dblOSPPReclaim; set => _dblOSPPReclaim = value; }
        public double dblBFOSPP { get => _dblBFOSPP; set => _dblBFOSPP = value; }
        public bool blnDirectorsNIApplied { get => _blnDirectorsNIApplied; set => _blnDirectorsNIApplied = value; }
        public int lngFKRTILog { get => _lngFKRTILog; set => _lngFKRTILog = value; }
        public string strBACSReference { get => _strBACSReference; set => _strBACSReference = value; }
        public double dblQEPRP { get => _dblQEPRP; set => _dblQEPRP = value; }
        public double dblDedTaxNIC { get => _dblDedTaxNIC; set => _dblDedTaxNIC = value; }
        public double dblDedNoTaxNIC { get => _dblDedNoTaxNIC; set => _dblDedNoTaxNIC = value; }
        public double dblDedTaxNoNIC { get => _dblDedTaxNoNIC; set => _dblDedTaxNoNIC = value; }
        public double dblDedNoTaxNoNIC { get => _dblDedNoTaxNoNIC; set => _dblDedNoTaxNoNIC = value; }
        public double dblUKlessForiegnTaxDeduction { get => _dblUKlessForiegnTaxDeduction; set => _dblUKlessForiegnTaxDeduction = value; }
        /// <summary>
        /// This flag and the amount on the line above are set separately, so one can be true or
        /// non-zero while the other is not.
        /// </summary>
        public bool blnForiegnTaxDeduction { get => _blnForiegnTaxDeduction; set => _blnForiegnTaxDeduction = value; }
        public double dblBFUKlessForiegnTaxDeduction { get => _dblBFUKlessForiegnTaxDeduction; set => _dblBFUKlessForiegnTaxDeduction = value; }
        public double dblBFForeignTax { get => _dblBFForeignTax; set => _dblBFForeignTax = value; }
        public double dblQualifyingEarnings { get => _dblQualifyingEarnings; set => _dblQualifyingEarnings = value; }
        public int lngLateSubmissionReason { get => _lngLateSubmissionReason; set => _lngLateSubmissionReason = value; }
        public int lngAEContZeroReason { get => _lngAEContZeroReason; set => _lngAEContZeroReason = value; }
        public double dblErNICSaving { get => _dblErNICSaving; set => _dblErNICSaving = value; }
        public double dblErNICReinvestment { get => _dblErNICReinvestment; set => _dblErNICReinvestment = value; }
        public bool blnStarterInPeriod { get => _blnStarterInPeriod; set => _blnStarterInPeriod = value; }
        public bool blnLeaverInPeriod { get => _blnLeaverInPeriod; set => _blnLeaverInPeriod = value; }
        public DateTime dtmPRPStartDate { get => _dtmPRPStartDate; set => _dtmPRPStartDate = value; }
        public DateTime dtmPRPEndDate { get => _dtmPRPEndDate; set => _dtmPRPEndDate = value; }
        public double dblSharedPL { get => _dblSharedPL; set => _dblSharedPL = value; }
        public double dblBFSharedPL { get => _dblBFSharedPL; set => _dblBFSharedPL = value; }
        public double dblSharedPLReclaim { get => _dblSharedPLReclaim; set => _dblSharedPLReclaim = value; }
        public DateTime dtmDatePayslipEmailed { get => _dtmDatePayslipEmailed; set => _dtmDatePayslipEmailed = value; }
        /// <summary>
        /// Exposes a long, so assigning it to an int property such as lngPKPay needs a cast.
        /// </summary>
        public long lngWPKPay { get => _lngWPKPay; set => _lngWPKPay = value; }
        public int lngenmPortalRowStatus { get => _lngenmPortalRowStatus; set => _lngenmPortalRowStatus = value; }
        public DateTime dtmUpdateContributionSubmissionsSent { get => _dtmUpdateContributionSubmissionsSent; set => _dtmUpdateContributionSubmissionsSent = value; }
        public int lngenmPRPDefinition { get => _lngenmPRPDefinition; set => _lngenmPRPDefinition = value; }
        public double dblPensionablePay { get => _dblPensionablePay; set => _dblPensionablePay = value; }
        public int lngenmContributionSubmissionMethod { get => _lngenmContributionSubmissionMethod; set => _lngenmContributionSubmissionMethod = value; }
        public int lngenmContributionSubmissionStatus { get => _lngenmContributionSubmissionStatus; set => _lngenmContributionSubmissionStatus = value; }
        public int lngWFKEmployee { get => _lngWFKEmployee; set => _lngWFKEmployee = value; }
        public int lngenmInvoiceStatus { get => _lngenmInvoiceStatus; set => _lngenmInvoiceStatus = value; }
        public long lngWFKPortalRegistration { get => _lngWFKPortalRegistration; set => _lngWFKPortalRegistration = value; }
        public double dblTaxableBenefitTP { get => _dblTaxableBenefitTP; set => _dblTaxableBenefitTP = value; }
        public double dblBFTaxableBenefit { get => _dblBFTaxableBenefit; set => _dblBFTaxableBenefit = value; }
        public bool blnBroughtForward { get => _blnBroughtForward; set => _blnBroughtForward = value; }
        public int lngenmReprocessingReason { get => _lngenmReprocessingReason; set => _lngenmReprocessingReason = value; }
        public int lngenmReprocessingCharge { get => _lngenmReprocessingCharge; set => _lngenmReprocessingCharge = value; }
        public int lngFKPayrollGroup { get => _lngFKPayrollGroup; set => _lngFKPayrollGroup = value; }
        public double dblEENICReinvestment { get => _dblEENICReinvestment; set => _dblEENICReinvestment = value; }
        public double dblEETaxReinvestment { get => _dblEETaxReinvestment; set => _dblEETaxReinvestment = value; }
        public double dblSmartPensionReinvestment { get => _dblSmartPensionReinvestment; set => _dblSmartPensionReinvestment = value; }
        /// <summary>
        /// Can be set to null; the constructor's empty string is only the starting value.
        /// </summary>
        public string strID { get => _strID; set => _strID = value; }


        #endregion

        #region SQL

        #region Constructor
        /// <summary>
        /// Assigns each member through its property rather than its field. Because the setters only
        /// store the value, the effect is the same as writing the fields. The order of assignments
        /// does not matter, since no setter reads another member. For int, long, double and bool
        /// members these lines repeat the values C# already gives new fields; the string and
        /// DateTime lines are the ones that change the starting state.
        /// </summary>
        public Pay()
        {
            // The key starts at 0; this class gives 0 no special meaning of its own.
            lngPKPay = 0;
            lngFKEmployee = 0;
            lngFKDivision = 0;
            lngFKDepartment = 0;
            lngFKLocation = 0;
            lngFKLUTaxYear = 0;
            lngFKLUPayFrequency = 0;
            lngFKLUNICode = 0;
            lngFKLUPaymentMethod = 0;
            blnQPayMode = false;
            lngTaxWM = 0;
            lngPayWM = 0;
            // Every DateTime member in this constructor takes this same constant. A new record's
            // dates therefore all compare equal to each other and to
            // clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING.
            dtmPayDate = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
            // An empty string rather than null, so members such as Length or Trim can be used on a
            // new record's text values without a null check.
            strTaxCode = "";
            blnCumulativeTaxBasis = false;
            blnDirector = false;
            dtmDirectorDate = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
            dblBFNIEarnings = 0.00;
            dblBFNIGrs = 0.00;
            dblBFSSP = 0.00;
            dblBFSMP = 0.00;
            dblBFSPP = 0.00;
            dblBFSAP = 0.00;
            dblBFSLoan = 0.00;
            dblBFWFTC = 0.00;
            dblP45GP = 0.00;
            dblP45Tax = 0.00;
            dblBFGP = 0.00;
            dblBFTax = 0.00;
            dblBFKTax = 0.00;
            dblBFRound = 0.00;
            dblBFHolsTaken = 0.00;
            dblBasicHrs = 0.00;
            dblBasicRate = 0.00;
            dblBasicPay = 0.00;
            // With both pro-rata values at 0.00, a new record holds no usable ratio, and a
            // division of one by the other yields NaN.
            dblProRataDaysWorked = 0.00;
            dblProRataDaysInPeriod = 0.00;
            lngSSPDays = 0;
            dblSSPAmount = 0.00;
            lngSSPStdDays = 0;
            lngSSPBasicAdj = 0;
            dblSSP = 0.00;
            dblSMP = 0.00;
            dblSPP = 0.00;
            dblSAP = 0.00;
            dblSMPReclaim = 0.00;
            dblHolDays = 0.00;
            blnCalculateStudentLoan = false;
            dblSLoanDedn = 0.00;
            dblNICars = 0.00;
            dblTaxGrs = 0.00;
            dblNIEE = 0.00;
            dblNIER = 0.00;
            dblNITotal = 0.00;
            dblNIEeRebate = 0.00;
            dblNIErRebate = 0.00;
            dblTax = 0.00;
            dblNIEeRefund = 0.00;
            dblNIErRefund = 0.00;
            // Starts empty like the other strings, matching its sibling numeric refund amounts,
            // which start at 0.00.
            strNIRefundNICode = "";
            dblNetPay = 0.00;
            dblPayForPeriod = 0.00;
            dblPayCF = 0.00;
            lngCFPeriods = 0;
            dblKTaxUnpaid = 0.00;
            dblGrossPay = 0.00;
            dblTaxCredits = 0.00;
            dblPensionDeductions = 0.00;
            dblOtherDeductions = 0.00;
            dblCFRound = 0.00;
            lngNoWksPay = 0;
            blnGrossToNet = false;
            blnExactNICMethod = false;
            lngPayStatus = 0;
            lngFKPayBackProcessFirst = 0;
            lngFKPayBackProcessPrevious = 0;
            lngFKPayBackProcessNext = 0;
            // The creation date also takes the shared default constant, not the current time.
            dtmCreationDate = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
            blnPrintAssistantRecord = false;
            dblSPPReclaim = 0.00;
            dblSAPReclaim = 0.00;
            dblHolidayPayCredits = 0.00;
            blnReportsIgnore = false;
            dblCFHolsTaken = 0.00;
            dblHolAllowance = 0.00;
            blnHolidayHours = false;
            dblCFTotalFreePayTD = 0.00;
            dblCFTotalTaxablePayTD = 0.00;
            dblBFTaxGrs = 0.00;
            lngNIRecalcFromPeriod = 0;
            blnPayslipPrinted = false;
            blnP11NIPrinted = false;
            blnP11TaxPrinted = false;
            blnP11ComboPrinted = false;
            blnP45Printed = false;
            blnFinalPayment = false;
            strPayslipMessage = "";
            lngChequeNumber = 0;
            dblBFGrossPay = 0.00;
            dblCFGrossPay = 0.00;
            dblOSPP = 0.00;
            dblOSPPReclaim = 0.00;
            dblBFOSPP = 0.00;
            blnDirectorsNIApplied = false;
            lngFKRTILog = 0;
            strBACSReference = "";
            dblQEPRP = 0.00;
            dblDedTaxNIC = 0.00;
            dblDedNoTaxNIC = 0.00;
            dblDedTaxNoNIC = 0.00;
            dblDedNoTaxNoNIC = 0.00;
            dblUKlessForiegnTaxDeduction = 0.00;
            blnForiegnTaxDeduction = false;
            dblBFUKlessForiegnTaxDeduction = 0.00;
            dblBFForeignTax = 0.00;
            dblQualifyingEarnings = 0.00;
            lngLateSubmissionReason = 0;
            lngAEContZeroReason = 0;
            dblErNICSaving = 0.00;
            dblErNICReinvestment = 0.00;
            blnStarterInPeriod = false;
            blnLeaverInPeriod = false;
            dtmPRPStartDate = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
            dtmPRPEndDate = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
            dblSharedPL = 0.00;
            dblBFSharedPL = 0.00;
            dblSharedPLReclaim = 0.00;
            dtmDatePayslipEmailed = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
            // lngWPKPay is long, and the int literal 0 widens to it implicitly.
            lngWPKPay = 0;
            lngenmPortalRowStatus = 0;
            dtmUpdateContributionSubmissionsSent = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
            lngenmPRPDefinition = 0;
            dblPensionablePay = 0.00;
            lngenmContributionSubmissionMethod = 0;
            lngenmContributionSubmissionStatus = 0;
            lngWFKEmployee = 0;
            lngenmInvoiceStatus = 0;
            // The same implicit widening of 0 applies here.
            lngWFKPortalRegistration = 0;
            dblTaxableBenefitTP = 0.00;
            dblBFTaxableBenefit = 0.00;
            blnBroughtForward = false;
            lngenmReprocessingReason = 0;
            lngenmReprocessingCharge = 0;
            lngFKPayrollGroup = 0;
            dblEENICReinvestment = 0.00;
            dblEETaxReinvestment = 0.00;
            dblSmartPensionReinvestment = 0.00;
            // This is the last assignment. A member added to the class should get its default here
            // as well; otherwise it keeps the language default, which is null for strings and
            // DateTime.MinValue for dates, not the shared constant.
            strID = "";
        }
        #endregion

        #endregion

    }
}
