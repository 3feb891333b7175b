/*
 * Holds one pay frequency row as plain data. Each private field backs exactly one public property,
 * whose getter and setter pass the value through unchanged. The constructor resets every property
 * to 0, false or an empty string. No method reads or checks the values, so callers may fill and
 * read them in any order.
 */
namespace IXVENOR.Lists.Table
{
    /// <summary>
    /// Auto generated code.
    /// </summary>
    public class LUPayFrequency
    {
        // Private variable definitions

        private int lngPKLUPayFrequencyField;
        private int lngSortOrderField;
        private bool blnModifiableField;
        private string strPayFrequencyField;
        private int lngenmPayFrequencyField;
        private int lngFKLUPayFrequencyPreviousYearField;


        // Public properties definitions

        public int lngPKLUPayFrequency { get { return lngPKLUPayFrequencyField; } set { lngPKLUPayFrequencyField = value; } }
        public int lngSortOrder { get { return lngSortOrderField; } set { lngSortOrderField = value; } }
        public bool blnModifiable { get { return blnModifiableField; } set { blnModifiableField = value; } }
        public string strPayFrequency { get { return strPayFrequencyField; } set { strPayFrequencyField = value; } }
        public int lngenmPayFrequency { get { return lngenmPayFrequencyField; } set { lngenmPayFrequencyField = value; } }
        public int lngFKLUPayFrequencyPreviousYear { get { return lngFKLUPayFrequencyPreviousYearField; } set { lngFKLUPayFrequencyPreviousYearField = value; } }


        /// <summary>
        /// Auto generated constructor
        /// </summary>
        public LUPayFrequency()
        {
            //Clear or initialise all inputs
            lngPKLUPayFrequency = 0;
            lngSortOrder = 0;
            blnModifiable = false;
            // Starting the string at "" rather than null means a new object yields an empty value.
            // The setter still stores null if a caller assigns it.
            strPayFrequency = "";
            lngenmPayFrequency = 0;
            lngFKLUPayFrequencyPreviousYear = 0;

        }


    }//end of class LUPayFrequency

}//end of Namespace
