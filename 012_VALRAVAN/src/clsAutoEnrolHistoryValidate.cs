/*
 * Validates auto-enrol history in two overloads, one for a dataset row and one for a list-table
 * object, each returning a bool beside a message list passed by ref; any exception is rethrown.
 */
using System;
using System.Collections.Generic;
using IXVENOR;
using IXVENOR.Datasets;
using IXVENOR.Datasets.Standard;

namespace VALRAVAN 
{
    public class clsAutoEnrolHistoryValidate 
    {
        #region Public Methods
        /// <summary>
        /// Returns true for any row, reading neither the row nor the message list.
        /// </summary>
        public bool ValidateAutoEnrolHistory(dstAutoEnrolHistory.tblAutoEnrolHistoryRow vdrAutoEnrolHistory, ref List<clsBLLMessage> rlsBLLMessage)
        {
            Boolean blnReturn = true;
            try { 
            }
            catch (System.Data.SqlClient.SqlException edaSqlExecption)
            {
                blnReturn = false;
                throw (edaSqlExecption);
            }
            catch (Exception e)
            {
                blnReturn = false;
                throw (e);
            }

            return blnReturn;
        }

        /// <summary>
        /// Returns false only when the list already holds a message on entry, so earlier checks on
        /// the same list decide the result; a null list makes Count throw, and that exception
        /// reaches the caller.
        /// </summary>
        public bool ValidateAutoEnrolHistory(IXVENOR.Lists.Table.AutoEnrolHistory vobjAutoEnrolHistory, ref List<clsBLLMessage> rlsBLLMessage)
        {
            Boolean blnReturn = true;
            try { 
                // Validation

                if (rlsBLLMessage.Count > 0) {
                    blnReturn = false;
                }

            } catch (System.Data.SqlClient.SqlException edaSqlExecption) {

                blnReturn = false;
                throw (edaSqlExecption);

            } catch (Exception e) {

                blnReturn = false;
                throw (e);
            }
            return blnReturn;
        }
        #endregion 
    }
}
