/*
 * Validates a portal job dataset row, returning a bool beside a message list passed by ref and
 * rethrowing any exception.
 */
using System;
using System.Collections.Generic;
using IXVENOR;
using IXVENOR.Datasets;
using IXVENOR.Datasets.Standard;

namespace VALRAVAN 
{
    public class clsPortalJobValidate 
    {
        #region Public Methods
        /// <summary>
        /// Returns true for any row; neither the row nor the message list is read.
        /// </summary>
        public bool ValidatePortalJob(dstPortalJob.tblPortalJobRow vdrPortalJob, ref List<clsBLLMessage> rlsBLLMessage)
        {
            Boolean blnReturn = true;
            try { 
            }
            catch (System.Data.SqlClient.SqlException edaSqlExecption)
            {
                blnReturn = false;
                throw (edaSqlExecption);
            }
            catch (Exception e)
            {
                blnReturn = false;
                throw (e);
            }

            return blnReturn;
        }

        #endregion 
    }
}
