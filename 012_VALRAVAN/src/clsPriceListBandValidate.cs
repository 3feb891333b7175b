using System;
using System.Collections.Generic;
using IXVENOR.Datasets.Standard;
using IXVENOR.Lists.Table;

namespace VALRAVAN
{
    /// <summary>
    /// Business rules object used to ensure that a PriceListBand Datasets.Standrad 
    /// object, or Lists.Table object does not break any predefined business rules
    /// 
    /// </summary>
    public class clsPriceListBandValidate
    {
        /// <summary>
        /// Validate a PriceListBand Datasets.Standard object
        /// </summary>
        /// <param name="vdrPriceListBand">The Datasets.Standard object to be validated</param>
        /// <param name="rlsBLLMessage">A list of rules that the Datasets.Standard object broke when it was validated</param>
        /// <returns></returns>
        public bool ValidatePriceListBand(
            dstPriceListBand.tblPriceListBandRow vdrPriceListBand, 
            ref List<clsBLLMessage> rlsBLLMessage)
        {
            // The try block below is empty, so this overload always returns true.
            bool blnReturn = true;

            #region Exception Handling
            // The row and the message list are never read, so even a null list does not throw
            // here.
            try
            {

            }
            catch (System.Data.SqlClient.SqlException ex)
            {
                //Add to return value and then attach the exception
                blnReturn = false;

                //Re-throw it which will be caught by SQL Exception Manager Application Block
                throw ex;
            }
            catch (Exception ex)
            {
                //Add to return value and then attach the exception
                blnReturn = false;

                //Re-throw it which will be caught by Exception Manager Application Block
                throw ex;
            }
            #endregion

            // Always true, whatever messages already exist. This differs from the list overload
            // below.
            return blnReturn;
        }

        /// <summary>
        /// Validate a PriceListBand Lists.Table object
        /// </summary>
        /// <param name="vobjPriceListBand">The Lists.Table object to be validated</param>
        /// <param name="rlsBLLMessage">A list of rules that the Lists.Table object broke when it was validated</param>
        /// <returns></returns>
        public bool ValidatePriceListBand(
            PriceListBand vobjPriceListBand, 
            ref List<clsBLLMessage> rlsBLLMessage)
        {
            // The result starts as passed, and only the message check below can change it.
            bool blnReturn = true;

            #region Exception Handling
            try
            {
                // Fails only when the list already holds messages. The PriceListBand object is
                // never inspected, and a null list throws.
                if (rlsBLLMessage.Count > 0)
                {
                    blnReturn = false;
                }

            }
            catch (System.Data.SqlClient.SqlException ex)
            {
                //Add to return value and then attach the exception
                blnReturn = false;

                //Re-throw it which will be caught by SQL Exception Manager Application Block
                throw ex;
            }
            catch (Exception ex)
            {
                //Add to return value and then attach the exception
                blnReturn = false;

                //Re-throw it which will be caught by Exception Manager Application Block
                throw ex;
            }
            #endregion

            // A false result adds no message of its own, so callers see only the messages that
            // were already there.
            return blnReturn;
        }
    }
}
