/*
 * Validates a LUVPDBName list object or a single tblLUVPDBNameRow, returning a flag and sharing
 * the caller's message list by reference. The list overload's flag depends only on whether that
 * list already has entries when it is called. The row overload returns true.
 */
using System;
using System.Collections.Generic;
using System.Data.SqlClient;
using IXVENOR;
using VALRAVAN;

namespace VALRAVAN
{
    public class clsLUVPDBNameValidate
    {
        #region LUVPDBName Validation

        public bool ValidateLUVPDBName(IXVENOR.Lists.Table.LUVPDBName vobjLUVPDBName, ref List<clsBLLMessage> rlsBLLMessage) //Table List
        {
            bool blnResult = true;
            try
            {
                // Messages already in rlsBLLMessage, for example one added by an earlier
                // validator, turn the result false. An empty list keeps it true.
                if (rlsBLLMessage.Count > 0)
                {
                    blnResult = false;

                }
            }//End of Try
            catch (SqlException SQLEx)
            {
                blnResult = false;
                // The exception is rethrown after the flag is set, so the assignment never reaches
                // the caller. The caller sees the exception instead.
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
        #region LUVPDBName Validation

        /// <summary>
        /// No step in the try block can fail, so this overload returns true.
        /// </summary>
        public bool ValidateLUVPDBName(IXVENOR.Datasets.Standard.dstLUVPDBName.tblLUVPDBNameRow vdrLUVPDBName, ref List<clsBLLMessage> rlsBLLMessage)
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
