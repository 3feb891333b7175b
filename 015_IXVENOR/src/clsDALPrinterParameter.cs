/*
 * Fills the parameter collection of a SqlCommand with one printer record's column values so the
 * caller can run an insert or update against the printer table. The values come either from a
 * typed dataset row or from a Printer object. Both overloads add the same parameter names in the
 * same order, and they add @lngPK only for an Update, so insert command text must not reference
 * it. Parameters are appended and never cleared, so calling either overload twice on one command
 * adds every name twice.
 */
using System;
using System.Drawing.Printing;
using System.Data;
using System.Data.SqlClient;
using IXVENOR;
using IXVENOR.Datasets.Standard;
using IXVENOR.Datasets.Standard.dstPrinterTableAdapters;
using IXVENOR.Lists.Table;

namespace IXVENOR
{
	internal class clsDALPrinterParameter
	{
		/// <summary>
		/// Reads the row's columns by name and replaces each database null with a fixed fallback,
		/// so no parameter is ever sent as DBNull.
		/// </summary>
		public bool SetParameter(ref SqlCommand rcmd, dstPrinter.tblPrinterRow vdrPrinter, clsEnum.enmSQLOperation venmSQLOperation)
		{
			bool functionReturnValue = true;
			try
			{
				if (venmSQLOperation == clsEnum.enmSQLOperation.Update)
				{
					// The key is read from the row without a null check, so an Update row must
					// already carry its primary key.
					rcmd.Parameters.Add("@lngPK", System.Data.SqlDbType.Int).Value = vdrPrinter.lngPKPrinter;
				}
				// IsNull tests the column for DBNull; reading the typed property of a null column
				// would throw instead.
				if (vdrPrinter.IsNull("strDeviceName"))
				{
					rcmd.Parameters.Add("@strDeviceName", System.Data.SqlDbType.NVarChar).Value = string.Empty;
				}
				else
				{
					rcmd.Parameters.Add("@strDeviceName", System.Data.SqlDbType.NVarChar).Value = vdrPrinter.strDeviceName;
				}
				if (vdrPrinter.IsNull("strPort"))
				{
					rcmd.Parameters.Add("@strPort", System.Data.SqlDbType.NVarChar).Value = string.Empty;
				}
				else
				{
					rcmd.Parameters.Add("@strPort", System.Data.SqlDbType.NVarChar).Value = vdrPrinter.strPort;
				}
				if (vdrPrinter.IsNull("blnDefaultPrinter"))
				{
					rcmd.Parameters.Add("@blnDefaultPrinter", System.Data.SqlDbType.Bit).Value = false;
				}
				else
				{
					rcmd.Parameters.Add("@blnDefaultPrinter", System.Data.SqlDbType.Bit).Value = vdrPrinter.blnDefaultPrinter;
				}
				if (vdrPrinter.IsNull("lngFKPrinterPreviousYear"))
				{
					// A missing previous-year link is stored as 0, not as a database null.
					rcmd.Parameters.Add("@lngFKPrinterPreviousYear", System.Data.SqlDbType.Int).Value = 0;
				}
				else
				{
					rcmd.Parameters.Add("@lngFKPrinterPreviousYear", System.Data.SqlDbType.Int).Value = vdrPrinter.lngFKPrinterPreviousYear;
				}
			}
			catch (System.Data.SqlClient.SqlException e)
			{
				functionReturnValue = false;
				throw e;
			}
			catch (Exception e)
			{
				functionReturnValue = false;
				throw e;
			}
			// Any exception propagates to the caller, so whenever this line is reached the result
			// is true.
			return functionReturnValue;
		}

		/// <summary>
		/// Object overload: only the two string properties get a fallback; the remaining properties
		/// are bound exactly as they are on the object.
		/// </summary>
		public bool SetParameter(ref SqlCommand rcmd, Printer vobjPrinter, clsEnum.enmSQLOperation venmSQLOperation)
		{
			bool functionReturnValue = true;
			try
			{
				if (venmSQLOperation == clsEnum.enmSQLOperation.Update)
				{
					rcmd.Parameters.Add("@lngPK", System.Data.SqlDbType.Int).Value = vobjPrinter.lngPKPrinter;
				}
				// A null device name is sent as an empty string, the same fallback the row
				// overload uses for a null column.
				if (vobjPrinter.strDeviceName == null)
				{
					rcmd.Parameters.Add("@strDeviceName", System.Data.SqlDbType.NVarChar).Value = string.Empty;
				}
				else
				{
					rcmd.Parameters.Add("@strDeviceName", System.Data.SqlDbType.NVarChar).Value = vobjPrinter.strDeviceName;
				}
				if (vobjPrinter.strPort == null)
				{
					rcmd.Parameters.Add("@strPort", System.Data.SqlDbType.NVarChar).Value = string.Empty;
				}
				else
				{
					rcmd.Parameters.Add("@strPort", System.Data.SqlDbType.NVarChar).Value = vobjPrinter.strPort;
				}
				if (vobjPrinter.blnDefaultPrinter == null)
				{
					rcmd.Parameters.Add("@blnDefaultPrinter", System.Data.SqlDbType.Bit).Value = vobjPrinter.blnDefaultPrinter;
				}
				else
				{
					rcmd.Parameters.Add("@blnDefaultPrinter", System.Data.SqlDbType.Bit).Value = vobjPrinter.blnDefaultPrinter;
				}
				if (vobjPrinter.lngFKPrinterPreviousYear == 0)
				{
					rcmd.Parameters.Add("@lngFKPrinterPreviousYear", System.Data.SqlDbType.Int).Value = vobjPrinter.lngFKPrinterPreviousYear;
				}
				else
				{
					rcmd.Parameters.Add("@lngFKPrinterPreviousYear", System.Data.SqlDbType.Int).Value = vobjPrinter.lngFKPrinterPreviousYear;
				}
			}
			catch (System.Data.SqlClient.SqlException e)
			{
				functionReturnValue = false;
				throw e;
			}
			catch (Exception e)
			{
				functionReturnValue = false;
				throw e;
			}
			return functionReturnValue;
		}
	}
}
