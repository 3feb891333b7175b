using System;

namespace IXVENOR.Lists.Table
{
    /// <summary>
    /// class generated to handle data coming in or going out from the table EmployeeCarBenefitInKind
    /// </summary>
    public class EmployeeCarBenefitInKind
    {
        /// <summary>
        /// Class constructor for EmployeeCarBenefitInKind
        /// </summary>
        public EmployeeCarBenefitInKind()
        {
            // Keys start at 0, so the row is unsaved and linked to no employee or previous-year
            // row.
            lngPKEmployeeCarBenefitInKind = 0;
            lngFKEmployee = 0;
            strMakeAndModel = "";
            strRegistrationNumber = "";
            // Every date in this row starts at the shared default column value instead of
            // DateTime.MinValue, so readers should treat that value as "not set".
            dtmRegistrationDate = GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
            // A CO2 figure of 0 is indistinguishable from a car with no figure; the flag below
            // records that case separately.
            dblCO2Emissions = 0d;
            blnNoApprovedCO2EmissionsFigure = false;
            lngEngineSize = 0;
            // Fuel type and free fuel status are stored as plain integers of their enums, starting
            // at 0.
            lngenmFuelOrPowerType = 0;
            // Both availability dates start at the shared default, so a car with no dates set has
            // no real availability range yet.
            dtmAvailableFrom = GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
            dtmAvailableTo = GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
            // List price, accessories, capital contributions and private-use payments all start at
            // 0 so a new car adds nothing to any total.
            dblListPrice = 0d;
            dblAccessoriesPrice = 0d;
            dblCapitalContributions = 0d;
            dblAmountPaidForPrivateUse = 0d;
            lngenmFreeFuelStatus = 0;
            // The free fuel dates start at the default and only carry meaning once a free fuel
            // status is set.
            dtmDateFreeFuelProvided = GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
            dtmDateFreeFuelWithdrawn = GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
            // The checksum starts empty, so a new row carries no stored checksum to compare
            // against.
            strCheckSum = "";
            dtmCreated = GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
            dtmModified = GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
            // Both cash equivalents start at 0 and are stored values, so nothing in this class
            // recalculates them when the inputs change.
            dblCashEquivalentOfCar = 0d;
            dblCashEquivalentOfFuel = 0d;
            // Both flags start false, so a new row is neither reinstated nor marked as having its
            // RTI fields updated.
            blnFreeFuelReinstated = false;
            blnRTIFieldsUpdated = false;
            lngFKEmployeeCarBenefitInKindPreviousYear = 0;
        }
        /// <summary>
        /// PK
        /// </summary>
        public int lngPKEmployeeCarBenefitInKind { get; set; }
        /// <summary>
        /// FK Link to Employee
        /// </summary>
        public int lngFKEmployee { get; set; }
        /// <summary>
        /// Make and Model
        /// </summary>
        public string strMakeAndModel { get; set; }
        /// <summary>
        /// Registration Number
        /// </summary>
        public string strRegistrationNumber { get; set; }
        /// <summary>
        /// Registration Date
        /// </summary>
        public DateTime dtmRegistrationDate { get; set; }
        /// <summary>
        /// CO2 Emissions
        /// </summary>
        public double dblCO2Emissions { get; set; }
        /// <summary>
        /// No Approved CO2 Emission Figure
        /// </summary>
        public bool blnNoApprovedCO2EmissionsFigure { get; set; }
        /// <summary>
        /// Engine Size
        /// </summary>
        public int lngEngineSize { get; set; }
        /// <summary>
        /// Our Enum that gives meaning to this value
        /// </summary>
        public int lngenmFuelOrPowerType { get; set; }
        /// <summary>
        /// Available FROM
        /// </summary>
        public DateTime dtmAvailableFrom { get; set; }
        /// <summary>
        /// Available TO
        /// </summary>
        public DateTime dtmAvailableTo { get; set; }
        /// <summary>
        /// List Price
        /// </summary>
        public double dblListPrice { get; set; }
        /// <summary>
        /// Accessories Price
        /// </summary>
        public double dblAccessoriesPrice { get; set; }
        /// <summary>
        /// Capital Contributions
        /// </summary>
        public double dblCapitalContributions { get; set; }
        /// <summary>
        /// Amount Paid For Private Use
        /// </summary>
        public double dblAmountPaidForPrivateUse { get; set; }
        /// <summary>
        /// Our Enum that gives meaning to this value
        /// </summary>
        public int lngenmFreeFuelStatus { get; set; }
        /// <summary>
        /// Date Free Fuel Provided
        /// </summary>
        public DateTime dtmDateFreeFuelProvided { get; set; }
        /// <summary>
        /// Date Free Fuel Withdrawn
        /// </summary>
        public DateTime dtmDateFreeFuelWithdrawn { get; set; }
        public string strCheckSum { get; set; }
        public DateTime dtmCreated { get; set; }
        public DateTime dtmModified { get; set; }
        /// <summary>
        /// Cash Equivalent Of Car
        /// </summary>
        public double dblCashEquivalentOfCar { get; set; }
        /// <summary>
        /// Cash Equivalent Of Fuel
        /// </summary>
        public double dblCashEquivalentOfFuel { get; set; }
        /// <summary>
        /// Flag for when EmpCarSetting Free Fuel Reinstated
        /// </summary>
        public bool blnFreeFuelReinstated { get; set; }
        /// <summary>
        /// Flag to say updates have been applied
        /// </summary>
        public bool blnRTIFieldsUpdated { get; set; }
        /// <summary>
        /// FK Link to Previous Year
        /// </summary>
        public int lngFKEmployeeCarBenefitInKindPreviousYear { get; set; }
    }
}
