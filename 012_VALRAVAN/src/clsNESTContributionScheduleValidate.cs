using System;
using System.Collections.Generic;
using System.Data.SqlClient;
using IXVENOR;

namespace VALRAVAN {
/// <summary>
/// This class is used for data validation.
/// </summary>
    public class clsNESTContributionScheduleValidate {
        /// <summary>
        /// The function is used for data validation.
        /// </summary>
        public bool ValidateNESTContributionSchedule(IXVENOR.Datasets.Standard.dstNESTContributionSchedule.tblNESTContributionScheduleRow vdrNESTContributionSchedule, ref List<clsBLLMessage> rlsBLLMessage){
            // The empty try block leaves true as the only normal result.
            bool blnValid = true;
            try {
                
            } catch (SqlException enmException) {
                blnValid = false;
                // Rethrowing means this assignment never affects the returned value.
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
        public bool ValidateNESTContributionSchedule(IXVENOR.Lists.Table.NESTContributionSchedule vobjNESTContributionSchedule, ref List<clsBLLMessage> rlsBLLMessage){
            // Returns false whenever the ref list holds any entry, including entries added before
            // this call.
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
