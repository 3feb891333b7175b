using System;
using System.Collections.Generic;
using System.Data.SqlClient;
using IXVENOR;

namespace VALRAVAN {
/// <summary>
/// This class is used for data validation.
/// </summary>
    public class clsPartnerDetailsValidate {
        /// <summary>
        /// The function is used for data validation.
        /// </summary>
        public bool ValidatePartnerDetails(IXVENOR.Datasets.Standard.dstPartnerDetails.tblPartnerDetailsRow vdrPartnerDetails, ref List<clsBLLMessage> rlsBLLMessage){
            // Returns true on every normal path, since the try block does nothing.
            bool blnValid = true;
            try {
                
            } catch (SqlException enmException) {
                blnValid = false;
                // The exception propagates to the caller; the false set here is never returned.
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
        public bool ValidatePartnerDetails(IXVENOR.Lists.Table.PartnerDetails vobjPartnerDetails, ref List<clsBLLMessage> rlsBLLMessage){
            // The outcome follows the message count alone. An empty list gives true, and any entry
            // gives false.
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
