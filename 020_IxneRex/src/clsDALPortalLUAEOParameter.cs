/*
 * Fills a SqlCommand's parameters from one typed portal row. For an update it first adds the row's
 * key as @lngWPK, then adds one parameter per column, sending 0, an empty string or false when the
 * column is null. Every exception is rethrown, so a returned value is always true.
 */
using System;
using System.Data;
using System.Data.SqlClient;
using IxneRex.Datasets.Standard;

namespace IxneRex
{
	using System.Xml.Serialization;
	
 using System;
 using System.Xml.XPath;
 using System.Xml.Xsl;
 using System.Data;
 using System.Data.SqlClient;

	

	class clsDALPortalLUAEOParameter
	{
		public bool SetParameter(ref SqlCommand rcmd, 
                                 dstPortalLUAEO.tblPortalLUAEORow vdrPortalLUAEO,
                                 clsEnum.enmSQLOperation venmSQLOperation)
		{
 			bool blnFlag = true;
			
			try{
				// Only Update adds @lngWPK; every other operation leaves it off the command.
				if (venmSQLOperation == clsEnum.enmSQLOperation.Update)
				{
					rcmd.Parameters.Add("@lngWPK", SqlDbType.BigInt).Value = vdrPortalLUAEO.lngWPKPortalLUAEO;			
				}
				// IsNull is checked by column name before the typed property is read, because
				// typed-dataset properties throw on DBNull.
				if (vdrPortalLUAEO.IsNull("lngPKPortalLUAEO")== true)
				{
					// A null key goes to the database as 0, not as DBNull.
					rcmd.Parameters.Add("@lngPKPortalLUAEO", SqlDbType.Int).Value = 0;
				}
				else 
				{
					rcmd.Parameters.Add("@lngPKPortalLUAEO", SqlDbType.Int).Value = vdrPortalLUAEO.lngPKPortalLUAEO;
				}
				if (vdrPortalLUAEO.IsNull("lngSortOrder")== true)
				{
					rcmd.Parameters.Add("@lngSortOrder", SqlDbType.Int).Value = 0;
				}
				else 
				{
					rcmd.Parameters.Add("@lngSortOrder", SqlDbType.Int).Value = vdrPortalLUAEO.lngSortOrder;
				}
				if (vdrPortalLUAEO.IsNull("strDescription")== true)
				{
					rcmd.Parameters.Add("@strDescription", SqlDbType.NVarChar).Value = "";
				}
				else 
				{
					rcmd.Parameters.Add("@strDescription", SqlDbType.NVarChar).Value = vdrPortalLUAEO.strDescription;
				}
				if (vdrPortalLUAEO.IsNull("blnCFDeficit")== true)
				{
					rcmd.Parameters.Add("@blnCFDeficit", SqlDbType.Bit).Value = false;
				}
				else 
				{
					rcmd.Parameters.Add("@blnCFDeficit", SqlDbType.Bit).Value = vdrPortalLUAEO.blnCFDeficit;
				}



			}
			catch (SqlException ex) 
			{
				// The flag is set but never returned, because the exception is rethrown.
				blnFlag = false;
				throw ex;
			}
			catch (Exception ex) 
			{
				blnFlag = false;
				throw ex;
			}
			return blnFlag;
		}
		
	}
}
