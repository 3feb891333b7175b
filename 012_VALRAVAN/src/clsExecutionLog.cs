using System;
using System.Collections.Generic;
using IXVENOR;
using IXVENOR.Datasets.Standard;

namespace VALRAVAN
{
    /// <summary>
    /// Codes of the one-off actions already run, such as a form the user chose not to see again.
    /// </summary>
    public class clsExecutionLog
    {
        /// <summary>
        /// True when the code has been logged.
        /// </summary>
        public bool IsExecutionCodeInExecutionLog(string vstrExecutionCode)
        {
            dstExecutionLog.tblExecutionLogDataTable dtExecutionLog = new dstExecutionLog.tblExecutionLogDataTable();

            return new clsDALExecutionLog().SelectByExecutionCode(vstrExecutionCode, ref dtExecutionLog) && dtExecutionLog.Count > 0;
        }


        /// <summary>
        /// Logs the code as run now, so that the one-off job it names is not run again; the new
        /// key comes back through rintPKRowJustInserted.
        /// </summary>
        public bool SaveRow(string vstrExecutionCode, ref int rintPKRowJustInserted, ref List<clsBLLMessage> rlsBLLMessage)
        {
            dstExecutionLog.tblExecutionLogDataTable dtExecutionLog = new dstExecutionLog.tblExecutionLogDataTable();
            dstExecutionLog.tblExecutionLogRow drExecutionLog = dtExecutionLog.NewtblExecutionLogRow();

            drExecutionLog.strExecutionCode = vstrExecutionCode;
            drExecutionLog.dtmCreated = DateTime.Now;
            drExecutionLog.lngFKUser = 0;
            return new clsExecutionLogValidate().ValidateExecutionLog(drExecutionLog, ref rlsBLLMessage)
                && new clsDALExecutionLog().InsertRow(drExecutionLog, ref rintPKRowJustInserted);
        }
    }
}
