using DORVAVO;
using DORVAVO.Datasets.Standard;

namespace BRASAVEL
{
    /// <summary>
    /// Business-layer reads of the 2017-18 EmailMessage table.
    /// </summary>
    public class clsEmailMessage
    {
        public bool GetEmailMessageRows(ref dstEmailMessage.tblEmailMessageDataTable rdtEmailMessage)
        {
            return new clsDALEmailMessage().SelectRows(ref rdtEmailMessage);
        }

        /// <summary>
        /// The message text of the e-mail message whose key is vintPK; false, leaving it as it was,
        /// when there is none.
        /// </summary>
        public bool GetMessageForEmailMessage(int vintPK, ref string rstrMessage)
        {
            dstEmailMessage.tblEmailMessageDataTable dtEmailMessage = new dstEmailMessage.tblEmailMessageDataTable();

            if (new clsDALEmailMessage().SelectRow(vintPK, ref dtEmailMessage) && dtEmailMessage.Count > 0)
            {
                rstrMessage = dtEmailMessage[0].strMessage;
                return true;
            }
            return false;
        }
    }
}
