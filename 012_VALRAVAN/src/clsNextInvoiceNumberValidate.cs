using System;
using System.Collections.Generic;
using System.Data.SqlClient;
using IXVENOR;

namespace VALRAVAN {
/// <summary>
/// This class is used for data validation.
/// </summary>
    public class clsNextInvoiceNumberValidate {
        /// <summary>
        /// The function is used for data validation.
        /// </summary>
        public bool ValidateNextInvoiceNumber(IXVENOR.Datasets.Standard.dstNextInvoiceNumber.tblNextInvoiceNumberRow vdrNextInvoiceNumber, ref List<clsBLLMessage> rlsBLLMessage){
            // Nothing is checked, so this returns true unless an exception occurs.
            bool blnValid = true;
            try {
                
            } catch (SqlException enmException) {
                blnValid = false;
                // Rethrown, so the caller sees the exception and not false.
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
        public bool ValidateNextInvoiceNumber(IXVENOR.Lists.Table.NextInvoiceNumber vobjNextInvoiceNumber, ref List<clsBLLMessage> rlsBLLMessage){
            // The result reflects every message in the shared list, not only ones for this record.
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
