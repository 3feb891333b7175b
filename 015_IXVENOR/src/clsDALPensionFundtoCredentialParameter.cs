/*
 * Fills the parameters of a SqlCommand that writes one link record between a pension fund and a
 * credential, from either a typed DataSet row or a PensionFundtoCredential object. Both overloads
 * append @lngPK only for an Update, then the fund key, the credential key and the previous-year
 * link, in that order. Keys that are missing from the row are sent as 0, and zero keys on the
 * object are sent unchanged as 0, so both paths use 0 for an absent key. The command only gains
 * parameters here; its text is not touched.
 */
using System;
using IXVENOR.Datasets.Standard;
using IXVENOR.Lists.Table;
namespace IXVENOR
{
    /// <summary>
    /// Holds no state, so one instance can be shared across commands.
    /// </summary>
    class clsDALPensionFundtoCredentialParameter
    {
        /// <summary>
        /// Checks IsNull before each typed property, because reading a DBNull column through a
        /// typed row throws. Parameters are appended to rcmd.Parameters and never replaced. Returns
        /// true whenever it returns; any failure propagates as an exception.
        /// </summary>
        public bool SetParameter(ref System.Data.SqlClient.SqlCommand rcmd, dstPensionFundtoCredential.tblPensionFundtoCredentialRow vdrPensionFundtoCredential, clsEnum.enmSQLOperation venmSQLOperation)
        {
            bool bolSuccess = true;

            try
            {
                // Insert commands get no @lngPK, so their SQL must not use it; for an update, the
                // row's key selects the link to change.
                if (venmSQLOperation == clsEnum.enmSQLOperation.Update) 
                {
                    rcmd.Parameters.Add("@lngPK", System.Data.SqlDbType.Int).Value = vdrPensionFundtoCredential.lngPKPensionFundtoCredential;
                }
                
                if (vdrPensionFundtoCredential.IsNull("lngFKPensionFund")) 
                {
                    rcmd.Parameters.Add("@lngFKPensionFund", System.Data.SqlDbType.Int).Value = 0;
                }else
                {
                    rcmd.Parameters.Add("@lngFKPensionFund", System.Data.SqlDbType.Int).Value = vdrPensionFundtoCredential.lngFKPensionFund;
                }

                // Example: a row whose lngFKCredential holds DBNull yields @lngFKCredential = 0
                // rather than a database NULL.
                if (vdrPensionFundtoCredential.IsNull("lngFKCredential")) 
                {
                    rcmd.Parameters.Add("@lngFKCredential", System.Data.SqlDbType.Int).Value = 0;
                }else
                {
                    rcmd.Parameters.Add("@lngFKCredential", System.Data.SqlDbType.Int).Value = vdrPensionFundtoCredential.lngFKCredential;
                }

                // The previous-year link also falls back to 0 when it is DBNull.
                if (vdrPensionFundtoCredential.IsNull("lngFKPensionFundtoCredentialPreviousYear")) 
                {
                    rcmd.Parameters.Add("@lngFKPensionFundtoCredentialPreviousYear", System.Data.SqlDbType.Int).Value = 0;
                }else
                {
                    rcmd.Parameters.Add("@lngFKPensionFundtoCredentialPreviousYear", System.Data.SqlDbType.Int).Value = vdrPensionFundtoCredential.lngFKPensionFundtoCredentialPreviousYear;
                }

            }
            catch (System.Data.SqlClient.SqlException exSQL)
            {
                bolSuccess = false;
                throw exSQL;
            }
            catch (Exception ex)
            {
                bolSuccess = false;
                throw ex;
            }

            return bolSuccess;
        }


/// <summary>
/// The object carries plain ints, so there is no null to test; each 0 check binds the same property
/// in both branches, and a 0 key goes out as 0.
/// </summary>
public bool SetParameter(ref System.Data.SqlClient.SqlCommand rcmd, PensionFundtoCredential vobjPensionFundtoCredential, clsEnum.enmSQLOperation venmSQLOperation)
        {
            bool bolSuccess = true;

            try
            {
                if (venmSQLOperation == clsEnum.enmSQLOperation.Update)
                {
                    rcmd.Parameters.Add("@lngPK", System.Data.SqlDbType.Int).Value = vobjPensionFundtoCredential.lngPKPensionFundtoCredential;
                }


                // Example: lngFKPensionFund = 0 on the object sends @lngFKPensionFund = 0, which
                // matches the row overload's DBNull case.
                if (vobjPensionFundtoCredential.lngFKPensionFund == 0)
                {
                    rcmd.Parameters.Add("@lngFKPensionFund", System.Data.SqlDbType.Int).Value = vobjPensionFundtoCredential.lngFKPensionFund;
                }
                else
                {
                    rcmd.Parameters.Add("@lngFKPensionFund", System.Data.SqlDbType.Int).Value = vobjPensionFundtoCredential.lngFKPensionFund;
                }

                if (vobjPensionFundtoCredential.lngFKCredential == 0)
                {
                    rcmd.Parameters.Add("@lngFKCredential", System.Data.SqlDbType.Int).Value = vobjPensionFundtoCredential.lngFKCredential;
                }
                else
                {
                    rcmd.Parameters.Add("@lngFKCredential", System.Data.SqlDbType.Int).Value = vobjPensionFundtoCredential.lngFKCredential;
                }

                if (vobjPensionFundtoCredential.lngFKPensionFundtoCredentialPreviousYear == 0)
                {
                    rcmd.Parameters.Add("@lngFKPensionFundtoCredentialPreviousYear", System.Data.SqlDbType.Int).Value = vobjPensionFundtoCredential.lngFKPensionFundtoCredentialPreviousYear;
                }
                else
                {
                    rcmd.Parameters.Add("@lngFKPensionFundtoCredentialPreviousYear", System.Data.SqlDbType.Int).Value = vobjPensionFundtoCredential.lngFKPensionFundtoCredentialPreviousYear;
                }

            }
            catch (System.Data.SqlClient.SqlException exSQL)
            {
                bolSuccess = false;
                throw exSQL;
            }
            catch (Exception ex)
            {
                bolSuccess = false;
                throw ex;
            }

            // Reached only after all parameters are added, so the value is always true.
            return bolSuccess;
        }
    }
}
