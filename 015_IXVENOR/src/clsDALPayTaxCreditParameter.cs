/*
 * Fills a stored-procedure SqlCommand with the parameters for one pay tax credit record, taken
 * either from a typed dataset row or from a list object. Both overloads add the same named
 * parameters with the same SQL types, so callers can build one command from either source. Each
 * adds @lngPK only when the operation is Update. The row overload sends zero in place of any null
 * column, while the object overload copies its values unchanged. Exceptions are rethrown to the
 * caller, so the return value is true whenever the method returns normally.
 */
using System;
using System.Data;
using System.Data.SqlClient;
using IXVENOR.Datasets.Standard;
namespace IXVENOR
{
    internal class clsDALPayTaxCreditParameter
    {
        #region public bool SetParameter(ref SqlCommand rcmd, dstPayTaxCredit.tblPayTaxCreditRow vdrPayTaxCredit, clsEnum.enmSQLOperation venmSQLOperation)

        /// <summary>
        /// Takes the values from a typed row, checking each column with IsNull before reading it.
        /// Reading a null column through a generated typed-row property throws, so the check must
        /// come before the property access.
        /// </summary>
        public bool SetParameter(ref SqlCommand rcmd, dstPayTaxCredit.tblPayTaxCreditRow vdrPayTaxCredit, clsEnum.enmSQLOperation venmSQLOperation)
        {
            bool blnRtn = true;
            try
            {
                // Only Update sends the key. For Insert or any other operation value, no @lngPK
                // parameter is added to the command.
                if (venmSQLOperation == clsEnum.enmSQLOperation.Update)
                {
                    rcmd.Parameters.Add("@lngPK", SqlDbType.Int).Value = vdrPayTaxCredit.lngPKPayTaxCredit;
                }

                #region lngFKPay
                // A null foreign key is sent as 0 rather than DBNull. The procedure therefore
                // cannot tell a missing link apart from a key value of zero.
                if(vdrPayTaxCredit.IsNull("lngFKPay"))
                {
                    rcmd.Parameters.Add("@lngFKPay", SqlDbType.Int).Value = 0; 
                }
                else
                {
                    rcmd.Parameters.Add("@lngFKPay", SqlDbType.Int).Value = vdrPayTaxCredit.lngFKPay; 

                }//Is Null
                #endregion//lngFKPay

                #region lngFKTaxCredit
                if(vdrPayTaxCredit.IsNull("lngFKTaxCredit"))
                {
                    rcmd.Parameters.Add("@lngFKTaxCredit", SqlDbType.Int).Value = 0; 
                }
                else
                {
                    rcmd.Parameters.Add("@lngFKTaxCredit", SqlDbType.Int).Value = vdrPayTaxCredit.lngFKTaxCredit; 

                }//Is Null
                #endregion//lngFKTaxCredit

                #region lngDaysPaid
                if(vdrPayTaxCredit.IsNull("lngDaysPaid"))
                {
                    rcmd.Parameters.Add("@lngDaysPaid", SqlDbType.Int).Value = 0; 
                }
                else
                {
                    rcmd.Parameters.Add("@lngDaysPaid", SqlDbType.Int).Value = vdrPayTaxCredit.lngDaysPaid; 

                }//Is Null
                #endregion//lngDaysPaid

                #region dblDailyRate
                // Float columns fall back to 0.0. For example, a row with a null dblDailyRate
                // produces @dblDailyRate = 0.0, which is identical to a stored rate of zero.
                if(vdrPayTaxCredit.IsNull("dblDailyRate"))
                {
                    rcmd.Parameters.Add("@dblDailyRate", SqlDbType.Float).Value = 0.0; 
                }
                else
                {
                    rcmd.Parameters.Add("@dblDailyRate", SqlDbType.Float).Value = vdrPayTaxCredit.dblDailyRate; 

                }//Is Null
                #endregion//dblDailyRate

                #region dblCFValueToDate
                if(vdrPayTaxCredit.IsNull("dblCFValueToDate"))
                {
                    rcmd.Parameters.Add("@dblCFValueToDate", SqlDbType.Float).Value = 0.0; 
                }
                else
                {
                    rcmd.Parameters.Add("@dblCFValueToDate", SqlDbType.Float).Value = vdrPayTaxCredit.dblCFValueToDate; 

                }//Is Null
                #endregion//dblCFValueToDate

            }
            catch (SqlException Sex)
            {
                blnRtn = false;
                throw Sex;
            }
            catch (Exception Ex)
            {
                blnRtn = false;
                throw Ex;
            }
            // Reaching this point means every parameter was added. Any failure has already left
            // the method through one of the rethrows above.
            return blnRtn;
        }
        #endregion

        #region public bool SetParameter(ref SqlCommand rcmd, BLL.clsBllPayTaxCredit objPayTaxCredit, clsEnum.clsEnum.enmSQLOperation venmSQLOperation)

        /// <summary>
        /// The object overload has no null handling. Each property value is written straight into a
        /// parameter whose name and type match the row overload, so both overloads drive the same
        /// procedures interchangeably.
        /// </summary>
        public bool SetParameter(ref SqlCommand rcmd, Lists.Table.PayTaxCredit vobjPayTaxCredit, clsEnum.enmSQLOperation venmSQLOperation)
        {
            bool blnRtn = true;
            try
            {
                // Same rule as the row overload: the key is added only for Update.
                if (venmSQLOperation == clsEnum.enmSQLOperation.Update)
                {
                    rcmd.Parameters.Add("@lngPK", SqlDbType.Int).Value = vobjPayTaxCredit.lngPKPayTaxCredit;
                }

                #region lngFKPay
                    rcmd.Parameters.Add("@lngFKPay", SqlDbType.Int).Value = vobjPayTaxCredit.lngFKPay; 

                #endregion//lngFKPay

                #region lngFKTaxCredit
                    rcmd.Parameters.Add("@lngFKTaxCredit", SqlDbType.Int).Value = vobjPayTaxCredit.lngFKTaxCredit; 

                #endregion//lngFKTaxCredit

                #region lngDaysPaid
                    rcmd.Parameters.Add("@lngDaysPaid", SqlDbType.Int).Value = vobjPayTaxCredit.lngDaysPaid; 

                #endregion//lngDaysPaid

                #region dblDailyRate
                    rcmd.Parameters.Add("@dblDailyRate", SqlDbType.Float).Value = vobjPayTaxCredit.dblDailyRate; 

                #endregion//dblDailyRate

                #region dblCFValueToDate
                    rcmd.Parameters.Add("@dblCFValueToDate", SqlDbType.Float).Value = vobjPayTaxCredit.dblCFValueToDate; 

                #endregion//dblCFValueToDate

            }
            catch (SqlException Sex)
            {
                blnRtn = false;
                throw Sex;
            }
            catch (Exception Ex)
            {
                blnRtn = false;
                throw Ex;
            }
            return blnRtn;
        }
        #endregion


    }//End of class

}//End of namespace
