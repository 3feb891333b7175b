/*
 * Holds one anomaly record as a mutable object of eight public properties, each reset by the
 * constructor to zero or an empty string. It has no dates, so it needs neither System nor the
 * shared date constant.
 */
namespace IXVENOR.Lists.Table
{
    public class ReportImportAnomaly
    {
		#region Properties
		public int lngPKReportImportAnomaly { get; set; }
		public int lngBatchCode { get; set; }
		public int lngSequenceNumber { get; set; }
		public string strEmployee { get; set; }
		public string strStaffNumber { get; set; }
		public string strAnomaly { get; set; }
		public int lngFKUser { get; set; }
		public int lngFKReportImportAnomalyPreviousYear { get; set; }
		#endregion
        
        #region Constructors
        public ReportImportAnomaly()
        {
            //set property defaults
            this.lngPKReportImportAnomaly = 0;
            // lngBatchCode and lngSequenceNumber both start at zero and are not linked; nothing
            // here assigns numbers to entries.
            this.lngBatchCode = 0;
            this.lngSequenceNumber = 0;
            this.strEmployee = "";
            this.strStaffNumber = "";
            this.strAnomaly = "";
            this.lngFKUser = 0;
            this.lngFKReportImportAnomalyPreviousYear = 0;
		}
        #endregion
    }
}
