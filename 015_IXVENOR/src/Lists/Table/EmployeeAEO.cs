using System;

namespace IXVENOR.Lists.Table
{
    /// <summary>
    /// class generated to handle data coming in or going out from the table EmployeeAEO
    /// </summary>
    public class EmployeeAEO
    {
        /// <summary>
        /// Class constructor for EmployeeAEO
        /// </summary>
        public EmployeeAEO()
        {
            // Keys start at 0, so the order is unsaved and tied to no employee, order type or
            // previous-year row.
            lngPKEmployeeAEO = 0;
            lngFKEmployee = 0;
            lngFKLUAEO = 0;
            // All amounts start at 0, including the brought-forward loan figures, so a new order
            // deducts nothing.
            dblValue = 0d;
            dblLoanAmount = 0d;
            dblBFLoanAmount = 0d;
            dblLoanDeduction = 0d;
            dblBFLoanDeduction = 0d;
            // Every date here starts at the shared default value, which stands for "not set"
            // rather than a real date.
            dtmRBStartDate = GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
            // Both reference strings start empty instead of null so they can be written straight
            // to their columns.
            strAEOReferenceNumber = "";
            dtmAEODateOfIssue = GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
            dtmAEODateReceived = GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
            dtmFinishDate = GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
            strAOEIssuingBodyReference = "";
            // All flags start false: no admin charge, payments still running, and no CAOEA
            // required until set.
            blnAEOApplyAdminCharge = false;
            dblProtectedEarnings = 0d;
            blnPaymentsFinished = false;
            blnCAOEARequired = false;
            // This column links the order to the same order in the previous year's tables; 0 means
            // there is none.
            lngFKEmployeeAEOPreviousYear = 0;
        }
        /// <summary>
        /// PK
        /// </summary>
        public int lngPKEmployeeAEO { get; set; }
        /// <summary>
        /// FK Link to Employee
        /// </summary>
        public int lngFKEmployee { get; set; }
        /// <summary>
        /// FK Link to LUAEO
        /// </summary>
        public int lngFKLUAEO { get; set; }
        /// <summary>
        /// Value of this AEO
        /// </summary>
        public double dblValue { get; set; }
        public double dblLoanAmount { get; set; }
        public double dblBFLoanAmount { get; set; }
        public double dblLoanDeduction { get; set; }
        public double dblBFLoanDeduction { get; set; }
        /// <summary>
        /// Rule of 1 date...
        /// </summary>
        public DateTime dtmRBStartDate { get; set; }
        public string strAEOReferenceNumber { get; set; }
        public DateTime dtmAEODateOfIssue { get; set; }
        public DateTime dtmAEODateReceived { get; set; }
        public DateTime dtmFinishDate { get; set; }
        public string strAOEIssuingBodyReference { get; set; }
        public bool blnAEOApplyAdminCharge { get; set; }
        public double dblProtectedEarnings { get; set; }
        /// <summary>
        /// Payments Finished
        /// </summary>
        public bool blnPaymentsFinished { get; set; }
        /// <summary>
        /// CAOEA Required?
        /// </summary>
        public bool blnCAOEARequired { get; set; }
        /// <summary>
        /// FK Link to Previous Year
        /// </summary>
        public int lngFKEmployeeAEOPreviousYear { get; set; }
    }
}
