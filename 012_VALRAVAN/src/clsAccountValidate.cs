/*
 * Provides two ValidateAccount overloads that return a pass/fail flag, one for an account list
 * object and one for a single account row. Each takes the caller's message list by reference. The
 * list overload passes only when that list is empty, so messages added by earlier steps decide its
 * result. The row overload returns true.
 */
using System;
using System.Collections.Generic;
using System.Data.SqlClient;
using IXVENOR;
using VALRAVAN;

namespace VALRAVAN
{
    public class clsAccountValidate
    {
        #region Account Validation

        public bool ValidateAccount(IXVENOR.Lists.Table.Account vobjAccount, ref List<clsBLLMessage> rlsBLLMessage) //Table List
        {
            bool blnResult = true;
            try
            {
                // An empty list gives true and any existing message gives false. A null list
                // throws NullReferenceException, which reaches the general catch.
                if (rlsBLLMessage.Count > 0)
                {
                    blnResult = false;

                }
            }//End of Try
            catch (SqlException SQLEx)
            {
                blnResult = false;
                // Both catch blocks rethrow, so on failure the caller gets the exception, not a
                // false return value.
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
        #region Account Validation

        public bool ValidateAccount(IXVENOR.Datasets.Standard.dstAccount.tblAccountRow vdrAccount, ref List<clsBLLMessage> rlsBLLMessage)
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
