using System;
using System.Collections.Generic;
using System.Data.SqlClient;
/// <summary>
/// The <see cref="VALRAVAN"/> namespace.
/// </summary>
namespace VALRAVAN
{
    /// <summary>
    /// TALMEVIK AEGroupValidate class closes <see cref="clsAEGroupValidate"/>
    /// </summary>
    public class clsAEGroupValidate
    {
        /// <summary>
        /// ValidateAEGroup function validates <see cref=" ValidateAEGroup"/> 
        /// </summary>
        /// <param name="vdrAEGroup">
        /// <see cref=" vdrAEGroup"/> of type <see cref=" AEGroup"/>
        /// </param>
        /// <param name="rlsBLLMessage">
        /// <see cref=" rlsBLLMessage"/> of type <see cref=" clsBLLMessage"/> Retrieves Error Message
        /// </param>
        /// <returns>
        /// returns a boolean variable <see cref="blnReturn"/> 
        /// </returns>
        public bool ValidateAEGroup(IXVENOR.Datasets.Standard.dstAEGroup.tblAEGroupRow vdrAEGroup,
    ref List<clsBLLMessage> rlsBLLMessage)
        {
            // The row overload performs no checks and always returns true.
            bool blnReturn = true;
            try
            {
            }
            catch (SqlException sqlex)
            {
                blnReturn = false;
                throw sqlex;
            }
            catch (Exception ex)
            {
                blnReturn = false;
                throw ex;
            }
            return blnReturn;
        }
        /// <summary>
        /// ValidateAEGroup function validates <see cref=" ValidateAEGroup"/> 
        /// </summary>
        /// <param name="vobjAEGroup">
        /// AEGroupobject <see cref="vobjAEGroup"/> of type <see cref="AEGroup"/>
        /// </param>
        /// <param name="rlsBLLMessage">
        /// <see cref=" rlsBLLMessage"/> of type <see cref=" clsBLLMessage"/> Retrieves Error Message
        /// </param>
        /// <returns>
        /// returns a boolean variable <see cref="blnReturn"/> 
        /// </returns>
        public bool ValidateAEGroup(IXVENOR.Lists.Table.AEGroup vobjAEGroup,
            ref List<clsBLLMessage> rlsBLLMessage)
        {
            bool blnReturn = true;
            try
            {
                // Returns false once the list holds at least one message, so callers must collect
                // errors before calling this. An empty list passes.
                if (rlsBLLMessage.Count > 0)
                {
                    blnReturn = false;
                }
            }
            catch (SqlException sqlex)
            {
                // The value assigned here is never seen by the caller, because the exception is
                // rethrown.
                blnReturn = false;
                throw sqlex;
            }
            catch (Exception ex)
            {
                blnReturn = false;
                throw ex;
            }
            return blnReturn;
        }
    }
}
