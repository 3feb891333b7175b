/*
 * Holds one row made only of four int key properties, each set to 0 by the constructor, with no
 * other data or logic.
 */
namespace IXVENOR.Lists.Table
{
    public class NestSubmissionEmployeeLink
    {
        //-----------------------------------------------------------------------
        // Table columns
        //-----------------------------------------------------------------------
        public int lngPKNestSubmissionEmployeeLink { get; set; }
        /// <summary>
        /// The transaction and the employee are named by key only. No object references are held,
        /// so loading either record is left to callers.
        /// </summary>
        public int lngFKNestTransaction { get; set; }
        public int lngFKEmployee { get; set; }
        public int lngFKNestSubmissionEmployeeLinkPreviousYear { get; set; }
        //-----------------------------------------------------------------------
        //  Table columns initialisation
        //-----------------------------------------------------------------------
        public NestSubmissionEmployeeLink()
        {
            lngPKNestSubmissionEmployeeLink = 0;
            lngFKNestTransaction = 0;
            lngFKEmployee = 0;
            lngFKNestSubmissionEmployeeLinkPreviousYear = 0;
        }
    }
}
