/*
 * Holds one email message as an integer key, a subject, the message text, a name and a second
 * integer key, each exposed through a plain get/set property with no checks.
 */
namespace IXVENOR.Lists.Table
{
    public class EmailMessage
    {
        private int _lngPKEmailMessage;
        private string _strSubject;
        private string _strMessage;
        private string _strName;
        private int _lngFKEmailMessagePreviousYear;

        public int lngPKEmailMessage
        {
            get { return _lngPKEmailMessage; }
            set { _lngPKEmailMessage = value; }
        }

        public string strSubject
        {
            get { return _strSubject; }
            set { _strSubject = value; }
        }

        public string strMessage
        {
            get { return _strMessage; }
            set { _strMessage = value; }
        }

        public string strName
        {
            get { return _strName; }
            set { _strName = value; }
        }

        public int lngFKEmailMessagePreviousYear
        {
            get { return _lngFKEmailMessagePreviousYear; }
            set { _lngFKEmailMessagePreviousYear = value; }
        }

        /// <summary>
        /// Starts every string at empty rather than null and both keys at 0, so a fresh object can
        /// be read or concatenated without null checks.
        /// </summary>
        public EmailMessage()
        {
            lngPKEmailMessage = 0;
            strSubject = "";
            strMessage = "";
            strName = "";
            lngFKEmailMessagePreviousYear = 0;
        }
    }
}
