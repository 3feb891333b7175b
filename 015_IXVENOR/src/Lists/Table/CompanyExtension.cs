/*
 * Holds one record of settings as public get/set properties: seven Int32 values, one Double and
 * forty-nine Boolean flags. The properties do no validation and call nothing else, so each is an
 * independent slot, and setting one flag never changes another, even where two names differ only
 * by a YTD suffix. The constructor is the only logic. It sets every property to 0, 0.0 or false,
 * which matches the values the fields would already have, so a new instance starts with every flag
 * off.
 */
using System;
using System.Data.SqlClient;

namespace IXVENOR.Lists.Table
{
    public class CompanyExtension
    {
        // Private variables
        private Int32 _lngPKCompanyExtension;
        /// <summary>
        /// _lngFKCompany is a plain Int32 like the rest; nothing here checks that it is non-zero,
        /// so 0 stays 0 until a caller assigns it.
        /// </summary>
        private Int32 _lngFKCompany;
        /// <summary>
        /// The two AutoRep values are separate Int32 fields with no range or pairing rule between
        /// them; for example, a caller may set lngAutoRepPayFreq to 4 and leave lngAutoRepPayPeriod
        /// at 0, and the class keeps both as given.
        /// </summary>
        private Int32 _lngAutoRepPayFreq;
        private Int32 _lngAutoRepPayPeriod;
        /// <summary>
        /// The Boolean block from here to _blnEeAddressList holds independent on/off values with no
        /// shared storage, so a new flag needs a field, a property and, to keep the constructor's
        /// explicit list complete, a line there too.
        /// </summary>
        private Boolean _blnPayslip;
        private Boolean _blnCalculationAudit;
        private Boolean _blnEeDetailedAEOs;
        private Boolean _blnEeDecBalances;
        private Boolean _blnEeP11NIC;
        private Boolean _blnEeP11Tax;
        /// <summary>
        /// _blnEeP11Combo is stored on its own and is not derived from _blnEeP11NIC and
        /// _blnEeP11Tax, so all three can be set in any combination.
        /// </summary>
        private Boolean _blnEeP11Combo;
        private Boolean _blnEeAbsenceByDate;
        private Boolean _blnEeAbsenceByType;
        /// <summary>
        /// Names ending in YTD are separate fields from any plain counterpart: _blnIRRemittance and
        /// _blnIRRemittanceYTD are two slots, and setting one to true leaves the other false.
        /// </summary>
        private Boolean _blnStatutoryYTD;
        private Boolean _blnTaxYTD;
        private Boolean _blnNIYTD;
        private Boolean _blnStudentLoanYTD;
        private Boolean _blnIRRemittance;
        private Boolean _blnIRRemittanceYTD;
        private Boolean _blnAddDedAnalysis;
        private Boolean _blnAddDedAnalysisYTD;
        private Boolean _blnPayrollSummary;
        private Boolean _blnPayrollSummaryYTD;
        private Boolean _blnCompDivDepLocTotals;
        private Boolean _blnCompDivDepLocTotalsYTD;
        private Boolean _blnPensionSummary;
        private Boolean _blnPensionSummaryYTD;
        private Boolean _blnPensionDetails;
        private Boolean _blnPensionDetailsYTD;
        private Boolean _blnPaymentSummary;
        private Boolean _blnAbsenceByPayPeriod;
        private Boolean _blnAbsenceByPayPeriodYTD;
        private Boolean _blnCoinAnalysis;
        private Boolean _blnCashReceiptList;
        private Boolean _blnAverageHours;
        private Boolean _blnHolidayCredits;
        /// <summary>
        /// _blnHolidayCredits and _blnDetailedHolidayCredits are likewise independent; turning on
        /// the detailed one leaves the plain one false.
        /// </summary>
        private Boolean _blnDetailedHolidayCredits;
        private Boolean _blnBACSAuthorisation;
        private Boolean _blnDepartmentalCosting;
        private Boolean _blnDepartmentalCostingTotals;
        private Boolean _blnEeCostReport;
        /// <summary>
        /// _blnPensionYTDSummary and _blnPensionSummaryYTD are two different fields whose names
        /// differ only in word order, so using one in place of the other changes which value is
        /// read or written.
        /// </summary>
        private Boolean _blnPensionYTDSummary;
        private Boolean _blnReconcilliationReport;
        private Boolean _blnPayslipSummary;
        private Boolean _blnEeAddressList;
        /// <summary>
        /// This value is held as a Double, so whole numbers are exact only up to 2^53
        /// (9,007,199,254,740,992), and a larger whole number is rounded to the nearest value a
        /// Double can represent when stored.
        /// </summary>
        private Double _dblContractorUTR;
        /// <summary>
        /// _lngNextCISDue and _lngCostings are Int32 values with no limits applied here, and
        /// negative numbers are accepted as readily as positive ones.
        /// </summary>
        private Int32 _lngNextCISDue;
        private Int32 _lngCostings;
        /// <summary>
        /// A second run of Boolean flags follows the numeric fields; they behave like the earlier
        /// block and also start false.
        /// </summary>
        private Boolean _blnShowRetainedHolidayPay;
        private Boolean _blnBACSListDates;
        private Boolean _blnEmployeeList;
        private Boolean _blnChequeList;
        private Boolean _blnBACSList;
        private Boolean _blnEmployeeDetailList;
        private Boolean _blnAEOSummary;
        private Boolean _blnAutopayList;

