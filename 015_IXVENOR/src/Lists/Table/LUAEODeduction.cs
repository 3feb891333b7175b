/*
 * Holds one row as get/set properties: a frequency string; two earnings limits and an amount as
 * double; and int values for two percentages, a type and two keys. The constructor sets each of
 * them to 0 or an empty string.
 */
namespace IXVENOR.Lists.Table
{
    public class LUAEODeduction
    {
        //-----------------------------------------------------------------------
        // Table columns
        //-----------------------------------------------------------------------
        public int lngPKLUAEODeduction { get; set; }
        public string strPayFrequency { get; set; }
        public double dblLowerEarnings { get; set; }
        public double dblUpperEarnings { get; set; }
        public double dblDeductionAmount { get; set; }
        /// <summary>
        /// Both percentages are int, so a value such as 12.5 cannot be stored, and the writer must
        /// round it to a whole number first.
        /// </summary>
        public int lngDeductionPercentage { get; set; }
        public int lngRemainderPercentage { get; set; }
        public int lngAEOType { get; set; }
        public int lngFKLUAEODeductionPreviousYear { get; set; }
        //-----------------------------------------------------------------------
        //  Table columns initialisation
        //-----------------------------------------------------------------------
        public LUAEODeduction()
        {
            lngPKLUAEODeduction = 0;
            strPayFrequency = "";
            dblLowerEarnings = 0;
            dblUpperEarnings = 0;
            dblDeductionAmount = 0;
            lngDeductionPercentage = 0;
            lngRemainderPercentage = 0;
            lngAEOType = 0;
            lngFKLUAEODeductionPreviousYear = 0;
        }
    }
}
