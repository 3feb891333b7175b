/*
 * Validates a report in two overloads, one for a dataset row and one for a list-table object, each
 * giving a bool and using a message list passed by ref; any exception is rethrown.
 */
using System;
using System.Collections.Generic;
using IXVENOR;
using IXVENOR.Datasets;
using IXVENOR.Datasets.Standard;

namespace VALRAVAN 
{
    public class clsReportValidate 
    {
        #region Public Methods
        /// <summary>
        /// Returns true for any row, reading neither the row nor the list.
        /// </summary>
        public bool ValidateReport(dstReport.tblReportRow vdrReport, ref List<clsBLLMessage> rlsBLLMessage)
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
        /// Returns false only when the list already holds a message on entry, so earlier checks
        /// sharing the list decide the answer; a null list makes Count throw, and that exception is
        /// rethrown.
        /// </summary>
        public bool ValidateReport(IXVENOR.Lists.Table.Report vobjReport, ref List<clsBLLMessage> rlsBLLMessage)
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
