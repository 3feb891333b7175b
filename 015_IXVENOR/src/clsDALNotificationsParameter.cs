/*
 * Copies one notification record onto the parameters of an ADO.NET SqlCommand, taking the record
 * either from a typed dataset row or from a Notifications object. Both SetParameter overloads
 * receive the command by ref and add to its Parameters collection in place; they return nothing
 * else. Both add the same 24 named, typed parameters in the same order, plus a leading @lngPK only
 * for an Update. A missing value is sent as a fallback rather than as SQL NULL. The row overload
 * applies fallbacks to every column, while the object overload applies them only to its string
 * members and XMLFile.
 */
using System;
using System.Data;
using System.Data.SqlClient;
using GalneRen;
using IXVENOR.Datasets.Standard;
using IXVENOR.Lists.Table;


namespace IXVENOR
{
    /// <summary>
    /// Has no fields and keeps no state between calls, so one instance can fill any number of
    /// commands. Which overload runs depends only on the type of the second argument.
    /// </summary>
    internal class clsDALNotificationsParameter
    {
        /// <summary>
        /// Row overload. Every column is checked with IsNull before it is read, because reading a
        /// typed dataset property whose column holds DBNull throws instead of returning a default.
        /// A null integer becomes 0, a null float 0.0, a null bit false, a null date the shared default
        /// date, and other nulls an empty string. The method either returns true or rethrows. Parameters are
        /// appended with Add and never replaced, so the command must not already hold any of these
        /// names, or the second call adds duplicates.
        /// </summary>
        public Boolean SetParameter(ref SqlCommand rcmd, dstNotifications.tblNotificationsRow vdrNotifications, clsEnum.enmSQLOperation venmSQLOperation)
        {

            Boolean lblnSuccess = true;

            // Any exception from a column read or from Parameters.Add leaves the method.
            // Parameters added before the failing one stay on the command, so a partly filled
            // command should be discarded rather than retried.
            try
            {

                // @lngPK is added only for Update; Insert and any other operation value get no
                // key. An update therefore carries 25 parameters and any other operation 24. The
                // insert command text must not reference @lngPK, and the update text must.
                if (venmSQLOperation == clsEnum.enmSQLOperation.Update)
                {
                    // Unlike every other column, the key is read with no IsNull check. An Update
                    // row whose key is DBNull makes the typed property throw, and that exception
                    // propagates.
                    rcmd.Parameters.Add("@lngPK", SqlDbType.Int).Value = vdrNotifications.lngPKNotifications;
                }


                // IsNull looks the column up by name. A name that matches no column in the table
                // throws instead of returning true, so these strings must change whenever a column
                // is renamed.
                if (vdrNotifications.IsNull("lngFKCompany"))
                {
                    // A missing company key is sent as 0 rather than SQL NULL, so the SQL on the
                    // other side sees 0 and never NULL here.
                    rcmd.Parameters.Add("@lngFKCompany", SqlDbType.Int).Value = 0;
		        }   
                else
                {
                    rcmd.Parameters.Add("@lngFKCompany", SqlDbType.Int).Value = vdrNotifications.lngFKCompany;
		        }   

                // Date columns fall back to the shared default date, as the row defaults set it.
                if (vdrNotifications.IsNull("datIssueDate"))
                {
                    rcmd.Parameters.Add("@datIssueDate", SqlDbType.DateTime).Value = clsDefaultColumnValues.dtm_DEFAULT_VALUE;
		        }   
                else
                {
                    rcmd.Parameters.Add("@datIssueDate", SqlDbType.DateTime).Value = vdrNotifications.datIssueDate;
		        }   

                if (vdrNotifications.IsNull("datReceivedDate"))
                {
                    rcmd.Parameters.Add("@datReceivedDate", SqlDbType.DateTime).Value = clsDefaultColumnValues.dtm_DEFAULT_VALUE;
		        }   
                else
                {
                    rcmd.Parameters.Add("@datReceivedDate", SqlDbType.DateTime).Value = vdrNotifications.datReceivedDate;
		        }   

                // Missing text is sent as an empty string, not NULL. A null column and a column
                // that really holds "" reach the database the same way and cannot be told apart
                // afterwards.
                if (vdrNotifications.IsNull("strTaxYearEnd"))
                {
                    rcmd.Parameters.Add("@strTaxYearEnd", SqlDbType.NVarChar).Value = "";
		        }   
                else
                {
                    rcmd.Parameters.Add("@strTaxYearEnd", SqlDbType.NVarChar).Value = vdrNotifications.strTaxYearEnd;
		        }   

                // Integer columns follow the company key's rule. A null form type or sequence
                // number goes out as 0, the same as a stored 0.
                if (vdrNotifications.IsNull("lngFormType"))
                {
                    rcmd.Parameters.Add("@lngFormType", SqlDbType.Int).Value = 0;
		        }   
                else
                {
                    rcmd.Parameters.Add("@lngFormType", SqlDbType.Int).Value = vdrNotifications.lngFormType;
		        }   

                if (vdrNotifications.IsNull("lngSequenceNumber"))
                {
                    rcmd.Parameters.Add("@lngSequenceNumber", SqlDbType.Int).Value = 0;
		        }   
                else
                {
                    rcmd.Parameters.Add("@lngSequenceNumber", SqlDbType.Int).Value = vdrNotifications.lngSequenceNumber;
		        }   

                // Each remaining NVarChar parameter is added without a size. SqlClient then sizes
                // it from the value it carries, so a longer value is not cut off on this side.
                if (vdrNotifications.IsNull("strHeaderText"))
                {
                    rcmd.Parameters.Add("@strHeaderText", SqlDbType.NVarChar).Value = "";
		        }   
                else
                {
                    rcmd.Parameters.Add("@strHeaderText", SqlDbType.NVarChar).Value = vdrNotifications.strHeaderText;
		        }   

                if (vdrNotifications.IsNull("strEmployerRef"))
                {
                    rcmd.Parameters.Add("@strEmployerRef", SqlDbType.NVarChar).Value = "";
		        }   
                else
                {
                    rcmd.Parameters.Add("@strEmployerRef", SqlDbType.NVarChar).Value = vdrNotifications.strEmployerRef;
		        }   

                if (vdrNotifications.IsNull("strName1"))
                {
                    rcmd.Parameters.Add("@strName1", SqlDbType.NVarChar).Value = "";
		        }   
                else
                {
                    rcmd.Parameters.Add("@strName1", SqlDbType.NVarChar).Value = vdrNotifications.strName1;
		        }   

                if (vdrNotifications.IsNull("strName2"))
                {
                    rcmd.Parameters.Add("@strName2", SqlDbType.NVarChar).Value = "";
		        }   
                else
                {
                    rcmd.Parameters.Add("@strName2", SqlDbType.NVarChar).Value = vdrNotifications.strName2;
		        }   

                // The XML parameter uses the same empty-string fallback as the text columns, but
                // is typed SqlDbType.Xml. A non-null value is handed over as stored in the row,
                // with no parsing or check here.
                if (vdrNotifications.IsNull("XMLFile"))
                {
                    rcmd.Parameters.Add("@XMLFile", SqlDbType.Xml).Value = "";
		        }   
                else
                {
                    rcmd.Parameters.Add("@XMLFile", SqlDbType.Xml).Value = vdrNotifications.XMLFile;
		        }   

                if (vdrNotifications.IsNull("strAORef"))
                {
                    rcmd.Parameters.Add("@strAORef", SqlDbType.NVarChar).Value = "";
		        }   
                else
                {
                    rcmd.Parameters.Add("@strAORef", SqlDbType.NVarChar).Value = vdrNotifications.strAORef;
		        }   

                if (vdrNotifications.IsNull("strNotificationText"))
                {
                    rcmd.Parameters.Add("@strNotificationText", SqlDbType.NVarChar).Value = "";
		        }   
                else
                {
                    rcmd.Parameters.Add("@strNotificationText", SqlDbType.NVarChar).Value = vdrNotifications.strNotificationText;
		        }   

                if (vdrNotifications.IsNull("strLiabilityType1"))
                {
                    rcmd.Parameters.Add("@strLiabilityType1", SqlDbType.NVarChar).Value = "";
		        }   
                else
                {
                    rcmd.Parameters.Add("@strLiabilityType1", SqlDbType.NVarChar).Value = vdrNotifications.strLiabilityType1;
		        }   

                if (vdrNotifications.IsNull("strLiabilityType2"))
                {
                    rcmd.Parameters.Add("@strLiabilityType2", SqlDbType.NVarChar).Value = "";
		        }   
                else
                {
                    rcmd.Parameters.Add("@strLiabilityType2", SqlDbType.NVarChar).Value = vdrNotifications.strLiabilityType2;
		        }   

                if (vdrNotifications.IsNull("strLiabilityType3"))
                {
                    rcmd.Parameters.Add("@strLiabilityType3", SqlDbType.NVarChar).Value = "";
		        }   
                else
                {
                    rcmd.Parameters.Add("@strLiabilityType3", SqlDbType.NVarChar).Value = vdrNotifications.strLiabilityType3;
		        }   

                // The due date follows the issue and received dates. When it is null it falls back
                // to clsDefaultColumnValues.dtm_DEFAULT_VALUE, so all three dates share one marker
                // for a missing value.
                if (vdrNotifications.IsNull("datDateDue"))
                {
                    rcmd.Parameters.Add("@datDateDue", SqlDbType.DateTime).Value = clsDefaultColumnValues.dtm_DEFAULT_VALUE;
		        }   
                else
                {
                    rcmd.Parameters.Add("@datDateDue", SqlDbType.DateTime).Value = vdrNotifications.datDateDue;
		        }   

                if (vdrNotifications.IsNull("strFirstTaxYear"))
                {
                    rcmd.Parameters.Add("@strFirstTaxYear", SqlDbType.NVarChar).Value = "";
		        }   
                else
                {
                    rcmd.Parameters.Add("@strFirstTaxYear", SqlDbType.NVarChar).Value = vdrNotifications.strFirstTaxYear;
		        }   

                if (vdrNotifications.IsNull("strSecondTaxYear"))
                {
                    rcmd.Parameters.Add("@strSecondTaxYear", SqlDbType.NVarChar).Value = "";
		        }   
                else
                {
                    rcmd.Parameters.Add("@strSecondTaxYear", SqlDbType.NVarChar).Value = vdrNotifications.strSecondTaxYear;
		        }   

                if (vdrNotifications.IsNull("strBusinessName1"))
                {
                    rcmd.Parameters.Add("@strBusinessName1", SqlDbType.NVarChar).Value = "";
		        }   
                else
                {
                    rcmd.Parameters.Add("@strBusinessName1", SqlDbType.NVarChar).Value = vdrNotifications.strBusinessName1;
		        }   

                if (vdrNotifications.IsNull("strBusinessName2"))
                {
                    rcmd.Parameters.Add("@strBusinessName2", SqlDbType.NVarChar).Value = "";
		        }   
                else
                {
                    rcmd.Parameters.Add("@strBusinessName2", SqlDbType.NVarChar).Value = vdrNotifications.strBusinessName2;
		        }   

                // SqlDbType.Float is SQL Server's float, an 8-byte double. A null amount is sent
                // as 0.0, so a missing amount and a zero amount look the same once stored.
                if (vdrNotifications.IsNull("dblIncentiveAmount"))
                {
                    rcmd.Parameters.Add("@dblIncentiveAmount", SqlDbType.Float).Value = 0.0;
		        }   
                else
                {
                    rcmd.Parameters.Add("@dblIncentiveAmount", SqlDbType.Float).Value = vdrNotifications.dblIncentiveAmount;
		        }   

                if (vdrNotifications.IsNull("strIncentiveAmountCurrency"))
                {
                    rcmd.Parameters.Add("@strIncentiveAmountCurrency", SqlDbType.NVarChar).Value = "";
		        }   
                else
                {
                    rcmd.Parameters.Add("@strIncentiveAmountCurrency", SqlDbType.NVarChar).Value = vdrNotifications.strIncentiveAmountCurrency;
		        }   

                // A null processed flag is sent as false. An unset row is therefore written as not
                // processed.
                if (vdrNotifications.IsNull("blnProcessed"))
                {
                    rcmd.Parameters.Add("@blnProcessed", SqlDbType.Bit).Value = false;
		        }   
                else
                {
                    rcmd.Parameters.Add("@blnProcessed", SqlDbType.Bit).Value = vdrNotifications.blnProcessed;
		        }   

            }
            catch (SqlException ex)
            {

                lblnSuccess = false;

                throw (ex);

            }
            catch (Exception ex)
            {
                lblnSuccess = false;

                throw (ex);

            }

            // Reached only when all parameters were added without an exception.
            return lblnSuccess;

        }

