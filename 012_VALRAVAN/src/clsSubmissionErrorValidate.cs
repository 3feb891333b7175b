/*
 * Validates SubmissionError data through two overloads, one for a dstSubmissionError table row and
 * one for a SubmissionError object. Both return a bool, take the caller's message list by
 * reference, and rethrow any exception.
 */
namespace VALRAVAN
{
    using IXVENOR;
    using IXVENOR.Datasets.Standard;
    using IXVENOR.Datasets.Standard.dstSubmissionErrorTableAdapters;
    using IXVENOR.Lists.Table;
    using System;
    using System.Collections.Generic;
    using System.Data.SqlClient;

    public class clsSubmissionErrorValidate
    {
        /// <summary>
        /// Returns true for every row, leaving rlsBLLMessage as it was.
        /// </summary>
        public bool ValidateSubmissionError(dstSubmissionError.tblSubmissionErrorRow vdrSubmissionError, ref System.Collections.Generic.List<VALRAVAN.clsBLLMessage> rlsBLLMessage)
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
        public bool ValidateSubmissionError(SubmissionError vobjSubmissionError, ref System.Collections.Generic.List<VALRAVAN.clsBLLMessage> rlsBLLMessage)
        {
            bool blnValid = true;
            try
            {
                // A null rlsBLLMessage fails here with NullReferenceException, which the Exception
                // catch rethrows. Otherwise a nonzero Count makes the result false.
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

            // True only when the list arrived empty.
            return blnValid;
        }
    }
}
