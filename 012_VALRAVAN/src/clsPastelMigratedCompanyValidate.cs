/*
 * Checks a PastelMigratedCompany list object or a single tblPastelMigratedCompanyRow and returns a
 * flag. Each overload shares the caller's message list by reference. The list overload fails when
 * that list already contains messages, so it acts as a gate after earlier checks. The row overload
 * returns true.
 */
using System;
using System.Collections.Generic;
using System.Data.SqlClient;
using IXVENOR;
using VALRAVAN;

namespace VALRAVAN
{
    public class clsPastelMigratedCompanyValidate
    {
        #region PastelMigratedCompany Validation

        public bool ValidatePastelMigratedCompany(IXVENOR.Lists.Table.PastelMigratedCompany vobjPastelMigratedCompany, ref List<clsBLLMessage> rlsBLLMessage) //Table List
        {
            bool blnResult = true;
            try
            {
                // Only the message count is examined: 0 gives true and 2 gives false. A null list
                // throws, and the general catch rethrows that exception.
                if (rlsBLLMessage.Count > 0)
                {
                    blnResult = false;

                }
            }//End of Try
            catch (SqlException SQLEx)
            {
                blnResult = false;
                // Setting the flag before rethrowing has no effect on the outcome, because the
                // method exits with the exception.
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
        #region PastelMigratedCompany Validation

        /// <summary>
        /// With an empty try block, the result is the initial true value.
        /// </summary>
        public bool ValidatePastelMigratedCompany(IXVENOR.Datasets.Standard.dstPastelMigratedCompany.tblPastelMigratedCompanyRow vdrPastelMigratedCompany, ref List<clsBLLMessage> rlsBLLMessage)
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
