/*
 * Holds one row of pension submission export data as a plain mutable object: each private field
 * backs one public property whose getter returns it and whose setter stores the assigned value
 * with no checks or conversion. The parameterless constructor gives every field a known starting
 * value: numbers zero, strings empty, flags false, and dates a shared constant from
 * clsDefaultColumnValues. No member depends on another and no call order is required beyond
 * construction, so callers can fill the properties in any sequence and read them back unchanged.
 */
namespace IXVENOR.Lists.StoredProcedure
{
    #region Using directives

    using GalneRen.Generic.Constants;
    using System;

    #endregion Using directives

    /// <summary>
    /// The attributes of the PensionSubmissionExport List Table
    /// </summary>
    public class PensionSubmissionExport
    {
        /// <summary>
        /// Each field below is reached only through its matching property, whose prefix sometimes
        /// differs from the field's own, for example intPayWM behind lngPayWM; both are plain int,
        /// so the full Int32 range, negatives included, passes through untouched.
        /// </summary>
        private int intPayWM;
        private int intTaxWM;
        /// <summary>
        /// Held as binary double, so a decimal amount such as 0.1 is stored approximately, and sums
        /// of many such values can differ slightly from exact decimal totals.
        /// </summary>
        private double pensionablePay;
        private string payFrequency;
        /// <summary>
        /// String fields would start as null under C# defaults; only the constructor's ""
        /// assignments give a new instance empty text, and a setter can still store null
        /// afterwards.
        /// </summary>
        private string surname;
        private string forenames;
        private string staffNo;
        private string companyName;
        private string clientNumber;
        /// <summary>
        /// DateTime is a value type and cannot be null, so an unassigned date is represented by
        /// whatever value the constructor gives it, here the clsDefaultColumnValues constant.
        /// </summary>
        private DateTime updateContributionSubmissionsSent;
        /// <summary>
        /// mpee and mper are independent doubles; nothing in this class derives one from the other
        /// or from pensionablePay.
        /// </summary>
        private double mpee;
        private double mper;
        /// <summary>
        /// A plain flag stored as given; this class attaches no behaviour to it.
        /// </summary>
        private bool employeeCalcBetweenAELowerAndUpper;
        private bool usePensionProviderAPI;
        private int intPKCompany;
        private DateTime pensionSyncDateSubmitted;
        private DateTime nestApprovedForPayment;
        private int intNoWksPay;
        /// <summary>
        /// The three sort flags are independent booleans; nothing here stops more than one being
        /// true at once, so any precedence among them belongs to the code that reads them.
        /// </summary>
        private bool sortByCurrentTaxPeriod;
        private bool sortByStaffName;
        private bool sortByStaffNumber;
        private string schemeRef;
        private string beneficiary;
        /// <summary>
        /// Both status fields are plain int rather than an enum type, so any integer can be stored;
        /// a new instance holds 0 in each.
        /// </summary>
        private int intenmNestContributionsStatus;
        private int intenmNestApproveforPaymentStatus;
        private string pensionSyncStatus;
        /// <summary>
        /// Another double stored as given; it is not computed from the pay fields in this class.
        /// </summary>
        private double qualifyingEarnings;

        #region Getter / Setters for PayWM

        /// <summary>
        /// Gets and Sets the PayWM
        /// </summary>
        public int lngPayWM
        {
            // Getter and setter are pass-through: reading straight after writing returns exactly
            // the value written, with no range or sign check.
            get { return this.intPayWM; }
            set { this.intPayWM = value; }
        }

        #endregion Getter / Setters for PayWM

        #region Getter / Setters for TaxWM

        /// <summary>
        /// Gets and Sets the TaxWM
        /// </summary>
        public int lngTaxWM
        {
            get { return this.intTaxWM; }
            set { this.intTaxWM = value; }
        }

        #endregion Getter / Setters for TaxWM

        #region Getter / Setters for PensionablePay

        /// <summary>
        /// Gets and Sets the PensionablePay
        /// </summary>
        public double dblPensionablePay
        {
            get { return this.pensionablePay; }
            set { this.pensionablePay = value; }
        }

        #endregion Getter / Setters for PensionablePay

        #region Getter / Setters for PayFrequency

        /// <summary>
        /// Gets and Sets the PayFrequency
        /// </summary>
        public string strPayFrequency
        {
            get { return this.payFrequency; }
            set { this.payFrequency = value; }
        }

        #endregion Getter / Setters for PayFrequency

        #region Getter / Setters for Surname

        /// <summary>
        /// Gets and Sets the Surname
        /// </summary>
        public string strSurname
        {
            get { return this.surname; }
            set { this.surname = value; }
        }

        #endregion Getter / Setters for Surname

        #region Getter / Setters for Forenames

