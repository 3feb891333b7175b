/*
 * Binds one NestSubmissionPayLink record's fields to Int parameters on a SqlCommand for an insert
 * or update. From a typed row, each DBNull column is sent as 0. From a list object, the members
 * are copied without a null test. An Update also adds @lngPK, so an Update carries four parameters
 * and any other operation three.
 */
using System.Data;
using System.Data.SqlClient;
using IXVENOR.Lists.Table;

namespace IXVENOR
{
	internal class clsDALNestSubmissionPayLinkParameter
	{
		/// <summary>
		/// Every column here is an integer reference, so the only fallback is 0. For example, a row
		/// with both lngFKNestTransaction and lngFKPay null is sent as 0 and 0, not as two NULLs.
		/// </summary>
		public bool SetParameter(ref SqlCommand rcmd, Datasets.Standard.dstNestSubmissionPayLink.tblNestSubmissionPayLinkRow vdrNestSubmissionPayLink, clsEnum.enmSQLOperation venmSQLOperation)
		{
			bool objReturn = true;
			
			try
			{
				// The key is read without an IsNull test, so it must be set when the operation is
				// Update.
				if (venmSQLOperation == clsEnum.enmSQLOperation.Update)
				{
					rcmd.Parameters.Add("@" + "lngPK", SqlDbType.Int).Value = vdrNestSubmissionPayLink.lngPKNestSubmissionPayLink;
				}
				
				if (vdrNestSubmissionPayLink.IsNull("lngFKNestTransaction"))
				{
					rcmd.Parameters.Add("@" + "lngFKNestTransaction", SqlDbType.Int).Value = 0;
				}
				else
				{
					rcmd.Parameters.Add("@" + "lngFKNestTransaction", SqlDbType.Int).Value = vdrNestSubmissionPayLink.lngFKNestTransaction;
				}
				
				if (vdrNestSubmissionPayLink.IsNull("lngFKPay"))
				{
					rcmd.Parameters.Add("@" + "lngFKPay", SqlDbType.Int).Value = 0;
				}
				else
				{
					rcmd.Parameters.Add("@" + "lngFKPay", SqlDbType.Int).Value = vdrNestSubmissionPayLink.lngFKPay;
				}
				
				if (vdrNestSubmissionPayLink.IsNull("lngFKNestSubmissionPayLinkPreviousYear"))
				{
					rcmd.Parameters.Add("@" + "lngFKNestSubmissionPayLinkPreviousYear", SqlDbType.Int).Value = 0;
				}
				else
				{
					rcmd.Parameters.Add("@" + "lngFKNestSubmissionPayLinkPreviousYear", SqlDbType.Int).Value = vdrNestSubmissionPayLink.lngFKNestSubmissionPayLinkPreviousYear;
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
				throw ex;
			}
			
			return objReturn;
		}
		
		/// <summary>
		/// The object's values reach the command unchanged. A caller wanting 0 for a missing
		/// reference must set it on the object.
		/// </summary>
		public bool SetParameter(ref SqlCommand rcmd, NestSubmissionPayLink vobjNestSubmissionPayLink, clsEnum.enmSQLOperation venmSQLOperation)
		{
			bool objReturn = true;
			
			try
			{
				if (venmSQLOperation == clsEnum.enmSQLOperation.Update)
				{
					rcmd.Parameters.Add("@" + "lngPK", SqlDbType.Int).Value = vobjNestSubmissionPayLink.lngPKNestSubmissionPayLink;
				}
				
				rcmd.Parameters.Add("@" + "lngFKNestTransaction", SqlDbType.Int).Value = vobjNestSubmissionPayLink.lngFKNestTransaction;
				
				rcmd.Parameters.Add("@" + "lngFKPay", SqlDbType.Int).Value = vobjNestSubmissionPayLink.lngFKPay;
				
				rcmd.Parameters.Add("@" + "lngFKNestSubmissionPayLinkPreviousYear", SqlDbType.Int).Value = vobjNestSubmissionPayLink.lngFKNestSubmissionPayLinkPreviousYear;
				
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
			
			return objReturn;
		}
	}
}
