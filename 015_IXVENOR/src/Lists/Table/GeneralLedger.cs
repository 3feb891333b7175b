namespace IXVENOR.Lists.Table
{
    /// <summary>
    /// class generated to handle data coming in or going out from the table GeneralLedger
    /// </summary>
    public class GeneralLedger
    {
        /// <summary>
        /// Class constructor for GeneralLedger
        /// </summary>
        public GeneralLedger()
        {
            // A new ledger row belongs to no company and is not modifiable until a caller sets
            // both.
            lngPKGeneralLedger = 0;
            lngFKCompany = 0;
            // The code is held as a string so leading zeros survive; it starts empty rather than
            // null.
            strGLCode = "";
            blnModifiable = false;
            strGLDescription = "";
            lngFKGeneralLedgerPreviousYear = 0;
        }
        /// <summary>
        /// PK
        /// </summary>
        public int lngPKGeneralLedger { get; set; }
        /// <summary>
        /// FK Link to Company
        /// </summary>
        public int lngFKCompany { get; set; }
        /// <summary>
        /// Code with leading 0s
        /// </summary>
        public string strGLCode { get; set; }
        /// <summary>
        /// Can we modify this row?
        /// </summary>
        public bool blnModifiable { get; set; }
        /// <summary>
        /// Description of this GL Code
        /// </summary>
        public string strGLDescription { get; set; }
        /// <summary>
        /// FK Link to Previous Year
        /// </summary>
        public int lngFKGeneralLedgerPreviousYear { get; set; }
    }
}
