/*
 * Holds one error entry as six mutable values (a date, a user name, a number, a description, a
 * source and the integer lngPKErrorLog), each behind a pass-through property. The constructor
 * gives every string an empty value and takes the date from a shared default constant, so a new
 * instance has no null members until a caller assigns one.
 */
using GalneRen.Generic.Constants;
namespace IXVENOR.Lists.Table
{
    public class ErrorLog
    {
        private int m_lngPKErrorLog;
        private System.DateTime m_dtmErrorDate;
        private string m_strUserName;
        private int m_lngErrorNumber;
        private string m_strErrorDescription;
        private string m_strErrorSource;
        public int lngPKErrorLog
        {
            get { return m_lngPKErrorLog; }
            set { m_lngPKErrorLog = value; }
        }
        public System.DateTime dtmErrorDate
        {
            get { return m_dtmErrorDate; }
            set { m_dtmErrorDate = value; }
        }
        public string strUserName
        {
            get { return m_strUserName; }
            set { m_strUserName = value; }
        }
        public int lngErrorNumber
        {
            get { return m_lngErrorNumber; }
            set { m_lngErrorNumber = value; }
        }
        public string strErrorDescription
        {
            get { return m_strErrorDescription; }
            set { m_strErrorDescription = value; }
        }
        public string strErrorSource
        {
            get { return m_strErrorSource; }
            set { m_strErrorSource = value; }
        }
        public ErrorLog()
        {
            lngPKErrorLog = 0;
            // Uses the shared constant instead of the DateTime default, so an unset entry's date
            // is whatever clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING holds.
            dtmErrorDate = clsDefaultColumnValues.dtm_DEFAULT_VALUE_SETTING;
            // Strings start empty rather than at the reference default of null, so callers can
            // read Length or concatenate these fields on a new instance without a null check.
            strUserName = "";
            lngErrorNumber = 0;
            strErrorDescription = "";
            strErrorSource = "";

        }
	}
}
