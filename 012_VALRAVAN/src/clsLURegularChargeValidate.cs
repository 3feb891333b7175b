using System;
using System.Collections.Generic;
using IXVENOR.Datasets.Standard;
using IXVENOR.Lists.Table;

namespace VALRAVAN
{
    /// <summary>
    /// Business rules object used to ensure that a LURegularCharge Datasets.Standrad 
    /// object, or Lists.Table object does not break any predefined business rules
    /// 
    /// </summary>
    public class clsLURegularChargeValidate
    {
        /// <summary>
        /// Validate a LURegularCharge Datasets.Standard object
        /// </summary>
        /// <param name="vdrLURegularCharge">The Datasets.Standard object to be validated</param>
        /// <param name="rlsBLLMessage">A list of rules that the Datasets.Standard object broke when it was validated</param>
        /// <returns></returns>
        public bool ValidateLURegularCharge(
            dstLURegularCharge.tblLURegularChargeRow vdrLURegularCharge, 
            ref List<clsBLLMessage> rlsBLLMessage)
        {
            // The try block below is empty, so this overload always returns true.
            bool blnReturn = true;

            #region Exception Handling
            // The row and the message list are never read, so null arguments do not throw.
            try
            {

            }
            catch (System.Data.SqlClient.SqlException ex)
            {
                //Add to return value and then attach the exception
                blnReturn = false;

                //Re-throw it which will be caught by SQL Exception Manager Application Block
                throw ex;
            }
            catch (Exception ex)
            {
                //Add to return value and then attach the exception
                blnReturn = false;

                //Re-throw it which will be caught by Exception Manager Application Block
                throw ex;
            }
            #endregion

            // Always true whatever messages exist. This differs from the list overload.
            return blnReturn;
        }

        /// <summary>
        /// Validate a LURegularCharge Lists.Table object
        /// </summary>
        /// <param name="vobjLURegularCharge">The Lists.Table object to be validated</param>
        /// <param name="rlsBLLMessage">A list of rules that the Lists.Table object broke when it was validated</param>
        /// <returns></returns>
        public bool ValidateLURegularCharge(
            LURegularCharge vobjLURegularCharge, 
            ref List<clsBLLMessage> rlsBLLMessage)
        {
            // The result starts as passed, and only the message check below can change it.
            bool blnReturn = true;

            #region Exception Handling
            try
            {
                // Fails only when the list already holds messages. The LURegularCharge object is
                // never inspected, and a null list throws and is rethrown.
                if (rlsBLLMessage.Count > 0)
                {
                    blnReturn = false;
                }

            }
            catch (System.Data.SqlClient.SqlException ex)
            {
                //Add to return value and then attach the exception
                blnReturn = false;

                //Re-throw it which will be caught by SQL Exception Manager Application Block
                throw ex;
            }
            catch (Exception ex)
            {
                //Add to return value and then attach the exception
                blnReturn = false;

                //Re-throw it which will be caught by Exception Manager Application Block
                throw ex;
            }
            #endregion

            // A false result adds no message, so the caller's list is returned unchanged.
            return blnReturn;
        }
    }
}
