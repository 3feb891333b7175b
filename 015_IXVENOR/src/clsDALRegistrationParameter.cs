/*
 * Copies one registration record into the parameter collection of a SqlCommand, taking it either
 * from a typed dataset row or from a Lists.Table.Registration object. Both SetParameter overloads
 * add the same named parameters with the same SQL types, and add @lngPK before them only when the
 * operation is Update. The row overload replaces every DBNull column with an empty string, 0 or
 * clsDefaultColumnValues.dtm_DEFAULT_VALUE, so no null comes from it. The object overload replaces
 * only null strings. Neither overload opens a connection or executes the command.
 */
using System;

using System.Data.SqlClient;

namespace IXVENOR
{
    /// <summary>
    /// Has no fields, so one instance can fill any number of commands. Each call only appends to
    /// the command it is handed.
    /// </summary>
    internal class clsDALRegistrationParameter
    {
        /// <summary>
        /// Works through the row one column at a time. It asks IsNull with the column name before
        /// reading each typed property, because a generated typed row throws when such a property
        /// is read from a DBNull column. Each call appends new parameters, so a command filled
        /// twice carries every name twice.
        /// </summary>
        public bool SetParameter(ref SqlCommand rcmd, Datasets.Standard.dstRegistration.tblRegistrationRow vdrRegistration, clsEnum.enmSQLOperation venmSQLOperation)
        {
            // Becomes false only inside the catch blocks, and both of them rethrow.
            bool blnSuccess = true;

            try
            {
                // Only Update binds the key. For Insert or any other operation the command gets no
                // @lngPK, so its SQL text must not refer to that name.
                if ((venmSQLOperation == clsEnum.enmSQLOperation.Update))
                {
                    rcmd.Parameters.Add("@lngPK", System.Data.SqlDbType.Int).Value = vdrRegistration.lngPKRegistration;
                }


                // Example: a row whose strRegistrationName is DBNull gets @strRegistrationName =
                // "", so a missing name and an empty name reach the database the same way.
                if ((vdrRegistration.IsNull("strRegistrationName")))
                {
                    rcmd.Parameters.Add("@strRegistrationName", System.Data.SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strRegistrationName", System.Data.SqlDbType.NVarChar).Value = vdrRegistration.strRegistrationName;
                }


                if ((vdrRegistration.IsNull("strRegistrationCompany")))
                {
                    rcmd.Parameters.Add("@strRegistrationCompany", System.Data.SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strRegistrationCompany", System.Data.SqlDbType.NVarChar).Value = vdrRegistration.strRegistrationCompany;
                }


                if ((vdrRegistration.IsNull("strRegistrationPINGroup1")))
                {
                    rcmd.Parameters.Add("@strRegistrationPINGroup1", System.Data.SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strRegistrationPINGroup1", System.Data.SqlDbType.NVarChar).Value = vdrRegistration.strRegistrationPINGroup1;
                }


                if ((vdrRegistration.IsNull("strRegistrationPINGroup2")))
                {
                    rcmd.Parameters.Add("@strRegistrationPINGroup2", System.Data.SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strRegistrationPINGroup2", System.Data.SqlDbType.NVarChar).Value = vdrRegistration.strRegistrationPINGroup2;
                }


                if ((vdrRegistration.IsNull("strRegistrationPINGroup3")))
                {
                    rcmd.Parameters.Add("@strRegistrationPINGroup3", System.Data.SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strRegistrationPINGroup3", System.Data.SqlDbType.NVarChar).Value = vdrRegistration.strRegistrationPINGroup3;
                }


                if ((vdrRegistration.IsNull("strRegistrationPINGroup4")))
                {
                    rcmd.Parameters.Add("@strRegistrationPINGroup4", System.Data.SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strRegistrationPINGroup4", System.Data.SqlDbType.NVarChar).Value = vdrRegistration.strRegistrationPINGroup4;
                }


                // A missing expiry date is bound as the shared sentinel from
                // clsDefaultColumnValues rather than DBNull. The stored value then equals that
                // constant whenever the row had no date.
                if ((vdrRegistration.IsNull("dtmLicenseExpiryDate")))
                {
                    rcmd.Parameters.Add("@dtmLicenseExpiryDate", System.Data.SqlDbType.DateTime).Value = clsDefaultColumnValues.dtm_DEFAULT_VALUE;
                }
                else
                {
                    rcmd.Parameters.Add("@dtmLicenseExpiryDate", System.Data.SqlDbType.DateTime).Value = vdrRegistration.dtmLicenseExpiryDate;
                }


                // A missing previous-year link is bound as 0 instead of DBNull.
                if ((vdrRegistration.IsNull("lngFKRegistrationPreviousYear")))
                {
                    rcmd.Parameters.Add("@lngFKRegistrationPreviousYear", System.Data.SqlDbType.Int).Value = 0;
                }
                else
                {
                    rcmd.Parameters.Add("@lngFKRegistrationPreviousYear", System.Data.SqlDbType.Int).Value = vdrRegistration.lngFKRegistrationPreviousYear;
                }

            }
            catch (System.Data.SqlClient.SqlException SQEx)
            {
                // Both handlers set the flag and rethrow. Any failure, such as a column name the
                // row's table lacks, leaves the method by exception, so a caller never receives
                // false.
                blnSuccess = false;
                throw SQEx;
            }
            catch (Exception ex)
            {
                blnSuccess = false;
                throw ex;
            }
            return blnSuccess;

        }

        /// <summary>
        /// Uses the same parameter names, SQL types and order as the row overload, but reads a
        /// plain object. Only the strings get a fallback; the date and the previous-year key are
        /// bound exactly as the object holds them.
        /// </summary>
        public bool SetParameter(ref SqlCommand rcmd, Lists.Table.Registration vobjRegistration, clsEnum.enmSQLOperation venmSQLOperation)
        {
            bool blnSuccess = true;

            try
            {
                if ((venmSQLOperation == clsEnum.enmSQLOperation.Update))
                {
                    rcmd.Parameters.Add("@lngPK", System.Data.SqlDbType.Int).Value = vobjRegistration.lngPKRegistration;
                }


                // A null string becomes "", which matches what the row overload sends for a DBNull
                // column.
                if ((vobjRegistration.strRegistrationName == null))
                {
                    rcmd.Parameters.Add("@strRegistrationName", System.Data.SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strRegistrationName", System.Data.SqlDbType.NVarChar).Value = vobjRegistration.strRegistrationName;
                }


                if ((vobjRegistration.strRegistrationCompany == null))
                {
                    rcmd.Parameters.Add("@strRegistrationCompany", System.Data.SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strRegistrationCompany", System.Data.SqlDbType.NVarChar).Value = vobjRegistration.strRegistrationCompany;
                }


                if ((vobjRegistration.strRegistrationPINGroup1 == null))
                {
                    rcmd.Parameters.Add("@strRegistrationPINGroup1", System.Data.SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strRegistrationPINGroup1", System.Data.SqlDbType.NVarChar).Value = vobjRegistration.strRegistrationPINGroup1;
                }


                if ((vobjRegistration.strRegistrationPINGroup2 == null))
                {
                    rcmd.Parameters.Add("@strRegistrationPINGroup2", System.Data.SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strRegistrationPINGroup2", System.Data.SqlDbType.NVarChar).Value = vobjRegistration.strRegistrationPINGroup2;
                }


                if ((vobjRegistration.strRegistrationPINGroup3 == null))
                {
                    rcmd.Parameters.Add("@strRegistrationPINGroup3", System.Data.SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strRegistrationPINGroup3", System.Data.SqlDbType.NVarChar).Value = vobjRegistration.strRegistrationPINGroup3;
                }


                if ((vobjRegistration.strRegistrationPINGroup4 == null))
                {
                    rcmd.Parameters.Add("@strRegistrationPINGroup4", System.Data.SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strRegistrationPINGroup4", System.Data.SqlDbType.NVarChar).Value = vobjRegistration.strRegistrationPINGroup4;
                }


                // Both branches bind the stored date. A value equal to
                // clsDefaultColumnValues.dtm_DEFAULT_VALUE therefore reaches the command as that
                // constant, the same value the row overload uses for a null date.
                if ((vobjRegistration.dtmLicenseExpiryDate == clsDefaultColumnValues.dtm_DEFAULT_VALUE))
                {
                    rcmd.Parameters.Add("@dtmLicenseExpiryDate", System.Data.SqlDbType.DateTime).Value = vobjRegistration.dtmLicenseExpiryDate;
                }
                else
                {
                    rcmd.Parameters.Add("@dtmLicenseExpiryDate", System.Data.SqlDbType.DateTime).Value = vobjRegistration.dtmLicenseExpiryDate;
                }


                // A 0 key is bound as 0 either way, the value the row overload also sends for a
                // null link.
                if ((vobjRegistration.lngFKRegistrationPreviousYear == 0))
                {
                    rcmd.Parameters.Add("@lngFKRegistrationPreviousYear", System.Data.SqlDbType.Int).Value = vobjRegistration.lngFKRegistrationPreviousYear;
                }
                else
                {
                    rcmd.Parameters.Add("@lngFKRegistrationPreviousYear", System.Data.SqlDbType.Int).Value = vobjRegistration.lngFKRegistrationPreviousYear;
                }

            }
            catch (System.Data.SqlClient.SqlException SQEx)
            {
                // As in the row overload, failures are rethrown and the method only ever returns
                // true.
                blnSuccess = false;
                throw SQEx;
            }
            catch (Exception ex)
            {
                blnSuccess = false;
                throw ex;
            }
            return blnSuccess;

        }

    }
}
