using System;
using System.Collections.Generic;
using IXVENOR.Datasets.Standard;
using IXVENOR.Lists.Table;

namespace VALRAVAN
{
    /// <summary>
    /// Business rules object used to ensure that a EmployeeBFNI Datasets.Standrad 
    /// object, or Lists.Table object does not break any predefined business rules
    /// 
    /// </summary>
    public class clsEmployeeBFNIValidate
    {
        /// <summary>
        /// Validate a EmployeeBFNI Datasets.Standard object
        /// </summary>
        /// <param name="vdrEmployeeBFNI">The Datasets.Standard object to be validated</param>
        /// <param name="rlsBLLMessage">A list of rules that the Datasets.Standard object broke when it was validated</param>
        /// <returns></returns>
        public bool ValidateEmployeeBFNI(
            dstEmployeeBFNI.tblEmployeeBFNIRow vdrEmployeeBFNI, 
            ref List<clsBLLMessage> rlsBLLMessage)
        {
            // The try block below is empty, so this overload always returns true.
            bool blnReturn = true;

            #region Exception Handling
            // Neither argument is read, so a null row or null list passes.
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

            // Always true, even with existing messages. This differs from the list overload.
            return blnReturn;
        }

        /// <summary>
        /// Validate a EmployeeBFNI Lists.Table object
        /// </summary>
        /// <param name="vobjEmployeeBFNI">The Lists.Table object to be validated</param>
        /// <param name="rlsBLLMessage">A list of rules that the Lists.Table object broke when it was validated</param>
        /// <returns></returns>
        public bool ValidateEmployeeBFNI(
            EmployeeBFNI vobjEmployeeBFNI, 
            ref List<clsBLLMessage> rlsBLLMessage)
        {
            // The result starts as passed, and only the message check below can change it.
            bool blnReturn = true;

            #region Exception Handling
            try
            {
                // Fails only when earlier messages exist. The EmployeeBFNI object is not read, and
                // a null list throws and is rethrown.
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

            // The result reflects only the message count on entry.
            return blnReturn;
        }
    }
}
