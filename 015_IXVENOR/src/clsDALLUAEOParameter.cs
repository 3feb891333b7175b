/*
 * Copies one LUAEO record into named parameters on a caller's SqlCommand, ready for an insert or
 * update statement. There are two overloads with different sources. The typed dataset row overload
 * replaces DBNull columns with fixed defaults. The list object overload checks only its string
 * members for null. Both add @lngPK only for an Update, so the command text for any other
 * operation must not expect it.
 */
using System;
using System.Data;
using System.Data.SqlClient;
using IXVENOR.Lists.Table;

namespace IXVENOR
{
	internal class clsDALLUAEOParameter
	{
		/// <summary>
		/// Row overload: it tests each column with IsNull before reading its typed property,
		/// because a typed row's property throws when its column holds DBNull. It adds six
		/// parameters for a non-Update call and seven for an Update.
		/// </summary>
		public bool SetParameter(ref SqlCommand rcmd, Datasets.Standard.dstLUAEO.tblLUAEORow vdrLUAEO, clsEnum.enmSQLOperation venmSQLOperation)
		{
			bool objReturn = true;
			
			try
			{
				// The key is read without an IsNull test, so it must hold a value when the
				// operation is Update.
				if (venmSQLOperation == clsEnum.enmSQLOperation.Update)
				{
					rcmd.Parameters.Add("@" + "lngPK", SqlDbType.Int).Value = vdrLUAEO.lngPKLUAEO;
				}
				
				// A missing sort order is sent as 0 rather than SQL NULL. The same 0 replaces each
				// missing integer column below.
				if (vdrLUAEO.IsNull("lngSortOrder"))
				{
					rcmd.Parameters.Add("@" + "lngSortOrder", SqlDbType.Int).Value = 0;
				}
				else
				{
					rcmd.Parameters.Add("@" + "lngSortOrder", SqlDbType.Int).Value = vdrLUAEO.lngSortOrder;
				}
				
				if (vdrLUAEO.IsNull("lngFKLUAEOIssuingBody"))
				{
					rcmd.Parameters.Add("@" + "lngFKLUAEOIssuingBody", SqlDbType.Int).Value = 0;
				}
				else
				{
					rcmd.Parameters.Add("@" + "lngFKLUAEOIssuingBody", SqlDbType.Int).Value = vdrLUAEO.lngFKLUAEOIssuingBody;
				}
				
				if (vdrLUAEO.IsNull("strDescription"))
				{
					rcmd.Parameters.Add("@" + "strDescription", SqlDbType.NVarChar).Value = clsDefaultColumnValues.str_DEFAULT_VALUE;
				}
				else
				{
					rcmd.Parameters.Add("@" + "strDescription", SqlDbType.NVarChar).Value = vdrLUAEO.strDescription;
				}
				
				if (vdrLUAEO.IsNull("blnCFDeficit"))
				{
					rcmd.Parameters.Add("@" + "blnCFDeficit", SqlDbType.Bit).Value = false;
				}
				else
				{
					rcmd.Parameters.Add("@" + "blnCFDeficit", SqlDbType.Bit).Value = vdrLUAEO.blnCFDeficit;
				}
				
				if (vdrLUAEO.IsNull("lngFKLUAEOPreviousYear"))
				{
					rcmd.Parameters.Add("@" + "lngFKLUAEOPreviousYear", SqlDbType.Int).Value = 0;
				}
				else
				{
					rcmd.Parameters.Add("@" + "lngFKLUAEOPreviousYear", SqlDbType.Int).Value = vdrLUAEO.lngFKLUAEOPreviousYear;
				}
				
				if (vdrLUAEO.IsNull("strID"))
				{
					// strID goes out as VarChar, while strDescription uses NVarChar.
					rcmd.Parameters.Add("@" + "strID", SqlDbType.VarChar).Value = clsDefaultColumnValues.str_DEFAULT_VALUE;
				}
				else
				{
					rcmd.Parameters.Add("@" + "strID", SqlDbType.VarChar).Value = vdrLUAEO.strID;
				}
				
			}
			catch (SqlException ex)
			{
				objReturn = false;
				// Both catch blocks rethrow, so a caller gets either true or the exception.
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
		/// Object overload: integer and bool members are copied as they are, with no test. Only
		/// strDescription and strID fall back to the shared string default when null.
		/// </summary>
		public bool SetParameter(ref SqlCommand rcmd, LUAEO vobjLUAEO, clsEnum.enmSQLOperation venmSQLOperation)
		{
			bool objReturn = true;
			
			try
			{
				if (venmSQLOperation == clsEnum.enmSQLOperation.Update)
				{
					rcmd.Parameters.Add("@" + "lngPK", SqlDbType.Int).Value = vobjLUAEO.lngPKLUAEO;
				}
				
				rcmd.Parameters.Add("@" + "lngSortOrder", SqlDbType.Int).Value = vobjLUAEO.lngSortOrder;
				
				rcmd.Parameters.Add("@" + "lngFKLUAEOIssuingBody", SqlDbType.Int).Value = vobjLUAEO.lngFKLUAEOIssuingBody;
				
				if (vobjLUAEO.strDescription == null)
				{
					rcmd.Parameters.Add("@" + "strDescription", SqlDbType.NVarChar).Value = clsDefaultColumnValues.str_DEFAULT_VALUE;
				}
				else
				{
					rcmd.Parameters.Add("@" + "strDescription", SqlDbType.NVarChar).Value = vobjLUAEO.strDescription;
				}
				
				rcmd.Parameters.Add("@" + "blnCFDeficit", SqlDbType.Bit).Value = vobjLUAEO.blnCFDeficit;
				
				rcmd.Parameters.Add("@" + "lngFKLUAEOPreviousYear", SqlDbType.Int).Value = vobjLUAEO.lngFKLUAEOPreviousYear;
				
				if (vobjLUAEO.strID == null)
				{
					rcmd.Parameters.Add("@" + "strID", SqlDbType.VarChar).Value = clsDefaultColumnValues.str_DEFAULT_VALUE;
				}
				else
				{
					rcmd.Parameters.Add("@" + "strID", SqlDbType.VarChar).Value = vobjLUAEO.strID;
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
	}
}
