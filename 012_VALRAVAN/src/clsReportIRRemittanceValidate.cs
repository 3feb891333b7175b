/*
 * Validates ReportIRRemittance data through overloads for a dstReportIRRemittance table row and a
 * ReportIRRemittance object. The caller supplies and keeps the clsBLLMessage list. Both overloads
 * return a bool and rethrow any exception.
 */
namespace VALRAVAN
{
    using IXVENOR.Datasets.Standard;
    using IXVENOR.Datasets.Standard.dstReportIRRemittanceTableAdapters;
    using IXVENOR.Lists.Table;
    using System;
    using System.Collections.Generic;
    using System.Data.SqlClient;

    public class clsReportIRRemittanceValidate
    {
        /// <summary>
        /// No checks sit inside the try, so this overload returns true without touching the message
        /// list.
        /// </summary>
        public bool ValidateReportIRRemittance(dstReportIRRemittance.tblReportIRRemittanceRow vdrReportIRRemittance, ref System.Collections.Generic.List<VALRAVAN.clsBLLMessage> rlsBLLMessage)
        {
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
        public bool ValidateReportIRRemittance(ReportIRRemittance vobjReportIRRemittance, ref System.Collections.Generic.List<VALRAVAN.clsBLLMessage> rlsBLLMessage)
        {
            bool blnValid = true;
            try
            {
                // Only the count of messages matters: any nonempty list gives false, whatever the
                // messages say or wherever they came from.
                if (rlsBLLMessage.Count > 0)
                {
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

            // A false here always traces back to the count test above.
            return blnValid;
        }
    }
}
