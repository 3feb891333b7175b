/*
 * Holds one row about a request and its outcome: URI strings, int status values, an expected
 * completion time, error text, a tax period and a key. The constructor leaves no string null.
 */
namespace IXVENOR.Lists.Table
{
    public class PapdisTransaction
    {
        //-----------------------------------------------------------------------
        // Table columns
        //-----------------------------------------------------------------------
        public int lngPKPapdisTransaction { get; set; }
        /// <summary>
        /// Both URIs are plain strings, not System.Uri, so nothing checks their format when they
        /// are assigned.
        /// </summary>
        public string strRequestURI { get; set; }
        public string strResultsURI { get; set; }
        public int lngenmStatus { get; set; }
        /// <summary>
        /// This starts at 0, which is not a valid HTTP status code because those are three-digit
        /// values such as 200 or 404, so 0 means no response code was stored.
        /// </summary>
        public int lngHttpStatusCode { get; set; }
        public int lngSubmissionId { get; set; }
        /// <summary>
        /// This starts at the shared default date constant rather than at a real time.
        /// </summary>
        public System.DateTime dtmExpectedCompletionTime { get; set; }
        public string strErrorCode { get; set; }
        public string strErrorMessage { get; set; }
        public int lngTaxPeriod { get; set; }
        public int lngFKPapdisTransactionPreviousYear { get; set; }
        //-----------------------------------------------------------------------
        //  Table columns initialisation
        //-----------------------------------------------------------------------
        public PapdisTransaction()
        {
            lngPKPapdisTransaction = 0;
            strRequestURI = "";
            strResultsURI = "";
            lngenmStatus = 0;
            lngHttpStatusCode = 0;
            lngSubmissionId = 0;
            dtmExpectedCompletionTime = GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
            strErrorCode = "";
            strErrorMessage = "";
            lngTaxPeriod = 0;
            lngFKPapdisTransactionPreviousYear = 0;
        }
    }
}
