/*
 * Holds one car benefit in kind record as plain data, with twenty-seven private fields each behind
 * a pass-through property. The int keys lngFKEmployee, lngFKPay and lngFKEmployeeCarBenefitInKind
 * link it to other records by value only. The constructor zeroes every int and double, clears the
 * three strings, sets blnNoApprovedCO2EmissionsFigure to false and gives all seven DateTime
 * members the shared dtm_DEFAULT_VALUE_SETTING constant. None of the cash equivalent figures is
 * computed here: they stay 0 until a caller assigns them, and no member reads the prices, dates or
 * emissions.
 */
using System;

namespace IXVENOR.Lists.Table
{
    /// <summary>
    /// Auto generated code.
    /// </summary>
    public class PayCarBenefitInKind
    {
        // Private variable definitions

        private int lngPKPayCarBenefitInKindField;
        private int lngFKEmployeeField;
        private string strMakeAndModelField;
        private string strRegistrationNumberField;
        private DateTime dtmRegistrationDateField;
        /// <summary>
        /// dblCO2Emissions and blnNoApprovedCO2EmissionsFigure are set independently. A new object
        /// has emissions 0 and the flag false, and nothing here stops a figure and the flag from
        /// both being set.
        /// </summary>
        private double dblCO2EmissionsField;
        private bool blnNoApprovedCO2EmissionsFigureField;
        private int lngEngineSizeField;
        /// <summary>
        /// lngenmFuelOrPowerType and lngenmFreeFuelStatus are held as int and start at 0, and any
        /// integer is stored without a range check.
        /// </summary>
        private int lngenmFuelOrPowerTypeField;
        private DateTime dtmAvailableFromField;
        /// <summary>
        /// The availability window and the free fuel dates have no ordering check. All of them
        /// start at the same constant, so a fresh object reports equal from and to dates.
        /// </summary>
        private DateTime dtmAvailableToField;
        private double dblListPriceField;
        /// <summary>
        /// The list price, accessories price, capital contributions and private use payment are
        /// separate doubles that start at 0, and the class never combines them.
        /// </summary>
        private double dblAccessoriesPriceField;
        private double dblCapitalContributionsField;
        private double dblAmountPaidForPrivateUseField;
        private int lngenmFreeFuelStatusField;
        private DateTime dtmDateFreeFuelProvidedField;
        private DateTime dtmDateFreeFuelWithdrawnField;
        /// <summary>
        /// strCheckSum starts empty, and no member here computes it or updates it when other
        /// properties change.
        /// </summary>
        private string strCheckSumField;
        /// <summary>
        /// Neither the constructor nor the setters stamp dtmCreated or dtmModified with the current
        /// time. Both hold the default constant until assigned.
        /// </summary>
        private DateTime dtmCreatedField;
        private DateTime dtmModifiedField;
        private double dblCashEquivalentField;
        /// <summary>
        /// Each BF cash equivalent sits beside its current counterpart as an independent double.
        /// The class keeps no relation between them, and both start at 0.
        /// </summary>
        private double dblBFCashEquivalentField;
        private int lngFKPayField;
        private double dblFuelCashEquivalentField;
        private double dblBFFuelCashEquivalentField;
        /// <summary>
        /// lngFKEmployeeCarBenefitInKind and lngFKEmployee are both stored, and nothing checks that
        /// they point to matching records.
        /// </summary>
        private int lngFKEmployeeCarBenefitInKindField;


        // Public properties definitions

