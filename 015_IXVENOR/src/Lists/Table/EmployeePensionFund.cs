/*
 * Holds one EmployeePensionFund record as a plain mutable object. Each private field is reached
 * through a public property of the same type whose getter and setter pass the value straight
 * through, so nothing is validated, converted or kept in step between properties. The constructor
 * gives every property a starting value of zero, false, an empty string or the shared default date
 * from clsDefaultColumnValues. Callers create an instance and then set whichever properties they
 * need, in any order.
 */
using System;
using GalneRen.Generic.Constants;

namespace IXVENOR.Lists.Table
{
    public class EmployeePensionFund
    {
        // Private variables
        int mEmployeePensionFund;
        /// <summary>
        /// Field names drop the property's type prefix, and the pairing of field to property is
        /// fixed only by the property bodies below. Some names differ: the field declared just
        /// above this one, mEmployeePensionFund, backs lngPKEmployeePensionFund.
        /// </summary>
        int mFKEmployee;
        int mFKPensionFund;
        int mFKLUPensionSchemeType;
        string mEmployeeSchemeRef;
        double mMPEE;
        double mMPER;
        bool mMainPension;
        bool mEmployeePercentage;
        bool mEmployerPercentage;
        double mEePercent;
        double mErPercent;
        bool mLimits;
        bool mEmployerPaysEeNIRebate;
        int mPenNo;
        bool mOptedOut;
        bool mAEPension;
        /// <summary>
        /// DateTime is a value type, so this field can never be null; an unset end date is whatever
        /// value the constructor assigns.
        /// </summary>
        DateTime mPensionEndDate;
        bool mEeAVCPercentage;
        double mEmpAVCValue;
        double mEEPerAVCValue;
        bool mDBTransitionalPeriod;
        bool mSalaryExchange;
        double mErNICReinvestment;
        int mOptIn;
        int mFKAEGroup;
        int mFKPaymentSource;
        /// <summary>
        /// Fields with the menm prefix are plain ints, so any int can be stored, including values
        /// that match no named state.
        /// </summary>
        int menmPostponementState;
        int mWPKEmployeePensionFund;
        int menmPortalRowStatus;
        int menmAERateUpliftState;
        int mEmployeePensionFundPreviousYear;
        bool mblnReinvestAllEmployeeSavings;
        string mstrID;

