using System;
using System.Collections.Generic;
using System.Data.SqlClient;
using IXVENOR;

namespace VALRAVAN {
/// <summary>
/// This class is used for data validation.
/// </summary>
    public class clsNotificationUpdateValidate {
        /// <summary>
        /// The function is used for data validation.
        /// </summary>
        public bool ValidateNotificationUpdate(IXVENOR.Datasets.Standard.dstNotificationUpdate.tblNotificationUpdateRow vdrNotificationUpdate, ref List<clsBLLMessage> rlsBLLMessage){
            // With no checks in the try block, the only results are true or an exception.
            bool blnValid = true;
            try {
                
            } catch (SqlException enmException) {
                blnValid = false;
                // Rethrow sends the error to the caller, so this false never reaches a return.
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
        public bool ValidateNotificationUpdate(IXVENOR.Lists.Table.NotificationUpdate vobjNotificationUpdate, ref List<clsBLLMessage> rlsBLLMessage){
            // Messages put into the list by earlier calls also count, so a clean record can still
            // get false.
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
