/*
 * Checks TempBulkPayment data, accepting a dstTempBulkPayment table row or a TempBulkPayment
 * object. Each overload returns a bool, shares the caller's clsBLLMessage list by reference and
 * rethrows failures.
 */
namespace VALRAVAN
{
    using IXVENOR.Datasets.Standard;
    using IXVENOR.Datasets.Standard.dstTempBulkPaymentTableAdapters;
    using IXVENOR.Lists.Table;
    using System;
    using System.Collections.Generic;
    using System.Data.SqlClient;

    public class clsTempBulkPaymentValidate
    {
        /// <summary>
        /// The try block has no checks, so the result is true for any row and the list is
        /// untouched.
        /// </summary>
        public bool ValidateTempBulkPayment(dstTempBulkPayment.tblTempBulkPaymentRow vdrTempBulkPayment, ref System.Collections.Generic.List<VALRAVAN.clsBLLMessage> rlsBLLMessage)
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
        public bool ValidateTempBulkPayment(TempBulkPayment vobjTempBulkPayment, ref System.Collections.Generic.List<VALRAVAN.clsBLLMessage> rlsBLLMessage)
        {
            bool blnValid = true;
            try
            {
                // Only whether the list has entries decides the result: with 3 entries Count is 3,
                // so the result is false; with 0 entries it is true.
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

            return blnValid;
        }
    }
}
