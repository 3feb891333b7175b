/*
 * Records one web API transaction for a company. It holds method and status codes, the HTTP
 * status, acknowledgement ids, an expected completion time, a results URI, error details, the tax
 * period, the total payable, a schedule reference and a submission file name. Every member is a
 * plain read/write property with no checks, so the class stores whatever a caller sets and keeps
 * no link between fields. The constructor sets numbers to 0, strings to empty and both dates to
 * the shared default from clsDefaultColumnValues.
 */
using GalneRen.Generic.Constants;
using System;

namespace IXVENOR.Lists.Table
{
    public class NestTransaction
    {
        private int _lngPKNestTransaction;
        private int _lngFKCompany;
        /// <summary>
        /// The two lngenm fields and lngHttpStatusCode are plain ints. Nothing here maps them to
        /// named values, and 0 is only their starting value, not one read from a response.
        /// </summary>
        private int _lngenmWebApiMethod;
        private int _lngenmStatus;
        private int _lngHttpStatusCode;
        /// <summary>
        /// lngAcknowledgementId and lngApproveForPaymentAckID are separate fields, and setting one
        /// leaves the other unchanged.
        /// </summary>
        private int _lngAcknowledgementId;
        private DateTime _dtmExpectedCompletionTime;
        /// <summary>
        /// strNestStatus is text while lngenmStatus is an int, and the class does not keep the two
        /// in step.
        /// </summary>
        private string _strNestStatus;
        private string _strResultsUri;
        private string _strErrorCode;
        private string _strErrorMessage;
        private int _lngTaxPeriod;
        /// <summary>
        /// Stored as a double that starts at 0; the class does no rounding or sign check, so a
        /// negative or fractional value is kept exactly as set.
        /// </summary>
        private double _dblTotalAmountPayable;
        private string _strScheduleRefNumber;
        private int _lngApproveForPaymentAckID;
        private DateTime _dtmDateCreated;
        private string _strSubmissionFileName;
        private int _lngFKNestTransactionPreviousYear;
        public int lngPKNestTransaction
        {
            get { return _lngPKNestTransaction; }
            set { _lngPKNestTransaction = value; }
        }
        public int lngFKCompany
        {
            get { return _lngFKCompany; }
            set { _lngFKCompany = value; }
        }
        public int lngenmWebApiMethod
        {
            get { return _lngenmWebApiMethod; }
            set { _lngenmWebApiMethod = value; }
        }
        public int lngenmStatus
        {
            get { return _lngenmStatus; }
            set { _lngenmStatus = value; }
        }
        public int lngHttpStatusCode
        {
            get { return _lngHttpStatusCode; }
            set { _lngHttpStatusCode = value; }
        }
        public int lngAcknowledgementId
        {
            get { return _lngAcknowledgementId; }
            set { _lngAcknowledgementId = value; }
        }
        public DateTime dtmExpectedCompletionTime
        {
            get { return _dtmExpectedCompletionTime; }
            set { _dtmExpectedCompletionTime = value; }
        }
        public string strNestStatus
        {
            get { return _strNestStatus; }
            set { _strNestStatus = value; }
        }
        public string strResultsUri
        {
            get { return _strResultsUri; }
            set { _strResultsUri = value; }
        }
        public string strErrorCode
        {
            get { return _strErrorCode; }
            set { _strErrorCode = value; }
        }
        public string strErrorMessage
        {
            get { return _strErrorMessage; }
            set { _strErrorMessage = value; }
        }
        public int lngTaxPeriod
        {
            get { return _lngTaxPeriod; }
            set { _lngTaxPeriod = value; }
        }
        public double dblTotalAmountPayable
        {
            get { return _dblTotalAmountPayable; }
            set { _dblTotalAmountPayable = value; }
        }
        public string strScheduleRefNumber
        {
            get { return _strScheduleRefNumber; }
            set { _strScheduleRefNumber = value; }
        }
        public int lngApproveForPaymentAckID
        {
            get { return _lngApproveForPaymentAckID; }
            set { _lngApproveForPaymentAckID = value; }
        }
        public DateTime dtmDateCreated
        {
            get { return _dtmDateCreated; }
            set { _dtmDateCreated = value; }
        }
        public string strSubmissionFileName
        {
            get { return _strSubmissionFileName; }
            set { _strSubmissionFileName = value; }
        }
        public int lngFKNestTransactionPreviousYear
        {
            get { return _lngFKNestTransactionPreviousYear; }
            set { _lngFKNestTransactionPreviousYear = value; }
        }
        /// <summary>
        /// Initialises through the property setters; each setter only stores its value, so the
        /// result equals assigning the fields directly.
        /// </summary>
        public NestTransaction()
        {
            lngPKNestTransaction = 0;
            lngFKCompany = 0;
            lngenmWebApiMethod = 0;
            lngenmStatus = 0;
            lngHttpStatusCode = 0;
            lngAcknowledgementId = 0;
            // Both dates start at the shared default rather than default(DateTime), so an instance
            // that was never filled shows that constant for its expected completion time and its
            // creation time.
            dtmExpectedCompletionTime = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
            strNestStatus = "";
            strResultsUri = "";
            strErrorCode = "";
            strErrorMessage = "";
            lngTaxPeriod = 0;
            dblTotalAmountPayable = 0;
            strScheduleRefNumber = "";
            lngApproveForPaymentAckID = 0;
            dtmDateCreated = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
            strSubmissionFileName = "";
            lngFKNestTransactionPreviousYear = 0;
        }
    }
}
