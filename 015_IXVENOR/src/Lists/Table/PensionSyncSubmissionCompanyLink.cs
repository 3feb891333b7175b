namespace IXVENOR.Lists.Table
{
    /// <summary>
    /// class generated to handle data coming in or going out from the table PensionSyncSubmissionCompanyLink
    /// </summary>
    public class PensionSyncSubmissionCompanyLink
    {
        /// <summary>
        /// Class constructor for PensionSyncSubmissionCompanyLink
        /// </summary>
        public PensionSyncSubmissionCompanyLink()
        {
            // Every key starts at 0, so a new link row points at no company, no transaction and no
            // previous-year row until set.
            lngPKPensionSyncSubmissionCompanyLink = 0;
            lngFKCompany = 0;
            lngFKPensionSyncTransaction = 0;
            // This column ties the row to its counterpart in the previous year's tables; 0 means
            // there is none.
            lngFKPensionSyncSubmissionCompanyLinkPreviousYear = 0;
        }
        /// <summary>
        /// PK
        /// </summary>
        public int lngPKPensionSyncSubmissionCompanyLink { get; set; }
        /// <summary>
        /// FK Link to Company
        /// </summary>
        public int lngFKCompany { get; set; }
        /// <summary>
        /// FK Link to PensionSyncTransactions
        /// </summary>
        public int lngFKPensionSyncTransaction { get; set; }
        /// <summary>
        /// FK Link to Previous Year
        /// </summary>
        public int lngFKPensionSyncSubmissionCompanyLinkPreviousYear { get; set; }
    }
}
