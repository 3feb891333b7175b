using System;
using System.Collections.Generic;
using System.Data.SqlClient;
using IXVENOR;

namespace VALRAVAN {
/// <summary>
/// This class is used for data validation.
/// </summary>
    public class clsPayHistoryValidate {
        /// <summary>
        /// The function is used for data validation.
        /// </summary>
        public bool ValidatePayHistory(IXVENOR.Datasets.Standard.dstPayHistory.tblPayHistoryRow vdrPayHistory, ref List<clsBLLMessage> rlsBLLMessage){
            // The empty try block means this always returns true unless something throws.
            bool blnValid = true;
            try {
                
            } catch (SqlException enmException) {
                blnValid = false;
                // Rethrown, so the value set just above is discarded.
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
        public bool ValidatePayHistory(IXVENOR.Lists.Table.PayHistory vobjPayHistory, ref List<clsBLLMessage> rlsBLLMessage){
            // Any message already in the list, whatever added it, makes this return false.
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
