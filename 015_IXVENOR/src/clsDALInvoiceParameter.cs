/*
 * Fills a SqlCommand's parameter collection from one invoice, given either as a typed dataset row
 * or as a list object, for an insert or an update statement. Both overloads append the same 27
 * column parameters in the same order, covering amounts, dates, status values, text fields and
 * user and company keys. Both prepend @lngPK only when the operation is Update, giving 28
 * parameters in that case. No parameter is ever given a database null: integers fall back to 0,
 * floats to 0.0, strings to an empty string, and dates to
 * clsDefaultColumnValues.dtm_DEFAULT_VALUE. The command is modified through the ref argument and
 * is meant to be executed by the caller afterwards.
 */
using System;
using System.Data;
using System.Data.SqlClient;


namespace IXVENOR
{
    internal class clsDALInvoiceParameter
	{
        /// <summary>
        /// Row overload: each column is tested with IsNull before its typed property is read, since
        /// reading the property of a null column throws rather than yielding a value. Parameters
        /// are appended to whatever the command already holds, so it should be called once per
        /// command.
        /// </summary>
        public bool SetParameter(ref SqlCommand rcmd, IXVENOR.Datasets.Standard.dstInvoice.tblInvoiceRow vdrInvoice, clsEnum.enmSQLOperation venmSQLOperation)
        {
            bool blnSuccess = true;
            try
            {
				// Only an update binds the primary key; an insert statement must not expect
				// @lngPK, and an update statement depends on it to pick the row.
				if (venmSQLOperation == clsEnum.enmSQLOperation.Update)
				{
                    rcmd.Parameters.Add("@lngPK", SqlDbType.Int).Value = vdrInvoice.lngPKInvoice;
                }

				// Text columns use NVarChar with no size given, and a null becomes an empty
				// string, so a stored empty string cannot be told apart from a missing invoice
				// number.
				if (vdrInvoice.IsNull("strInvoiceNumber"))
				{
                    rcmd.Parameters.Add("@strInvoiceNumber", SqlDbType.NVarChar).Value = "";
                }
				else
				{
                    rcmd.Parameters.Add("@strInvoiceNumber", SqlDbType.NVarChar).Value = vdrInvoice.strInvoiceNumber;
                }


				// The amount columns are sent as SqlDbType.Float, which carries a double; a null
				// becomes 0.0. Example: a row with dblVATRate null and dblVAT 19.0 gives
				// @dblVATRate=0.0 and @dblVAT=19.0.
				if (vdrInvoice.IsNull("dblVATRate"))
				{
					rcmd.Parameters.Add("@dblVATRate", SqlDbType.Float).Value = 0.0;
				}
				else
				{
                    rcmd.Parameters.Add("@dblVATRate", SqlDbType.Float).Value = vdrInvoice.dblVATRate;
                }


				if (vdrInvoice.IsNull("dblVAT"))
				{
					rcmd.Parameters.Add("@dblVAT", SqlDbType.Float).Value = 0.0;
				}
				else
				{
                    rcmd.Parameters.Add("@dblVAT", SqlDbType.Float).Value = vdrInvoice.dblVAT;
                }


				if (vdrInvoice.IsNull("dblDiscountAmount"))
				{
					rcmd.Parameters.Add("@dblDiscountAmount", SqlDbType.Float).Value = 0.0;
				}
				else
				{
                    rcmd.Parameters.Add("@dblDiscountAmount", SqlDbType.Float).Value = vdrInvoice.dblDiscountAmount;
                }


				if (vdrInvoice.IsNull("dblTotalGross"))
				{
					rcmd.Parameters.Add("@dblTotalGross", SqlDbType.Float).Value = 0.0;
				}
				else
				{
                    rcmd.Parameters.Add("@dblTotalGross", SqlDbType.Float).Value = vdrInvoice.dblTotalGross;
                }


				if (vdrInvoice.IsNull("dblTotalNet"))
				{
					rcmd.Parameters.Add("@dblTotalNet", SqlDbType.Float).Value = 0.0;
				}
				else
				{
                    rcmd.Parameters.Add("@dblTotalNet", SqlDbType.Float).Value = vdrInvoice.dblTotalNet;
                }


				// Null dates are replaced by the shared default from clsDefaultColumnValues rather
				// than left null, so every date column always carries a value and readers must
				// compare against that same default to detect an unset date.
				if (vdrInvoice.IsNull("dtmInvoiceDate"))
				{
					rcmd.Parameters.Add("@dtmInvoiceDate", SqlDbType.DateTime).Value = clsDefaultColumnValues.dtm_DEFAULT_VALUE;
				}
				else
				{
                    rcmd.Parameters.Add("@dtmInvoiceDate", SqlDbType.DateTime).Value = vdrInvoice.dtmInvoiceDate;
                }


				if (vdrInvoice.IsNull("dtmPaymentDueDate"))
				{
					rcmd.Parameters.Add("@dtmPaymentDueDate", SqlDbType.DateTime).Value = clsDefaultColumnValues.dtm_DEFAULT_VALUE;
				}
				else
				{
                    rcmd.Parameters.Add("@dtmPaymentDueDate", SqlDbType.DateTime).Value = vdrInvoice.dtmPaymentDueDate;
                }


				if (vdrInvoice.IsNull("dtmDateSent"))
				{
					rcmd.Parameters.Add("@dtmDateSent", SqlDbType.DateTime).Value = clsDefaultColumnValues.dtm_DEFAULT_VALUE;
				}
				else
				{
                    rcmd.Parameters.Add("@dtmDateSent", SqlDbType.DateTime).Value = vdrInvoice.dtmDateSent;
                }


				// Status, send method and invoice type are passed as plain integers; a null
				// becomes 0, so 0 serves as the "unset" value for each.
				if (vdrInvoice.IsNull("lngenmStatus"))
				{
					rcmd.Parameters.Add("@lngenmStatus", SqlDbType.Int).Value = 0;
				}
				else
				{
                    rcmd.Parameters.Add("@lngenmStatus", SqlDbType.Int).Value = vdrInvoice.lngenmStatus;
                }


				if (vdrInvoice.IsNull("lngenmSendMethod"))
				{
					rcmd.Parameters.Add("@lngenmSendMethod", SqlDbType.Int).Value = 0;
				}
				else
				{
                    rcmd.Parameters.Add("@lngenmSendMethod", SqlDbType.Int).Value = vdrInvoice.lngenmSendMethod;
                }


				if (vdrInvoice.IsNull("lngenmInvoiceType"))
				{
					rcmd.Parameters.Add("@lngenmInvoiceType", SqlDbType.Int).Value = 0;
				}
				else
				{
                    rcmd.Parameters.Add("@lngenmInvoiceType", SqlDbType.Int).Value = vdrInvoice.lngenmInvoiceType;
                }

				// The message and the credited invoice number fall back to an empty string in the
				// same way as the invoice number.
				if (vdrInvoice.IsNull("strInvoiceMessage"))
				{
                    rcmd.Parameters.Add("@strInvoiceMessage", SqlDbType.NVarChar).Value = "";
                }
				else
				{
                    rcmd.Parameters.Add("@strInvoiceMessage", SqlDbType.NVarChar).Value = vdrInvoice.strInvoiceMessage;
                }

				if (vdrInvoice.IsNull("strCreditedInvoiceNumber"))
				{
                    rcmd.Parameters.Add("@strCreditedInvoiceNumber", SqlDbType.NVarChar).Value = "";
                }
				else
				{
                    rcmd.Parameters.Add("@strCreditedInvoiceNumber", SqlDbType.NVarChar).Value = vdrInvoice.strCreditedInvoiceNumber;
                }


				// A null company key is sent as 0 rather than null, so the target column receives
				// 0 for an invoice without a company.
				if (vdrInvoice.IsNull("lngFKCompany"))
				{
					rcmd.Parameters.Add("@lngFKCompany", SqlDbType.Int).Value = 0;
				}
				else
				{
                    rcmd.Parameters.Add("@lngFKCompany", SqlDbType.Int).Value = vdrInvoice.lngFKCompany;
                }

				if (vdrInvoice.IsNull("strInvoicePrefix"))
				{
                    rcmd.Parameters.Add("@strInvoicePrefix", SqlDbType.NVarChar).Value = "";
                }
				else
				{
                    rcmd.Parameters.Add("@strInvoicePrefix", SqlDbType.NVarChar).Value = vdrInvoice.strInvoicePrefix;
                }

				if (vdrInvoice.IsNull("strInvoiceSuffix"))
				{
                    rcmd.Parameters.Add("@strInvoiceSuffix", SqlDbType.NVarChar).Value = "";
                }
				else
				{
                    rcmd.Parameters.Add("@strInvoiceSuffix", SqlDbType.NVarChar).Value = vdrInvoice.strInvoiceSuffix;
                }

				// The approving, sending, cancelling and paying user keys each fall back to 0 on
				// their own, so any mix of set and unset users can be sent.
				if (vdrInvoice.IsNull("lngFKUserApproved"))
				{
					rcmd.Parameters.Add("@lngFKUserApproved", SqlDbType.Int).Value = 0;
				}
				else
				{
                    rcmd.Parameters.Add("@lngFKUserApproved", SqlDbType.Int).Value = vdrInvoice.lngFKUserApproved;
                }

				if (vdrInvoice.IsNull("lngFKUserSent"))
				{
					rcmd.Parameters.Add("@lngFKUserSent", SqlDbType.Int).Value = 0;
				}
				else
				{
                    rcmd.Parameters.Add("@lngFKUserSent", SqlDbType.Int).Value = vdrInvoice.lngFKUserSent;
                }

				if (vdrInvoice.IsNull("lngFKUserCancelled"))
				{
					rcmd.Parameters.Add("@lngFKUserCancelled", SqlDbType.Int).Value = 0;
				}
				else
				{
                    rcmd.Parameters.Add("@lngFKUserCancelled", SqlDbType.Int).Value = vdrInvoice.lngFKUserCancelled;
                }


				// The approval, sent, paid and cancel timestamps each fall back to the default
				// date on their own.
				if (vdrInvoice.IsNull("dtmApproved"))
				{
					rcmd.Parameters.Add("@dtmApproved", SqlDbType.DateTime).Value = clsDefaultColumnValues.dtm_DEFAULT_VALUE;
				}
				else
				{
                    rcmd.Parameters.Add("@dtmApproved", SqlDbType.DateTime).Value = vdrInvoice.dtmApproved;
                }


				// @dtmSent is filled from its own column, separately from @dtmDateSent above; the
				// two can hold different values.
				if (vdrInvoice.IsNull("dtmSent"))
				{
					rcmd.Parameters.Add("@dtmSent", SqlDbType.DateTime).Value = clsDefaultColumnValues.dtm_DEFAULT_VALUE;
				}
				else
				{
                    rcmd.Parameters.Add("@dtmSent", SqlDbType.DateTime).Value = vdrInvoice.dtmSent;
                }


				if (vdrInvoice.IsNull("dtmPaid"))
				{
					rcmd.Parameters.Add("@dtmPaid", SqlDbType.DateTime).Value = clsDefaultColumnValues.dtm_DEFAULT_VALUE;
				}
				else
				{
                    rcmd.Parameters.Add("@dtmPaid", SqlDbType.DateTime).Value = vdrInvoice.dtmPaid;
                }


				if (vdrInvoice.IsNull("dtmCancelled"))
				{
					rcmd.Parameters.Add("@dtmCancelled", SqlDbType.DateTime).Value = clsDefaultColumnValues.dtm_DEFAULT_VALUE;
				}
				else
				{
                    rcmd.Parameters.Add("@dtmCancelled", SqlDbType.DateTime).Value = vdrInvoice.dtmCancelled;
                }

				if (vdrInvoice.IsNull("lngFKUserPaid"))
				{
					rcmd.Parameters.Add("@lngFKUserPaid", SqlDbType.Int).Value = 0;
				}
				else
				{
                    rcmd.Parameters.Add("@lngFKUserPaid", SqlDbType.Int).Value = vdrInvoice.lngFKUserPaid;
                }


				// The creation date is also passed through here, so it is written by both an
				// insert and an update rather than set by the database.
				if (vdrInvoice.IsNull("dtmDateCreated"))
				{
					rcmd.Parameters.Add("@dtmDateCreated", SqlDbType.DateTime).Value = clsDefaultColumnValues.dtm_DEFAULT_VALUE;
				}
				else
				{
                    rcmd.Parameters.Add("@dtmDateCreated", SqlDbType.DateTime).Value = vdrInvoice.dtmDateCreated;
                }


				// A missing previous-year link is sent as 0, as with the other keys.
				if (vdrInvoice.IsNull("lngFKInvoicePreviousYear"))
				{
					rcmd.Parameters.Add("@lngFKInvoicePreviousYear", SqlDbType.Int).Value = 0;
				}
				else
				{
                    rcmd.Parameters.Add("@lngFKInvoicePreviousYear", SqlDbType.Int).Value = vdrInvoice.lngFKInvoicePreviousYear;
                }


            }

            catch (SqlException ex)
            {
                // Both catch blocks rethrow, so the false flag never reaches a caller and a
                // failure surfaces only as the exception.
                blnSuccess = false;
                throw ex;
            }
            catch (Exception ex)
            {
                blnSuccess = false;
                throw ex;
            }

            // Reached only without an exception, so the result is always true.
            return blnSuccess;

        }
        /// <summary>
        /// Object overload that mirrors the row version line for line, with a null test on each
        /// property in place of IsNull. Keeping the same names, order and fallbacks lets one SQL
        /// statement serve both sources; a parameter added to one overload has to be added to the
        /// other as well.
        /// </summary>
        public bool SetParameter(ref SqlCommand rcmd, Lists.Table.Invoice vobjInvoice, clsEnum.enmSQLOperation venmSQLOperation)
        {
            bool blnSuccess = true;
            try
            {
				// As in the row overload, @lngPK is added only for Update and comes before all
				// other parameters.
				if (venmSQLOperation == clsEnum.enmSQLOperation.Update)
				{
                    rcmd.Parameters.Add("@lngPK", SqlDbType.Int).Value = vobjInvoice.lngPKInvoice;
                }

				// A null string property becomes an empty string, matching the row overload's
				// handling of a null column.
				if (vobjInvoice.strInvoiceNumber == null)
				{
                    rcmd.Parameters.Add("@strInvoiceNumber", SqlDbType.NVarChar).Value = "";
                }
				else
				{
                    rcmd.Parameters.Add("@strInvoiceNumber", SqlDbType.NVarChar).Value = vobjInvoice.strInvoiceNumber;
                }


				// A null amount becomes 0.0. Example: dblTotalGross null and dblTotalNet 100.0
				// give @dblTotalGross=0.0 and @dblTotalNet=100.0.
				if (vobjInvoice.dblVATRate == null)
				{
					rcmd.Parameters.Add("@dblVATRate", SqlDbType.Float).Value = 0.0;
				}
				else
				{
                    rcmd.Parameters.Add("@dblVATRate", SqlDbType.Float).Value = vobjInvoice.dblVATRate;
                }


				if (vobjInvoice.dblVAT == null)
				{
					rcmd.Parameters.Add("@dblVAT", SqlDbType.Float).Value = 0.0;
				}
				else
				{
                    rcmd.Parameters.Add("@dblVAT", SqlDbType.Float).Value = vobjInvoice.dblVAT;
                }


				if (vobjInvoice.dblDiscountAmount == null)
				{
					rcmd.Parameters.Add("@dblDiscountAmount", SqlDbType.Float).Value = 0.0;
				}
				else
				{
                    rcmd.Parameters.Add("@dblDiscountAmount", SqlDbType.Float).Value = vobjInvoice.dblDiscountAmount;
                }


				if (vobjInvoice.dblTotalGross == null)
				{
					rcmd.Parameters.Add("@dblTotalGross", SqlDbType.Float).Value = 0.0;
				}
				else
				{
                    rcmd.Parameters.Add("@dblTotalGross", SqlDbType.Float).Value = vobjInvoice.dblTotalGross;
                }


				if (vobjInvoice.dblTotalNet == null)
				{
					rcmd.Parameters.Add("@dblTotalNet", SqlDbType.Float).Value = 0.0;
				}
				else
				{
                    rcmd.Parameters.Add("@dblTotalNet", SqlDbType.Float).Value = vobjInvoice.dblTotalNet;
                }


				// A null date property gets the shared default date, so both overloads write the
				// same value for a missing date.
				if (vobjInvoice.dtmInvoiceDate == null)
				{
					rcmd.Parameters.Add("@dtmInvoiceDate", SqlDbType.DateTime).Value = clsDefaultColumnValues.dtm_DEFAULT_VALUE;
				}
				else
				{
                    rcmd.Parameters.Add("@dtmInvoiceDate", SqlDbType.DateTime).Value = vobjInvoice.dtmInvoiceDate;
                }


				if (vobjInvoice.dtmPaymentDueDate == null)
				{
					rcmd.Parameters.Add("@dtmPaymentDueDate", SqlDbType.DateTime).Value = clsDefaultColumnValues.dtm_DEFAULT_VALUE;
				}
				else
				{
                    rcmd.Parameters.Add("@dtmPaymentDueDate", SqlDbType.DateTime).Value = vobjInvoice.dtmPaymentDueDate;
                }


				if (vobjInvoice.dtmDateSent == null)
				{
					rcmd.Parameters.Add("@dtmDateSent", SqlDbType.DateTime).Value = clsDefaultColumnValues.dtm_DEFAULT_VALUE;
				}
				else
				{
                    rcmd.Parameters.Add("@dtmDateSent", SqlDbType.DateTime).Value = vobjInvoice.dtmDateSent;
                }


				// A null status, send method or invoice type becomes 0, as in the row overload.
				if (vobjInvoice.lngenmStatus == null)
				{
					rcmd.Parameters.Add("@lngenmStatus", SqlDbType.Int).Value = 0;
				}
				else
				{
                    rcmd.Parameters.Add("@lngenmStatus", SqlDbType.Int).Value = vobjInvoice.lngenmStatus;
                }


				if (vobjInvoice.lngenmSendMethod == null)
				{
					rcmd.Parameters.Add("@lngenmSendMethod", SqlDbType.Int).Value = 0;
				}
				else
				{
                    rcmd.Parameters.Add("@lngenmSendMethod", SqlDbType.Int).Value = vobjInvoice.lngenmSendMethod;
                }


				if (vobjInvoice.lngenmInvoiceType == null)
				{
					rcmd.Parameters.Add("@lngenmInvoiceType", SqlDbType.Int).Value = 0;
				}
				else
				{
                    rcmd.Parameters.Add("@lngenmInvoiceType", SqlDbType.Int).Value = vobjInvoice.lngenmInvoiceType;
                }

				if (vobjInvoice.strInvoiceMessage == null)
				{
                    rcmd.Parameters.Add("@strInvoiceMessage", SqlDbType.NVarChar).Value = "";
                }
				else
				{
                    rcmd.Parameters.Add("@strInvoiceMessage", SqlDbType.NVarChar).Value = vobjInvoice.strInvoiceMessage;
                }

				if (vobjInvoice.strCreditedInvoiceNumber == null)
				{
                    rcmd.Parameters.Add("@strCreditedInvoiceNumber", SqlDbType.NVarChar).Value = "";
                }
				else
				{
                    rcmd.Parameters.Add("@strCreditedInvoiceNumber", SqlDbType.NVarChar).Value = vobjInvoice.strCreditedInvoiceNumber;
                }


				// A null company key is sent as 0.
				if (vobjInvoice.lngFKCompany == null)
				{
					rcmd.Parameters.Add("@lngFKCompany", SqlDbType.Int).Value = 0;
				}
				else
				{
                    rcmd.Parameters.Add("@lngFKCompany", SqlDbType.Int).Value = vobjInvoice.lngFKCompany;
                }

				if (vobjInvoice.strInvoicePrefix == null)
				{
                    rcmd.Parameters.Add("@strInvoicePrefix", SqlDbType.NVarChar).Value = "";
                }
				else
				{
                    rcmd.Parameters.Add("@strInvoicePrefix", SqlDbType.NVarChar).Value = vobjInvoice.strInvoicePrefix;
                }

				if (vobjInvoice.strInvoiceSuffix == null)
				{
                    rcmd.Parameters.Add("@strInvoiceSuffix", SqlDbType.NVarChar).Value = "";
                }
				else
				{
                    rcmd.Parameters.Add("@strInvoiceSuffix", SqlDbType.NVarChar).Value = vobjInvoice.strInvoiceSuffix;
                }

				// Each user key is tested on its own, so any user key may be null while others are
				// set.
				if (vobjInvoice.lngFKUserApproved == null)
				{
					rcmd.Parameters.Add("@lngFKUserApproved", SqlDbType.Int).Value = 0;
				}
				else
				{
                    rcmd.Parameters.Add("@lngFKUserApproved", SqlDbType.Int).Value = vobjInvoice.lngFKUserApproved;
                }

				if (vobjInvoice.lngFKUserSent == null)
				{
					rcmd.Parameters.Add("@lngFKUserSent", SqlDbType.Int).Value = 0;
				}
				else
				{
                    rcmd.Parameters.Add("@lngFKUserSent", SqlDbType.Int).Value = vobjInvoice.lngFKUserSent;
                }

				if (vobjInvoice.lngFKUserCancelled == null)
				{
					rcmd.Parameters.Add("@lngFKUserCancelled", SqlDbType.Int).Value = 0;
				}
				else
				{
                    rcmd.Parameters.Add("@lngFKUserCancelled", SqlDbType.Int).Value = vobjInvoice.lngFKUserCancelled;
                }


				// The approval, sent, paid and cancel dates each fall back to the default date on
				// their own.
				if (vobjInvoice.dtmApproved == null)
				{
					rcmd.Parameters.Add("@dtmApproved", SqlDbType.DateTime).Value = clsDefaultColumnValues.dtm_DEFAULT_VALUE;
				}
				else
				{
                    rcmd.Parameters.Add("@dtmApproved", SqlDbType.DateTime).Value = vobjInvoice.dtmApproved;
                }


				if (vobjInvoice.dtmSent == null)
				{
					rcmd.Parameters.Add("@dtmSent", SqlDbType.DateTime).Value = clsDefaultColumnValues.dtm_DEFAULT_VALUE;
				}
				else
				{
                    rcmd.Parameters.Add("@dtmSent", SqlDbType.DateTime).Value = vobjInvoice.dtmSent;
                }


				if (vobjInvoice.dtmPaid == null)
				{
					rcmd.Parameters.Add("@dtmPaid", SqlDbType.DateTime).Value = clsDefaultColumnValues.dtm_DEFAULT_VALUE;
				}
				else
				{
                    rcmd.Parameters.Add("@dtmPaid", SqlDbType.DateTime).Value = vobjInvoice.dtmPaid;
                }


				if (vobjInvoice.dtmCancelled == null)
				{
					rcmd.Parameters.Add("@dtmCancelled", SqlDbType.DateTime).Value = clsDefaultColumnValues.dtm_DEFAULT_VALUE;
				}
				else
				{
                    rcmd.Parameters.Add("@dtmCancelled", SqlDbType.DateTime).Value = vobjInvoice.dtmCancelled;
                }

				if (vobjInvoice.lngFKUserPaid == null)
				{
					rcmd.Parameters.Add("@lngFKUserPaid", SqlDbType.Int).Value = 0;
				}
				else
				{
                    rcmd.Parameters.Add("@lngFKUserPaid", SqlDbType.Int).Value = vobjInvoice.lngFKUserPaid;
                }


				if (vobjInvoice.dtmDateCreated == null)
				{
					rcmd.Parameters.Add("@dtmDateCreated", SqlDbType.DateTime).Value = clsDefaultColumnValues.dtm_DEFAULT_VALUE;
				}
				else
				{
                    rcmd.Parameters.Add("@dtmDateCreated", SqlDbType.DateTime).Value = vobjInvoice.dtmDateCreated;
                }


				// A null previous-year link is sent as 0, the same as the other keys.
				if (vobjInvoice.lngFKInvoicePreviousYear == null)
				{
					rcmd.Parameters.Add("@lngFKInvoicePreviousYear", SqlDbType.Int).Value = 0;
				}
				else
				{
                    rcmd.Parameters.Add("@lngFKInvoicePreviousYear", SqlDbType.Int).Value = vobjInvoice.lngFKInvoicePreviousYear;
                }


            }

            catch (SqlException ex)
            {
                // The flag is set before the rethrow but is never returned; the caller receives
                // only the exception.
                blnSuccess = false;
                throw ex;
            }
            catch (Exception ex)
            {
                blnSuccess = false;
                throw ex;
            }

            // This point is reached only when every parameter was added, so it returns true.
            return blnSuccess;

        }
	}
}
