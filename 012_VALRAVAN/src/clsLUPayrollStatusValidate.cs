/*
 * Validates a LUPayrollStatus record using the same two overloads. The row overload adds nothing
 * and returns true. The list-object overload returns false when the shared message list is
 * non-empty. Any exception is rethrown, so the caller gets either a boolean verdict or the
 * exception.
 */
using System;
using System.Collections.Generic;

namespace VALRAVAN
{
    //LUPayrollStatus

    public class clsLUPayrollStatusValidate
    {
        public bool ValidateLUPayrollStatus(IXVENOR.Datasets.Standard.dstLUPayrollStatus.tblLUPayrollStatusRow vdrLUPayrollStatus, ref List<clsBLLMessage> rlsBLLMessage)
        {
            bool blnValidate = true;

            try
            {

            }
            catch (System.Data.SqlClient.SqlException ex)
            {
                blnValidate = false;
                throw ex;
            }
            catch (System.Exception ex)
            {
                blnValidate = false;
                throw ex;
            }


            return blnValidate;
        }
        public bool ValidateLUPayrollStatus(IXVENOR.Lists.Table.LUPayrollStatus vobjLUPayrollStatus, ref List<clsBLLMessage> rlsBLLMessage)
        {
            bool blnValidate = true;

            try
            {
                // Two messages give the same false result as one, so the verdict does not say how
                // many checks failed.
                if (rlsBLLMessage.Count > 0)
                {
                    blnValidate = false;
                }
            }
            catch (System.Data.SqlClient.SqlException ex)
            {
                blnValidate = false;
                throw ex;
            }
            catch (System.Exception ex)
            {
                blnValidate = false;
                throw ex;
            }


            return blnValidate;
        }
    }
}
