using System;
using System.Collections.Generic;
using System.Data.SqlClient;
/// <summary>
/// The <see cref="VALRAVAN"/> namespace.
/// </summary>
namespace VALRAVAN
{
    /// <summary>
    /// TALMEVIK PaymentMethodValidate class closes <see cref="clsPaymentMethodValidate"/>
    /// </summary>
    public class clsPaymentMethodValidate
    {
        /// <summary>
        /// ValidatePaymentMethod function validates <see cref=" ValidatePaymentMethod"/> 
        /// </summary>
        /// <param name="vdrPaymentMethod">
        /// <see cref=" vdrPaymentMethod"/> of type <see cref=" PaymentMethod"/>
        /// </param>
        /// <param name="rlsBLLMessage">
        /// <see cref=" rlsBLLMessage"/> of type <see cref=" clsBLLMessage"/> Retrieves Error Message
        /// </param>
        /// <returns>
        /// returns a boolean variable <see cref="blnReturn"/> 
        /// </returns>
        public bool ValidatePaymentMethod(IXVENOR.Datasets.Standard.dstPaymentMethod.tblPaymentMethodRow vdrPaymentMethod,
    ref List<clsBLLMessage> rlsBLLMessage)
        {
            // The row overload runs no checks, so it returns true for any row and leaves the
            // message list unchanged.
            bool blnReturn = true;
            try
            {
            }
            catch (SqlException sqlex)
            {
                blnReturn = false;
                throw sqlex;
            }
            catch (Exception ex)
            {
                blnReturn = false;
                throw ex;
            }
            return blnReturn;
        }
        /// <summary>
        /// ValidatePaymentMethod function validates <see cref=" ValidatePaymentMethod"/> 
        /// </summary>
        /// <param name="vobjPaymentMethod">
        /// PaymentMethodobject <see cref="vobjPaymentMethod"/> of type <see cref="PaymentMethod"/>
        /// </param>
        /// <param name="rlsBLLMessage">
        /// <see cref=" rlsBLLMessage"/> of type <see cref=" clsBLLMessage"/> Retrieves Error Message
        /// </param>
        /// <returns>
        /// returns a boolean variable <see cref="blnReturn"/> 
        /// </returns>
        public bool ValidatePaymentMethod(IXVENOR.Lists.Table.PaymentMethod vobjPaymentMethod,
            ref List<clsBLLMessage> rlsBLLMessage)
        {
            // Starts true so that a caller with no recorded messages passes.
            bool blnReturn = true;
            try
            {
                // Only errors already in the list decide the result; the object itself is not
                // inspected. An empty list gives true, and one or more messages give false.
                if (rlsBLLMessage.Count > 0)
                {
                    blnReturn = false;
                }
            }
            catch (SqlException sqlex)
            {
                // Setting the flag before rethrowing has no effect on the caller, because the
                // exception leaves the method before the return.
                blnReturn = false;
                throw sqlex;
            }
            catch (Exception ex)
            {
                blnReturn = false;
                throw ex;
            }
            return blnReturn;
        }
    }
}
