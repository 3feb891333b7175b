/*
 * Holds an account row as five get/set properties. The constructor sets each int to 0 and the
 * identifier to an empty string, so no value is null.
 */
namespace IXVENOR.Lists.Table
{
    public class Account
    {
        //-----------------------------------------------------------------------
        // Table columns
        //-----------------------------------------------------------------------
        public int lngPKAccount { get; set; }
        public int lngFKCredential { get; set; }
        /// <summary>
        /// The type is kept as a plain int, so any integer can be stored here, and a new instance
        /// holds 0.
        /// </summary>
        public int lngenmAccountType { get; set; }
        public string strIdentifier { get; set; }
        public int lngFKAccountPreviousYear { get; set; }
        //-----------------------------------------------------------------------
        //  Table columns initialisation
        //-----------------------------------------------------------------------
        public Account()
        {
            lngPKAccount = 0;
            lngFKCredential = 0;
            lngenmAccountType = 0;
            strIdentifier = "";
            lngFKAccountPreviousYear = 0;
        }
    }
}
