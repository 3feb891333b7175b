/*
 * Fills a SqlCommand's parameter collection with one payment source's values, taken either from a
 * typed dataset row or from a list object. Both overloads add the same named parameters in the
 * same order, and add @lngPK only when the operation is Update. Missing values are sent as an
 * empty string or zero rather than as database NULL. Each overload either returns true or lets the
 * exception from a parameter call propagate to the caller.
 */
using System;
using System.Data.SqlClient;
using System.Data;
using IXVENOR.Datasets.Standard;

namespace IXVENOR
{
    /// <summary>
    /// Holds no state of its own, so each call only adds to the command passed in by reference, and
    /// calling it twice on one command adds every parameter twice.
    /// </summary>
    class clsDALPaymentSourceParameter
    {

        #region Set Parameter Values

        //001
        public bool SetParameter(ref SqlCommand rcmd, dstPaymentSource.tblPaymentSourceRow vdrPaymentSource, clsEnum.enmSQLOperation venmSQLOperation)
        {
            bool bolResult = true;
            try
            {


                // For insert or any other operation no key parameter is added, so the key comes
                // only from the row's lngPKPaymentSource when updating.
                if (venmSQLOperation == clsEnum.enmSQLOperation.Update)
                    rcmd.Parameters.Add("@lngPK", SqlDbType.Int).Value = vdrPaymentSource.lngPKPaymentSource;


                // IsNull checks the row's column for DBNull by name; reading the typed property of
                // a null column on a typed dataset row throws, so the check has to come first.
                if (vdrPaymentSource.IsNull("strPaymentSource"))
                    rcmd.Parameters.Add("@strPaymentSource", SqlDbType.NVarChar).Value = "";
                else
                    rcmd.Parameters.Add("@strPaymentSource", SqlDbType.NVarChar).Value = vdrPaymentSource.strPaymentSource;


                // A null integer column becomes 0, so a row with no company is written with
                // company 0, not NULL.
                if (vdrPaymentSource.IsNull("lngFKCompany"))
                    rcmd.Parameters.Add("@lngFKCompany", SqlDbType.Int).Value = 0;
                else
                    rcmd.Parameters.Add("@lngFKCompany", SqlDbType.Int).Value = vdrPaymentSource.lngFKCompany;


                if (vdrPaymentSource.IsNull("strNESTPaymentSourceReference"))
                    rcmd.Parameters.Add("@strNESTPaymentSourceReference", SqlDbType.NVarChar).Value = "";
                else
                    rcmd.Parameters.Add("@strNESTPaymentSourceReference", SqlDbType.NVarChar).Value = vdrPaymentSource.strNESTPaymentSourceReference;


                if (vdrPaymentSource.IsNull("lngenmPortalRowStatus"))
                    rcmd.Parameters.Add("@lngenmPortalRowStatus", SqlDbType.Int).Value = 0;
                else
                    rcmd.Parameters.Add("@lngenmPortalRowStatus", SqlDbType.Int).Value = vdrPaymentSource.lngenmPortalRowStatus;


                if (vdrPaymentSource.IsNull("lngWPKPaymentSource"))
                    rcmd.Parameters.Add("@lngWPKPaymentSource", SqlDbType.Int).Value = 0;
                else
                    rcmd.Parameters.Add("@lngWPKPaymentSource", SqlDbType.Int).Value = vdrPaymentSource.lngWPKPaymentSource;


                if (vdrPaymentSource.IsNull("lngFKPaymentSourcePreviousYear"))
                    rcmd.Parameters.Add("@lngFKPaymentSourcePreviousYear", SqlDbType.Int).Value = 0;
                else
                    rcmd.Parameters.Add("@lngFKPaymentSourcePreviousYear", SqlDbType.Int).Value = vdrPaymentSource.lngFKPaymentSourcePreviousYear;


                if (vdrPaymentSource.IsNull("lngenmPortalStatus"))
                    rcmd.Parameters.Add("@lngenmPortalStatus", SqlDbType.Int).Value = 0;
                else
                    rcmd.Parameters.Add("@lngenmPortalStatus", SqlDbType.Int).Value = vdrPaymentSource.lngenmPortalStatus;


                // This identifier is sent as VarChar, unlike the other text values, which are
                // NVarChar.
                if (vdrPaymentSource.IsNull("strID"))
                    rcmd.Parameters.Add("@strID", SqlDbType.VarChar).Value = "";
                else
                    rcmd.Parameters.Add("@strID", SqlDbType.VarChar).Value = vdrPaymentSource.strID;


            }
            catch (SqlException ex)
            {
                // Both catch blocks rethrow, so a call either returns true or ends in an
                // exception.
                bolResult = false;
                throw ex;
            }
            catch (Exception ex)
            {
                bolResult = false;
                throw ex;
            }
            return bolResult;
        }

        //002
        public bool SetParameter(ref SqlCommand rcmd, IXVENOR.Lists.Table.PaymentSource vobjPaymentSource, clsEnum.enmSQLOperation venmSQLOperation)
        {
            bool bolResult = true;
            try
            {


                // Same mapping as the row overload, but reads plain object members, so there is no
                // column lookup by name.
                if (venmSQLOperation == clsEnum.enmSQLOperation.Update)
                    rcmd.Parameters.Add("@lngPK", SqlDbType.Int).Value = vobjPaymentSource.lngPKPaymentSource;


                // Only the string members are checked for null here, and a null string becomes ""
                // exactly as in the row overload.
                if (vobjPaymentSource.strPaymentSource == null)
                    rcmd.Parameters.Add("@strPaymentSource", SqlDbType.NVarChar).Value = "";
                else
                    rcmd.Parameters.Add("@strPaymentSource", SqlDbType.NVarChar).Value = vobjPaymentSource.strPaymentSource;


                // The integer members are added without any null test, so their current values, 0
                // by default, are sent as they are.
                rcmd.Parameters.Add("@lngFKCompany", SqlDbType.Int).Value = vobjPaymentSource.lngFKCompany;


                if (vobjPaymentSource.strNESTPaymentSourceReference == null)
                    rcmd.Parameters.Add("@strNESTPaymentSourceReference", SqlDbType.NVarChar).Value = "";
                else
                    rcmd.Parameters.Add("@strNESTPaymentSourceReference", SqlDbType.NVarChar).Value = vobjPaymentSource.strNESTPaymentSourceReference;


                rcmd.Parameters.Add("@lngenmPortalRowStatus", SqlDbType.Int).Value = vobjPaymentSource.lngenmPortalRowStatus;


                rcmd.Parameters.Add("@lngWPKPaymentSource", SqlDbType.Int).Value = vobjPaymentSource.lngWPKPaymentSource;


                rcmd.Parameters.Add("@lngFKPaymentSourcePreviousYear", SqlDbType.Int).Value = vobjPaymentSource.lngFKPaymentSourcePreviousYear;


                rcmd.Parameters.Add("@lngenmPortalStatus", SqlDbType.Int).Value = vobjPaymentSource.lngenmPortalStatus;


                // strID uses VarChar here too, keeping both overloads' parameter types matched.
                if (vobjPaymentSource.strID == null)
                    rcmd.Parameters.Add("@strID", SqlDbType.VarChar).Value = "";
                else
                    rcmd.Parameters.Add("@strID", SqlDbType.VarChar).Value = vobjPaymentSource.strID;


            }
            catch (SqlException ex)
            {
                bolResult = false;
                throw ex;
            }
            catch (Exception ex)
            {
                bolResult = false;
                throw ex;
            }
            return bolResult;
        }
        #endregion Set Parameter Values
    }
}
