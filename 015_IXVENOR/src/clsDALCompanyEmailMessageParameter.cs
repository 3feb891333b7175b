/*
 * Fills a caller-supplied SqlCommand with the integer parameters for a company email message
 * record, taking the values either from a typed dataset row or from a CompanyEmailMessage object.
 * Both overloads add the same named parameters in the same order, so either source can feed the
 * same command text. The key parameter is added only for updates, and the method returns true or
 * throws.
 */
using System;
using System.Data;
using System.Data.SqlClient;
using IXVENOR.Datasets.Standard;
using IXVENOR.Lists.Table;

namespace IXVENOR
{
    class clsDALCompanyEmailMessageParameter
    {
        /// <summary>
        /// Appends parameters to the existing collection without clearing it, so the command should
        /// arrive without these parameters already added.
        /// </summary>
        public Boolean SetParameter(ref SqlCommand rcmd, dstCompanyEmailMessage.tblCompanyEmailMessageRow vdrCompanyEmailMessage, clsEnum.enmSQLOperation venmSQLOperation)
        {
            Boolean _blnResult = true;
            try
            {
                // Only updates carry @lngPK; for any other operation the key is left out, so the
                // command text for those operations must not expect it.
                if (venmSQLOperation == clsEnum.enmSQLOperation.Update)
                {
                    rcmd.Parameters.Add("@lngPK", SqlDbType.Int).Value = vdrCompanyEmailMessage.lngPKCompanyEmailMessage;
                }

                // A null column is sent as 0 rather than DBNull, so a row with no company gives
                // @lngFKCompany = 0 and the database sees 0 instead of a missing value.
                if (vdrCompanyEmailMessage.IsNull("lngFKCompany"))
                {
                    rcmd.Parameters.Add("@lngFKCompany", SqlDbType.Int).Value = 0;
                }
                else
                {
                    rcmd.Parameters.Add("@lngFKCompany", SqlDbType.Int).Value = vdrCompanyEmailMessage.lngFKCompany;
                }

                if (vdrCompanyEmailMessage.IsNull("lngFKEmailMessage"))
                {
                    rcmd.Parameters.Add("@lngFKEmailMessage", SqlDbType.Int).Value = 0;
                }
                else
                {
                    rcmd.Parameters.Add("@lngFKEmailMessage", SqlDbType.Int).Value = vdrCompanyEmailMessage.lngFKEmailMessage;
                }

                if (vdrCompanyEmailMessage.IsNull("lngenmRecipient"))
                {
                    rcmd.Parameters.Add("@lngenmRecipient", SqlDbType.Int).Value = 0;
                }
                else
                {
                    rcmd.Parameters.Add("@lngenmRecipient", SqlDbType.Int).Value = vdrCompanyEmailMessage.lngenmRecipient;
                }

                if (vdrCompanyEmailMessage.IsNull("lngenmFeatureAction"))
                {
                    rcmd.Parameters.Add("@lngenmFeatureAction", SqlDbType.Int).Value = 0;
                }
                else
                {
                    rcmd.Parameters.Add("@lngenmFeatureAction", SqlDbType.Int).Value = vdrCompanyEmailMessage.lngenmFeatureAction;
                }

                // The same null-to-0 rule holds here, so a record with no previous-year link is
                // written with 0 in that column.
                if (vdrCompanyEmailMessage.IsNull("lngFKCompanyEmailMessagePreviousYear"))
                {
                    rcmd.Parameters.Add("@lngFKCompanyEmailMessagePreviousYear", SqlDbType.Int).Value = 0;
                }
                else
                {
                    rcmd.Parameters.Add("@lngFKCompanyEmailMessagePreviousYear", SqlDbType.Int).Value = vdrCompanyEmailMessage.lngFKCompanyEmailMessagePreviousYear;
                }
            }
            catch (SqlException _oSQLEx)
            {
                _blnResult = false;
                throw _oSQLEx;
            }
            catch (Exception _oEx)
            {
                _blnResult = false;
                throw _oEx;
            }

            return _blnResult;
        }
        /// <summary>
        /// The object overload has no null checks: each property value is passed as it stands,
        /// including any default the object holds.
        /// </summary>
        public Boolean SetParameter(ref SqlCommand rcmd, CompanyEmailMessage vobjCompanyEmailMessage, clsEnum.enmSQLOperation venmSQLOperation)
        {
            Boolean _blnResult = true;
            try
            {
                // The update key rule matches the row overload, so both overloads give an update
                // command the same parameter set.
                if (venmSQLOperation == clsEnum.enmSQLOperation.Update)
                {
                    rcmd.Parameters.Add("@lngPK", SqlDbType.Int).Value = vobjCompanyEmailMessage.lngPKCompanyEmailMessage;
                }

                rcmd.Parameters.Add("@lngFKCompany", SqlDbType.Int).Value = vobjCompanyEmailMessage.lngFKCompany;

                rcmd.Parameters.Add("@lngFKEmailMessage", SqlDbType.Int).Value = vobjCompanyEmailMessage.lngFKEmailMessage;

                rcmd.Parameters.Add("@lngenmRecipient", SqlDbType.Int).Value = vobjCompanyEmailMessage.lngenmRecipient;

                rcmd.Parameters.Add("@lngenmFeatureAction", SqlDbType.Int).Value = vobjCompanyEmailMessage.lngenmFeatureAction;

                // Unlike the row overload, nothing is mapped to 0 here; the property value goes to
                // the database as it stands.
                rcmd.Parameters.Add("@lngFKCompanyEmailMessagePreviousYear", SqlDbType.Int).Value = vobjCompanyEmailMessage.lngFKCompanyEmailMessagePreviousYear;
            }
            catch (SqlException _oSQLEx)
            {
                _blnResult = false;
                throw _oSQLEx;
            }
            catch (Exception _oEx)
            {
                _blnResult = false;
                throw _oEx;
            }

            return _blnResult;
        }
    }
}