        /// <summary>
        /// Gets and Sets the Forenames
        /// </summary>
        public string strForenames
        {
            get { return this.forenames; }
            set { this.forenames = value; }
        }

        #endregion Getter / Setters for Forenames

        #region Getter / Setters for StaffNo

        /// <summary>
        /// Gets and Sets the StaffNo
        /// </summary>
        public string strStaffNo
        {
            get { return this.staffNo; }
            set { this.staffNo = value; }
        }

        #endregion Getter / Setters for StaffNo

        #region Getter / Setters for CompanyName

        /// <summary>
        /// Gets and Sets the CompanyName
        /// </summary>
        public string strCompanyName
        {
            get { return this.companyName; }
            set { this.companyName = value; }
        }

        #endregion Getter / Setters for CompanyName

        #region Getter / Setters for ClientNumber

        /// <summary>
        /// Gets and Sets the ClientNumber
        /// </summary>
        public string strClientNumber
        {
            get { return this.clientNumber; }
            set { this.clientNumber = value; }
        }

        #endregion Getter / Setters for ClientNumber

        #region Getter / Setters for UpdateContributionSubmissionsSent

        /// <summary>
        /// Gets and Sets the UpdateContributionSubmissionsSent
        /// </summary>
        public DateTime dtmUpdateContributionSubmissionsSent
        {
            // The getter returns a copy of the struct, so changing the returned DateTime in a
            // caller does not alter the stored field.
            get { return this.updateContributionSubmissionsSent; }
            set { this.updateContributionSubmissionsSent = value; }
        }

        #endregion Getter / Setters for UpdateContributionSubmissionsSent

        #region Getter / Setters for MPEE

        /// <summary>
        /// Gets and Sets the MPEE
        /// </summary>
        public double dblMPEE
        {
            get { return this.mpee; }
            set { this.mpee = value; }
        }

        #endregion Getter / Setters for MPEE

        #region Getter / Setters for MPER

        /// <summary>
        /// Gets and Sets the MPER
        /// </summary>
        public double dblMPER
        {
            get { return this.mper; }
            set { this.mper = value; }
        }

        #endregion Getter / Setters for MPER

        #region Getter / Setters for EmployeeCalcBetweenAELowerAndUpper

        /// <summary>
        /// Gets and Sets the EmployeeCalcBetweenAELowerAndUpper
        /// </summary>
        public bool blnEmployeeCalcBetweenAELowerAndUpper
        {
            get { return this.employeeCalcBetweenAELowerAndUpper; }
            set { this.employeeCalcBetweenAELowerAndUpper = value; }
        }

        #endregion Getter / Setters for EmployeeCalcBetweenAELowerAndUpper

        #region Getter / Setters for UsePensionProviderAPI

        /// <summary>
        /// Gets and Sets the UsePensionProviderAPI
        /// </summary>
        public bool blnUsePensionProviderAPI
        {
            get { return this.usePensionProviderAPI; }
            set { this.usePensionProviderAPI = value; }
        }

        #endregion Getter / Setters for UsePensionProviderAPI

        #region Getter / Setters for PKCompany

        /// <summary>
        /// Gets and Sets the PKCompany
        /// </summary>
        public int lngPKCompany
        {
            get { return this.intPKCompany; }
            set { this.intPKCompany = value; }
        }

        #endregion Getter / Setters for PKCompany

        #region Getter / Setters for PensionSyncDateSubmitted

        /// <summary>
        /// Gets and Sets the PensionSyncDateSubmitted
        /// </summary>
        public DateTime dtmPensionSyncDateSubmitted
        {
            get { return this.pensionSyncDateSubmitted; }
            set { this.pensionSyncDateSubmitted = value; }
        }

        #endregion Getter / Setters for PensionSyncDateSubmitted

        #region Getter / Setters for NestApprovedForPayment

        /// <summary>
        /// Gets and Sets the NestApprovedForPayment
        /// </summary>
        public DateTime dtmNestApprovedForPayment
        {
            get { return this.nestApprovedForPayment; }
            set { this.nestApprovedForPayment = value; }
        }

        #endregion Getter / Setters for NestApprovedForPayment

        #region Getter / Setters for NoWksPay

        /// <summary>
        /// Gets and Sets the NoWksPay
        /// </summary>
        public int lngNoWksPay
        {
            get { return this.intNoWksPay; }
            set { this.intNoWksPay = value; }
        }

        #endregion Getter / Setters for NoWksPay

        #region Getter / Setters for SortByCurrentTaxPeriod

        /// <summary>
        /// Gets and Sets the SortByCurrentTaxPeriod
        /// </summary>
        public bool blnSortByCurrentTaxPeriod
        {
            get { return this.sortByCurrentTaxPeriod; }
            set { this.sortByCurrentTaxPeriod = value; }
        }

