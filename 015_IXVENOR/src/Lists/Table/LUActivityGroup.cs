/*
 * Holds one activity-group lookup row with a key, a name, a description and a previous-year key,
 * all plain read/write properties.
 */
namespace IXVENOR.Lists.Table
{
    public class LUActivityGroup
    {
        private int _lngPKLUActivityGroup;
        private string _strActivityGroupName;
        private string _strDescription;
        private int _lngFKLUActivityGroupPreviousYear;
        public int lngPKLUActivityGroup
        {
            get { return _lngPKLUActivityGroup; }
            set { _lngPKLUActivityGroup = value; }
        }
        public string strActivityGroupName
        {
            get { return _strActivityGroupName; }
            set { _strActivityGroupName = value; }
        }
        public string strDescription
        {
            get { return _strDescription; }
            set { _strDescription = value; }
        }
        public int lngFKLUActivityGroupPreviousYear
        {
            get { return _lngFKLUActivityGroupPreviousYear; }
            set { _lngFKLUActivityGroupPreviousYear = value; }
        }
        /// <summary>
        /// Starts both keys at 0 and both strings empty, so reading them before assignment gives
        /// empty text rather than null; a caller can still set null later, because the setters
        /// accept any value.
        /// </summary>
        public LUActivityGroup()
        {
            lngPKLUActivityGroup = 0;
            strActivityGroupName = "";
            strDescription = "";
            lngFKLUActivityGroupPreviousYear = 0;
        }
    }
}
