/*
 * Stores one report message row: a key, a message-type number, a name, the message text with
 * placeholders, and a key named for the previous year. Properties are direct field wrappers.
 * Nothing here fills in or checks the placeholders; that is left to the code that reads
 * strMessageWithPlaceHolders.
 */
namespace IXVENOR.Lists.Table
{
    public class ReportMessage
    {
        private int mlngPKReportMessage;
        /// <summary>
        /// Held as an int although named for an enum, so any value is accepted.
        /// </summary>
        private int mlngMessageTypeEnum;
        private string mstrMessageName;
        private string mstrMessageWithPlaceHolders;
        private int mlngFKReportMessagePreviousYear;

        public int lngPKReportMessage
        {
            get { return mlngPKReportMessage; }
            set { mlngPKReportMessage = value; }
        }

        public int lngMessageTypeEnum
        {
            get { return mlngMessageTypeEnum; }
            set { mlngMessageTypeEnum = value; }
        }

        public string strMessageName
        {
            get { return mstrMessageName; }
            set { mstrMessageName = value; }
        }

        public string strMessageWithPlaceHolders
        {
            get { return mstrMessageWithPlaceHolders; }
            set { mstrMessageWithPlaceHolders = value; }
        }

        public int lngFKReportMessagePreviousYear
        {
            get { return mlngFKReportMessagePreviousYear; }
            set { mlngFKReportMessagePreviousYear = value; }
        }

        public ReportMessage()
        {
            lngPKReportMessage = 0;
            lngMessageTypeEnum = 0;
            strMessageName = "";
            strMessageWithPlaceHolders = "";
            lngFKReportMessagePreviousYear = 0;
        }
    }
}
