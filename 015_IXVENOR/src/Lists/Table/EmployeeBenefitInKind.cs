using System;

namespace IXVENOR.Lists.Table
{
    /// <summary>
    /// class generated to handle data coming in or going out from the table EmployeeBenefitInKind
    /// </summary>
    public class EmployeeBenefitInKind
    {
        /// <summary>
        /// Class constructor for EmployeeBenefitInKind
        /// </summary>
        public EmployeeBenefitInKind()
        {
            // Keys start at 0, so the row is unsaved and tied to no employee or previous-year row.
            lngPKEmployeeBenefitInKind = 0;
            lngFKEmployee = 0;
            // The type is the integer of the benefit-in-kind enum; the two values take their
            // meaning from that type's descriptions.
            lngenmBenefitInKindType = 0;
            dblValue1 = 0d;
            dblValue2 = 0d;
            strBenefitInKindDescription = "";
            // Created and updated dates start at the shared default value, which marks them as not
            // yet set.
            dtmCreated = GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
            dtmUpdated = GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
            // The annual taxable benefit is a stored value starting at 0; nothing here derives it
            // from the other fields.
            dblAnnualTaxableBenefit = 0d;
            lngFKEmployeeBenefitInKindPreviousYear = 0;
            // False by default, so a new benefit is payrolled unless a caller sets the stop flag.
            blnStopPayrollingBenefit = false;
        }
        /// <summary>
        /// PK
        /// </summary>
        public int lngPKEmployeeBenefitInKind { get; set; }
        /// <summary>
        /// FK Link to Employee
        /// </summary>
        public int lngFKEmployee { get; set; }
        /// <summary>
        /// Our Enum that gives meaning to this value
        /// </summary>
        public int lngenmBenefitInKindType { get; set; }
        public double dblValue1 { get; set; }
        public double dblValue2 { get; set; }
        public string strBenefitInKindDescription { get; set; }
        public DateTime dtmCreated { get; set; }
        public DateTime dtmUpdated { get; set; }
        /// <summary>
        /// Workings for Car fuel
        /// </summary>
        public double dblAnnualTaxableBenefit { get; set; }
        /// <summary>
        /// FK Link to Previous Year
        /// </summary>
        public int lngFKEmployeeBenefitInKindPreviousYear { get; set; }
        /// <summary>
        /// STOP Payrolling the Benefit
        /// </summary>
        public bool blnStopPayrollingBenefit { get; set; }
    }
}