        #endregion Getter / Setters for SortByCurrentTaxPeriod

        #region Getter / Setters for SortByStaffName

        /// <summary>
        /// Gets and Sets the SortByStaffName
        /// </summary>
        public bool blnSortByStaffName
        {
            get { return this.sortByStaffName; }
            set { this.sortByStaffName = value; }
        }

        #endregion Getter / Setters for SortByStaffName

        #region Getter / Setters for SortByStaffNumber

        /// <summary>
        /// Gets and Sets the SortByStaffNumber
        /// </summary>
        public bool blnSortByStaffNumber
        {
            get { return this.sortByStaffNumber; }
            set { this.sortByStaffNumber = value; }
        }

        #endregion Getter / Setters for SortByStaffNumber

        #region Getter / Setters for SchemeRef

        /// <summary>
        /// Gets and Sets the SchemeRef
        /// </summary>
        public string strSchemeRef
        {
            get { return this.schemeRef; }
            set { this.schemeRef = value; }
        }

        #endregion Getter / Setters for SchemeRef

        #region Getter / Setters for Beneficiary

        /// <summary>
        /// Gets and Sets the Beneficiary
        /// </summary>
        public string strBeneficiary
        {
            get { return this.beneficiary; }
            set { this.beneficiary = value; }
        }

        #endregion Getter / Setters for Beneficiary

        #region Getter / Setters for enmNestContributionsStatus

        /// <summary>
        /// Gets and Sets the enmNestContributionsStatus
        /// </summary>
        public int lngenmNestContributionsStatus
        {
            get { return this.intenmNestContributionsStatus; }
            set { this.intenmNestContributionsStatus = value; }
        }

        #endregion Getter / Setters for enmNestContributionsStatus

        #region Getter / Setters for enmNestApproveforPaymentStatus

        /// <summary>
        /// Gets and Sets the enmNestApproveforPaymentStatus
        /// </summary>
        public int lngenmNestApproveforPaymentStatus
        {
            get { return this.intenmNestApproveforPaymentStatus; }
            set { this.intenmNestApproveforPaymentStatus = value; }
        }

        #endregion Getter / Setters for enmNestApproveforPaymentStatus

        #region Getter / Setters for PensionSyncStatus

        /// <summary>
        /// Gets and Sets the PensionSyncStatus
        /// </summary>
        public string strPensionSyncStatus
        {
            get { return this.pensionSyncStatus; }
            set { this.pensionSyncStatus = value; }
        }

        #endregion Getter / Setters for PensionSyncStatus

        #region Getter / Setters for QualifyingEarnings

        /// <summary>
        /// Gets and Sets the QualifyingEarnings
        /// </summary>
        public double dblQualifyingEarnings
        {
            get { return this.qualifyingEarnings; }
            set { this.qualifyingEarnings = value; }
        }

        #endregion Getter / Setters for QualifyingEarnings

        #region Contructor - Default Value Settings

        /// <summary>
        /// Initialises all class attributes
        /// </summary>
        public PensionSubmissionExport()
        {
            // Assignments go through the property setters, which only write the backing fields, so
            // the effect is the same as setting the fields directly.
            this.lngPayWM = 0;
            this.lngTaxWM = 0;
            this.dblPensionablePay = 0;
            // Setting strings to "" means a fresh instance can be read without null checks, for
            // example strSurname.Length is 0 instead of throwing NullReferenceException.
            this.strPayFrequency = "";
            this.strSurname = "";
            this.strForenames = "";
            this.strStaffNo = "";
            this.strCompanyName = "";
            this.strClientNumber = "";
            // All three DateTime fields take the same shared constant, so an unassigned date can
            // be recognised by comparing it with clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING.
            this.dtmUpdateContributionSubmissionsSent = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
            this.dblMPEE = 0;
            this.dblMPER = 0;
            this.blnEmployeeCalcBetweenAELowerAndUpper = false;
            this.blnUsePensionProviderAPI = false;
            this.lngPKCompany = 0;
            this.dtmPensionSyncDateSubmitted = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
            this.dtmNestApprovedForPayment = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
            this.lngNoWksPay = 0;
            // All three sort flags start false, so a new instance selects none of them until a
            // caller sets one.
            this.blnSortByCurrentTaxPeriod = false;
            this.blnSortByStaffName = false;
            this.blnSortByStaffNumber = false;
            this.strSchemeRef = "";
            this.strBeneficiary = "";
            // Both status ints start at 0, matching the C# default, so these lines do not change
            // the result but make the starting value explicit.
            this.lngenmNestContributionsStatus = 0;
            this.lngenmNestApproveforPaymentStatus = 0;
            this.strPensionSyncStatus = "";
            this.dblQualifyingEarnings = 0;
        }

        #endregion Contructor - Default Value Settings
    }
}
