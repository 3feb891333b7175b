/*
 * Holds one row of per-employee figures as get/set properties: five int keys, fifteen double
 * amounts and one tax code string. The constructor sets every number to 0 and the string to empty,
 * so a new instance can be summed or printed without null checks.
 */
namespace IXVENOR.Lists.Table
{
    public class EYU
    {
        //-----------------------------------------------------------------------
        // Table columns
        //-----------------------------------------------------------------------
        public int lngPKEYU { get; set; }
        public int lngFKEmployee { get; set; }
        public int lngFKLUTaxYear { get; set; }
        /// <summary>
        /// Its type matches lngPKRTILog in RTILogPendingSubmissions, and it starts at 0 until a
        /// caller sets it.
        /// </summary>
        public int lngFKRTILog { get; set; }
        public double dblTaxableGross { get; set; }
        public double dblTaxPaid { get; set; }
        public double dblStudentLoan { get; set; }
        public double dblSSP { get; set; }
        public double dblSMP { get; set; }
        public double dblSAP { get; set; }
        public double dblOSPP { get; set; }
        public double dblASPP { get; set; }
        /// <summary>
        /// The tax code is stored as text, not as a number, and starts empty rather than null.
        /// </summary>
        public string strTaxCode { get; set; }
        /// <summary>
        /// The three numbered amounts are separate properties, not an array, so each one needs its
        /// own assignment and its own term in any sum.
        /// </summary>
        public double dblTriv1 { get; set; }
        public double dblTriv2 { get; set; }
        public double dblTriv3 { get; set; }
        public double dblSPP { get; set; }
        public double dblShPP { get; set; }
        public double dblEePenContsPaidUnderNPA { get; set; }
        public double dblEePenContsNotPaidUnderNPA { get; set; }
        public int lngFKEYUPreviousYear { get; set; }
        //-----------------------------------------------------------------------
        //  Table columns initialisation
        //-----------------------------------------------------------------------
        public EYU()
        {
            lngPKEYU = 0;
            lngFKEmployee = 0;
            lngFKLUTaxYear = 0;
            lngFKRTILog = 0;
            dblTaxableGross = 0;
            dblTaxPaid = 0;
            dblStudentLoan = 0;
            dblSSP = 0;
            dblSMP = 0;
            dblSAP = 0;
            dblOSPP = 0;
            dblASPP = 0;
            strTaxCode = "";
            dblTriv1 = 0;
            dblTriv2 = 0;
            dblTriv3 = 0;
            dblSPP = 0;
            dblShPP = 0;
            dblEePenContsPaidUnderNPA = 0;
            dblEePenContsNotPaidUnderNPA = 0;
            lngFKEYUPreviousYear = 0;
        }
    }
}
