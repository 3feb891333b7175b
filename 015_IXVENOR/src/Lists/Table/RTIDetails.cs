/*
 * Holds one RTI details row: its key, an RTI log key, a text of company names and a key named for
 * the previous year, each read and written through a plain property.
 */
namespace IXVENOR.Lists.Table
{
    public class RTIDetails
    {
        private int mlngPKRTIDetails;
        private int mlngFKRTILog;
        private string mstrCompanyNames;
        private int mlngFKRTIDetailsPreviousYear;

        public int lngPKRTIDetails
        {
            get { return mlngPKRTIDetails; }
            set { mlngPKRTIDetails = value; }
        }

        public int lngFKRTILog
        {
            get { return mlngFKRTILog; }
            set { mlngFKRTILog = value; }
        }

        public string strCompanyNames
        {
            get { return mstrCompanyNames; }
            set { mstrCompanyNames = value; }
        }

        public int lngFKRTIDetailsPreviousYear
        {
            get { return mlngFKRTIDetailsPreviousYear; }
            set { mlngFKRTIDetailsPreviousYear = value; }
        }

        public RTIDetails()
        {
            lngPKRTIDetails = 0;
            lngFKRTILog = 0;
            // strCompanyNames is a single string, so any list of names inside it keeps whatever
            // format its writer used.
            strCompanyNames = "";
            lngFKRTIDetailsPreviousYear = 0;
        }
    }
}
