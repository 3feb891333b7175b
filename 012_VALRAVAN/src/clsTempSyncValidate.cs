using System;
using System.Collections.Generic;
using IXVENOR.Datasets.Standard;
using IXVENOR.Lists.Table;

namespace VALRAVAN
{
    /// <summary>
    /// Business rules object used to ensure that a TempSync Datasets.Standrad 
    /// object, or Lists.Table object does not break any predefined business rules
    /// 
    /// </summary>
    public class clsTempSyncValidate
    {
        /// <summary>
        /// Validate a TempSync Datasets.Standard object
        /// </summary>
        /// <param name="vdrTempSync">The Datasets.Standard object to be validated</param>
        /// <param name="rlsBLLMessage">A list of rules that the Datasets.Standard object broke when it was validated</param>
        /// <returns></returns>
        public bool ValidateTempSync(
            dstTempSync.tblTempSyncRow vdrTempSync, 
            ref List<clsBLLMessage> rlsBLLMessage)
        {
            // The result starts as passed, and only the message check below can change it.
            bool blnReturn = true;

            #region Exception Handling
            // The catch blocks rethrow, so the method either returns a value or throws. It never
            // returns false from a catch.
            try
            {
                // No rule is checked here. The row fails only if messages already exist, and this
                // method never adds any.
                if (rlsBLLMessage.Count > 0)
                {
                    blnReturn = false;
                }

            }
            catch (System.Data.SqlClient.SqlException ex)
            {
                //Add to return value and then attach the exception
                blnReturn = false;

                //Re-throw it which will be caught by SQL Exception Manager Application Block
                throw ex;
            }
            catch (Exception ex)
            {
                //Add to return value and then attach the exception
                blnReturn = false;

                //Re-throw it which will be caught by Exception Manager Application Block
                throw ex;
            }
            #endregion

            // For a row that does not throw, true means the message list was empty on entry.
            return blnReturn;
        }

        /// <summary>
        /// Validate a TempSync Lists.Table object
        /// </summary>
        /// <param name="vobjTempSync">The Lists.Table object to be validated</param>
        /// <param name="rlsBLLMessage">A list of rules that the Lists.Table object broke when it was validated</param>
        /// <returns></returns>
        public bool ValidateTempSync(
            TempSync vobjTempSync, 
            ref List<clsBLLMessage> rlsBLLMessage)
        {
            // The result starts as passed, and only the message check below can change it.
            bool blnReturn = true;

            #region Exception Handling
            try
            {
                // Fails when earlier callers have already recorded messages. A null list throws
                // here and is rethrown by the general catch.
                if (rlsBLLMessage.Count > 0)
                {
                    blnReturn = false;
                }

            }
            catch (System.Data.SqlClient.SqlException ex)
            {
                //Add to return value and then attach the exception
                blnReturn = false;

                //Re-throw it which will be caught by SQL Exception Manager Application Block
                throw ex;
            }
            catch (Exception ex)
            {
                //Add to return value and then attach the exception
                blnReturn = false;

                //Re-throw it which will be caught by Exception Manager Application Block
                throw ex;
            }
            #endregion

            // The result reflects only the message count on entry, never the TempSync object
            // itself.
            return blnReturn;
        }
    }
}
