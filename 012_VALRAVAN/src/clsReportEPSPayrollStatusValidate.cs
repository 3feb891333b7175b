using System;
using System.Collections.Generic;
using System.Data.SqlClient;
using IXVENOR;

namespace VALRAVAN {
/// <summary>
/// This class is used for data validation.
/// </summary>
    public class clsReportEPSPayrollStatusValidate {
        /// <summary>
        /// The function is used for data validation.
        /// </summary>
        public bool ValidateReportEPSPayrollStatus(IXVENOR.Datasets.Standard.dstReportEPSPayrollStatus.tblReportEPSPayrollStatusRow vdrReportEPSPayrollStatus, ref List<clsBLLMessage> rlsBLLMessage){
            // With an empty try block, this overload always returns true unless an exception
            // escapes.
            bool blnValid = true;
            try {
                
            } catch (SqlException enmException) {
                blnValid = false;
                // Rethrown, so the caller gets the exception and never a false return.
                throw enmException;
            } catch (Exception enmException) {
                blnValid = false;
                throw enmException;
            }
            return blnValid;
        }
        /// <summary>
        /// The function is used for data validation.
        /// </summary>
        public bool ValidateReportEPSPayrollStatus(IXVENOR.Lists.Table.ReportEPSPayrollStatus vobjReportEPSPayrollStatus, ref List<clsBLLMessage> rlsBLLMessage){
            // The result depends only on the shared message list. Any entry in it, even one added
            // by an earlier check, gives false.
            bool blnValid = true;
            try {
                
                // If there is something in the collection
                // return it to the calling page whether or not it has something in it
                if(rlsBLLMessage.Count > 0){
                    blnValid = false;
                }
            } catch (SqlException enmException) {
                blnValid = false;
                throw enmException;
            } catch (Exception enmException) {
                blnValid = false;
                throw enmException;
            }
            return blnValid;
        }
    }
}
