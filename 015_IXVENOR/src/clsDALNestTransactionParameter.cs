/*
 * Turns one NestTransaction record into the parameters of a SqlCommand that inserts or updates it.
 * The record mixes integer codes and references, two DateTime values, a Float amount, and six text
 * fields, one of which is NText. The typed row overload tests each column with IsNull and
 * substitutes a per-type default: 0, 0.0, the shared date default or the shared string default.
 * The object overload substitutes only for null strings and copies every other member as it is.
 * Both add @lngPK only when the operation is Update, giving eighteen parameters then and seventeen
 * otherwise.
 */
using System.Data;
using System.Data.SqlClient;
using IXVENOR.Lists.Table;

namespace IXVENOR
{
	internal class clsDALNestTransactionParameter
	{
		/// <summary>
		/// Parameters are added in a fixed order, but SqlClient binds them to the command text by
		/// name, so the names matter and the order does not.
		/// </summary>
		public bool SetParameter(ref SqlCommand rcmd, Datasets.Standard.dstNestTransaction.tblNestTransactionRow vdrNestTransaction, clsEnum.enmSQLOperation venmSQLOperation)
		{
			bool objReturn = true;
			
			try
			{
				// Under Update, a DBNull key makes the typed property throw here, because the key
				// gets no IsNull test.
				if (venmSQLOperation == clsEnum.enmSQLOperation.Update)
				{
					rcmd.Parameters.Add("@" + "lngPK", SqlDbType.Int).Value = vdrNestTransaction.lngPKNestTransaction;
				}
				
				if (vdrNestTransaction.IsNull("lngFKCompany"))
				{
					rcmd.Parameters.Add("@" + "lngFKCompany", SqlDbType.Int).Value = 0;
				}
				else
				{
					rcmd.Parameters.Add("@" + "lngFKCompany", SqlDbType.Int).Value = vdrNestTransaction.lngFKCompany;
				}
				
				// Enum-coded and numeric status fields all map to Int with 0 for null. A 0 on the
				// server may therefore mean either a stored zero or a missing value.
				if (vdrNestTransaction.IsNull("lngenmWebApiMethod"))
				{
					rcmd.Parameters.Add("@" + "lngenmWebApiMethod", SqlDbType.Int).Value = 0;
				}
				else
				{
					rcmd.Parameters.Add("@" + "lngenmWebApiMethod", SqlDbType.Int).Value = vdrNestTransaction.lngenmWebApiMethod;
				}
				
				if (vdrNestTransaction.IsNull("lngenmStatus"))
				{
					rcmd.Parameters.Add("@" + "lngenmStatus", SqlDbType.Int).Value = 0;
				}
				else
				{
					rcmd.Parameters.Add("@" + "lngenmStatus", SqlDbType.Int).Value = vdrNestTransaction.lngenmStatus;
				}
				
				// lngHttpStatusCode and lngAcknowledgementId follow the same rule: null becomes 0.
				if (vdrNestTransaction.IsNull("lngHttpStatusCode"))
				{
					rcmd.Parameters.Add("@" + "lngHttpStatusCode", SqlDbType.Int).Value = 0;
				}
				else
				{
					rcmd.Parameters.Add("@" + "lngHttpStatusCode", SqlDbType.Int).Value = vdrNestTransaction.lngHttpStatusCode;
				}
				
				if (vdrNestTransaction.IsNull("lngAcknowledgementId"))
				{
					rcmd.Parameters.Add("@" + "lngAcknowledgementId", SqlDbType.Int).Value = 0;
				}
				else
				{
					rcmd.Parameters.Add("@" + "lngAcknowledgementId", SqlDbType.Int).Value = vdrNestTransaction.lngAcknowledgementId;
				}
				
				// A null expected completion time is replaced with
				// clsDefaultColumnValues.dtm_DEFAULT_VALUE, the same default used for
				// dtmDateCreated further down.
				if (vdrNestTransaction.IsNull("dtmExpectedCompletionTime"))
				{
					rcmd.Parameters.Add("@" + "dtmExpectedCompletionTime", SqlDbType.DateTime).Value = clsDefaultColumnValues.dtm_DEFAULT_VALUE;
				}
				else
				{
					rcmd.Parameters.Add("@" + "dtmExpectedCompletionTime", SqlDbType.DateTime).Value = vdrNestTransaction.dtmExpectedCompletionTime;
				}
				
				if (vdrNestTransaction.IsNull("strNestStatus"))
				{
					rcmd.Parameters.Add("@" + "strNestStatus", SqlDbType.NVarChar).Value = clsDefaultColumnValues.str_DEFAULT_VALUE;
				}
				else
				{
					rcmd.Parameters.Add("@" + "strNestStatus", SqlDbType.NVarChar).Value = vdrNestTransaction.strNestStatus;
				}
				
				if (vdrNestTransaction.IsNull("strResultsUri"))
				{
					rcmd.Parameters.Add("@" + "strResultsUri", SqlDbType.NVarChar).Value = clsDefaultColumnValues.str_DEFAULT_VALUE;
				}
				else
				{
					rcmd.Parameters.Add("@" + "strResultsUri", SqlDbType.NVarChar).Value = vdrNestTransaction.strResultsUri;
				}
				
				if (vdrNestTransaction.IsNull("strErrorCode"))
				{
					rcmd.Parameters.Add("@" + "strErrorCode", SqlDbType.NVarChar).Value = clsDefaultColumnValues.str_DEFAULT_VALUE;
				}
				else
				{
					rcmd.Parameters.Add("@" + "strErrorCode", SqlDbType.NVarChar).Value = vdrNestTransaction.strErrorCode;
				}
				
				// The error message is the only NText parameter; the other text fields go out as
				// NVarChar.
				if (vdrNestTransaction.IsNull("strErrorMessage"))
				{
					rcmd.Parameters.Add("@" + "strErrorMessage", SqlDbType.NText).Value = clsDefaultColumnValues.str_DEFAULT_VALUE;
				}
				else
				{
					rcmd.Parameters.Add("@" + "strErrorMessage", SqlDbType.NText).Value = vdrNestTransaction.strErrorMessage;
				}
				
				if (vdrNestTransaction.IsNull("lngTaxPeriod"))
				{
					rcmd.Parameters.Add("@" + "lngTaxPeriod", SqlDbType.Int).Value = 0;
				}
				else
				{
					rcmd.Parameters.Add("@" + "lngTaxPeriod", SqlDbType.Int).Value = vdrNestTransaction.lngTaxPeriod;
				}
				
				// The amount is sent as Float, SQL Server's eight-byte binary floating type, with
				// 0.0 for null. It is therefore a double, not an exact decimal.
				if (vdrNestTransaction.IsNull("dblTotalAmountPayable"))
				{
					rcmd.Parameters.Add("@" + "dblTotalAmountPayable", SqlDbType.Float).Value = 0.0;
				}
				else
				{
					rcmd.Parameters.Add("@" + "dblTotalAmountPayable", SqlDbType.Float).Value = vdrNestTransaction.dblTotalAmountPayable;
				}
				
				if (vdrNestTransaction.IsNull("strScheduleRefNumber"))
				{
					rcmd.Parameters.Add("@" + "strScheduleRefNumber", SqlDbType.NVarChar).Value = clsDefaultColumnValues.str_DEFAULT_VALUE;
				}
				else
				{
					rcmd.Parameters.Add("@" + "strScheduleRefNumber", SqlDbType.NVarChar).Value = vdrNestTransaction.strScheduleRefNumber;
				}
				
				// lngApproveForPaymentAckID is a separate Int from lngAcknowledgementId and has
				// its own 0 fallback.
				if (vdrNestTransaction.IsNull("lngApproveForPaymentAckID"))
				{
					rcmd.Parameters.Add("@" + "lngApproveForPaymentAckID", SqlDbType.Int).Value = 0;
				}
				else
				{
					rcmd.Parameters.Add("@" + "lngApproveForPaymentAckID", SqlDbType.Int).Value = vdrNestTransaction.lngApproveForPaymentAckID;
				}
				
				if (vdrNestTransaction.IsNull("dtmDateCreated"))
				{
					rcmd.Parameters.Add("@" + "dtmDateCreated", SqlDbType.DateTime).Value = clsDefaultColumnValues.dtm_DEFAULT_VALUE;
				}
				else
				{
					rcmd.Parameters.Add("@" + "dtmDateCreated", SqlDbType.DateTime).Value = vdrNestTransaction.dtmDateCreated;
				}
				
				if (vdrNestTransaction.IsNull("strSubmissionFileName"))
				{
					rcmd.Parameters.Add("@" + "strSubmissionFileName", SqlDbType.NVarChar).Value = clsDefaultColumnValues.str_DEFAULT_VALUE;
				}
				else
				{
					rcmd.Parameters.Add("@" + "strSubmissionFileName", SqlDbType.NVarChar).Value = vdrNestTransaction.strSubmissionFileName;
				}
				
				// The previous-year reference comes last and, like the other integer references,
				// is 0 when null.
				if (vdrNestTransaction.IsNull("lngFKNestTransactionPreviousYear"))
				{
					rcmd.Parameters.Add("@" + "lngFKNestTransactionPreviousYear", SqlDbType.Int).Value = 0;
				}
				else
				{
					rcmd.Parameters.Add("@" + "lngFKNestTransactionPreviousYear", SqlDbType.Int).Value = vdrNestTransaction.lngFKNestTransactionPreviousYear;
				}
				
			}
			catch (SqlException ex)
			{
				objReturn = false;
				throw ex;
			}
			catch (System.Exception ex)
			{
				objReturn = false;
				// Both catch blocks rethrow, so the caller sees the exception instead of a false
				// result.
				throw ex;
			}
			
			return objReturn;
		}
		
