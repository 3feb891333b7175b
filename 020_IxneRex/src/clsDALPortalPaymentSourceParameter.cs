/*
 * Copies one payment source row from a typed dataset into the parameters of a SQL Server command,
 * replacing null columns with 0 or an empty string instead of DBNull. The working key is added
 * only for updates, while the lngPKPortalPaymentSource value is sent for every operation.
 * Exceptions are rethrown, so the returned value is true whenever the method returns.
 */
using System;
using System.Data;
using System.Data.OleDb;
using System.Data.SqlClient;
using System.Data.Common;
using System.Data.SqlClient;
///Details: Portal Payment Source Parameters

namespace IxneRex
{
	internal class clsDALPortalPaymentSourceParameter
	{
		#region Parameters
        /// <summary>
        /// Set the values for the Database Parameters
        /// </summary>
        /// <param name="rcmd">The SQL command object</param>
        /// <param name="vdrPortalPaymentSource">The Portal Payment Source row</param>
        /// <param name="venmSQLOperation">The SQL operation</param>
		public bool SetParameter(ref SqlCommand rcmd, Datasets.Standard.dstPortalPaymentSource.tblPortalPaymentSourceRow vdrPortalPaymentSource, clsEnum.enmSQLOperation venmSQLOperation)
		{
			bool blnSuccess = true;
		
			try
			{				
				// @lngwPK
				if (venmSQLOperation == clsEnum.enmSQLOperation.Update)
				{
					rcmd.Parameters.Add("@lngWPK", SqlDbType.BigInt).Value = vdrPortalPaymentSource.lngWPKPortalPaymentSource;
				
				}

				// @lngPK
				if (vdrPortalPaymentSource.IsNull("lngPKPortalPaymentSource"))
				{

					rcmd.Parameters.Add("@lngPKPortalPaymentSource", SqlDbType.Int).Value = 0;

				}
				else
				{
					rcmd.Parameters.Add("@lngPKPortalPaymentSource", SqlDbType.Int).Value = vdrPortalPaymentSource.lngPKPortalPaymentSource;
				}

				// @lngWFKCompany
				if (vdrPortalPaymentSource.IsNull("lngWFKCompany"))
				{

					rcmd.Parameters.Add("@lngWFKCompany", SqlDbType.Int).Value = 0;

				}
				else
				{
					rcmd.Parameters.Add("@lngWFKCompany", SqlDbType.Int).Value = vdrPortalPaymentSource.lngWFKCompany;
				}

				// @lngFKCompany
				if (vdrPortalPaymentSource.IsNull("lngFKCompany"))
				{

					rcmd.Parameters.Add("@lngFKCompany", SqlDbType.Int).Value = 0;

				}
				else
				{
					rcmd.Parameters.Add("@lngFKCompany", SqlDbType.Int).Value = vdrPortalPaymentSource.lngFKCompany;
				}

				//@strPaymentSource
				if (vdrPortalPaymentSource.IsNull("strPaymentSource"))
				{

					rcmd.Parameters.Add("@strPaymentSource", SqlDbType.NVarChar).Value = "";

				}
				else
				{
					rcmd.Parameters.Add("@strPaymentSource", SqlDbType.NVarChar).Value = vdrPortalPaymentSource.strPaymentSource;
				}
			}

			catch (SqlException exc)
			{
				blnSuccess = false;
				throw exc;
			}

			catch (Exception exc)
			{
				blnSuccess = false;
				throw exc;
			}

			return blnSuccess;
		}
		#endregion
	}
}
