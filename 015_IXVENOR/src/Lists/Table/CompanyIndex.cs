/*
 * Holds a row of four int properties with no logic, each set to 0 by the constructor.
 */
namespace IXVENOR.Lists.Table
{
    public class CompanyIndex
    {
        //-----------------------------------------------------------------------
        // Table columns
        //-----------------------------------------------------------------------
        public int lngPKCompanyIndex { get; set; }
        public int lngFKCompany { get; set; }
        /// <summary>
        /// lngCompanyIndex is a value of its own, separate from the primary key lngPKCompanyIndex
        /// above, although both start at 0.
        /// </summary>
        public int lngCompanyIndex { get; set; }
        public int lngFKCompanyIndexPreviousYear { get; set; }
        //-----------------------------------------------------------------------
        //  Table columns initialisation
        //-----------------------------------------------------------------------
        public CompanyIndex()
        {
            lngPKCompanyIndex = 0;
            lngFKCompany = 0;
            lngCompanyIndex = 0;
            lngFKCompanyIndexPreviousYear = 0;
        }
    }
}
