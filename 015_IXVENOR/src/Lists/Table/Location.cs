/*
 * Carries one location record as plain data. Eleven private fields each back a public property
 * with a pass-through getter and setter. The constructor sets every int to 0, the flag to false
 * and each of the four strings to an empty string. Nothing here validates, links or computes
 * values, and lngFKCompany is a bare int that no code in the class checks against any other
 * object.
 */
namespace IXVENOR.Lists.Table
{
    /// <summary>
    /// Auto generated code.
    /// </summary>
    public class Location
    {
        // Private variable definitions

        private int lngPKLocationField;
        private int lngFKCompanyField;
        private bool blnModifiableField;
        private string strLocationNameField;
        private string strShortCodeField;
        private string strLocationGLCodeField;
        /// <summary>
        /// Both lngenm fields are held as plain int, so any integer is accepted, and a new object
        /// starts both at 0.
        /// </summary>
        private int lngenmPortalRowStatusField;
        private int lngWPKLocationField;
        private int lngFKLocationPreviousYearField;
        private int lngenmPortalStatusField;
        private string strIDField;


        // Public properties definitions

        public int lngPKLocation { get { return lngPKLocationField; } set { lngPKLocationField = value; } }
        public int lngFKCompany { get { return lngFKCompanyField; } set { lngFKCompanyField = value; } }
        public bool blnModifiable { get { return blnModifiableField; } set { blnModifiableField = value; } }
        public string strLocationName { get { return strLocationNameField; } set { strLocationNameField = value; } }
        public string strShortCode { get { return strShortCodeField; } set { strShortCodeField = value; } }
        public string strLocationGLCode { get { return strLocationGLCodeField; } set { strLocationGLCodeField = value; } }
        public int lngenmPortalRowStatus { get { return lngenmPortalRowStatusField; } set { lngenmPortalRowStatusField = value; } }
        public int lngWPKLocation { get { return lngWPKLocationField; } set { lngWPKLocationField = value; } }
        public int lngFKLocationPreviousYear { get { return lngFKLocationPreviousYearField; } set { lngFKLocationPreviousYearField = value; } }
        public int lngenmPortalStatus { get { return lngenmPortalStatusField; } set { lngenmPortalStatusField = value; } }
        public string strID { get { return strIDField; } set { strIDField = value; } }


        /// <summary>
        /// Auto generated constructor
        /// </summary>
        public Location()
        {
            //Clear or initialise all inputs
            lngPKLocation = 0;
            lngFKCompany = 0;
            blnModifiable = false;
            strLocationName = "";
            strShortCode = "";
            strLocationGLCode = "";
            lngenmPortalRowStatus = 0;
            lngWPKLocation = 0;
            lngFKLocationPreviousYear = 0;
            lngenmPortalStatus = 0;
            // strID is a string kept apart from the int lngPKLocation and lngWPKLocation. The
            // three start as "", 0 and 0, and nothing here keeps them in step.
            strID = "";

        }


    }//end of class Location

}//end of Namespace