		/// <summary>
		/// Object overload: only the six string members get the shared default when null. The other
		/// eleven members, which are integers, dates and the amount, are copied without any test.
		/// </summary>
		public bool SetParameter(ref SqlCommand rcmd, NestTransaction vobjNestTransaction, clsEnum.enmSQLOperation venmSQLOperation)
		{
			bool objReturn = true;
			
			try
			{
				if (venmSQLOperation == clsEnum.enmSQLOperation.Update)
				{
					rcmd.Parameters.Add("@" + "lngPK", SqlDbType.Int).Value = vobjNestTransaction.lngPKNestTransaction;
				}
				
				rcmd.Parameters.Add("@" + "lngFKCompany", SqlDbType.Int).Value = vobjNestTransaction.lngFKCompany;
				
				rcmd.Parameters.Add("@" + "lngenmWebApiMethod", SqlDbType.Int).Value = vobjNestTransaction.lngenmWebApiMethod;
				
				rcmd.Parameters.Add("@" + "lngenmStatus", SqlDbType.Int).Value = vobjNestTransaction.lngenmStatus;
				
				rcmd.Parameters.Add("@" + "lngHttpStatusCode", SqlDbType.Int).Value = vobjNestTransaction.lngHttpStatusCode;
				
				rcmd.Parameters.Add("@" + "lngAcknowledgementId", SqlDbType.Int).Value = vobjNestTransaction.lngAcknowledgementId;
				
				// Dates are passed unchanged here, whereas the row overload substitutes
				// dtm_DEFAULT_VALUE. SqlDbType.DateTime covers a narrower range than .NET
				// DateTime, so a value such as DateTime.MinValue fails when the command executes.
				rcmd.Parameters.Add("@" + "dtmExpectedCompletionTime", SqlDbType.DateTime).Value = vobjNestTransaction.dtmExpectedCompletionTime;
				
				if (vobjNestTransaction.strNestStatus == null)
				{
					rcmd.Parameters.Add("@" + "strNestStatus", SqlDbType.NVarChar).Value = clsDefaultColumnValues.str_DEFAULT_VALUE;
				}
				else
				{
					rcmd.Parameters.Add("@" + "strNestStatus", SqlDbType.NVarChar).Value = vobjNestTransaction.strNestStatus;
				}
				
				if (vobjNestTransaction.strResultsUri == null)
				{
					rcmd.Parameters.Add("@" + "strResultsUri", SqlDbType.NVarChar).Value = clsDefaultColumnValues.str_DEFAULT_VALUE;
				}
				else
				{
					rcmd.Parameters.Add("@" + "strResultsUri", SqlDbType.NVarChar).Value = vobjNestTransaction.strResultsUri;
				}
				
				if (vobjNestTransaction.strErrorCode == null)
				{
					rcmd.Parameters.Add("@" + "strErrorCode", SqlDbType.NVarChar).Value = clsDefaultColumnValues.str_DEFAULT_VALUE;
				}
				else
				{
					rcmd.Parameters.Add("@" + "strErrorCode", SqlDbType.NVarChar).Value = vobjNestTransaction.strErrorCode;
				}
				
				// A null error message is sent as the shared string default in an NText parameter,
				// matching the row overload.
				if (vobjNestTransaction.strErrorMessage == null)
				{
					rcmd.Parameters.Add("@" + "strErrorMessage", SqlDbType.NText).Value = clsDefaultColumnValues.str_DEFAULT_VALUE;
				}
				else
				{
					rcmd.Parameters.Add("@" + "strErrorMessage", SqlDbType.NText).Value = vobjNestTransaction.strErrorMessage;
				}
				
				rcmd.Parameters.Add("@" + "lngTaxPeriod", SqlDbType.Int).Value = vobjNestTransaction.lngTaxPeriod;
				
				// The amount goes out as Float exactly as the object holds it, with no rounding.
				rcmd.Parameters.Add("@" + "dblTotalAmountPayable", SqlDbType.Float).Value = vobjNestTransaction.dblTotalAmountPayable;
				
				if (vobjNestTransaction.strScheduleRefNumber == null)
				{
					rcmd.Parameters.Add("@" + "strScheduleRefNumber", SqlDbType.NVarChar).Value = clsDefaultColumnValues.str_DEFAULT_VALUE;
				}
				else
				{
					rcmd.Parameters.Add("@" + "strScheduleRefNumber", SqlDbType.NVarChar).Value = vobjNestTransaction.strScheduleRefNumber;
				}
				
				rcmd.Parameters.Add("@" + "lngApproveForPaymentAckID", SqlDbType.Int).Value = vobjNestTransaction.lngApproveForPaymentAckID;
				
				// Creation date is passed as held, so an unset DateTime member is subject to the
				// same range limit as the expected completion time.
				rcmd.Parameters.Add("@" + "dtmDateCreated", SqlDbType.DateTime).Value = vobjNestTransaction.dtmDateCreated;
				
				if (vobjNestTransaction.strSubmissionFileName == null)
				{
					rcmd.Parameters.Add("@" + "strSubmissionFileName", SqlDbType.NVarChar).Value = clsDefaultColumnValues.str_DEFAULT_VALUE;
				}
				else
				{
					rcmd.Parameters.Add("@" + "strSubmissionFileName", SqlDbType.NVarChar).Value = vobjNestTransaction.strSubmissionFileName;
				}
				
				// The previous-year reference is copied even when 0.
				rcmd.Parameters.Add("@" + "lngFKNestTransactionPreviousYear", SqlDbType.Int).Value = vobjNestTransaction.lngFKNestTransactionPreviousYear;
				
			}
			catch (SqlException ex)
			{
				objReturn = false;
				throw ex;
			}
			catch (System.Exception ex)
			{
				objReturn = false;
				throw ex;
			}
			
			// Returned only after all seventeen or eighteen parameters have been added.
			return objReturn;
		}
	}
}
