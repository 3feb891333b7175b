using System;
using System.Collections.Generic;
using IXVENOR.Datasets.Standard;
using IXVENOR.Lists.Table;

namespace VALRAVAN
{
    /// <summary>
    /// Business rules object used to ensure that a DepartmentCosting Datasets.Standrad 
    /// object, or Lists.Table object does not break any predefined business rules
    /// 
    /// </summary>
    public class clsDepartmentCostingValidate
    {
        /// <summary>
        /// Validate a DepartmentCosting Datasets.Standard object
        /// </summary>
        /// <param name="vdrDepartmentCosting">The Datasets.Standard object to be validated</param>
        /// <param name="rlsBLLMessage">A list of rules that the Datasets.Standard object broke when it was validated</param>
        /// <returns></returns>
        public bool ValidateDepartmentCosting(
            dstDepartmentCosting.tblDepartmentCostingRow vdrDepartmentCosting, 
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

            // Always true regardless of existing messages. This differs from the list overload.
            return blnReturn;
        }

        /// <summary>
        /// Validate a DepartmentCosting Lists.Table object
        /// </summary>
        /// <param name="vobjDepartmentCosting">The Lists.Table object to be validated</param>
        /// <param name="rlsBLLMessage">A list of rules that the Lists.Table object broke when it was validated</param>
        /// <returns></returns>
        public bool ValidateDepartmentCosting(
            DepartmentCosting vobjDepartmentCosting, 
            ref List<clsBLLMessage> rlsBLLMessage)
        {
            // The result starts as passed, and only the message check below can change it.
            bool blnReturn = true;

            #region Exception Handling
            try
            {
                // Fails only when the list already holds messages. The DepartmentCosting object is
                // never inspected, and a null list throws.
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
