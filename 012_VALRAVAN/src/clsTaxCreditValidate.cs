using System;
using System.Collections.Generic;
using System.Data.SqlClient;
using IXVENOR;

namespace VALRAVAN {
/// <summary>
/// This class is used for data validation.
/// </summary>
    public class clsTaxCreditValidate {
        /// <summary>
        /// The function is used for data validation.
        /// </summary>
        public bool ValidateTaxCredit(IXVENOR.Datasets.Standard.dstTaxCredit.tblTaxCreditRow vdrTaxCredit, ref List<clsBLLMessage> rlsBLLMessage){
            // The try block holds no checks, so this overload returns true unless an exception is
            // thrown.
            bool blnValid = true;
            try {
                
            } catch (SqlException enmException) {
                blnValid = false;
                // Both catch blocks rethrow, so the false set just above is never returned.
                // Callers see the exception instead.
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
        public bool ValidateTaxCredit(IXVENOR.Lists.Table.TaxCredit vobjTaxCredit, ref List<clsBLLMessage> rlsBLLMessage){
            // Counted after any checks. Messages already in the list before the call also make the
            // result false.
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