        /// <summary>
        /// Object overload. Only the string members and XMLFile are null-checked. The key, company,
        /// form type, sequence number, the three dates, the amount and the processed flag are
        /// assigned as they stand, with no fallback. The shared default date and the zeroes used by
        /// the row overload are never substituted here.
        /// </summary>
        public Boolean SetParameter(ref SqlCommand rcmd, Notifications vobjNotifications, clsEnum.enmSQLOperation venmSQLOperation)
        {

            Boolean lblnSuccess = true;

            try
            {
                // Same key rule as the row overload. @lngPK appears only for Update and is taken
                // from the object without any check.
                if (venmSQLOperation == clsEnum.enmSQLOperation.Update)
                {
                    rcmd.Parameters.Add("@lngPK", SqlDbType.Int).Value = vobjNotifications.lngPKNotifications;
                }

                // No fallback is applied. The company key reaches the database exactly as the
                // object holds it.
                rcmd.Parameters.Add("@lngFKCompany", SqlDbType.Int).Value = vobjNotifications.lngFKCompany;

                // Unlike the row overload, a date the caller never set is sent as whatever the
                // object holds. It is not replaced by clsDefaultColumnValues.dtm_DEFAULT_VALUE.
                rcmd.Parameters.Add("@datIssueDate", SqlDbType.DateTime).Value = vobjNotifications.datIssueDate;

                rcmd.Parameters.Add("@datReceivedDate", SqlDbType.DateTime).Value = vobjNotifications.datReceivedDate;
            

                // Null strings become "" here as in the row overload. For text, both overloads
                // send the same value for a missing member.
                if (vobjNotifications.strTaxYearEnd == null)
                {
                    rcmd.Parameters.Add("@strTaxYearEnd", SqlDbType.NVarChar).Value = "";
		        }   
                else
                {
                    rcmd.Parameters.Add("@strTaxYearEnd", SqlDbType.NVarChar).Value = vobjNotifications.strTaxYearEnd;
                }   

                // The form type and sequence number are passed through with no check. A value the
                // object holds as 0 is indistinguishable from the row overload's fallback for a
                // null column.
                rcmd.Parameters.Add("@lngFormType", SqlDbType.Int).Value = vobjNotifications.lngFormType;

                rcmd.Parameters.Add("@lngSequenceNumber", SqlDbType.Int).Value = vobjNotifications.lngSequenceNumber;
            

                if (vobjNotifications.strHeaderText == null)
                {
                    rcmd.Parameters.Add("@strHeaderText", SqlDbType.NVarChar).Value = "";
		        }   
                else
                {
                    rcmd.Parameters.Add("@strHeaderText", SqlDbType.NVarChar).Value = vobjNotifications.strHeaderText;
                }   
            

                if (vobjNotifications.strEmployerRef == null)
                {
                    rcmd.Parameters.Add("@strEmployerRef", SqlDbType.NVarChar).Value = "";
		        }   
                else
                {
                    rcmd.Parameters.Add("@strEmployerRef", SqlDbType.NVarChar).Value = vobjNotifications.strEmployerRef;
                }   
            

                if (vobjNotifications.strName1 == null)
                {
                    rcmd.Parameters.Add("@strName1", SqlDbType.NVarChar).Value = "";
		        }   
                else
                {
                    rcmd.Parameters.Add("@strName1", SqlDbType.NVarChar).Value = vobjNotifications.strName1;
                }   
            

                if (vobjNotifications.strName2 == null)
                {
                    rcmd.Parameters.Add("@strName2", SqlDbType.NVarChar).Value = "";
		        }   
                else
                {
                    rcmd.Parameters.Add("@strName2", SqlDbType.NVarChar).Value = vobjNotifications.strName2;
                }

                // The same null-to-empty rule as the text members, written with the
                // null-coalescing operator. For example, XMLFile null gives "", and any other
                // value passes through unchanged.
                rcmd.Parameters.Add("@XMLFile", SqlDbType.Xml).Value = vobjNotifications.XMLFile ?? "";
            

                if (vobjNotifications.strAORef == null)
                {
                    rcmd.Parameters.Add("@strAORef", SqlDbType.NVarChar).Value = "";
		        }   
                else
                {
                    rcmd.Parameters.Add("@strAORef", SqlDbType.NVarChar).Value = vobjNotifications.strAORef;
                }   
            

                if (vobjNotifications.strNotificationText == null)
                {
                    rcmd.Parameters.Add("@strNotificationText", SqlDbType.NVarChar).Value = "";
		        }   
                else
                {
                    rcmd.Parameters.Add("@strNotificationText", SqlDbType.NVarChar).Value = vobjNotifications.strNotificationText;
                }   
            

                if (vobjNotifications.strLiabilityType1 == null)
                {
                    rcmd.Parameters.Add("@strLiabilityType1", SqlDbType.NVarChar).Value = "";
		        }   
                else
                {
                    rcmd.Parameters.Add("@strLiabilityType1", SqlDbType.NVarChar).Value = vobjNotifications.strLiabilityType1;
                }   
            

                if (vobjNotifications.strLiabilityType2 == null)
                {
                    rcmd.Parameters.Add("@strLiabilityType2", SqlDbType.NVarChar).Value = "";
		        }   
                else
                {
                    rcmd.Parameters.Add("@strLiabilityType2", SqlDbType.NVarChar).Value = vobjNotifications.strLiabilityType2;
                }   
            

                if (vobjNotifications.strLiabilityType3 == null)
                {
                    rcmd.Parameters.Add("@strLiabilityType3", SqlDbType.NVarChar).Value = "";
		        }   
                else
                {
                    rcmd.Parameters.Add("@strLiabilityType3", SqlDbType.NVarChar).Value = vobjNotifications.strLiabilityType3;
                }   

                // The due date is passed through like the issue and received dates, with no
                // default-date substitution.
                rcmd.Parameters.Add("@datDateDue", SqlDbType.DateTime).Value = vobjNotifications.datDateDue;
            

                if (vobjNotifications.strFirstTaxYear == null)
                {
                    rcmd.Parameters.Add("@strFirstTaxYear", SqlDbType.NVarChar).Value = "";
		        }   
                else
                {
                    rcmd.Parameters.Add("@strFirstTaxYear", SqlDbType.NVarChar).Value = vobjNotifications.strFirstTaxYear;
                }   
            

                if (vobjNotifications.strSecondTaxYear == null)
                {
                    rcmd.Parameters.Add("@strSecondTaxYear", SqlDbType.NVarChar).Value = "";
		        }   
                else
                {
                    rcmd.Parameters.Add("@strSecondTaxYear", SqlDbType.NVarChar).Value = vobjNotifications.strSecondTaxYear;
                }   
            

                if (vobjNotifications.strBusinessName1 == null)
                {
                    rcmd.Parameters.Add("@strBusinessName1", SqlDbType.NVarChar).Value = "";
		        }   
                else
                {
                    rcmd.Parameters.Add("@strBusinessName1", SqlDbType.NVarChar).Value = vobjNotifications.strBusinessName1;
                }   
            

                if (vobjNotifications.strBusinessName2 == null)
                {
                    rcmd.Parameters.Add("@strBusinessName2", SqlDbType.NVarChar).Value = "";
		        }   
                else
                {
                    rcmd.Parameters.Add("@strBusinessName2", SqlDbType.NVarChar).Value = vobjNotifications.strBusinessName2;
                }   

                // The amount goes out as held, typed SQL float. There is no conversion or rounding
                // on this side.
                rcmd.Parameters.Add("@dblIncentiveAmount", SqlDbType.Float).Value = vobjNotifications.dblIncentiveAmount;
            

                // The currency code follows the empty-string rule even when the amount is 0. A
                // zero amount with no currency is sent as 0 and "".
                if (vobjNotifications.strIncentiveAmountCurrency == null)
                {
                    rcmd.Parameters.Add("@strIncentiveAmountCurrency", SqlDbType.NVarChar).Value = "";
		        }   
                else
                {
                    rcmd.Parameters.Add("@strIncentiveAmountCurrency", SqlDbType.NVarChar).Value = vobjNotifications.strIncentiveAmountCurrency;
                }   

                // Last parameter, added in the same position and with the same SqlDbType as in the
                // row overload. A command built from either source carries the same names in the
                // same order.
                rcmd.Parameters.Add("@blnProcessed", SqlDbType.Bit).Value = vobjNotifications.blnProcessed;
	        

            }
            catch (SqlException ex)
            {

                lblnSuccess = false;

                throw (ex);

            }
            catch (Exception ex)
            {
                lblnSuccess = false;

                throw (ex);

            }

            // Reached only when every Add succeeded, so a caller that gets a return value can
            // execute the command as built.
            return lblnSuccess;

        }
    }

}