        public int lngPKPayCarBenefitInKind { get { return lngPKPayCarBenefitInKindField; } set { lngPKPayCarBenefitInKindField = value; } }
        public int lngFKEmployee { get { return lngFKEmployeeField; } set { lngFKEmployeeField = value; } }
        public string strMakeAndModel { get { return strMakeAndModelField; } set { strMakeAndModelField = value; } }
        public string strRegistrationNumber { get { return strRegistrationNumberField; } set { strRegistrationNumberField = value; } }
        public DateTime dtmRegistrationDate { get { return dtmRegistrationDateField; } set { dtmRegistrationDateField = value; } }
        public double dblCO2Emissions { get { return dblCO2EmissionsField; } set { dblCO2EmissionsField = value; } }
        public bool blnNoApprovedCO2EmissionsFigure { get { return blnNoApprovedCO2EmissionsFigureField; } set { blnNoApprovedCO2EmissionsFigureField = value; } }
        public int lngEngineSize { get { return lngEngineSizeField; } set { lngEngineSizeField = value; } }
        public int lngenmFuelOrPowerType { get { return lngenmFuelOrPowerTypeField; } set { lngenmFuelOrPowerTypeField = value; } }
        public DateTime dtmAvailableFrom { get { return dtmAvailableFromField; } set { dtmAvailableFromField = value; } }
        public DateTime dtmAvailableTo { get { return dtmAvailableToField; } set { dtmAvailableToField = value; } }
        public double dblListPrice { get { return dblListPriceField; } set { dblListPriceField = value; } }
        public double dblAccessoriesPrice { get { return dblAccessoriesPriceField; } set { dblAccessoriesPriceField = value; } }
        public double dblCapitalContributions { get { return dblCapitalContributionsField; } set { dblCapitalContributionsField = value; } }
        public double dblAmountPaidForPrivateUse { get { return dblAmountPaidForPrivateUseField; } set { dblAmountPaidForPrivateUseField = value; } }
        public int lngenmFreeFuelStatus { get { return lngenmFreeFuelStatusField; } set { lngenmFreeFuelStatusField = value; } }
        public DateTime dtmDateFreeFuelProvided { get { return dtmDateFreeFuelProvidedField; } set { dtmDateFreeFuelProvidedField = value; } }
        public DateTime dtmDateFreeFuelWithdrawn { get { return dtmDateFreeFuelWithdrawnField; } set { dtmDateFreeFuelWithdrawnField = value; } }
        public string strCheckSum { get { return strCheckSumField; } set { strCheckSumField = value; } }
        public DateTime dtmCreated { get { return dtmCreatedField; } set { dtmCreatedField = value; } }
        public DateTime dtmModified { get { return dtmModifiedField; } set { dtmModifiedField = value; } }
        public double dblCashEquivalent { get { return dblCashEquivalentField; } set { dblCashEquivalentField = value; } }
        public double dblBFCashEquivalent { get { return dblBFCashEquivalentField; } set { dblBFCashEquivalentField = value; } }
        public int lngFKPay { get { return lngFKPayField; } set { lngFKPayField = value; } }
        public double dblFuelCashEquivalent { get { return dblFuelCashEquivalentField; } set { dblFuelCashEquivalentField = value; } }
        public double dblBFFuelCashEquivalent { get { return dblBFFuelCashEquivalentField; } set { dblBFFuelCashEquivalentField = value; } }
        public int lngFKEmployeeCarBenefitInKind { get { return lngFKEmployeeCarBenefitInKindField; } set { lngFKEmployeeCarBenefitInKindField = value; } }


        /// <summary>
        /// Auto generated constructor
        /// </summary>
        public PayCarBenefitInKind()
        {
            //Clear or initialise all inputs
            lngPKPayCarBenefitInKind = 0;
            lngFKEmployee = 0;
            strMakeAndModel = "";
            strRegistrationNumber = "";
            // dtmRegistrationDate uses the shared default constant like the other dates, so an
            // unset registration date equals dtm_DEFAULT_VALUE_SETTING rather than the DateTime
            // default.
            dtmRegistrationDate = GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
            dblCO2Emissions = 0;
            blnNoApprovedCO2EmissionsFigure = false;
            lngEngineSize = 0;
            lngenmFuelOrPowerType = 0;
            dtmAvailableFrom = GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
            dtmAvailableTo = GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
            dblListPrice = 0;
            dblAccessoriesPrice = 0;
            dblCapitalContributions = 0;
            dblAmountPaidForPrivateUse = 0;
            lngenmFreeFuelStatus = 0;
            dtmDateFreeFuelProvided = GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
            dtmDateFreeFuelWithdrawn = GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
            strCheckSum = "";
            dtmCreated = GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
            dtmModified = GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
            dblCashEquivalent = 0;
            dblBFCashEquivalent = 0;
            lngFKPay = 0;
            dblFuelCashEquivalent = 0;
            dblBFFuelCashEquivalent = 0;
            lngFKEmployeeCarBenefitInKind = 0;

        }


    }//end of class PayCarBenefitInKind

}//end of Namespace
