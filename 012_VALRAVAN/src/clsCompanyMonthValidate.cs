using System;
using System.Collections.Generic;
using System.Data.SqlClient;
/// <summary>
/// The <see cref="VALRAVAN"/> namespace.
/// </summary>
namespace VALRAVAN
{
    /// <summary>
    /// TALMEVIK CompanyMonthValidate class closes <see cref="clsCompanyMonthValidate"/>
    /// </summary>
    public class clsCompanyMonthValidate
    {
        /// <summary>
        /// ValidateCompanyMonth function validates <see cref=" ValidateCompanyMonth"/> 
        /// </summary>
        /// <param name="vdrCompanyMonth">
        /// <see cref=" vdrCompanyMonth"/> of type <see cref=" CompanyMonth"/>
        /// </param>
        /// <param name="rlsBLLMessage">
        /// <see cref=" rlsBLLMessage"/> of type <see cref=" clsBLLMessage"/> Retrieves Error Message
        /// </param>
        /// <returns>
        /// returns a boolean variable <see cref="blnReturn"/> 
        /// </returns>
        public bool ValidateCompanyMonth(IXVENOR.Datasets.Standard.dstCompanyMonth.tblCompanyMonthRow vdrCompanyMonth,
    ref List<clsBLLMessage> rlsBLLMessage)
        {
            // The row overload has no checks, so it returns true whatever the row holds.
            bool blnReturn = true;
            try
            {
            }
            catch (SqlException sqlex)
            {
                blnReturn = false;
                throw sqlex;
            }
            catch (Exception ex)
            {
                blnReturn = false;
                throw ex;
            }
            return blnReturn;
        }
        /// <summary>
        /// ValidateCompanyMonth function validates <see cref=" ValidateCompanyMonth"/> 
        /// </summary>
        /// <param name="vobjCompanyMonth">
        /// CompanyMonthobject <see cref="vobjCompanyMonth"/> of type <see cref="CompanyMonth"/>
        /// </param>
        /// <param name="rlsBLLMessage">
        /// <see cref=" rlsBLLMessage"/> of type <see cref=" clsBLLMessage"/> Retrieves Error Message
        /// </param>
        /// <returns>
        /// returns a boolean variable <see cref="blnReturn"/> 
        /// </returns>
        public bool ValidateCompanyMonth(IXVENOR.Lists.Table.CompanyMonth vobjCompanyMonth,
            ref List<clsBLLMessage> rlsBLLMessage)
        {
            bool blnReturn = true;
            try
            {
                // Fails only when earlier steps have already added messages. An empty list passes,
                // and the company month object is not read.
                if (rlsBLLMessage.Count > 0)
                {
                    blnReturn = false;
                }
            }
            catch (SqlException sqlex)
            {
                // The flag set here is never returned, because the throw ends the method first.
                blnReturn = false;
                throw sqlex;
            }
            catch (Exception ex)
            {
                blnReturn = false;
                throw ex;
            }
            return blnReturn;
        }
    }
}