        /// <summary>
        /// Every property below is a pass-through: get returns the field and set overwrites it,
        /// with no event, check or side effect, so callers may set them in any order.
        /// </summary>
        public Int32 lngPKCompanyExtension
        {
            get { return _lngPKCompanyExtension; }
            set { _lngPKCompanyExtension = value; }
        }

        public Int32 lngFKCompany
        {
            get { return _lngFKCompany; }
            set { _lngFKCompany = value; }
        }

        /// <summary>
        /// Each setter replaces the previous value outright; for example, assigning 12 and then 52
        /// to lngAutoRepPayFreq leaves 52, and no earlier value is kept.
        /// </summary>
        public Int32 lngAutoRepPayFreq
        {
            get { return _lngAutoRepPayFreq; }
            set { _lngAutoRepPayFreq = value; }
        }

        public Int32 lngAutoRepPayPeriod
        {
            get { return _lngAutoRepPayPeriod; }
            set { _lngAutoRepPayPeriod = value; }
        }

        public Boolean blnPayslip
        {
            get { return _blnPayslip; }
            set { _blnPayslip = value; }
        }

        public Boolean blnCalculationAudit
        {
            get { return _blnCalculationAudit; }
            set { _blnCalculationAudit = value; }
        }

        public Boolean blnEeDetailedAEOs
        {
            get { return _blnEeDetailedAEOs; }
            set { _blnEeDetailedAEOs = value; }
        }

        public Boolean blnEeDecBalances
        {
            get { return _blnEeDecBalances; }
            set { _blnEeDecBalances = value; }
        }

        public Boolean blnEeP11NIC
        {
            get { return _blnEeP11NIC; }
            set { _blnEeP11NIC = value; }
        }

        public Boolean blnEeP11Tax
        {
            get { return _blnEeP11Tax; }
            set { _blnEeP11Tax = value; }
        }

        public Boolean blnEeP11Combo
        {
            get { return _blnEeP11Combo; }
            set { _blnEeP11Combo = value; }
        }

        public Boolean blnEeAbsenceByDate
        {
            get { return _blnEeAbsenceByDate; }
            set { _blnEeAbsenceByDate = value; }
        }

        public Boolean blnEeAbsenceByType
        {
            get { return _blnEeAbsenceByType; }
            set { _blnEeAbsenceByType = value; }
        }

        /// <summary>
        /// A YTD property reads only its own field: blnNIYTD returns _blnNIYTD and is unaffected by
        /// any non-YTD flag.
        /// </summary>
        public Boolean blnStatutoryYTD
        {
            get { return _blnStatutoryYTD; }
            set { _blnStatutoryYTD = value; }
        }

        public Boolean blnTaxYTD
        {
            get { return _blnTaxYTD; }
            set { _blnTaxYTD = value; }
        }

        public Boolean blnNIYTD
        {
            get { return _blnNIYTD; }
            set { _blnNIYTD = value; }
        }

        public Boolean blnStudentLoanYTD
        {
            get { return _blnStudentLoanYTD; }
            set { _blnStudentLoanYTD = value; }
        }

        public Boolean blnIRRemittance
        {
            get { return _blnIRRemittance; }
            set { _blnIRRemittance = value; }
        }

        public Boolean blnIRRemittanceYTD
        {
            get { return _blnIRRemittanceYTD; }
            set { _blnIRRemittanceYTD = value; }
        }

        public Boolean blnAddDedAnalysis
        {
            get { return _blnAddDedAnalysis; }
            set { _blnAddDedAnalysis = value; }
        }

