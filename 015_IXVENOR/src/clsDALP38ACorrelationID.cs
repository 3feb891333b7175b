/*
 * Reads and writes the P38ACorrelationID table through stored procedures. Each operation comes in
 * two shapes: one fills or takes a typed DataTable row, and one fills or takes a plain list
 * object. Most methods build their own SqlConnection from the string given by clsConnection, then
 * open it, run one command and close it. The InsertRow and UpdateRow overloads that take a
 * connection and a transaction instead run on the caller's open connection inside its transaction.
 * The list reads share PopulateList to map reader columns onto objects, the writes hand parameter
 * binding to clsDALP38ACorrelationIDParameter, and every exception is rethrown to the caller.
 */
using System;
using System.Collections.Generic;
using System.Data.SqlClient;
using System.Data;

namespace IXVENOR
{
    public class clsDALP38ACorrelationID
    {
		/// <summary>
		/// Expects rcmd to already have an open connection. It executes the command and appends one
		/// object per result row. The list is not cleared first, so any items already in it are
		/// kept.
		/// </summary>
		public bool PopulateList(ref SqlCommand rcmd, ref List<IXVENOR.Lists.Table.P38ACorrelationID> rlsP38ACorrelationID)
		{
			bool flgSuccess = true;
			try
			{
				// The reader is not closed here; the calling methods close the connection once
				// this returns.
				SqlDataReader drdToConvert = rcmd.ExecuteReader();
				while (drdToConvert.Read())
				{
					Lists.Table.P38ACorrelationID objP38ACorrelationID = new Lists.Table.P38ACorrelationID();
					// The int and bool columns are cast directly, so a NULL in any of them makes
					// the cast throw, and the exception is rethrown.
					objP38ACorrelationID.lngPKP38ACorrelationID = (int)drdToConvert["lngPKP38ACorrelationID"];
					// The string columns go through ToString, so a NULL becomes an empty string
					// rather than an error.
					objP38ACorrelationID.strEOYP38ACorreleationID = drdToConvert["strEOYP38ACorreleationID"].ToString();
					objP38ACorrelationID.strEOYP38AStatus = drdToConvert["strEOYP38AStatus"].ToString();
					objP38ACorrelationID.strEOYP38AError = drdToConvert["strEOYP38AError"].ToString();
					objP38ACorrelationID.blnBlank = (bool)drdToConvert["blnBlank"];
					objP38ACorrelationID.lngFKP38ACorrelationIDPreviousYear = (int)drdToConvert["lngFKP38ACorrelationIDPreviousYear"];
					rlsP38ACorrelationID.Add(objP38ACorrelationID);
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
			finally
			{
			}
			return flgSuccess;
		}

		/// <summary>
		/// Loads the one row with key vintPK into the caller's table. It returns false when the
		/// table ends up with no rows, and also when GetConnectionString reported false, because
		/// that result is kept unless a later check overwrites it.
		/// </summary>
		public bool SelectRow(int vintPK, ref Datasets.Standard.dstP38ACorrelationID.tblP38ACorrelationIDDataTable rdtP38ACorrelationID)
		{
			bool flgSuccess = true;
			string strSQL = "";
			string strConnection = "";
			try
			{
				clsConnection objclsConnection = new clsConnection();
				flgSuccess = objclsConnection.GetConnectionString(ref strConnection);
				SqlConnection cnn = new SqlConnection(strConnection);
				SqlCommand cmd = new SqlCommand();
				cmd.CommandType = CommandType.StoredProcedure;
				strSQL = "spSelect1P38ACorrelationID";
				cmd.CommandText = strSQL;
				cmd.Parameters.Add("@lngPK", SqlDbType.Int).Value = vintPK;
				cmd.Connection = cnn;
				cnn.Open();
				// DataTable.Load merges into rows the table already holds, so the count below
				// includes those existing rows as well as any fetched ones.
				rdtP38ACorrelationID.Load(cmd.ExecuteReader());
				if (rdtP38ACorrelationID.Rows.Count == 0)
				{
					flgSuccess = false;
				}
				cnn.Close();
			}
			catch (SqlException Sqe)
			{
				flgSuccess = false;
				throw Sqe;
			}
			catch (Exception Ex)
			{
				DataRow[] rowsWError = rdtP38ACorrelationID.GetErrors();
				flgSuccess = false;
				throw Ex;
			}
			finally
			{
			}
			return flgSuccess;
		}
		/// <summary>
		/// Does the same key lookup as the DataTable overload, but appends the row to a list
		/// through PopulateList.
		/// </summary>
		public bool SelectRow(int vintPK, ref List<IXVENOR.Lists.Table.P38ACorrelationID> rlsP38ACorrelationID)
		{
			bool flgSuccess = true;
			string strSQL = "";
			string strConnection = "";
			try
			{
				clsConnection objclsConnection = new clsConnection();
				flgSuccess = objclsConnection.GetConnectionString(ref strConnection);
				SqlConnection cnn = new SqlConnection(strConnection);
				SqlCommand cmd = new SqlCommand();
				cmd.CommandType = CommandType.StoredProcedure;
				strSQL = "spSelect1P38ACorrelationID";
				cmd.CommandText = strSQL;
				cmd.Parameters.Add("@lngPK", SqlDbType.Int).Value = vintPK;
				cmd.Connection = cnn;
				cnn.Open();
				PopulateList(ref cmd, ref rlsP38ACorrelationID);
				// The count covers items that were in the list before the call, so a list that was
				// not empty gives true even when no row matched.
				if (rlsP38ACorrelationID.Count == 0)
				{
					flgSuccess = false;
				}
				cnn.Close();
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
			finally
			{
			}
			return flgSuccess;
		}
		/// <summary>
		/// Loads every row returned by spSelectAllP38ACorrelationID; it returns false only if the
		/// table is still empty afterwards.
		/// </summary>
		public bool SelectRows(ref Datasets.Standard.dstP38ACorrelationID.tblP38ACorrelationIDDataTable rdtP38ACorrelationID)
		{
			bool flgSuccess = true;
			string strSQL = "";
			string strConnection = "";
			try
			{
				clsConnection objclsConnection = new clsConnection();
				flgSuccess = objclsConnection.GetConnectionString(ref strConnection);
				SqlConnection cnn = new SqlConnection(strConnection);
				SqlCommand cmd = new SqlCommand();
				cmd.CommandType = CommandType.StoredProcedure;
				strSQL = "spSelectAllP38ACorrelationID";
				cmd.CommandText = strSQL;
				cmd.Connection = cnn;
				cnn.Open();



				rdtP38ACorrelationID.Load(cmd.ExecuteReader());
				if (rdtP38ACorrelationID.Rows.Count == 0)
				{
					flgSuccess = false;
				}
				cnn.Close();
			}
			catch (SqlException Sqe)
			{
				flgSuccess = false;
				throw Sqe;
			}
			catch (Exception Ex)
			{
				DataRow[] rowsWError = rdtP38ACorrelationID.GetErrors();
				flgSuccess = false;
				throw Ex;
			}
			finally
			{
			}
			return flgSuccess;
		}
		/// <summary>
		/// List form of SelectRows. All rows are appended to rlsP38ACorrelationID, which is not
		/// cleared beforehand.
		/// </summary>
		public bool SelectRows(ref List<IXVENOR.Lists.Table.P38ACorrelationID> rlsP38ACorrelationID)
		{
			bool flgSuccess = true;
			string strSQL = "";
			string strConnection = "";
			try
			{
				clsConnection objclsConnection = new clsConnection();
				flgSuccess = objclsConnection.GetConnectionString(ref strConnection);
				SqlConnection cnn = new SqlConnection(strConnection);
				SqlCommand cmd = new SqlCommand();
				cmd.CommandType = CommandType.StoredProcedure;
				strSQL = "spSelectAllP38ACorrelationID";
				cmd.CommandText = strSQL;
				cmd.Connection = cnn;
				cnn.Open();



				PopulateList(ref cmd, ref rlsP38ACorrelationID);
				if (rlsP38ACorrelationID.Count == 0)
				{
					flgSuccess = false;
				}
				cnn.Close();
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
			finally
			{
			}
			return flgSuccess;
		}

		/// <summary>
		/// Deletes the row with key vintPK. It returns false when the procedure reports no affected
		/// rows, for example when no row has that key.
		/// </summary>
		public bool DeleteRow(int vintPK)
		{
			bool flgSuccess = true;
			string strSQL = "";
			string strConnection = "";
			int intNoOfRowsAffected = 0;
			try
			{
				clsConnection objclsConnection = new clsConnection();
				flgSuccess = objclsConnection.GetConnectionString(ref strConnection);
				SqlConnection cnn = new SqlConnection(strConnection);
				SqlCommand cmd = new SqlCommand();
				cmd.CommandType = CommandType.StoredProcedure;
				strSQL = "spDelete1P38ACorrelationID";
				cmd.CommandText = strSQL;
				cmd.Parameters.Add("@lngPK", SqlDbType.Int).Value = vintPK;
				cmd.Connection = cnn;
				cnn.Open();
				// ExecuteNonQuery returns the count the procedure reports, and only an exact 0 is
				// treated as failure.
				intNoOfRowsAffected = cmd.ExecuteNonQuery();
				if (intNoOfRowsAffected == 0)
				{
					flgSuccess = false;
				}
				cnn.Close();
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
			finally
			{
			}
			return flgSuccess;
		}
		/// <summary>
		/// Runs spDeleteAllP38ACorrelationID with no parameters. It returns false when no rows were
		/// reported deleted, which includes an already empty table.
		/// </summary>
		public bool DeleteRows()
		{
			bool flgSuccess = true;
			string strSQL = "";
			string strConnection = "";
			int intNoOfRowsAffected = 0;
			try
			{
				clsConnection objclsConnection = new clsConnection();
				flgSuccess = objclsConnection.GetConnectionString(ref strConnection);
				SqlConnection cnn = new SqlConnection(strConnection);
				SqlCommand cmd = new SqlCommand();
				cmd.CommandType = CommandType.StoredProcedure;
				strSQL = "spDeleteAllP38ACorrelationID";
				cmd.CommandText = strSQL;
				cmd.Connection = cnn;
				cnn.Open();
				intNoOfRowsAffected = cmd.ExecuteNonQuery();
				if (intNoOfRowsAffected == 0)
				{
					flgSuccess = false;
				}
				cnn.Close();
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
			finally
			{
			}
			return flgSuccess;
		}
		/// <summary>
		/// Inserts a row on a connection of its own and writes the new key to
		/// rintPKRowJustInserted. The return value is the GetConnectionString result, since no
		/// row-count check follows.
		/// </summary>
		public bool InsertRow(IXVENOR.Datasets.Standard.dstP38ACorrelationID.tblP38ACorrelationIDRow vdrP38ACorrelationID, ref int rintPKRowJustInserted)
		{
			bool flgSuccess = true;
			string strSQL = "";
			string strConnection = "";
			clsDALP38ACorrelationIDParameter objclsDALP38ACorrelationIDParameter = new clsDALP38ACorrelationIDParameter();
			try
			{
				clsConnection objclsConnection = new clsConnection();
				flgSuccess = objclsConnection.GetConnectionString(ref strConnection);
				SqlConnection cnn = new SqlConnection(strConnection);
				SqlCommand cmd = new SqlCommand();
				cmd.CommandType = CommandType.StoredProcedure;
				strSQL = "spInsertP38ACorrelationID";
				cmd.CommandText = strSQL;
				// Binds the row's values with the Insert flag, so no @lngPK parameter is bound.
				objclsDALP38ACorrelationIDParameter.SetParameter(ref cmd, vdrP38ACorrelationID, clsEnum.enmSQLOperation.Insert);
				cmd.Connection = cnn;
				cnn.Open();
				// The first value of the first result row is unboxed as the new key. A non-int
				// value throws InvalidCastException, and an empty result (null) throws
				// NullReferenceException.
				rintPKRowJustInserted = (int)cmd.ExecuteScalar();
				cnn.Close();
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
			finally
			{
			}
			return flgSuccess;
		}
		/// <summary>
		/// Does the same insert as the row overload, but reads its values from a list object.
		/// </summary>
		public bool InsertRow(IXVENOR.Lists.Table.P38ACorrelationID vobjP38ACorrelationID, ref int rintPKRowJustInserted)
		{
			bool flgSuccess = true;
			string strSQL = "";
			string strConnection = "";
			clsDALP38ACorrelationIDParameter objclsDALP38ACorrelationIDParameter = new clsDALP38ACorrelationIDParameter();
			try
			{
				clsConnection objclsConnection = new clsConnection();
				flgSuccess = objclsConnection.GetConnectionString(ref strConnection);
				SqlConnection cnn = new SqlConnection(strConnection);
				SqlCommand cmd = new SqlCommand();
				cmd.CommandType = CommandType.StoredProcedure;
				strSQL = "spInsertP38ACorrelationID";
				cmd.CommandText = strSQL;
				objclsDALP38ACorrelationIDParameter.SetParameter(ref cmd, vobjP38ACorrelationID, clsEnum.enmSQLOperation.Insert);
				cmd.Connection = cnn;
				cnn.Open();
				rintPKRowJustInserted = (int)cmd.ExecuteScalar();
				cnn.Close();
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
			finally
			{
			}
			return flgSuccess;
		}
		/// <summary>
		/// Runs the insert on the caller's connection and transaction. rcnn must already be open,
		/// and the method neither opens, closes, commits nor rolls back. Any failure propagates,
		/// and the caller decides what happens to the transaction.
		/// </summary>
		public bool InsertRow(IXVENOR.Datasets.Standard.dstP38ACorrelationID.tblP38ACorrelationIDRow vdrP38ACorrelationID, ref int rintPKRowJustInserted, ref SqlConnection rcnn, ref SqlTransaction rtrn)
		{
			bool flgSuccess = true;
			string strSQL = "";
			clsDALP38ACorrelationIDParameter objclsDALP38ACorrelationIDParameter = new clsDALP38ACorrelationIDParameter();
			try
			{
				SqlCommand cmd = new SqlCommand();
				cmd.CommandType = CommandType.StoredProcedure;
				strSQL = "spInsertP38ACorrelationID";
				cmd.CommandText = strSQL;
				objclsDALP38ACorrelationIDParameter.SetParameter(ref cmd, vdrP38ACorrelationID, clsEnum.enmSQLOperation.Insert);
				cmd.Connection = rcnn;
				// A command on a connection with a pending transaction must be enlisted in that
				// transaction, or SqlClient refuses to execute it.
				cmd.Transaction = rtrn;
				rintPKRowJustInserted = (int)cmd.ExecuteScalar();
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
			finally
			{
			}
			return flgSuccess;
		}
		/// <summary>
		/// Transactional insert from a list object. The caller owns rcnn and rtrn just as in the
		/// row overload.
		/// </summary>
		public bool InsertRow(IXVENOR.Lists.Table.P38ACorrelationID vobjP38ACorrelationID, ref int rintPKRowJustInserted, ref SqlConnection rcnn, ref SqlTransaction rtrn)
		{
			bool flgSuccess = true;
			string strSQL = "";
			clsDALP38ACorrelationIDParameter objclsDALP38ACorrelationIDParameter = new clsDALP38ACorrelationIDParameter();
			try
			{
				SqlCommand cmd = new SqlCommand();
				cmd.CommandType = CommandType.StoredProcedure;
				strSQL = "spInsertP38ACorrelationID";
				cmd.CommandText = strSQL;
				objclsDALP38ACorrelationIDParameter.SetParameter(ref cmd, vobjP38ACorrelationID, clsEnum.enmSQLOperation.Insert);
				cmd.Connection = rcnn;
				cmd.Transaction = rtrn;
				rintPKRowJustInserted = (int)cmd.ExecuteScalar();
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
			finally
			{
			}
			return flgSuccess;
		}

		/// <summary>
		/// Updates the row whose key comes from vdrP38ACorrelationID. It returns false when the
		/// procedure reports no affected rows.
		/// </summary>
		public bool UpdateRow(IXVENOR.Datasets.Standard.dstP38ACorrelationID.tblP38ACorrelationIDRow vdrP38ACorrelationID)
		{
			bool flgSuccess = true;
			string strSQL = "";
			string strConnection = "";
			int intNoOfRowsAffected = 0;
			clsDALP38ACorrelationIDParameter objclsDALP38ACorrelationIDParameter = new clsDALP38ACorrelationIDParameter();
			try
			{
				clsConnection objclsConnection = new clsConnection();
				flgSuccess = objclsConnection.GetConnectionString(ref strConnection);
				SqlConnection cnn = new SqlConnection(strConnection);
				SqlCommand cmd = new SqlCommand();
				cmd.CommandType = CommandType.StoredProcedure;
				strSQL = "spUpdateP38ACorrelationID";
				cmd.CommandText = strSQL;
				// The Update flag makes the helper bind the parameters for an update; the key
				// column identifies which row the procedure changes.
				objclsDALP38ACorrelationIDParameter.SetParameter(ref cmd, vdrP38ACorrelationID, clsEnum.enmSQLOperation.Update);
				cmd.Connection = cnn;
				cnn.Open();
				intNoOfRowsAffected = cmd.ExecuteNonQuery();
				if (intNoOfRowsAffected == 0)
				{
					flgSuccess = false;
				}
				cnn.Close();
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
			finally
			{
			}
			return flgSuccess;
		}
		/// <summary>
		/// Does the same update as the row overload, but takes its values from a list object.
		/// </summary>
		public bool UpdateRow(IXVENOR.Lists.Table.P38ACorrelationID vobjP38ACorrelationID)
		{
			bool flgSuccess = true;
			string strSQL = "";
			string strConnection = "";
			int intNoOfRowsAffected = 0;
			clsDALP38ACorrelationIDParameter objclsDALP38ACorrelationIDParameter = new clsDALP38ACorrelationIDParameter();
			try
			{
				clsConnection objclsConnection = new clsConnection();
				flgSuccess = objclsConnection.GetConnectionString(ref strConnection);
				SqlConnection cnn = new SqlConnection(strConnection);
				SqlCommand cmd = new SqlCommand();
				cmd.CommandType = CommandType.StoredProcedure;
				strSQL = "spUpdateP38ACorrelationID";
				cmd.CommandText = strSQL;
				objclsDALP38ACorrelationIDParameter.SetParameter(ref cmd, vobjP38ACorrelationID, clsEnum.enmSQLOperation.Update);
				cmd.Connection = cnn;
				cnn.Open();
				intNoOfRowsAffected = cmd.ExecuteNonQuery();
				if (intNoOfRowsAffected == 0)
				{
					flgSuccess = false;
				}
				cnn.Close();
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
			finally
			{
			}
			return flgSuccess;
		}

		/// <summary>
		/// Runs the update inside the caller's transaction on the caller's open connection. A zero
		/// row count only returns false and does not roll back, so the caller must check the result
		/// before committing.
		/// </summary>
		public bool UpdateRow(IXVENOR.Datasets.Standard.dstP38ACorrelationID.tblP38ACorrelationIDRow vdrP38ACorrelationID, ref SqlConnection rcnn, ref SqlTransaction rtrn)
		{
			bool flgSuccess = true;
			string strSQL = "";
			int intNoOfRowsAffected = 0;
			clsDALP38ACorrelationIDParameter objclsDALP38ACorrelationIDParameter = new clsDALP38ACorrelationIDParameter();
			try
			{
				SqlCommand cmd = new SqlCommand();
				cmd.CommandType = CommandType.StoredProcedure;
				strSQL = "spUpdateP38ACorrelationID";
				cmd.CommandText = strSQL;
				objclsDALP38ACorrelationIDParameter.SetParameter(ref cmd, vdrP38ACorrelationID, clsEnum.enmSQLOperation.Update);
				cmd.Connection = rcnn;
				cmd.Transaction = rtrn;
				intNoOfRowsAffected = cmd.ExecuteNonQuery();
				if (intNoOfRowsAffected == 0)
				{
					flgSuccess = false;
				}
			}
			catch (SqlException Sqe)
			{
				flgSuccess = false;
				// The bare throw rethrows the original exception, keeping its stack trace, so the
				// caller can react and roll back.
				throw;
			}
			catch (Exception Ex)
			{
				flgSuccess = false;
				throw;
			}
			finally
			{
			}
			return flgSuccess;
		}
		/// <summary>
		/// Transactional update from a list object. It follows the same rules as the row overload:
		/// nothing is committed or closed here.
		/// </summary>
		public bool UpdateRow(IXVENOR.Lists.Table.P38ACorrelationID vobjP38ACorrelationID, ref SqlConnection rcnn, ref SqlTransaction rtrn)
		{
			bool flgSuccess = true;
			string strSQL = "";
			int intNoOfRowsAffected = 0;
			clsDALP38ACorrelationIDParameter objclsDALP38ACorrelationIDParameter = new clsDALP38ACorrelationIDParameter();
			try
			{
				SqlCommand cmd = new SqlCommand();
				cmd.CommandType = CommandType.StoredProcedure;
				strSQL = "spUpdateP38ACorrelationID";
				cmd.CommandText = strSQL;
				objclsDALP38ACorrelationIDParameter.SetParameter(ref cmd, vobjP38ACorrelationID, clsEnum.enmSQLOperation.Update);
				cmd.Connection = rcnn;
				cmd.Transaction = rtrn;
				intNoOfRowsAffected = cmd.ExecuteNonQuery();
				if (intNoOfRowsAffected == 0)
				{
					flgSuccess = false;
				}
			}
			catch (SqlException Sqe)
			{
				flgSuccess = false;
				throw;
			}
			catch (Exception Ex)
			{
				flgSuccess = false;
				throw;
			}
			finally
			{
			}
			return flgSuccess;
		}
		public bool SelectByFKP38ACorrelationIDPreviousYear(int vintFK, ref Datasets.Standard.dstP38ACorrelationID.tblP38ACorrelationIDDataTable rdtP38ACorrelationID)
		{
			bool flgSuccess = true;
			string strSQL = "";
			string strConnection = "";
			try
			{
				clsConnection objclsConnection = new clsConnection();
				flgSuccess = objclsConnection.GetConnectionString(ref strConnection);
				SqlConnection cnn = new SqlConnection(strConnection);
				SqlCommand cmd = new SqlCommand();
				cmd.CommandType = CommandType.StoredProcedure;
				strSQL = "spSelectByFKForP38ACorrelationIDByP38ACorrelationIDPreviousYear";
				cmd.CommandText = strSQL;
				cmd.Parameters.Add("@lngFK", SqlDbType.Int).Value = vintFK;
				cmd.Connection = cnn;
				cnn.Open();

				rdtP38ACorrelationID.Load(cmd.ExecuteReader());
				if (rdtP38ACorrelationID.Rows.Count == 0)
				{
					flgSuccess = false;
				}
				cnn.Close();
			}
			catch (SqlException Sqe)
			{
				flgSuccess = false;
				throw Sqe;
			}
			catch (Exception Ex)
			{
				DataRow[] rowsWError = rdtP38ACorrelationID.GetErrors();
				flgSuccess = false;
				throw Ex;
			}
			finally
			{
			}
			return flgSuccess;
		}
		/// <summary>
		/// Appends the rows that match the previous-year foreign key to the list through
		/// PopulateList. As with SelectRow, items already in the list count toward success.
		/// </summary>
		public bool SelectByFKP38ACorrelationIDPreviousYear(int vintFK, ref List<IXVENOR.Lists.Table.P38ACorrelationID> rlsP38ACorrelationID)
		{
			bool flgSuccess = true;
			string strSQL = "";
			string strConnection = "";
			try
			{
				clsConnection objclsConnection = new clsConnection();
				flgSuccess = objclsConnection.GetConnectionString(ref strConnection);
				SqlConnection cnn = new SqlConnection(strConnection);
				SqlCommand cmd = new SqlCommand();
				cmd.CommandType = CommandType.StoredProcedure;
				strSQL = "spSelectByFKForP38ACorrelationIDByP38ACorrelationIDPreviousYear";
				cmd.CommandText = strSQL;
				cmd.Parameters.Add("@lngFK", SqlDbType.Int).Value = vintFK;
				cmd.Connection = cnn;
				cnn.Open();

				PopulateList(ref cmd, ref rlsP38ACorrelationID);
				if (rlsP38ACorrelationID.Count == 0)
				{
					flgSuccess = false;
				}
				cnn.Close();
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
			finally
			{
			}
			return flgSuccess;
		}

		/// <summary>
		/// Deletes every row whose previous-year foreign key equals vintFK. It returns false when
		/// none were reported deleted, and a single call may remove several rows.
		/// </summary>
		public bool DeleteByFKP38ACorrelationIDPreviousYear(int vintFK)
		{
			bool flgSuccess = true;
			string strSQL = "";
			string strConnection = "";
			int intNoOfRowsAffected = 0;
			try
			{
				clsConnection objclsConnection = new clsConnection();
				flgSuccess = objclsConnection.GetConnectionString(ref strConnection);
				SqlConnection cnn = new SqlConnection(strConnection);
				SqlCommand cmd = new SqlCommand();
				cmd.CommandType = CommandType.StoredProcedure;
				strSQL = "spDeleteByFKForP38ACorrelationIDByP38ACorrelationIDPreviousYear";
				cmd.CommandText = strSQL;
				cmd.Parameters.Add("@lngFK", SqlDbType.Int).Value = vintFK;
				cmd.Connection = cnn;
				cnn.Open();



				// Any nonzero count, including several rows for one key, is treated as success.
				intNoOfRowsAffected = cmd.ExecuteNonQuery();
				if (intNoOfRowsAffected == 0)
				{
					flgSuccess = false;
				}
				cnn.Close();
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
			finally
			{
			}
			return flgSuccess;
		}

	}
}
