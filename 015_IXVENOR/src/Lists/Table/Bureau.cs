/*
 * Holds one bureau row: a key, a name and a previous-year key, all plain read/write properties.
 * The constructor sets both keys to 0 and the name to an empty string, so a new instance never
 * reads null.
 */
namespace IXVENOR.Lists.Table
{
    public class Bureau
    {
        private int _lngPKBureau;
        private string _strBureauName;
        private int _lngFKBureauPreviousYear;
        public int lngPKBureau
        {
            get { return _lngPKBureau; }
            set { _lngPKBureau = value; }
        }
        public string strBureauName
        {
            get { return _strBureauName; }
            set { _strBureauName = value; }
        }
        public int lngFKBureauPreviousYear
        {
            get { return _lngFKBureauPreviousYear; }
            set { _lngFKBureauPreviousYear = value; }
        }
        public Bureau()
        {
            lngPKBureau = 0;
            strBureauName = "";
            lngFKBureauPreviousYear = 0;
        }
    }
}
