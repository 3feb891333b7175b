/*
 * Holds one sender entry: an integer key, a sort order, the sender text and a previous-year key.
 * The constructor starts the text empty and the integers at 0.
 */
namespace IXVENOR.Lists.Table
{
    public class LUSender
    {
        private int _lngPKLUSender;
        private int _lngSortOrder;
        private string _strSender;
        private int _lngFKLUSenderPreviousYear;

        public int lngPKLUSender
        {
            get { return _lngPKLUSender; }
            set { _lngPKLUSender = value; }
        }

        /// <summary>
        /// lngSortOrder is only stored here; nothing in this class sorts entries by it.
        /// </summary>
        public int lngSortOrder
        {
            get { return _lngSortOrder; }
            set { _lngSortOrder = value; }
        }

        public string strSender
        {
            get { return _strSender; }
            set { _strSender = value; }
        }

        public int lngFKLUSenderPreviousYear
        {
            get { return _lngFKLUSenderPreviousYear; }
            set { _lngFKLUSenderPreviousYear = value; }
        }

        public LUSender()
        {
            lngPKLUSender = 0;
            lngSortOrder = 0;
            strSender = "";
            lngFKLUSenderPreviousYear = 0;
        }
    }
}