        public Boolean blnAddDedAnalysisYTD
        {
            get { return _blnAddDedAnalysisYTD; }
            set { _blnAddDedAnalysisYTD = value; }
        }

        public Boolean blnPayrollSummary
        {
            get { return _blnPayrollSummary; }
            set { _blnPayrollSummary = value; }
        }

        public Boolean blnPayrollSummaryYTD
        {
            get { return _blnPayrollSummaryYTD; }
            set { _blnPayrollSummaryYTD = value; }
        }

        public Boolean blnCompDivDepLocTotals
        {
            get { return _blnCompDivDepLocTotals; }
            set { _blnCompDivDepLocTotals = value; }
        }

        public Boolean blnCompDivDepLocTotalsYTD
        {
            get { return _blnCompDivDepLocTotalsYTD; }
            set { _blnCompDivDepLocTotalsYTD = value; }
        }

        public Boolean blnPensionSummary
        {
            get { return _blnPensionSummary; }
            set { _blnPensionSummary = value; }
        }

        public Boolean blnPensionSummaryYTD
        {
            get { return _blnPensionSummaryYTD; }
            set { _blnPensionSummaryYTD = value; }
        }

        public Boolean blnPensionDetails
        {
            get { return _blnPensionDetails; }
            set { _blnPensionDetails = value; }
        }

        public Boolean blnPensionDetailsYTD
        {
            get { return _blnPensionDetailsYTD; }
            set { _blnPensionDetailsYTD = value; }
        }

        public Boolean blnPaymentSummary
        {
            get { return _blnPaymentSummary; }
            set { _blnPaymentSummary = value; }
        }

        public Boolean blnAbsenceByPayPeriod
        {
            get { return _blnAbsenceByPayPeriod; }
            set { _blnAbsenceByPayPeriod = value; }
        }

        public Boolean blnAbsenceByPayPeriodYTD
        {
            get { return _blnAbsenceByPayPeriodYTD; }
            set { _blnAbsenceByPayPeriodYTD = value; }
        }

        public Boolean blnCoinAnalysis
        {
            get { return _blnCoinAnalysis; }
            set { _blnCoinAnalysis = value; }
        }

        public Boolean blnCashReceiptList
        {
            get { return _blnCashReceiptList; }
            set { _blnCashReceiptList = value; }
        }

        public Boolean blnAverageHours
        {
            get { return _blnAverageHours; }
            set { _blnAverageHours = value; }
        }

        public Boolean blnHolidayCredits
        {
            get { return _blnHolidayCredits; }
            set { _blnHolidayCredits = value; }
        }

        public Boolean blnDetailedHolidayCredits
        {
            get { return _blnDetailedHolidayCredits; }
            set { _blnDetailedHolidayCredits = value; }
        }

        public Boolean blnBACSAuthorisation
        {
            get { return _blnBACSAuthorisation; }
            set { _blnBACSAuthorisation = value; }
        }

        /// <summary>
        /// blnDepartmentalCosting, blnDepartmentalCostingTotals and the Int32 lngCostings further
        /// down are three unrelated slots, and none of them reads or updates the others.
        /// </summary>
        public Boolean blnDepartmentalCosting
        {
            get { return _blnDepartmentalCosting; }
            set { _blnDepartmentalCosting = value; }
        }

        public Boolean blnDepartmentalCostingTotals
        {
            get { return _blnDepartmentalCostingTotals; }
            set { _blnDepartmentalCostingTotals = value; }
        }

        public Boolean blnEeCostReport
        {
            get { return _blnEeCostReport; }
            set { _blnEeCostReport = value; }
        }

        /// <summary>
        /// This getter reads _blnPensionYTDSummary, not the _blnPensionSummaryYTD field behind
        /// blnPensionSummaryYTD above.
        /// </summary>
        public Boolean blnPensionYTDSummary
        {
            get { return _blnPensionYTDSummary; }
            set { _blnPensionYTDSummary = value; }
        }

        public Boolean blnReconcilliationReport
        {
            get { return _blnReconcilliationReport; }
            set { _blnReconcilliationReport = value; }
        }

        public Boolean blnPayslipSummary
        {
            get { return _blnPayslipSummary; }
            set { _blnPayslipSummary = value; }
        }

        public Boolean blnEeAddressList
        {
            get { return _blnEeAddressList; }
            set { _blnEeAddressList = value; }
        }

        /// <summary>
        /// Assigning an Int32 or Int64 compiles through implicit conversion, but the getter returns
        /// a Double, so a caller that needs an integer must convert back, for example with
        /// (Int64)dblContractorUTR.
        /// </summary>
        public Double dblContractorUTR
        {
            get { return _dblContractorUTR; }
            set { _dblContractorUTR = value; }
        }

