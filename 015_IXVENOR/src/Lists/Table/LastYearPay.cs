/*
 * Holds one record of pay, date-range, sick-pay and opt-out amounts as a plain mutable object,
 * with every private field behind a public property that stores values without checks. The
 * constructor sets numbers to zero, the flag to false, the reason to an empty string, and the
 * three dates to a shared default from clsDefaultColumnValues in GalneRen.Generic.Constants. No
 * member derives one value from another, so callers must fill related figures themselves.
 */
using GalneRen.Generic.Constants;
using System;

namespace IXVENOR.Lists.Table
{
    public class LastYearPay
    {
        #region Fields
        private int lngPKLastYearPay_Value;
        private int lngFKEmployee_Value;
        private int lngFKLUPayFrequency_Value;
        /// <summary>
        /// lngTaxWM is a bare int; the class places no range on it, so any integer a caller sets is
        /// kept as is.
        /// </summary>
        private int lngTaxWM_Value;
        private DateTime dtmPayDate_Value;
        private double dblGrossPay_Value;
        /// <summary>
        /// The start and end dates are independent: nothing checks that dtmStartPIWDate falls
        /// before dtmEndPIWDate. dblTotalNumberOfWeeks is not worked out from them either, so
        /// changing a date leaves the week count as it was.
        /// </summary>
        private DateTime dtmStartPIWDate_Value;
        private DateTime dtmEndPIWDate_Value;
        /// <summary>
        /// Stored as a double, so part weeks such as 8.5 can be held.
        /// </summary>
        private double dblTotalNumberOfWeeks_Value;
        private int lngWaitingDays_Value;
        private double dblAverageHours_Value;
        /// <summary>
        /// blnSSPNotDue and strSSPNotDueReason are set separately, so the flag can be false while a
        /// reason is stored, or true with the reason left empty.
        /// </summary>
        private bool blnSSPNotDue_Value;
        private string strSSPNotDueReason_Value;
        /// <summary>
        /// dblAverageWeeklyEarnings is stored, not computed. With dblGrossPay at 1000 and
        /// dblTotalNumberOfWeeks at 8, it stays 0.0 on a new instance rather than becoming 125, so
        /// whoever fills the record must set it.
        /// </summary>
        private double dblAverageWeeklyEarnings_Value;
        /// <summary>
        /// The opt-out amounts from here down to dblOptOutErNICReinvestment, plus
        /// dblOptOutEENICSaving declared last, are independent doubles; the class keeps no total
        /// and applies no sign check.
        /// </summary>
        private double dblOptOutEeContributions_Value;
        private double dblOptOutErContribs_Value;
        private double dblOptOutAVCContributions_Value;
        private double dblOptOutGovContributions_Value;
        private double dblOptOutEeSalSac_Value;
        private double dblOptOutSalSacAVC_Value;
        private double dblOptOutErNICSaving_Value;
        private double dblOptOutErNICReinvestment_Value;
        private double dblQualifyingEarnings_Value;
        /// <summary>
        /// lngLastYearsFKCompany and lngLastYearsFKEmployee are separate from lngFKEmployee above;
        /// the class does not require them to match or link them in any way.
        /// </summary>
        private int lngLastYearsFKCompany_Value;
        private int lngLastYearsFKEmployee_Value;
        /// <summary>
        /// Kept as a plain int even though the property comment marks it ENM, so the class accepts
        /// any integer, not only a set of named values.
        /// </summary>
        private int lngenmStatutoryAbsenceInFinalPeriod_Value;
        /// <summary>
        /// lngFKLastYearPayPreviousYear is an int key like lngPKLastYearPay; nothing here relates
        /// the two.
        /// </summary>
        private int lngFKLastYearPayPreviousYear_Value;
        private double dblOptOutEENICSaving_Value;
        #endregion

        #region Public Properties

