/*
 * Offers ValidateTeam for a Team list object and for a single tblTeamRow. Both return a flag and
 * take the caller's message list by reference. The list overload passes only while that list is
 * empty, so earlier validation messages make it fail. The row overload returns true, and
 * exceptions propagate to the caller.
 */
using System;
using System.Collections.Generic;
using System.Data.SqlClient;
using IXVENOR;
using VALRAVAN;

namespace VALRAVAN
{
    public class clsTeamValidate
    {
        #region Team Validation

        public bool ValidateTeam(IXVENOR.Lists.Table.Team vobjTeam, ref List<clsBLLMessage> rlsBLLMessage) //Table List
        {
            bool blnResult = true;
            try
            {
                // The result follows the shared message list: empty gives true, and one or more
                // entries give false.
                if (rlsBLLMessage.Count > 0)
                {
                    blnResult = false;

                }
            }//End of Try
            catch (SqlException SQLEx)
            {
                blnResult = false;
                // SqlException is rethrown, so the caller receives it instead of a false value.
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
        #region Team Validation

        /// <summary>
        /// Nothing in the try block can fail, so any row yields true.
        /// </summary>
        public bool ValidateTeam(IXVENOR.Datasets.Standard.dstTeam.tblTeamRow vdrTeam, ref List<clsBLLMessage> rlsBLLMessage)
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
