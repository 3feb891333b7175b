/*
 * Validates TempPayslipAdditions data, either as a dstTempPayslipAdditions table row or as a
 * TempPayslipAdditions object. Each overload returns a bool and takes the caller's message list by
 * reference. Exceptions propagate rather than producing false.
 */
namespace VALRAVAN
{
    using IXVENOR.Datasets.Standard;
    using IXVENOR.Datasets.Standard.dstTempPayslipAdditionsTableAdapters;
    using IXVENOR.Lists.Table;
    using System;
    using System.Collections.Generic;
    using System.Data.SqlClient;

    public class clsTempPayslipAdditionsValidate
    {
        public bool ValidateTempPayslipAdditions(dstTempPayslipAdditions.tblTempPayslipAdditionsRow vdrTempPayslipAdditions, ref System.Collections.Generic.List<VALRAVAN.clsBLLMessage> rlsBLLMessage)
        {
            // Stays true through the row overload, which contains no checks.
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
        public bool ValidateTempPayslipAdditions(TempPayslipAdditions vobjTempPayslipAdditions, ref System.Collections.Generic.List<VALRAVAN.clsBLLMessage> rlsBLLMessage)
        {
            bool blnValid = true;
            try
            {
                // False as soon as the list holds at least one message; the method adds none of
                // its own.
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
                // Rethrows, so the caller must handle the failure, and the return below is
                // skipped.
                throw vexeException;
            }

            return blnValid;
        }
    }
}
