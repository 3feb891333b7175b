/*
 * Binds the columns of a next-invoice-number record to the parameters of a SqlCommand that the
 * caller has already built for a stored procedure. There are two overloads, one for a typed
 * DataSet row and one for a list object. Each adds @lngFKCompany, @lngNextInvoiceNumber and
 * @lngFKNextInvoiceNumberPreviousYear as Int parameters, and adds @lngPK ahead of them only for an
 * Update.
 */
using System;
using System.Data.SqlClient;
using System.Data;

namespace IXVENOR
{
	internal class clsDALNextInvoiceNumberParameter
	{
		/// <summary>
		/// Returns true whenever it returns, because any exception is rethrown. The parameters are
		/// appended to rcmd, so it must be called once per fresh command; a second call would add
		/// the same names twice.
		/// </summary>
		public bool SetParameter(ref SqlCommand rcmd, IXVENOR.Datasets.Standard.dstNextInvoiceNumber.tblNextInvoiceNumberRow vdrNextInvoiceNumber, clsEnum.enmSQLOperation venmSQLOperation)
		{
			bool flgSuccess = true;
			try
			{
				// An Insert gets three parameters and an Update gets four; the key is read only
				// when updating.
				if (venmSQLOperation == clsEnum.enmSQLOperation.Update)
				{
					rcmd.Parameters.Add("@lngPK", SqlDbType.Int).Value = vdrNextInvoiceNumber.lngPKNextInvoiceNumber;
				}
				// A NULL column is sent as 0 instead of DBNull. For example, a row with no company
				// sets @lngFKCompany = 0.
				if (vdrNextInvoiceNumber.IsNull("lngFKCompany") == true)
				{
					rcmd.Parameters.Add("@lngFKCompany", SqlDbType.Int).Value = 0;
				}
				else
				{
					rcmd.Parameters.Add("@lngFKCompany", SqlDbType.Int).Value = vdrNextInvoiceNumber.lngFKCompany;
				}
				if (vdrNextInvoiceNumber.IsNull("lngNextInvoiceNumber") == true)
				{
					rcmd.Parameters.Add("@lngNextInvoiceNumber", SqlDbType.Int).Value = 0;
				}
				else
				{
					rcmd.Parameters.Add("@lngNextInvoiceNumber", SqlDbType.Int).Value = vdrNextInvoiceNumber.lngNextInvoiceNumber;
				}
				if (vdrNextInvoiceNumber.IsNull("lngFKNextInvoiceNumberPreviousYear") == true)
				{
					rcmd.Parameters.Add("@lngFKNextInvoiceNumberPreviousYear", SqlDbType.Int).Value = 0;
				}
				else
				{
					rcmd.Parameters.Add("@lngFKNextInvoiceNumberPreviousYear", SqlDbType.Int).Value = vdrNextInvoiceNumber.lngFKNextInvoiceNumberPreviousYear;
				}
			}
			catch (SqlException Sqe)
			{
				flgSuccess = false;
				throw Sqe;
			}
			catch (Exception Ex)
			{
				flgSuccess = false;
				throw Ex;
			}
			return flgSuccess;
		}

		/// <summary>
		/// Unlike the row overload, the object's field values are passed as they are, with no
		/// substitution of 0.
		/// </summary>
		public bool SetParameter(ref SqlCommand rcmd, IXVENOR.Lists.Table.NextInvoiceNumber vobjNextInvoiceNumber, clsEnum.enmSQLOperation venmSQLOperation)
		{
			bool flgSuccess = true;
			try
			{
				if (venmSQLOperation == clsEnum.enmSQLOperation.Update)
				{
					rcmd.Parameters.Add("@lngPK", SqlDbType.Int).Value = vobjNextInvoiceNumber.lngPKNextInvoiceNumber;
				}
				// This condition is always true, so each of the three fields is added every time.
				if (0 == 0)
				{
					rcmd.Parameters.Add("@lngFKCompany", SqlDbType.Int).Value = vobjNextInvoiceNumber.lngFKCompany;
				}
				if (0 == 0)
				{
					rcmd.Parameters.Add("@lngNextInvoiceNumber", SqlDbType.Int).Value = vobjNextInvoiceNumber.lngNextInvoiceNumber;
				}
				if (0 == 0)
				{
					rcmd.Parameters.Add("@lngFKNextInvoiceNumberPreviousYear", SqlDbType.Int).Value = vobjNextInvoiceNumber.lngFKNextInvoiceNumberPreviousYear;
				}
			}
			catch (SqlException Sqe)
			{
				flgSuccess = false;
				throw Sqe;
			}
			catch (Exception Ex)
			{
				flgSuccess = false;
				throw Ex;
			}
			return flgSuccess;
		}
	}
}
