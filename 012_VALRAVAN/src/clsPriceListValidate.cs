using System;
using System.Collections.Generic;
using System.Data.SqlClient;
using IXVENOR;

namespace VALRAVAN {
/// <summary>
/// This class is used for data validation.
/// </summary>
    public class clsPriceListValidate {
        /// <summary>
        /// The function is used for data validation.
        /// </summary>
        public bool ValidatePriceList(IXVENOR.Datasets.Standard.dstPriceList.tblPriceListRow vdrPriceList, ref List<clsBLLMessage> rlsBLLMessage){
            // No checks run, so the return is always true when no exception is raised.
            bool blnValid = true;
            try {
                
            } catch (SqlException enmException) {
                blnValid = false;
                // Rethrow means this false is never returned.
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
        public bool ValidatePriceList(IXVENOR.Lists.Table.PriceList vobjPriceList, ref List<clsBLLMessage> rlsBLLMessage){
            // The shared ref list decides the result. Entries left from earlier checks make this
            // false.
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
