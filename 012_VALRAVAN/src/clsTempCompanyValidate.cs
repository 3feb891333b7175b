/*
 * Validates a TempCompany list object or a single tblTempCompanyRow, returning a flag and sharing
 * the caller's message list by reference. The list overload mirrors the caller's earlier
 * validation: if rlsBLLMessage already holds messages it returns false, otherwise true. The row
 * overload returns true. Both overloads rethrow exceptions.
 */
using System;
using System.Collections.Generic;
using System.Data.SqlClient;
using IXVENOR;
using VALRAVAN;

namespace VALRAVAN
{
    public class clsTempCompanyValidate
    {
        #region TempCompany Validation

        public bool ValidateTempCompany(IXVENOR.Lists.Table.TempCompany vobjTempCompany, ref List<clsBLLMessage> rlsBLLMessage) //Table List
        {
            bool blnResult = true;
            try
            {
                // Any existing message, regardless of its source, makes this return false. A null
                // list throws NullReferenceException, which the general catch rethrows.
                if (rlsBLLMessage.Count > 0)
                {
                    blnResult = false;

                }
            }//End of Try
            catch (SqlException SQLEx)
            {
                blnResult = false;
                throw SQLEx;
            }
            catch (Exception Ex)
            {
                blnResult = false;
                // General exceptions are rethrown in the same way as SqlException, so the caller
                // handles both.
                throw Ex;
            }
            return blnResult;
        }//End of Method
        #endregion
        #region TempCompany Validation

        /// <summary>
        /// The empty try block leaves the initial true value in place as the result.
        /// </summary>
        public bool ValidateTempCompany(IXVENOR.Datasets.Standard.dstTempCompany.tblTempCompanyRow vdrTempCompany, ref List<clsBLLMessage> rlsBLLMessage)
        {
            bool blnResult = true;
            try
            {
            }//End of Try
            catch (SqlException SQLEx)
            {
                blnResult = false;
                throw SQLEx;
            }
            catch (Exception Ex)
            {
                blnResult = false;
                throw Ex;
            }
            return blnResult;
        }//End of Method
        #endregion
    }//End of Class
}
