/*
 * Copies one portal user row from a typed dataset into the parameters of a SQL command, so that
 * the caller can run an insert or update with it. The caller's command is extended in place. A key
 * parameter is added only for updates. Each nullable column is checked by name and replaced with a
 * fixed default (0, an empty string or a shared default date), so no parameter is ever sent as
 * DBNull.
 */
using System;
using System.Data.SqlClient;
using System.Data;
using IxneRex.Datasets.Standard; 

namespace IxneRex
{
    /// <summary>
    /// The class holds no fields, so one instance can fill any number of commands.
    /// </summary>
    class clsDALPortalUserParameter
    {
        #region "SetParameter"
        /// <summary>
        /// Parameters are appended to whatever rcmd already holds. Calling this twice on the same
        /// command therefore adds each name twice, so the caller should give it a fresh command
        /// whose SQL text uses exactly these parameter names.
        /// </summary>
        public bool SetParameter(ref SqlCommand rcmd, dstPortalUser.tblPortalUserRow vdrPortalUser, clsEnum.enmSQLOperation venmSQLOperation)
        {


            bool blnResult = true;

            try
            {

                // Only the Update operation receives @lngWPK. For any other operation value the
                // command gets no key parameter.
                if (venmSQLOperation == clsEnum.enmSQLOperation.Update)
                {
                    rcmd.Parameters.Add("@lngWPK", SqlDbType.BigInt).Value = vdrPortalUser.lngWPKPortalUser;
                    

                }
                 // IsNull is checked before the typed property is read, because a typed dataset
                 // property throws on DBNull. For example, a row whose lngWFKPortalRegistration is
                 // DBNull sends 0 to the database.
                 if (vdrPortalUser.IsNull("lngWFKPortalRegistration")) {
                    rcmd.Parameters.Add("@lngWFKPortalRegistration", SqlDbType.BigInt).Value = 0;
                 }else{
                    rcmd.Parameters.Add("@lngWFKPortalRegistration", SqlDbType.BigInt).Value = vdrPortalUser.lngWFKPortalRegistration;
                 
                 }
                 // A null string column is sent as "". After saving, a missing value and an empty
                 // one look the same in the database.
                 if (vdrPortalUser.IsNull("strEmailAddress")) {
                    rcmd.Parameters.Add("@strEmailAddress", SqlDbType.NVarChar).Value = "";
                 }else{
                    rcmd.Parameters.Add("@strEmailAddress", SqlDbType.NVarChar).Value = vdrPortalUser.strEmailAddress;
                 
                 }
                 if (vdrPortalUser.IsNull("strPassword")) {
                    rcmd.Parameters.Add("@strPassword", SqlDbType.NVarChar).Value = "";
                 }else{
                    rcmd.Parameters.Add("@strPassword", SqlDbType.NVarChar).Value = vdrPortalUser.strPassword;
                 
                 }
                 if (vdrPortalUser.IsNull("strMobileNumber")) {
                    rcmd.Parameters.Add("@strMobileNumber", SqlDbType.NVarChar).Value = "";
                 }else{
                    rcmd.Parameters.Add("@strMobileNumber", SqlDbType.NVarChar).Value = vdrPortalUser.strMobileNumber;
                 
                 }
                 if (vdrPortalUser.IsNull("strEmailConfirmationHash")) {
                    rcmd.Parameters.Add("@strEmailConfirmationHash", SqlDbType.NVarChar).Value = "";
                 }else{
                    rcmd.Parameters.Add("@strEmailConfirmationHash", SqlDbType.NVarChar).Value = vdrPortalUser.strEmailConfirmationHash;
                 
                 }
                 // Unlike the BigInt key columns, this value and @lngenmRole are sent as Int.
                 if (vdrPortalUser.IsNull("lngEmailConfirmed")) {
                    rcmd.Parameters.Add("@lngEmailConfirmed", SqlDbType.Int).Value = 0;
                 }else{
                    rcmd.Parameters.Add("@lngEmailConfirmed", SqlDbType.Int).Value = vdrPortalUser.lngEmailConfirmed;
                 
                 }
                 if (vdrPortalUser.IsNull("strForename")) {
                    rcmd.Parameters.Add("@strForename", SqlDbType.NVarChar).Value = "";
                 }else{
                    rcmd.Parameters.Add("@strForename", SqlDbType.NVarChar).Value = vdrPortalUser.strForename;
                 
                 }
                 if (vdrPortalUser.IsNull("strSurname")) {
                    rcmd.Parameters.Add("@strSurname", SqlDbType.NVarChar).Value = "";
                 }else{
                    rcmd.Parameters.Add("@strSurname", SqlDbType.NVarChar).Value = vdrPortalUser.strSurname;
                 
                 }
                 if (vdrPortalUser.IsNull("strSessionToken")) {
                    rcmd.Parameters.Add("@strSessionToken", SqlDbType.NVarChar).Value = "";
                 }else{
                    rcmd.Parameters.Add("@strSessionToken", SqlDbType.NVarChar).Value = vdrPortalUser.strSessionToken;
                 
                 }
                 if (vdrPortalUser.IsNull("lngenmRole")) {
                    rcmd.Parameters.Add("@lngenmRole", SqlDbType.Int).Value = 0;
                 }else{
                    rcmd.Parameters.Add("@lngenmRole", SqlDbType.Int).Value = vdrPortalUser.lngenmRole;
                 
                 }
                 // A missing creation date is sent as the shared value from
                 // clsDefaultColumnValues, not as the current time.
                 if (vdrPortalUser.IsNull("dtmCreated")) {
                    rcmd.Parameters.Add("@dtmCreated", SqlDbType.DateTime).Value = clsDefaultColumnValues.dtm_DEFAULT_VALUE;
                 }else{
                    rcmd.Parameters.Add("@dtmCreated", SqlDbType.DateTime).Value = vdrPortalUser.dtmCreated;
                 
                 }
            }
            catch (SqlException e)
            {
                // Both handlers rethrow after setting the flag, so a caller never receives false.
                blnResult = false;
                throw e;
            }
            catch (Exception e)
            {
                blnResult = false;
                throw e;
            }

            // This returns true whenever the method returns normally. Any failure reaches the
            // caller as the rethrown exception.
            return blnResult;
        }
        #endregion "SetParameter"

    }
}
