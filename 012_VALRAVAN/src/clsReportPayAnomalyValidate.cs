/*
 * Validates ReportPayAnomaly data, overloaded for a dstReportPayAnomaly table row and a
 * ReportPayAnomaly object. The caller's message list is passed by reference and a bool is
 * returned. Exceptions are rethrown, not converted to false.
 */
namespace VALRAVAN
{
    using IXVENOR.Datasets.Standard;
    using IXVENOR.Datasets.Standard.dstReportPayAnomalyTableAdapters;
    using IXVENOR.Lists.Table;
    using System;
    using System.Collections.Generic;
    using System.Data.SqlClient;

    public class clsReportPayAnomalyValidate
    {
        public bool ValidateReportPayAnomaly(dstReportPayAnomaly.tblReportPayAnomalyRow vdrReportPayAnomaly, ref System.Collections.Generic.List<VALRAVAN.clsBLLMessage> rlsBLLMessage)
        {
            // Defaults to valid; the row overload never changes this, so it always returns true.
            bool blnValid = true;
            try
            {
            }
            catch (SqlException vexeException)
            {
                blnValid = false;
                throw vexeException;
            }
            catch (Exception vexeException)
            {
                blnValid = false;
                throw vexeException;
            }

            return blnValid;
        }
        public bool ValidateReportPayAnomaly(ReportPayAnomaly vobjReportPayAnomaly, ref System.Collections.Generic.List<VALRAVAN.clsBLLMessage> rlsBLLMessage)
        {
            bool blnValid = true;
            try
            {
                // The list's existing contents decide the answer: a Count of 0 returns true, and a
                // Count of 1 or more returns false.
                if (rlsBLLMessage.Count > 0)
                {
                    // The list is left as it is; only the result changes.
                    blnValid = false;
                }
            }
            catch (SqlException vexeException)
            {
                blnValid = false;
                throw vexeException;
            }
            catch (Exception vexeException)
            {
                blnValid = false;
                throw vexeException;
            }

            return blnValid;
        }
    }
}