        public int lngPKLastYearPay
        {
            get { return lngPKLastYearPay_Value; }
            set { lngPKLastYearPay_Value = value; }
        }
        /// <summary>
        /// FK: Employee
        /// </summary>
        /// <value>The lng FK employee.</value>
        public int lngFKEmployee
        {
            get { return lngFKEmployee_Value; }
            set { lngFKEmployee_Value = value; }
        }
        public int lngFKLUPayFrequency
        {
            get { return lngFKLUPayFrequency_Value; }
            set { lngFKLUPayFrequency_Value = value; }
        }
        public int lngTaxWM
        {
            get { return lngTaxWM_Value; }
            set { lngTaxWM_Value = value; }
        }
        public DateTime dtmPayDate
        {
            get { return dtmPayDate_Value; }
            set { dtmPayDate_Value = value; }
        }
        public double dblGrossPay
        {
            get { return dblGrossPay_Value; }
            set { dblGrossPay_Value = value; }
        }
        public DateTime dtmStartPIWDate
        {
            get { return dtmStartPIWDate_Value; }
            set { dtmStartPIWDate_Value = value; }
        }
        public DateTime dtmEndPIWDate
        {
            get { return dtmEndPIWDate_Value; }
            set { dtmEndPIWDate_Value = value; }
        }
        public double dblTotalNumberOfWeeks
        {
            get { return dblTotalNumberOfWeeks_Value; }
            set { dblTotalNumberOfWeeks_Value = value; }
        }
        /// <summary>
        /// SSP
        /// </summary>
        /// <value>The lng waiting days.</value>
        public int lngWaitingDays
        {
            get { return lngWaitingDays_Value; }
            set { lngWaitingDays_Value = value; }
        }
        public double dblAverageHours
        {
            get { return dblAverageHours_Value; }
            set { dblAverageHours_Value = value; }
        }
        public bool blnSSPNotDue
        {
            get { return blnSSPNotDue_Value; }
            set { blnSSPNotDue_Value = value; }
        }
        public string strSSPNotDueReason
        {
            get { return strSSPNotDueReason_Value; }
            set { strSSPNotDueReason_Value = value; }
        }
        public double dblAverageWeeklyEarnings
        {
            get { return dblAverageWeeklyEarnings_Value; }
            set { dblAverageWeeklyEarnings_Value = value; }
        }
        public double dblOptOutEeContributions
        {
            get { return dblOptOutEeContributions_Value; }
            set { dblOptOutEeContributions_Value = value; }
        }
        public double dblOptOutErContribs
        {
            get { return dblOptOutErContribs_Value; }
            set { dblOptOutErContribs_Value = value; }
        }
        public double dblOptOutAVCContributions
        {
            get { return dblOptOutAVCContributions_Value; }
            set { dblOptOutAVCContributions_Value = value; }
        }
        public double dblOptOutGovContributions
        {
            get { return dblOptOutGovContributions_Value; }
            set { dblOptOutGovContributions_Value = value; }
        }
        /// <summary>
        /// SAC
        /// </summary>
        /// <value>The dbl opt out ee sal sac.</value>
        public double dblOptOutEeSalSac
        {
            get { return dblOptOutEeSalSac_Value; }
            set { dblOptOutEeSalSac_Value = value; }
        }
        public double dblOptOutSalSacAVC
        {
            get { return dblOptOutSalSacAVC_Value; }
            set { dblOptOutSalSacAVC_Value = value; }
        }
        public double dblOptOutErNICSaving
        {
            get { return dblOptOutErNICSaving_Value; }
            set { dblOptOutErNICSaving_Value = value; }
        }
        public double dblOptOutErNICReinvestment
        {
            get { return dblOptOutErNICReinvestment_Value; }
            set { dblOptOutErNICReinvestment_Value = value; }
        }
        public double dblQualifyingEarnings
        {
            get { return dblQualifyingEarnings_Value; }
            set { dblQualifyingEarnings_Value = value; }
        }
        /// <summary>
        /// FK: Company
        /// </summary>
        /// <value>The lng last years FK company.</value>
        public int lngLastYearsFKCompany
        {
            get { return lngLastYearsFKCompany_Value; }
            set { lngLastYearsFKCompany_Value = value; }
        }
        /// <summary>
        /// FK: Employee
        /// </summary>
        /// <value>The lng last years FK employee.</value>
        public int lngLastYearsFKEmployee
        {
            get { return lngLastYearsFKEmployee_Value; }
            set { lngLastYearsFKEmployee_Value = value; }
        }
        /// <summary>
        /// ENM:  Statutory Absence in Final Period
        /// </summary>
        /// <value>The LNGENM statutory absence in final period.</value>
        public int lngenmStatutoryAbsenceInFinalPeriod
        {
            get { return lngenmStatutoryAbsenceInFinalPeriod_Value; }
            set { lngenmStatutoryAbsenceInFinalPeriod_Value = value; }
        }
        /// <summary>
        /// FK: Last Year Pay
        /// </summary>
        /// <value>The lng FK last year pay previous year.</value>
        public int lngFKLastYearPayPreviousYear
        {
            get { return lngFKLastYearPayPreviousYear_Value; }
            set { lngFKLastYearPayPreviousYear_Value = value; }
        }
        public double dblOptOutEENICSaving
        {
            get { return dblOptOutEENICSaving_Value; }
            set { dblOptOutEENICSaving_Value = value; }
        }
        #endregion
        #region Constructor
        /// <summary>
        /// Without this constructor the three DateTime fields would hold default(DateTime) and
        /// strSSPNotDueReason would be null. Here each date instead gets
        /// clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING, so a date still equal to that constant
        /// has not been changed since construction, unless a caller stored that same value.
        /// </summary>
        public LastYearPay()
        {

            //FK:  fields
            lngPKLastYearPay = 0;
            lngFKEmployee = 0;
            lngFKLUPayFrequency = 0;
            lngTaxWM = 0;
            // All three dates share one constant, so changing that constant moves the starting
            // value of each of them together.
            dtmPayDate = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
            dblGrossPay = 0.0;
            dtmStartPIWDate = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
            dtmEndPIWDate = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
            dblTotalNumberOfWeeks = 0.0;
            //SSP fields
            lngWaitingDays = 0;
            dblAverageHours = 0.0;
            blnSSPNotDue = false;
            strSSPNotDueReason = "";
            dblAverageWeeklyEarnings = 0.0;
            //OOA fields
            dblOptOutEeContributions = 0.0;
            dblOptOutErContribs = 0.0;
            dblOptOutAVCContributions = 0.0;
            dblOptOutGovContributions = 0.0;
            //SAC fields
            dblOptOutEeSalSac = 0.0;
            dblOptOutSalSacAVC = 0.0;
            dblOptOutErNICSaving = 0.0;
            dblOptOutErNICReinvestment = 0.0;
            dblQualifyingEarnings = 0.0;
            lngLastYearsFKCompany = 0;
            lngLastYearsFKEmployee = 0;
            //FOR SAC, this is the Final PIW Absent informaton for LYP
            lngenmStatutoryAbsenceInFinalPeriod = 0;
            // To hold the PK from the last year
            lngFKLastYearPayPreviousYear = 0;
            // dblOptOutEENICSaving is set last, away from the other opt-out fields, matching its
            // place at the end of the field list. The order of these assignments has no effect,
            // since each one touches only its own field.
            dblOptOutEENICSaving = 0.0;

        }
        #endregion
    }
}
