/*
 * Fills a SqlCommand's parameter collection from one Location record so that an insert or update
 * statement can run with it. The dataset row overload replaces each DBNull column with a default:
 * 0 for integers, false for the flag, and the shared string default for text. The object overload
 * copies non-string members as they are and replaces only null strings. In both, @lngPK is added
 * only for an Update and comes from lngPKLocation. The parameter names are fixed strings and must
 * match the names the command text uses.
 */
using System.Data;
using System.Data.SqlClient;
using IXVENOR.Lists.Table;

namespace IXVENOR
{
	internal class clsDALLocationParameter
	{
		/// <summary>
		/// Adds ten parameters for a non-Update call and eleven for an Update. Each one follows an
		/// IsNull test by column name, which avoids reading a typed property whose column is
		/// DBNull, since that read throws. A column name that is not in the table makes IsNull
		/// throw ArgumentException.
		/// </summary>
		public bool SetParameter(ref SqlCommand rcmd, Datasets.Standard.dstLocation.tblLocationRow vdrLocation, clsEnum.enmSQLOperation venmSQLOperation)
		{
			bool objReturn = true;
			
			try
			{
				// The key column is read without an IsNull test, so it must hold a value when the
				// operation is Update.
				if (venmSQLOperation == clsEnum.enmSQLOperation.Update)
				{
					rcmd.Parameters.Add("@" + "lngPK", SqlDbType.Int).Value = vdrLocation.lngPKLocation;
				}
				
				// A missing company reference is sent as 0 rather than NULL.
				if (vdrLocation.IsNull("lngFKCompany"))
				{
					rcmd.Parameters.Add("@" + "lngFKCompany", SqlDbType.Int).Value = 0;
				}
				else
				{
					rcmd.Parameters.Add("@" + "lngFKCompany", SqlDbType.Int).Value = vdrLocation.lngFKCompany;
				}
				
				// A missing flag is sent as false, which the server cannot tell apart from a flag
				// explicitly set to false.
				if (vdrLocation.IsNull("blnModifiable"))
				{
					rcmd.Parameters.Add("@" + "blnModifiable", SqlDbType.Bit).Value = false;
				}
				else
				{
					rcmd.Parameters.Add("@" + "blnModifiable", SqlDbType.Bit).Value = vdrLocation.blnModifiable;
				}
				
				// Each of the three NVarChar text columns falls back to
				// clsDefaultColumnValues.str_DEFAULT_VALUE when null.
				if (vdrLocation.IsNull("strLocationName"))
				{
					rcmd.Parameters.Add("@" + "strLocationName", SqlDbType.NVarChar).Value = clsDefaultColumnValues.str_DEFAULT_VALUE;
				}
				else
				{
					rcmd.Parameters.Add("@" + "strLocationName", SqlDbType.NVarChar).Value = vdrLocation.strLocationName;
				}
				
				if (vdrLocation.IsNull("strShortCode"))
				{
					rcmd.Parameters.Add("@" + "strShortCode", SqlDbType.NVarChar).Value = clsDefaultColumnValues.str_DEFAULT_VALUE;
				}
				else
				{
					rcmd.Parameters.Add("@" + "strShortCode", SqlDbType.NVarChar).Value = vdrLocation.strShortCode;
				}
				
				if (vdrLocation.IsNull("strLocationGLCode"))
				{
					rcmd.Parameters.Add("@" + "strLocationGLCode", SqlDbType.NVarChar).Value = clsDefaultColumnValues.str_DEFAULT_VALUE;
				}
				else
				{
					rcmd.Parameters.Add("@" + "strLocationGLCode", SqlDbType.NVarChar).Value = vdrLocation.strLocationGLCode;
				}
				
				// Enumeration-coded columns travel as plain Int values, and null becomes 0.
				if (vdrLocation.IsNull("lngenmPortalRowStatus"))
				{
					rcmd.Parameters.Add("@" + "lngenmPortalRowStatus", SqlDbType.Int).Value = 0;
				}
				else
				{
					rcmd.Parameters.Add("@" + "lngenmPortalRowStatus", SqlDbType.Int).Value = vdrLocation.lngenmPortalRowStatus;
				}
				
				// lngWPKLocation is treated like any other integer column, with 0 sent for null.
				if (vdrLocation.IsNull("lngWPKLocation"))
				{
					rcmd.Parameters.Add("@" + "lngWPKLocation", SqlDbType.Int).Value = 0;
				}
				else
				{
					rcmd.Parameters.Add("@" + "lngWPKLocation", SqlDbType.Int).Value = vdrLocation.lngWPKLocation;
				}
				
				if (vdrLocation.IsNull("lngFKLocationPreviousYear"))
				{
					rcmd.Parameters.Add("@" + "lngFKLocationPreviousYear", SqlDbType.Int).Value = 0;
				}
				else
				{
					rcmd.Parameters.Add("@" + "lngFKLocationPreviousYear", SqlDbType.Int).Value = vdrLocation.lngFKLocationPreviousYear;
				}
				
				if (vdrLocation.IsNull("lngenmPortalStatus"))
				{
					rcmd.Parameters.Add("@" + "lngenmPortalStatus", SqlDbType.Int).Value = 0;
				}
				else
				{
					rcmd.Parameters.Add("@" + "lngenmPortalStatus", SqlDbType.Int).Value = vdrLocation.lngenmPortalStatus;
				}
				
				// strID uses VarChar, while the other text parameters in this method use NVarChar.
				if (vdrLocation.IsNull("strID"))
				{
					rcmd.Parameters.Add("@" + "strID", SqlDbType.VarChar).Value = clsDefaultColumnValues.str_DEFAULT_VALUE;
				}
				else
				{
					rcmd.Parameters.Add("@" + "strID", SqlDbType.VarChar).Value = vdrLocation.strID;
				}
				
			}
			catch (SqlException ex)
			{
				objReturn = false;
				// Both catch blocks rethrow, so callers see either true or the exception.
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
		/// Object overload: it adds the same ten or eleven parameters as the row overload. Its four
		/// string members (strLocationName, strShortCode, strLocationGLCode and strID) get the
		/// default when null, and every other member is copied without a test.
		/// </summary>
		public bool SetParameter(ref SqlCommand rcmd, Location vobjLocation, clsEnum.enmSQLOperation venmSQLOperation)
		{
			bool objReturn = true;
			
			try
			{
				if (venmSQLOperation == clsEnum.enmSQLOperation.Update)
				{
					rcmd.Parameters.Add("@" + "lngPK", SqlDbType.Int).Value = vobjLocation.lngPKLocation;
				}
				
				rcmd.Parameters.Add("@" + "lngFKCompany", SqlDbType.Int).Value = vobjLocation.lngFKCompany;
				
				rcmd.Parameters.Add("@" + "blnModifiable", SqlDbType.Bit).Value = vobjLocation.blnModifiable;
				
				if (vobjLocation.strLocationName == null)
				{
					rcmd.Parameters.Add("@" + "strLocationName", SqlDbType.NVarChar).Value = clsDefaultColumnValues.str_DEFAULT_VALUE;
				}
				else
				{
					rcmd.Parameters.Add("@" + "strLocationName", SqlDbType.NVarChar).Value = vobjLocation.strLocationName;
				}
				
				if (vobjLocation.strShortCode == null)
				{
					rcmd.Parameters.Add("@" + "strShortCode", SqlDbType.NVarChar).Value = clsDefaultColumnValues.str_DEFAULT_VALUE;
				}
				else
				{
					rcmd.Parameters.Add("@" + "strShortCode", SqlDbType.NVarChar).Value = vobjLocation.strShortCode;
				}
				
				if (vobjLocation.strLocationGLCode == null)
				{
					rcmd.Parameters.Add("@" + "strLocationGLCode", SqlDbType.NVarChar).Value = clsDefaultColumnValues.str_DEFAULT_VALUE;
				}
				else
				{
					rcmd.Parameters.Add("@" + "strLocationGLCode", SqlDbType.NVarChar).Value = vobjLocation.strLocationGLCode;
				}
				
				// These four Int values reach the command unchanged, so whatever the object holds
				// is sent, including 0.
				rcmd.Parameters.Add("@" + "lngenmPortalRowStatus", SqlDbType.Int).Value = vobjLocation.lngenmPortalRowStatus;
				
				rcmd.Parameters.Add("@" + "lngWPKLocation", SqlDbType.Int).Value = vobjLocation.lngWPKLocation;
				
				rcmd.Parameters.Add("@" + "lngFKLocationPreviousYear", SqlDbType.Int).Value = vobjLocation.lngFKLocationPreviousYear;
				
				rcmd.Parameters.Add("@" + "lngenmPortalStatus", SqlDbType.Int).Value = vobjLocation.lngenmPortalStatus;
				
				if (vobjLocation.strID == null)
				{
					rcmd.Parameters.Add("@" + "strID", SqlDbType.VarChar).Value = clsDefaultColumnValues.str_DEFAULT_VALUE;
				}
				else
				{
					rcmd.Parameters.Add("@" + "strID", SqlDbType.VarChar).Value = vobjLocation.strID;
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
			
			// Reached only after every parameter has been added.
			return objReturn;
		}
	}
}
