/*
 * Adds the fields of an FBI registration record to a SQL command's parameters, taking them either
 * from a typed dataset row or from a plain FBIRegistration object. Both overloads add @lngPK only
 * for an Update, then the same fourteen field parameters in the same order. Missing text values
 * become an empty string in both overloads, and in the row overload missing integer values become
 * 0. The caller supplies a command already set up with its text, and the methods only append
 * parameters without clearing any that are already there. Every exception is rethrown, so a call
 * that returns always returns true.
 */
using System;
using System.Data.SqlClient;
using IXVENOR.Datasets.Standard;
using IXVENOR.Lists.Table;

namespace IXVENOR
{
    /// <summary>
    /// Has no fields, so a single instance can fill any number of commands, one call per command.
    /// </summary>
    class clsDALFBIRegistrationParameter
    {
        /// <summary>
        /// Binds a typed tblFBIRegistration row. Each column is checked with DataRow.IsNull before
        /// its typed property is read, because reading a typed property on a null column throws
        /// instead of returning null. The command comes in by ref, but only its Parameters
        /// collection is changed.
        /// </summary>
        public bool SetParameter(ref SqlCommand rcmd, dstFBIRegistration.tblFBIRegistrationRow vdrFBIRegistration, clsEnum.enmSQLOperation venmSQLOperation)
        {
            // Set to false only just before an exception is rethrown, so it never reaches the
            // caller as false.
            bool isSucess = true;
            try
            {
                // The primary key is bound only for an Update, so command text for any other
                // operation must not refer to @lngPK.
                if (venmSQLOperation == clsEnum.enmSQLOperation.Update)
                {
                    rcmd.Parameters.Add("@lngPK", System.Data.SqlDbType.Int).Value = vdrFBIRegistration.lngPKFBIRegistration;
                }

                // The column is looked up by its name as a string, so this string must match the
                // dataset column exactly or the lookup fails at run time.
                if (vdrFBIRegistration.IsNull("lngFKContact"))
                {
                    // Example: a row whose lngFKContact is DBNull sends @lngFKContact = 0 instead
                    // of a database null.
                    rcmd.Parameters.Add("@lngFKContact", System.Data.SqlDbType.Int).Value = 0;
                }
                else
                {
                    rcmd.Parameters.Add("@lngFKContact", System.Data.SqlDbType.Int).Value = vdrFBIRegistration.lngFKContact;
                }
                // Text columns follow the same pattern with "" as the substitute. No size is given
                // for the NVarChar parameters, so the length is taken from the value that is
                // bound.
                if (vdrFBIRegistration.IsNull("strSenderId"))
                {
                    rcmd.Parameters.Add("@strSenderId", System.Data.SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strSenderId", System.Data.SqlDbType.NVarChar).Value = vdrFBIRegistration.strSenderId;
                }
                // The column name and the parameter name use the same spelling, and both must
                // match the dataset and the command text as written.
                if (vdrFBIRegistration.IsNull("strAuthenicationValue"))
                {
                    rcmd.Parameters.Add("@strAuthenicationValue", System.Data.SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strAuthenicationValue", System.Data.SqlDbType.NVarChar).Value = vdrFBIRegistration.strAuthenicationValue;
                }
                if (vdrFBIRegistration.IsNull("strEmailAddress"))
                {
                    rcmd.Parameters.Add("@strEmailAddress", System.Data.SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strEmailAddress", System.Data.SqlDbType.NVarChar).Value = vdrFBIRegistration.strEmailAddress;
                }
                if (vdrFBIRegistration.IsNull("strAgentID"))
                {
                    rcmd.Parameters.Add("@strAgentID", System.Data.SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strAgentID", System.Data.SqlDbType.NVarChar).Value = vdrFBIRegistration.strAgentID;
                }
                if (vdrFBIRegistration.IsNull("strCompany"))
                {
                    rcmd.Parameters.Add("@strCompany", System.Data.SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strCompany", System.Data.SqlDbType.NVarChar).Value = vdrFBIRegistration.strCompany;
                }
                if (vdrFBIRegistration.IsNull("strAgentAddressLine1"))
                {
                    rcmd.Parameters.Add("@strAgentAddressLine1", System.Data.SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strAgentAddressLine1", System.Data.SqlDbType.NVarChar).Value = vdrFBIRegistration.strAgentAddressLine1;
                }
                if (vdrFBIRegistration.IsNull("strAgentAddressLine2"))
                {
                    rcmd.Parameters.Add("@strAgentAddressLine2", System.Data.SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strAgentAddressLine2", System.Data.SqlDbType.NVarChar).Value = vdrFBIRegistration.strAgentAddressLine2;
                }
                if (vdrFBIRegistration.IsNull("strAgentAddressLine3"))
                {
                    rcmd.Parameters.Add("@strAgentAddressLine3", System.Data.SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strAgentAddressLine3", System.Data.SqlDbType.NVarChar).Value = vdrFBIRegistration.strAgentAddressLine3;
                }
                if (vdrFBIRegistration.IsNull("strAgentAddressLine4"))
                {
                    rcmd.Parameters.Add("@strAgentAddressLine4", System.Data.SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strAgentAddressLine4", System.Data.SqlDbType.NVarChar).Value = vdrFBIRegistration.strAgentAddressLine4;
                }
                if (vdrFBIRegistration.IsNull("strAgentPostCode"))
                {
                    rcmd.Parameters.Add("@strAgentPostCode", System.Data.SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strAgentPostCode", System.Data.SqlDbType.NVarChar).Value = vdrFBIRegistration.strAgentPostCode;
                }
                if (vdrFBIRegistration.IsNull("strAgentCountry"))
                {
                    rcmd.Parameters.Add("@strAgentCountry", System.Data.SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strAgentCountry", System.Data.SqlDbType.NVarChar).Value = vdrFBIRegistration.strAgentCountry;
                }
                // As with the other text fields, a null currency is sent as "" rather than as a
                // database null.
                if (vdrFBIRegistration.IsNull("strDefaultCurrency"))
                {
                    rcmd.Parameters.Add("@strDefaultCurrency", System.Data.SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strDefaultCurrency", System.Data.SqlDbType.NVarChar).Value = vdrFBIRegistration.strDefaultCurrency;
                }
                // Integer foreign keys use 0 as the substitute, the same as @lngFKContact.
                if (vdrFBIRegistration.IsNull("lngFKLUSender"))
                {
                    rcmd.Parameters.Add("@lngFKLUSender", System.Data.SqlDbType.Int).Value = 0;
                }
                else
                {
                    rcmd.Parameters.Add("@lngFKLUSender", System.Data.SqlDbType.Int).Value = vdrFBIRegistration.lngFKLUSender;
                }
                // A registration with no previous-year link is sent with
                // @lngFKFBIRegistrationPreviousYear = 0.
                if (vdrFBIRegistration.IsNull("lngFKFBIRegistrationPreviousYear"))
                {
                    rcmd.Parameters.Add("@lngFKFBIRegistrationPreviousYear", System.Data.SqlDbType.Int).Value = 0;
                }
                else
                {
                    rcmd.Parameters.Add("@lngFKFBIRegistrationPreviousYear", System.Data.SqlDbType.Int).Value = vdrFBIRegistration.lngFKFBIRegistrationPreviousYear;
                }
            }
            catch (SqlException sqlex)
            {
                // Clearing the flag has no effect on the result, because the exception is rethrown
                // at once and the return statement is never reached.
                isSucess = false;
                throw sqlex;
            }
            catch (Exception ex)
            {
                // Any other exception, for example from a DataRow column lookup, is handled the
                // same way: the flag is cleared and the exception is rethrown.
                isSucess = false;
                throw ex;
            }
            // This is reached only when every parameter was added without an exception, so the
            // value here is always true.
            return isSucess;
        }
        /// <summary>
        /// Binds the same parameter set from an FBIRegistration object. Text properties are checked
        /// against null instead of with IsNull. The three integer properties are bound as they are,
        /// with no substitution.
        /// </summary>
        public bool SetParameter(ref SqlCommand rcmd, FBIRegistration vobjFBIRegistration, clsEnum.enmSQLOperation venmSQLOperation)
        {
            bool isSucess = true;
            try
            {
                // As in the row overload, @lngPK is added first, and only for an Update.
                if (venmSQLOperation == clsEnum.enmSQLOperation.Update)
                {
                    rcmd.Parameters.Add("@lngPK", System.Data.SqlDbType.Int).Value = vobjFBIRegistration.lngPKFBIRegistration;
                }

                // Assigned with no check, so whatever lngFKContact holds is sent unchanged. Unlike
                // the row overload, no 0 is put in its place.
                rcmd.Parameters.Add("@lngFKContact", System.Data.SqlDbType.Int).Value = vobjFBIRegistration.lngFKContact;
                // A null string property is replaced by "". A non-null value, including an empty
                // string, is passed through as it is.
                if (vobjFBIRegistration.strSenderId == null)
                {
                    rcmd.Parameters.Add("@strSenderId", System.Data.SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strSenderId", System.Data.SqlDbType.NVarChar).Value = vobjFBIRegistration.strSenderId;
                }
                if (vobjFBIRegistration.strAuthenicationValue == null)
                {
                    rcmd.Parameters.Add("@strAuthenicationValue", System.Data.SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strAuthenicationValue", System.Data.SqlDbType.NVarChar).Value = vobjFBIRegistration.strAuthenicationValue;
                }
                if (vobjFBIRegistration.strEmailAddress == null)
                {
                    rcmd.Parameters.Add("@strEmailAddress", System.Data.SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strEmailAddress", System.Data.SqlDbType.NVarChar).Value = vobjFBIRegistration.strEmailAddress;
                }
                if (vobjFBIRegistration.strAgentID == null)
                {
                    rcmd.Parameters.Add("@strAgentID", System.Data.SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strAgentID", System.Data.SqlDbType.NVarChar).Value = vobjFBIRegistration.strAgentID;
                }
                if (vobjFBIRegistration.strCompany == null)
                {
                    rcmd.Parameters.Add("@strCompany", System.Data.SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strCompany", System.Data.SqlDbType.NVarChar).Value = vobjFBIRegistration.strCompany;
                }
                // Each address line is checked for null separately, the same way as in the row
                // overload.
                if (vobjFBIRegistration.strAgentAddressLine1 == null)
                {
                    rcmd.Parameters.Add("@strAgentAddressLine1", System.Data.SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strAgentAddressLine1", System.Data.SqlDbType.NVarChar).Value = vobjFBIRegistration.strAgentAddressLine1;
                }
                if (vobjFBIRegistration.strAgentAddressLine2 == null)
                {
                    rcmd.Parameters.Add("@strAgentAddressLine2", System.Data.SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strAgentAddressLine2", System.Data.SqlDbType.NVarChar).Value = vobjFBIRegistration.strAgentAddressLine2;
                }
                if (vobjFBIRegistration.strAgentAddressLine3 == null)
                {
                    rcmd.Parameters.Add("@strAgentAddressLine3", System.Data.SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strAgentAddressLine3", System.Data.SqlDbType.NVarChar).Value = vobjFBIRegistration.strAgentAddressLine3;
                }
                if (vobjFBIRegistration.strAgentAddressLine4 == null)
                {
                    rcmd.Parameters.Add("@strAgentAddressLine4", System.Data.SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strAgentAddressLine4", System.Data.SqlDbType.NVarChar).Value = vobjFBIRegistration.strAgentAddressLine4;
                }
                if (vobjFBIRegistration.strAgentPostCode == null)
                {
                    rcmd.Parameters.Add("@strAgentPostCode", System.Data.SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strAgentPostCode", System.Data.SqlDbType.NVarChar).Value = vobjFBIRegistration.strAgentPostCode;
                }
                if (vobjFBIRegistration.strAgentCountry == null)
                {
                    rcmd.Parameters.Add("@strAgentCountry", System.Data.SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strAgentCountry", System.Data.SqlDbType.NVarChar).Value = vobjFBIRegistration.strAgentCountry;
                }
                if (vobjFBIRegistration.strDefaultCurrency == null)
                {
                    rcmd.Parameters.Add("@strDefaultCurrency", System.Data.SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strDefaultCurrency", System.Data.SqlDbType.NVarChar).Value = vobjFBIRegistration.strDefaultCurrency;
                }
                // Both remaining integer keys are bound directly from the object, with no
                // substitute value.
                rcmd.Parameters.Add("@lngFKLUSender", System.Data.SqlDbType.Int).Value = vobjFBIRegistration.lngFKLUSender;
                rcmd.Parameters.Add("@lngFKFBIRegistrationPreviousYear", System.Data.SqlDbType.Int).Value = vobjFBIRegistration.lngFKFBIRegistrationPreviousYear;
            }
            catch (SqlException sqlex)
            {
                // Same handling as the row overload: the flag is cleared and the exception goes on
                // to the caller.
                isSucess = false;
                throw sqlex;
            }
            catch (Exception ex)
            {
                isSucess = false;
                throw ex;
            }
            // As in the other overload, a normal return always yields true.
            return isSucess;
        }
    }
}