        /// <summary>
        /// This getter and setter, like those of every property below, copy the field directly, so
        /// setting one property never changes another.
        /// </summary>
        public int lngPKEmployeePensionFund
        {
            get { return mEmployeePensionFund; }
            set { mEmployeePensionFund = value; }
        }
        public int lngFKEmployee
        {
            get { return mFKEmployee; }
            set { mFKEmployee = value; }
        }
        public int lngFKPensionFund
        {
            get { return mFKPensionFund; }
            set { mFKPensionFund = value; }
        }
        public int lngFKLUPensionSchemeType
        {
            get { return mFKLUPensionSchemeType; }
            set { mFKLUPensionSchemeType = value; }
        }
        public string strEmployeeSchemeRef
        {
            get { return mEmployeeSchemeRef; }
            set { mEmployeeSchemeRef = value; }
        }
        public double dblMPEE
        {
            get { return mMPEE; }
            set { mMPEE = value; }
        }
        public double dblMPER
        {
            get { return mMPER; }
            set { mMPER = value; }
        }
        public bool blnMainPension
        {
            get { return mMainPension; }
            set { mMainPension = value; }
        }
        public bool blnEmployeePercentage
        {
            get { return mEmployeePercentage; }
            set { mEmployeePercentage = value; }
        }
        public bool blnEmployerPercentage
        {
            get { return mEmployerPercentage; }
            set { mEmployerPercentage = value; }
        }
        /// <summary>
        /// Any double is accepted, including negative values, with no rounding or range check on
        /// assignment.
        /// </summary>
        public double dblEePercent
        {
            get { return mEePercent; }
            set { mEePercent = value; }
        }
        public double dblErPercent
        {
            get { return mErPercent; }
            set { mErPercent = value; }
        }
        public bool blnLimits
        {
            get { return mLimits; }
            set { mLimits = value; }
        }
        public bool blnEmployerPaysEeNIRebate
        {
            get { return mEmployerPaysEeNIRebate; }
            set { mEmployerPaysEeNIRebate = value; }
        }
        public int lngPenNo
        {
            get { return mPenNo; }
            set { mPenNo = value; }
        }
        public bool blnOptedOut
        {
            get { return mOptedOut; }
            set { mOptedOut = value; }
        }
        public bool blnAEPension
        {
            get { return mAEPension; }
            set { mAEPension = value; }
        }
        /// <summary>
        /// A value equal to clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING means the
        /// constructor's starting date has not been replaced.
        /// </summary>
        public DateTime dtmPensionEndDate
        {
            get { return mPensionEndDate; }
            set { mPensionEndDate = value; }
        }
        public bool blnEeAVCPercentage
        {
            get { return mEeAVCPercentage; }
            set { mEeAVCPercentage = value; }
        }
        public double dblEmpAVCValue
        {
            get { return mEmpAVCValue; }
            set { mEmpAVCValue = value; }
        }
        public double dblEEPerAVCValue
        {
            get { return mEEPerAVCValue; }
            set { mEEPerAVCValue = value; }
        }
        public bool blnDBTransitionalPeriod
        {
            get { return mDBTransitionalPeriod; }
            set { mDBTransitionalPeriod = value; }
        }
        public bool blnSalaryExchange
        {
            get { return mSalaryExchange; }
            set { mSalaryExchange = value; }
        }
        public double dblErNICReinvestment
        {
            get { return mErNICReinvestment; }
            set { mErNICReinvestment = value; }
        }
        public int lngOptIn
        {
            get { return mOptIn; }
            set { mOptIn = value; }
        }
        public int lngFKAEGroup
        {
            get { return mFKAEGroup; }
            set { mFKAEGroup = value; }
        }
        public int lngFKPaymentSource
        {
            get { return mFKPaymentSource; }
            set { mFKPaymentSource = value; }
        }
        public int lngenmPostponementState
        {
            get { return menmPostponementState; }
            set { menmPostponementState = value; }
        }
        public int lngWPKEmployeePensionFund
        {
            get { return mWPKEmployeePensionFund; }
            set { mWPKEmployeePensionFund = value; }
        }
        public int lngenmPortalRowStatus
        {
            get { return menmPortalRowStatus; }
            set { menmPortalRowStatus = value; }
        }
        public int lngenmAERateUpliftState
        {
            get { return menmAERateUpliftState; }
            set { menmAERateUpliftState = value; }
        }
        /// <summary>
        /// The property name has FK and the field name does not; both refer to
        /// mEmployeePensionFundPreviousYear, so a rename must keep this getter and setter pointing
        /// at that field.
        /// </summary>
        public int lngFKEmployeePensionFundPreviousYear
        {
            get { return mEmployeePensionFundPreviousYear; }
            set { mEmployeePensionFundPreviousYear = value; }
        }
        public bool blnReinvestAllEmployeeSavings
        {
            get { return mblnReinvestAllEmployeeSavings; }
            set { mblnReinvestAllEmployeeSavings = value; }
        }
        public string strID
        {
            get { return mstrID; }
            set { mstrID = value; }
        }

        /// <summary>
        /// Assigns through the properties rather than the fields, so any logic a setter gains also
        /// runs here. The number and bool lines repeat the C# defaults. The string and date lines
        /// change behaviour: without them strEmployeeSchemeRef and strID would be null and
        /// dtmPensionEndDate would be DateTime.MinValue.
        /// </summary>
        public EmployeePensionFund()
        {
            lngPKEmployeePensionFund = 0;
            lngFKEmployee = 0;
            lngFKPensionFund = 0;
            lngFKLUPensionSchemeType = 0;
            // An empty string rather than null, so callers can read its length or concatenate it
            // without a null check.
            strEmployeeSchemeRef = "";
            dblMPEE = 0d;
            dblMPER = 0d;
            blnMainPension = false;
            blnEmployeePercentage = false;
            blnEmployerPercentage = false;
            dblEePercent = 0d;
            dblErPercent = 0d;
            blnLimits = false;
            blnEmployerPaysEeNIRebate = false;
            lngPenNo = 0;
            blnOptedOut = false;
            blnAEPension = false;
            // Uses the shared default date constant instead of DateTime.MinValue, so this unset
            // date matches the one PayAbsence and EmployeeSharedPL assign from the same constant.
            dtmPensionEndDate = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
            blnEeAVCPercentage = false;
            dblEmpAVCValue = 0d;
            dblEEPerAVCValue = 0d;
            blnDBTransitionalPeriod = false;
            blnSalaryExchange = false;
            dblErNICReinvestment = 0d;
            lngOptIn = 0;
            lngFKAEGroup = 0;
            lngFKPaymentSource = 0;
            lngenmPostponementState = 0;
            lngWPKEmployeePensionFund = 0;
            lngenmPortalRowStatus = 0;
            lngenmAERateUpliftState = 0;
            lngFKEmployeePensionFundPreviousYear = 0;
            blnReinvestAllEmployeeSavings = false;
            // strID starts empty, like strEmployeeSchemeRef. A field added to this class needs a
            // matching line here, or it keeps the language default (null for a string).
            strID = "";
        }

    }

}