        public Int32 lngNextCISDue
        {
            get { return _lngNextCISDue; }
            set { _lngNextCISDue = value; }
        }

        public Int32 lngCostings
        {
            get { return _lngCostings; }
            set { _lngCostings = value; }
        }

        public Boolean blnShowRetainedHolidayPay
        {
            get { return _blnShowRetainedHolidayPay; }
            set { _blnShowRetainedHolidayPay = value; }
        }

        public Boolean blnBACSListDates
        {
            get { return _blnBACSListDates; }
            set { _blnBACSListDates = value; }
        }

        public Boolean blnEmployeeList
        {
            get { return _blnEmployeeList; }
            set { _blnEmployeeList = value; }
        }

        public Boolean blnChequeList
        {
            get { return _blnChequeList; }
            set { _blnChequeList = value; }
        }

        /// <summary>
        /// blnBACSList, blnBACSListDates and blnBACSAuthorisation each hold a separate value;
        /// setting blnBACSList to false leaves the other two as they were.
        /// </summary>
        public Boolean blnBACSList
        {
            get { return _blnBACSList; }
            set { _blnBACSList = value; }
        }

        public Boolean blnEmployeeDetailList
        {
            get { return _blnEmployeeDetailList; }
            set { _blnEmployeeDetailList = value; }
        }

        public Boolean blnAEOSummary
        {
            get { return _blnAEOSummary; }
            set { _blnAEOSummary = value; }
        }

        public Boolean blnAutopayList
        {
            get { return _blnAutopayList; }
            set { _blnAutopayList = value; }
        }

        /// <summary>
        /// This is an auto-property, so unlike the members above it has no named field, and inside
        /// the class it can only be reached through this property.
        /// </summary>
        public Int32 lngFKCompanyExtensionPreviousYear { get; set; }

        /// <summary>
        /// Initializes a new instance of the CompanyExtension class.
        /// </summary>
        public CompanyExtension()
        {
            // These assignments go through the properties, which store the value directly, so the
            // order of the lines has no effect, and each one leaves the same value the field
            // already held.
            lngPKCompanyExtension = 0;
            lngFKCompany = 0;
            lngAutoRepPayFreq = 0;
            lngAutoRepPayPeriod = 0;
            blnPayslip = false;
            blnCalculationAudit = false;
            blnEeDetailedAEOs = false;
            blnEeDecBalances = false;            
            blnEeP11NIC = false;
            blnEeP11Tax = false;
            blnEeP11Combo = false;
            blnEeAbsenceByDate = false;
            blnEeAbsenceByType = false;
            blnStatutoryYTD = false;
            blnTaxYTD = false;
            blnNIYTD = false;
            blnStudentLoanYTD = false;
            blnIRRemittance = false;
            blnIRRemittanceYTD = false;
            blnAddDedAnalysis = false;
            blnAddDedAnalysisYTD = false;
            blnPayrollSummary = false;
            blnPayrollSummaryYTD = false;
            blnCompDivDepLocTotals = false;
            blnCompDivDepLocTotalsYTD = false;
            blnPensionSummary = false;
            blnPensionSummaryYTD = false;
            blnPensionDetails = false;
            blnPensionDetailsYTD = false;
            blnPaymentSummary = false;
            blnAbsenceByPayPeriod = false;
            blnAbsenceByPayPeriodYTD = false;
            blnCoinAnalysis = false;
            blnCashReceiptList = false;
            blnAverageHours = false;            
            blnHolidayCredits = false;
            blnDetailedHolidayCredits = false;
            blnBACSAuthorisation = false;
            blnDepartmentalCosting = false;
            blnDepartmentalCostingTotals = false;
            blnEeCostReport = false;
            blnPensionYTDSummary = false;
            blnReconcilliationReport = false;
            blnPayslipSummary = false;
            blnEeAddressList = false;
            dblContractorUTR = 0.0;
            lngNextCISDue = 0;
            lngCostings = 0;
            blnShowRetainedHolidayPay = false;
            blnBACSListDates = false;
            blnEmployeeList = false;
            blnChequeList = false;
            blnBACSList = false;
            blnEmployeeDetailList = false;
            blnAEOSummary = false;
            blnAutopayList = false;
            // The auto-property's reset comes last, but because no property reads another, moving
            // it elsewhere in the list changes nothing.
            lngFKCompanyExtensionPreviousYear = 0;
        }
    }
}
