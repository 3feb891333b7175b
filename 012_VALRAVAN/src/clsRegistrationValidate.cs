/*
 * Validation for registration data, given as a dstRegistration.tblRegistrationRow or a
 * Registration object. Each overload returns a bool, leaves the contents of rlsBLLMessage as they
 * were, and lets exceptions reach the caller.
 */
namespace VALRAVAN
{
    using IXVENOR.Datasets.Standard;
    using IXVENOR.Datasets.Standard.dstRegistrationTableAdapters;
    using IXVENOR.Lists.Table;
    using System;
    using System.Collections.Generic;
    using System.Data.SqlClient;

    public class clsRegistrationValidate
    {
        /// <summary>
        /// For a row, no checks run and the result is true.
        /// </summary>
        public bool ValidateRegistration(dstRegistration.tblRegistrationRow vdrRegistration, ref System.Collections.Generic.List<VALRAVAN.clsBLLMessage> rlsBLLMessage)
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
        public bool ValidateRegistration(Registration vobjRegistration, ref System.Collections.Generic.List<VALRAVAN.clsBLLMessage> rlsBLLMessage)
        {
            bool blnValid = true;
            try
            {
                // With 2 messages already queued, Count is 2, the condition holds and the method
                // returns false; with 0 it returns true.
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

            // Reached only when nothing was thrown.
            return blnValid;
        }
    }
}
