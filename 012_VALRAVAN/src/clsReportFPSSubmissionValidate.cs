using System;
using System.Collections.Generic;

using GalneRen.Portal.Enums;

using IXVENOR.Datasets.Standard;
using IXVENOR.Datasets.Extended;

namespace VALRAVAN
{
    /// <summary>
    /// Validation hooks for FPS submission report records. Both overloads return a flag, and
    /// messages for the GUI are passed through rlsBLLMessage.
    /// </summary>
    public class clsReportFPSSubmissionValidate
    {
        /// <summary>
        /// method will handle validation on tblReportFPSSubmission
        /// </summary>
        /// <param name="vdrReportFPSSubmission">dataset row containing the data</param>
        /// <param name="rlsBLLMessage">List of BLL messages passed back to GUI</param>
        /// <returns>boolean indicating status of validation</returns>
        public bool ValidateReportFPSSubmission(dstReportFPSSubmission.tblReportFPSSubmissionRow vdrReportFPSSubmission, ref List<clsBLLMessage> rlsBLLMessage)
        {
            bool blnRetVal = true;

            try
            {
            }
            catch (System.Data.SqlClient.SqlException e)
            {
                blnRetVal = false;
                throw e;
            }
            catch (Exception e)
            {
                blnRetVal = false;
                throw e;
            }

            return blnRetVal;
        }

        /// <summary>
        /// Overloaded method will handle validation on ReportFPSSubmission
        /// </summary>
        /// <param name="vobjReportFPSSubmission">table row containing the data</param>
        /// <param name="rlsBLLMessage">List of BLL messages passed back to GUI</param>
        /// <returns>boolean indicating status of validation</returns>
        public bool ValidateReportFPSSubmission(IXVENOR.Lists.Table.ReportFPSSubmission vobjReportFPSSubmission, ref List<clsBLLMessage> rlsBLLMessage)
        {
            bool blnRetVal = true;

            try
            {
                if (rlsBLLMessage.Count > 0)
                {
                    blnRetVal = false;
                }
            }
            catch (System.Data.SqlClient.SqlException e)
            {
                blnRetVal = false;
                throw e;
            }
            catch (Exception e)
            {
                blnRetVal = false;
                throw e;
            }

            return blnRetVal;
        }
    }
}
