/*
 * Validates a PensionFundtoCredential record given either as a dstPensionFundtoCredential table
 * row or as a PensionFundtoCredential object. Both overloads take the caller's clsBLLMessage list
 * by ref and return whether validation passed, with database and other exceptions rethrown.
 */
namespace VALRAVAN
{
    using IXVENOR.Datasets.Standard;
    using IXVENOR.Datasets.Standard.dstPensionFundtoCredentialTableAdapters;
    using IXVENOR.Lists.Table;
    using System;
    using System.Collections.Generic;
    using System.Data.SqlClient;

    public class clsPensionFundtoCredentialValidate
    {
        /// <summary>
        /// Returns true for any row, including one with unset columns, since no column is read.
        /// </summary>
        public bool ValidatePensionFundtoCredential(dstPensionFundtoCredential.tblPensionFundtoCredentialRow vdrPensionFundtoCredential, ref System.Collections.Generic.List<VALRAVAN.clsBLLMessage> rlsBLLMessage)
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
        public bool ValidatePensionFundtoCredential(PensionFundtoCredential vobjPensionFundtoCredential, ref System.Collections.Generic.List<VALRAVAN.clsBLLMessage> rlsBLLMessage)
        {
            bool blnValid = true;
            try
            {
                // Reads rlsBLLMessage.Count, so a null list raises NullReferenceException, which
                // the general catch rethrows. Otherwise a count above 0 gives false.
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
