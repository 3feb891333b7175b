using System;
using System.Collections.Generic;

using GalneRen.Portal.Enums;

using IXVENOR.Datasets.Standard;
using IXVENOR.Datasets.Extended;

namespace VALRAVAN
{
    /// <summary>
    /// Validation hooks for general ledger records. Both overloads return a flag, and messages for
    /// the GUI are passed through rlsBLLMessage.
    /// </summary>
    public class clsGeneralLedgerValidate
    {
        /// <summary>
        /// method will handle validation on tblGeneralLedger
        /// </summary>
        /// <param name="vdrGeneralLedger">dataset row containing the data</param>
        /// <param name="rlsBLLMessage">List of BLL messages passed back to GUI</param>
        /// <returns>boolean indicating status of validation</returns>
        public bool ValidateGeneralLedger(dstGeneralLedger.tblGeneralLedgerRow vdrGeneralLedger, ref List<clsBLLMessage> rlsBLLMessage)
        {
            bool blnRetVal = true;

            try
            {
            }
            catch (System.Data.SqlClient.SqlException e)
            {
                blnRetVal = false;
                throw e;
            }
            catch (Exception e)
            {
                blnRetVal = false;
                throw e;
            }

            return blnRetVal;
        }

        /// <summary>
        /// Overloaded method will handle validation on GeneralLedger
        /// </summary>
        /// <param name="vobjGeneralLedger">table row containing the data</param>
        /// <param name="rlsBLLMessage">List of BLL messages passed back to GUI</param>
        /// <returns>boolean indicating status of validation</returns>
        public bool ValidateGeneralLedger(IXVENOR.Lists.Table.GeneralLedger vobjGeneralLedger, ref List<clsBLLMessage> rlsBLLMessage)
        {
            bool blnRetVal = true;

            try
            {
                if (rlsBLLMessage.Count > 0)
                {
                    blnRetVal = false;
                }
            }
            catch (System.Data.SqlClient.SqlException e)
            {
                blnRetVal = false;
                throw e;
            }
            catch (Exception e)
            {
                blnRetVal = false;
                throw e;
            }

            return blnRetVal;
        }
    }
}
