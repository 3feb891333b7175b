/*
 * Gives a pass/fail result for a NestSubmissionEmployeeLink list object or a single link row. Each
 * overload receives the shared message list by reference. For the list overload, the outcome
 * reflects messages already gathered by the caller: one existing message means false, and none
 * means true. The row overload returns true. Both overloads rethrow any exception rather than
 * turning it into a false result.
 */
using System;
using System.Collections.Generic;
using System.Data.SqlClient;
using IXVENOR;
using VALRAVAN;

namespace VALRAVAN
{
    public class clsNestSubmissionEmployeeLinkValidate
    {
        #region NestSubmissionEmployeeLink Validation

        public bool ValidateNestSubmissionEmployeeLink(IXVENOR.Lists.Table.NestSubmissionEmployeeLink vobjNestSubmissionEmployeeLink, ref List<clsBLLMessage> rlsBLLMessage) //Table List
        {
            bool blnResult = true;
            try
            {
                // A count of 1 or more returns false, a count of 0 returns true, and a null list
                // raises NullReferenceException in the general catch.
                if (rlsBLLMessage.Count > 0)
                {
                    blnResult = false;

                }
            }//End of Try
            catch (SqlException SQLEx)
            {
                blnResult = false;
                // Database errors are rethrown unchanged in type, so the caller must handle
                // SqlException separately from a false result.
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
        #region NestSubmissionEmployeeLink Validation

        /// <summary>
        /// Nothing in the try block can throw, so the method returns true for any row passed in.
        /// </summary>
        public bool ValidateNestSubmissionEmployeeLink(IXVENOR.Datasets.Standard.dstNestSubmissionEmployeeLink.tblNestSubmissionEmployeeLinkRow vdrNestSubmissionEmployeeLink, ref List<clsBLLMessage> rlsBLLMessage)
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
