/*
 * Holds the values of one row as public get/set properties with no logic of their own: keys as
 * int, amounts as double, dates as System.DateTime, text as string and a single bool. The
 * parameterless constructor gives every property a known starting value, so a new instance has no
 * null strings, and its dates share the default constant that PapdisTransaction also uses.
 */
namespace IXVENOR.Lists.StoredProcedure
{
    public class RTILogPendingSubmissions
    {
        //-----------------------------------------------------------------------
        // Table columns
        //-----------------------------------------------------------------------
        public int lngPKRTILog { get; set; }
        public int lngFKCompany { get; set; }
        public int lngFKDivision { get; set; }
        public int lngFKDepartment { get; set; }
        public int lngFKLocation { get; set; }
        public int lngFKEmployee { get; set; }
        /// <summary>
        /// Text properties start as empty strings, so length or comparison calls on a new instance
        /// do not meet null unless a caller later assigns null.
        /// </summary>
        public string strRTIMessageType { get; set; }
        /// <summary>
        /// The five DateTime properties start at the shared clsDefaultColumnValues constant, not at
        /// default(DateTime), so code that tests whether a date was ever set must compare against
        /// that constant.
        /// </summary>
        public System.DateTime dtmDateCreated { get; set; }
        public System.DateTime dtmDateSubmitted { get; set; }
        public System.DateTime dtmDateResponseReceived { get; set; }
        public int lngStartPeriod { get; set; }
        public int lngEndPeriod { get; set; }
        public string strStatus { get; set; }
        public string strErrorMessage { get; set; }
        public string strRTICorrelationID { get; set; }
        public int lngFKLUPayFrequency { get; set; }
        /// <summary>
        /// This is one string, not a collection, and it is empty after construction, so any reader
        /// must split or parse it itself.
        /// </summary>
        public string strPKsOfCompaniesWithSameTaxRef { get; set; }
        /// <summary>
        /// The fourteen amounts from here to dblEPSTotalCompensation are double and start at 0.
        /// Sums of them follow binary floating point, where 0.1 + 0.2 gives 0.30000000000000004
        /// rather than 0.3.
        /// </summary>
        public double dblFPSYTDTax { get; set; }
        public double dblFPSYTDStudentLoan { get; set; }
        public double dblFPSYTDErNI { get; set; }
        public double dblFPSYTDEeNI { get; set; }
        public double dblFPSYTDLiability { get; set; }
        public double dblFPSTPTax { get; set; }
        public double dblFPSTPStudentLoan { get; set; }
        public double dblFPSTPErNI { get; set; }
        public double dblFPSTPEeNI { get; set; }
        public double dblFPSTPLiability { get; set; }
        public double dblEPSCISDedn { get; set; }
        public double dblEPSNICHol { get; set; }
        public double dblEPSTotalRecovery { get; set; }
        public double dblEPSTotalCompensation { get; set; }
        public System.DateTime dtmInactivityFromDate { get; set; }
        public System.DateTime dtmInactivityToDate { get; set; }
        public bool blnDeclarationsSubmitted { get; set; }
        //-----------------------------------------------------------------------
        //  Table columns initialisation
        //-----------------------------------------------------------------------
        public RTILogPendingSubmissions()
        {
            // Keys start at 0, and nothing in this class assigns real ones, so a caller that needs
            // a specific row must set them.
            lngPKRTILog = 0;
            lngFKCompany = 0;
            lngFKDivision = 0;
            lngFKDepartment = 0;
            lngFKLocation = 0;
            lngFKEmployee = 0;
            strRTIMessageType = "";
            dtmDateCreated = GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
            dtmDateSubmitted = GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
            dtmDateResponseReceived = GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
            lngStartPeriod = 0;
            lngEndPeriod = 0;
            strStatus = "";
            strErrorMessage = "";
            strRTICorrelationID = "";
            lngFKLUPayFrequency = 0;
            strPKsOfCompaniesWithSameTaxRef = "";
            dblFPSYTDTax = 0;
            dblFPSYTDStudentLoan = 0;
            dblFPSYTDErNI = 0;
            dblFPSYTDEeNI = 0;
            dblFPSYTDLiability = 0;
            dblFPSTPTax = 0;
            dblFPSTPStudentLoan = 0;
            dblFPSTPErNI = 0;
            dblFPSTPEeNI = 0;
            dblFPSTPLiability = 0;
            dblEPSCISDedn = 0;
            dblEPSNICHol = 0;
            dblEPSTotalRecovery = 0;
            dblEPSTotalCompensation = 0;
            dtmInactivityFromDate = GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
            dtmInactivityToDate = GalneRen.Generic.Constants.clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
            blnDeclarationsSubmitted = false;
        }
    }
}
