/*
 * Validates an EYUNI record. The row overload adds no messages and returns true. The list-object
 * overload reports false once the shared message list holds any entry, including entries added for
 * other records before this call. Exceptions propagate through both catches, which rethrow them.
 */
using System;
using System.Collections.Generic;

namespace VALRAVAN
{
    //EYUNI

    public class clsEYUNIValidate
    {
        public bool ValidateEYUNI(IXVENOR.Datasets.Standard.dstEYUNI.tblEYUNIRow vdrEYUNI, ref List<clsBLLMessage> rlsBLLMessage)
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
        public bool ValidateEYUNI(IXVENOR.Lists.Table.EYUNI vobjEYUNI, ref List<clsBLLMessage> rlsBLLMessage)
        {
            bool blnValidate = true;

            try
            {
                // The list is only read here and its messages stay in it, so a caller that reuses
                // the list keeps getting false until it clears them.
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
