/*
 * Decides whether PensionPaymentDue data passes validation, for a dstPensionPaymentDue row or a
 * PensionPaymentDue object. Each overload returns a bool and shares the caller's message list by
 * reference. The two overloads differ only in what sets the result.
 */
namespace VALRAVAN
{
    using IXVENOR.Datasets.Standard;
    using IXVENOR.Datasets.Standard.dstPensionPaymentDueTableAdapters;
    using IXVENOR.Lists.Table;
    using System;
    using System.Collections.Generic;
    using System.Data.SqlClient;

    public class clsPensionPaymentDueValidate
    {
        public bool ValidatePensionPaymentDue(dstPensionPaymentDue.tblPensionPaymentDueRow vdrPensionPaymentDue, ref System.Collections.Generic.List<VALRAVAN.clsBLLMessage> rlsBLLMessage)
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

            // Nothing between the declaration and here can set blnValid to false, so the row
            // overload yields true.
            return blnValid;
        }
        public bool ValidatePensionPaymentDue(PensionPaymentDue vobjPensionPaymentDue, ref System.Collections.Generic.List<VALRAVAN.clsBLLMessage> rlsBLLMessage)
        {
            bool blnValid = true;
            try
            {
                // The answer rests on the messages already present: an empty list yields true, and
                // any entry yields false.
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
