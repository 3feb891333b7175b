#region Namespaces

using System;
using System.Collections.Generic;
using System.Linq;
using System.Data;
using System.Data.SqlClient;
using DORVAVO.Datasets.Standard;
using DORVAVO.Lists.Table;

#endregion

namespace DORVAVO
{
	/// <summary>
	/// Each method that takes no connection builds, opens and closes its own connection per call.
	/// The overloads that take a connection and a transaction use the caller's and never open,
	/// close, commit or roll back. Every operation has a typed DataTable or row form and an EYU
	/// list or object form, and both call the same stored procedure. Methods return true on success
	/// and false when nothing was returned or affected. Exceptions are rethrown, so a false result
	/// never comes from a catch.
	/// </summary>
	public class clsDALEYU
	{
		#region Methods

		/// <summary>
		/// This procedure populates a list of EYU objects by iterating over a SqlDatareader.
		/// </summary>
		/// <param name="rcmd">The reference to a SqlCommand object.</param>
		/// <param name="rlsEYU">The reference to the list of EYU objects.</param>
		/// <returns>A Boolean denoting the successful execution of this procedure.</returns>
		public Boolean PopulateList(ref SqlCommand rcmd, ref List<EYU> rlsEYU)
		{
			// This returns true or throws; no path returns false.
			Boolean blnFatalError = true;

			try
			{
				// The reader is not closed here. It ends when the caller closes the connection, so
				// this must run on a connection the caller opened and will close.
				SqlDataReader rdrEYU = rcmd.ExecuteReader();

				while (rdrEYU.Read())
				{
					EYU stcEYU = new EYU();
					// These direct casts need exact column types: int for the keys and SQL float
					// (.NET double) for every amount. A DBNull, or a real or decimal column,
					// throws InvalidCastException and stops the read. Rows read before that point
					// stay in the list.
					stcEYU.lngPKEYU = (int)rdrEYU["lngPKEYU"];
					stcEYU.lngFKEmployee = (int)rdrEYU["lngFKEmployee"];
					stcEYU.lngFKLUTaxYear = (int)rdrEYU["lngFKLUTaxYear"];
					stcEYU.lngFKRTILog = (int)rdrEYU["lngFKRTILog"];
					stcEYU.dblTaxableGross = (double)rdrEYU["dblTaxableGross"];
					stcEYU.dblTaxPaid = (double)rdrEYU["dblTaxPaid"];
					stcEYU.dblStudentLoan = (double)rdrEYU["dblStudentLoan"];
					stcEYU.dblSSP = (double)rdrEYU["dblSSP"];
					stcEYU.dblSMP = (double)rdrEYU["dblSMP"];
					stcEYU.dblSAP = (double)rdrEYU["dblSAP"];
					stcEYU.dblOSPP = (double)rdrEYU["dblOSPP"];
					stcEYU.dblASPP = (double)rdrEYU["dblASPP"];
					// ToString is used here instead of a cast, so a null tax code does not throw
					// the way a null amount does.
					stcEYU.strTaxCode = rdrEYU["strTaxCode"].ToString();
					stcEYU.dblTriv1 = (double)rdrEYU["dblTriv1"];
					stcEYU.dblTriv2 = (double)rdrEYU["dblTriv2"];
					stcEYU.dblTriv3 = (double)rdrEYU["dblTriv3"];
					stcEYU.dblSPP = (double)rdrEYU["dblSPP"];
					stcEYU.dblShPP = (double)rdrEYU["dblShPP"];
					stcEYU.dblEePenContsPaidUnderNPA = (double)rdrEYU["dblEePenContsPaidUnderNPA"];
					stcEYU.dblEePenContsNotPaidUnderNPA = (double)rdrEYU["dblEePenContsNotPaidUnderNPA"];
					stcEYU.dblBenefitsTaxedViaPayroll = (double)rdrEYU["dblBenefitsTaxedViaPayroll"];
					stcEYU.dblTrivialCommutationPayment = (double)rdrEYU["dblTrivialCommutationPayment"];
					// Rows are appended to whatever the list already holds; existing items are
					// kept and the new rows follow them.
					rlsEYU.Add(stcEYU);
				}

			}
			catch (SqlException sex)
			{
				blnFatalError = false; // method failed
				throw sex;
			}
			catch (Exception ex)
			{
				blnFatalError = false; // method failed
				throw ex;
			}

			return blnFatalError;   // method succeeded
		}

		/// <summary>
		/// This procedure retrieves a row from tblEYU using its unique primary key.
		/// </summary>
		/// <param name="vintPK">An integer containing the specific row to be retrieved</param>
		/// <param name="rdtEYU">A reference to an open EYUDataTable that contain the row desired</param>
		/// <returns>A Boolean denoting the successful execution of this procedure.</returns>
		public Boolean SelectRow(int vintPK, ref dstEYU.tblEYUDataTable rdtEYU)
		{
			Boolean blnFatalError = true;
			string strProcedureName = "";
			string strConnectionString = "";

			try
			{

				clsConnection clsConnection = new clsConnection();

				// The connection-string result seeds the return value, and afterwards only the
				// zero-row check can change it. So a false here is returned even when the query
				// then succeeds. For example, false from GetConnectionString with one row loaded
				// still returns false.
				blnFatalError = clsConnection.GetConnectionString(ref strConnectionString);

				SqlConnection cnn = new SqlConnection(strConnectionString);
				SqlCommand cmd = new SqlCommand();

				cmd.CommandType = CommandType.StoredProcedure;

				strProcedureName = "spSelect1EYU";
				cmd.CommandText = strProcedureName;

				// The key is sent as a SQL int, matching the int cast used on lngPKEYU when rows
				// are read back.
				cmd.Parameters.Add("@lngPK", SqlDbType.Int).Value = vintPK;

				cmd.Connection = cnn;
				cnn.Open();

				// Load adds to any rows already in the table, merging by primary key when the
				// table defines one. Rows.Count below therefore includes earlier rows, so pass an
				// empty table if the zero-row check is meant to reflect this query alone.
				rdtEYU.Load(cmd.ExecuteReader());

				if (rdtEYU.Rows.Count == 0)
				  blnFatalError = false; // Did not return all expected data.

				// The connection is closed only on the success path. The catch blocks rethrow
				// without closing it.
				cnn.Close();

			}
			catch (SqlException sex)
			{
				blnFatalError = false; // Method failed.
				throw sex;
			}
			catch (Exception ex)
			{
				DataRow[] DRWithErrors = rdtEYU.GetErrors();

				blnFatalError = false; // Method failed.
				throw ex;
			}

			return blnFatalError;   // Method succeeded.
		}

		/// <summary>
		/// This procedure retrieves a row from tblEYU using its unique primary key.
		/// </summary>
		/// <param name="vintPK">An integer containing the specific row to be retrieved</param>
		/// <param name="rlsEYU">A reference to the List of EYU objects containing the row desired</param>
		/// <returns>A Boolean denoting the successful execution of this procedure</returns>
		public Boolean SelectRow(int vintPK, ref List<EYU> rlsEYU)
		{
			Boolean blnFatalError = true;
			string strProcedureName = "";
			string strConnectionString = "";

			try
			{

				clsConnection clsConnection = new clsConnection();

				blnFatalError = clsConnection.GetConnectionString(ref strConnectionString);

				SqlConnection cnn = new SqlConnection(strConnectionString);
				SqlCommand cmd = new SqlCommand();

				cmd.CommandType = CommandType.StoredProcedure;

				strProcedureName = "spSelect1EYU";
				cmd.CommandText = strProcedureName;

				cmd.Parameters.Add("@lngPK", SqlDbType.Int).Value = vintPK;

				cmd.Connection = cnn;
				cnn.Open();

				// The return value is not checked because PopulateList only returns true or
				// throws.
				PopulateList(ref cmd, ref rlsEYU);

				// Count includes items the list held before the call. A list passed in with items
				// never gives false here, even when no row matched.
				if (rlsEYU.Count == 0)
				  blnFatalError = false; // Did not return all expected data

				cnn.Close();

			}
			catch (SqlException sex)
			{
				blnFatalError = false; // method failed
				throw sex;
			}
			catch (Exception ex)
			{
				blnFatalError = false; // method failed
				throw ex;
			}

			return blnFatalError;   // Method succeeded.
		}

		/// <summary>
		/// This procedure retrieves all rows from tblEYU.
		/// </summary>
		/// <param name="rdtEYU">A reference to an open EYUDataTable object that will contain the rows</param>
		/// <returns>A Boolean denoting the successful execution of this procedure</returns>
		public Boolean SelectRows(ref dstEYU.tblEYUDataTable rdtEYU)
		{
			Boolean blnFatalError = true;
			string strProcedureName = "";
			string strConnectionString = "";

			try
			{

				clsConnection clsConnection = new clsConnection();

				blnFatalError = clsConnection.GetConnectionString(ref strConnectionString);

				SqlConnection cnn = new SqlConnection(strConnectionString);
				SqlCommand cmd = new SqlCommand();

				cmd.CommandType = CommandType.StoredProcedure;

				strProcedureName = "spSelectAllEYU";
				cmd.CommandText = strProcedureName;

				cmd.Connection = cnn;
				cnn.Open();

				// As with SelectRow, Load appends. A table already holding rows from an earlier
				// call counts as non-empty.
				rdtEYU.Load(cmd.ExecuteReader());

				// An empty table is reported as false even though the select worked.
				if (rdtEYU.Rows.Count == 0)
					blnFatalError = false; // Did not return all expected data

				cnn.Close();

			}
			catch (SqlException sex)
			{
				
				blnFatalError = false; // Method failed.
				throw sex;
			}
			catch (Exception ex)
			{
						   
				DataRow[] DRWithErrors = rdtEYU.GetErrors();

				blnFatalError = false; // Method failed
				throw ex;
			}

			return blnFatalError;   // Method succeeded.
		}

		/// <summary>
		/// This procedure retrieves all rows from tblEYU.
		/// </summary>
		/// <param name="rlsEYU">A reference to the List of EYU objects.</param>
		/// <returns>A Boolean denoting the successful execution of this procedure.</returns>
		public Boolean SelectRows(ref List<EYU> rlsEYU)
		{
			Boolean blnFatalError = true;
			string strProcedureName = "";
			string strConnectionString = "";

			try
			{
				clsConnection clsConnection = new clsConnection();

				blnFatalError = clsConnection.GetConnectionString(ref strConnectionString);

				SqlConnection cnn = new SqlConnection(strConnectionString);
				SqlCommand cmd = new SqlCommand();

				cmd.CommandType = CommandType.StoredProcedure;

				strProcedureName = "spSelectAllEYU";
				cmd.CommandText = strProcedureName;

				cmd.Connection = cnn;
				cnn.Open();

				// PopulateList appends, so rows from an earlier call on the same list stay and
				// count toward the check below.
				PopulateList(ref cmd, ref rlsEYU);

				if (rlsEYU.Count == 0)
				  blnFatalError = false; // Did not return all expected data

				cnn.Close();

			}
			catch (SqlException sex)
			{
				
				blnFatalError = false; // method failed
				throw sex;
			}
			catch (Exception ex)
			{
							   
				blnFatalError = false; // method failed
				throw ex;
			}

			return blnFatalError;   // Method succeeded.
		}

		/// <summary>
		/// This procedure deletes a specified record from tblEYU.
		/// </summary>
		/// <param name="vintPK">An integer containing the unique primary key of the specific row to be deleted</param>
		/// <returns>A Boolean denoting the successful execution of this method</returns>
		public Boolean DeleteRow(int vintPK)
		{
			Boolean blnFatalError = true;
			string strProcedureName = "";
			string strConnectionString = "";
			int intAffectedRows = 0;

			try
			{
				clsConnection clsConnection = new clsConnection();

				blnFatalError = clsConnection.GetConnectionString(ref strConnectionString);

				SqlConnection cnn = new SqlConnection(strConnectionString);
				SqlCommand cmd = new SqlCommand();

				cmd.CommandType = CommandType.StoredProcedure;

				strProcedureName = "spDelete1EYU";
				cmd.CommandText = strProcedureName;

				cmd.Parameters.Add("@lngPK", SqlDbType.Int).Value = vintPK;

				cmd.Connection = cnn;
				cnn.Open();

				// ExecuteNonQuery returns -1 rather than a count when the procedure turns row
				// counts off with SET NOCOUNT ON, and then this check never fires. Otherwise a key
				// with no matching row returns false without an exception.
				intAffectedRows = cmd.ExecuteNonQuery();

				if (intAffectedRows == 0)
					blnFatalError = false; // No records were deleted

				cnn.Close();
			}
			catch (SqlException sex)
			{
				
				blnFatalError = false; // method failed
				throw sex;
			}
			catch (Exception ex)
			{
							   
				blnFatalError = false; // method failed
				throw ex;
			}

			return blnFatalError;   // method succeeded
		}

		/// <summary>
		/// This procedure deletes all records from tblEYU .
		/// </summary>
		/// <returns>A Boolean denoting the successful execution of this method</returns>
		public Boolean DeleteRows()
		{
			Boolean blnFatalError = true;
			string strProcedureName = "";
			string strConnectionString = "";
			int intAffectedRows = 0;

			try
			{
				clsConnection clsConnection = new clsConnection();

				blnFatalError = clsConnection.GetConnectionString(ref strConnectionString);

				SqlConnection cnn = new SqlConnection(strConnectionString);
				SqlCommand cmd = new SqlCommand();

				cmd.CommandType = CommandType.StoredProcedure;

				strProcedureName = "spDeleteAllEYU";
				cmd.CommandText = strProcedureName;

				cmd.Connection = cnn;
				cnn.Open();

				intAffectedRows = cmd.ExecuteNonQuery();

				// An already empty table returns false here, even though the call itself worked.
				if (intAffectedRows == 0)
					blnFatalError = false; // No records were deleted

				cnn.Close();
			}
			catch (SqlException sex)
			{
				
				blnFatalError = false; // method failed
				throw sex;
			}
			catch (Exception ex)
			{
							   
				blnFatalError = false; // method failed
				throw ex;
			}

			return blnFatalError;   // method succeeded
		}

		/// <summary>
		/// This procedure inserts one record into tblEYU.
		/// </summary>
		/// <param name="vdrEYU">An instance of dstEYU.tblEYUDataRow containing the data to be inserted</param>
		/// <param name="rintPKRowJustInserted">A reference to an integer that is the primary key of the record just inserted</param>
		/// <returns>A Boolean denoting the successful execution of this method</returns>
		public Boolean InsertRow(dstEYU.tblEYURow vdrEYU, ref int rintPKRowJustInserted)
		{
			Boolean blnFatalError = true;
			string strProcedureName = "";
			string strConnectionString = "";
			clsDALEYUParameter clsDALEYUParameter = new clsDALEYUParameter();

			try
			{
				clsConnection clsConnection = new clsConnection();

				blnFatalError = clsConnection.GetConnectionString(ref strConnectionString);

				SqlConnection cnn = new SqlConnection(strConnectionString);
				SqlCommand cmd = new SqlCommand();

				cmd.CommandType = CommandType.StoredProcedure;

				strProcedureName = "spInsertEYU";
				cmd.CommandText = strProcedureName;

				// The same helper fills the parameters for insert and update; the operation
				// argument is the only thing that differs from the update path.
				clsDALEYUParameter.SetParameter(ref cmd, vdrEYU, clsEnum.enmSQLOperation.Insert);

				cmd.Connection = cnn;
				cnn.Open();

				// ExecuteScalar returns the first column of the first row, so spInsertEYU must
				// select the new key as an int. A decimal value throws InvalidCastException, and
				// no result set throws on the unboxing cast. In either case the row may already
				// have been inserted, and rintPKRowJustInserted keeps its earlier value.
				rintPKRowJustInserted = (int)cmd.ExecuteScalar();

				// The connection is closed only after the key has been read, so a failed cast
				// leaves this path before the close.
				cnn.Close();
			}
			catch (SqlException sex)
			{
				
				blnFatalError = false; // method failed
				throw sex;
			}
			catch (Exception ex)
			{
							   
				blnFatalError = false; // method failed
				throw ex;
			}

			return blnFatalError;   // method succeeded
		}

		/// <summary>
		/// This procedure inserts one record into tblEYU.
		/// </summary>
		/// <param name="vobjEYU">An instance of an EYU object containing the data to be inserted</param>
		/// <param name="rintPKRowJustInserted">A reference to an integer that is the primary key of the record just inserted</param>
		/// <returns>A Boolean denoting the successful execution of this method</returns>
		public Boolean InsertRow(EYU vobjEYU, ref int rintPKRowJustInserted)
		{
			Boolean blnFatalError = true;
			string strProcedureName = "";
			string strConnectionString = "";
			clsDALEYUParameter clsDALEYUParameter = new clsDALEYUParameter();

			try
			{
				clsConnection clsConnection = new clsConnection();

				blnFatalError = clsConnection.GetConnectionString(ref strConnectionString);

				SqlConnection cnn = new SqlConnection(strConnectionString);
				SqlCommand cmd = new SqlCommand();

				cmd.CommandType = CommandType.StoredProcedure;

				strProcedureName = "spInsertEYU";
				cmd.CommandText = strProcedureName;

				clsDALEYUParameter.SetParameter(ref cmd, vobjEYU, clsEnum.enmSQLOperation.Insert);

				cmd.Connection = cnn;
				cnn.Open();

				rintPKRowJustInserted = (int)cmd.ExecuteScalar();

				cnn.Close();
			}
			catch (SqlException sex)
			{
				
				blnFatalError = false; // method failed
				throw sex;
			}
			catch (Exception ex)
			{
							   
				blnFatalError = false; // method failed
				throw ex;
			}

			return blnFatalError;   // method succeeded
		}

		/// <summary>
		/// This procedure inserts a row into tblEYU as part of a Transaction.
		/// </summary>
		/// <param name="vdrEYU">An instance of dstEYU.tblEYUDataRow containing the data to be inserted</param>
		/// <param name="rintPKRowJustInserted">A reference to an integer that is the primary key of the record just inserted</param>
		/// <param name="rcnn">A reference to a SqlConnection object.</param>
		/// <param name="rtrn">A reference to a SqlTransaction object.</param>
		/// <returns>A Boolean denoting the successful execution of this procedure</returns>
		public Boolean InsertRow(dstEYU.tblEYURow vdrEYU, ref int rintPKRowJustInserted, ref SqlConnection rcnn, ref SqlTransaction rtrn)
		{
			// No connection string is read, so the result is true unless the scalar call throws.
			Boolean blnFatalError = true;
			string strProcedureName = "";
			clsDALEYUParameter clsDALEYUParameter = new clsDALEYUParameter();

			try
			{
				// The caller owns rcnn and rtrn, and rcnn must already be open. Nothing here
				// commits or rolls back, so after an exception the caller decides what happens to
				// the transaction.
				SqlCommand cmd = new SqlCommand();

				cmd.CommandType = CommandType.StoredProcedure;

				strProcedureName = "spInsertEYU";
				cmd.CommandText = strProcedureName;

				clsDALEYUParameter.SetParameter(ref cmd, vdrEYU, clsEnum.enmSQLOperation.Insert);

				cmd.Connection = rcnn;
				// SqlClient requires a command on a connection with a pending local transaction to
				// carry that transaction; without it execution throws InvalidOperationException.
				// rtrn must belong to rcnn.
				cmd.Transaction = rtrn;
				// The same scalar rule as the stand-alone insert applies. The new row stays
				// uncommitted until the caller commits rtrn.
				rintPKRowJustInserted = (int)cmd.ExecuteScalar();
			}
			catch (SqlException sex)
			{
				
				blnFatalError = false; // method failed
				throw sex;
			}
			catch (Exception ex)
			{
							   
				blnFatalError = false; // method failed
				throw ex;
			}

			return blnFatalError;   // method succeeded
		}

		/// <summary>
		/// This procedure inserts a row into tblEYU as part of a Transaction.
		/// </summary>
		/// <param name="vobjEYU">An instance of an EYU object containing the data to be inserted</param>
		/// <param name="rintPKRowJustInserted">A reference to an integer that is the primary key of the record just inserted</param>
		/// <param name="rcnn">A reference to a SqlConnection object.</param>
		/// <param name="rtrn">A reference to a SqlTransaction object.</param>
		/// <returns>A Boolean denoting the successful execution of this procedure</returns>
		public Boolean InsertRow(EYU vobjEYU, ref int rintPKRowJustInserted, ref SqlConnection rcnn, ref SqlTransaction rtrn)
		{
			// No connection string is read, so the result is true unless the scalar call throws.
			Boolean blnFatalError = true;
			string strProcedureName = "";
			clsDALEYUParameter clsDALEYUParameter = new clsDALEYUParameter();

			try
			{
				SqlCommand cmd = new SqlCommand();

				cmd.CommandType = CommandType.StoredProcedure;

				strProcedureName = "spInsertEYU";
				cmd.CommandText = strProcedureName;

				clsDALEYUParameter.SetParameter(ref cmd, vobjEYU, clsEnum.enmSQLOperation.Insert);

				cmd.Connection = rcnn;
				cmd.Transaction = rtrn;
				// The new key is read as an int within rtrn. The row is only visible to other
				// connections once the caller commits.
				rintPKRowJustInserted = (int)cmd.ExecuteScalar();
			}
			catch (SqlException sex)
			{
				
				blnFatalError = false; // method failed
				throw sex;
			}
			catch (Exception ex)
			{
							   
				blnFatalError = false; // method failed
				throw ex;
			}

			return blnFatalError;   // method succeeded
		}

		/// <summary>
		/// This procedure modifies a row in tblEYU given its unique primary key.
		/// </summary>
		/// <param name="vdrEYU">An instance of dstEYU.tblEYUDataRow containing the parameters to be updated</param>
		/// <returns>A Boolean denoting the successful execution of this method</returns>
		public Boolean UpdateRow(dstEYU.tblEYURow vdrEYU)
		{
			Boolean blnFatalError = true;
			string strProcedureName = "";
			string strConnectionString = "";
			int intAffectedRows = 0;
			clsDALEYUParameter clsDALEYUParameter = new clsDALEYUParameter();

			try
			{
				clsConnection clsConnection = new clsConnection();
				

				blnFatalError = clsConnection.GetConnectionString(ref strConnectionString);

				SqlConnection cnn = new SqlConnection(strConnectionString);
				SqlCommand cmd = new SqlCommand();

				cmd.CommandType = CommandType.StoredProcedure;

				strProcedureName = "spUpdateEYU";
				cmd.CommandText = strProcedureName;

				clsDALEYUParameter.SetParameter(ref cmd, vdrEYU, clsEnum.enmSQLOperation.Update);

				cmd.Connection = cnn;
				cnn.Open();

				intAffectedRows = cmd.ExecuteNonQuery();

				// Zero affected rows means the key carried in the row matched nothing, and false
				// is returned. The -1 rule for suppressed row counts applies here too.
				if (intAffectedRows == 0)
					blnFatalError = false; // No records were updated

				cnn.Close();
			}
			catch (SqlException sex)
			{
				
				blnFatalError = false; // method failed
				throw sex;
			}
			catch (Exception ex)
			{
							   
				blnFatalError = false; // method failed
				throw ex;
			}

			return blnFatalError;   // method succeeded
		}

		/// <summary>
		/// This procedure modifies a row in tblEYU given its unique primary key.
		/// </summary>
		/// <param name="vobjEYU">An instance of an EYU object containing the parameters to be updated</param>
		/// <returns>A Boolean denoting the successful execution of this method</returns>
		public Boolean UpdateRow(EYU vobjEYU)
		{
			Boolean blnFatalError = true;
			string strProcedureName = "";
			string strConnectionString = "";
			int intAffectedRows = 0;
			clsDALEYUParameter clsDALEYUParameter = new clsDALEYUParameter();

			try
			{
				clsConnection clsConnection = new clsConnection();
			

				blnFatalError = clsConnection.GetConnectionString(ref strConnectionString);

				SqlConnection cnn = new SqlConnection(strConnectionString);
				SqlCommand cmd = new SqlCommand();

				cmd.CommandType = CommandType.StoredProcedure;

				strProcedureName = "spUpdateEYU";
				cmd.CommandText = strProcedureName;

				clsDALEYUParameter.SetParameter(ref cmd, vobjEYU, clsEnum.enmSQLOperation.Update);

				cmd.Connection = cnn;
				cnn.Open();

				intAffectedRows = cmd.ExecuteNonQuery();

				// Zero affected rows returns false; the key in vobjEYU is the only thing matching
				// the row, so an unsaved object with no key updates nothing.
				if (intAffectedRows == 0)
					blnFatalError = false; // No records were updated

				cnn.Close();
			}
			catch (SqlException sex)
			{
				
				blnFatalError = false; // method failed
				throw sex;
			}
			catch (Exception ex)
			{
							   
				blnFatalError = false; // method failed
				throw ex;
			}

			return blnFatalError;   // method succeeded
		}

		/// <summary>
		/// This procedure modifies a row in tblEYU given its unique primary key
		/// as part of a transaction.
		/// </summary>
		/// <param name="vdrEYU">An instance of dstEYU.tblEYUDataRow containing the parameters to be updated</param>
		/// <param name="rcnn">A reference to the SqlConnection object.</param>
		/// <param name="rtrn">A reference to the SqlTransaction object.</param>
		/// <returns>A Boolean denoting the successful execution of this method</returns>
		public Boolean UpdateRow(dstEYU.tblEYURow vdrEYU, ref SqlConnection rcnn, ref SqlTransaction rtrn)
		{
			// This works like the transactional insert but returns false when no row was updated.
			Boolean blnFatalError = true;
			string strProcedureName = "";
			int intAffectedRows = 0;
			clsDALEYUParameter clsDALEYUParameter = new clsDALEYUParameter();

			try
			{
				SqlCommand cmd = new SqlCommand();

				cmd.CommandType = CommandType.StoredProcedure;

				strProcedureName = "spUpdateEYU";
				cmd.CommandText = strProcedureName;

				clsDALEYUParameter.SetParameter(ref cmd, vdrEYU, clsEnum.enmSQLOperation.Update);

				cmd.Connection = rcnn;
				cmd.Transaction = rtrn;
				// A zero count returns false but leaves rtrn open. The caller must check the
				// result before deciding whether to commit.
				intAffectedRows = cmd.ExecuteNonQuery();

				if (intAffectedRows == 0)
					blnFatalError = false; // No records were updated
			}
			catch (SqlException)
			{
				
				blnFatalError = false; // method failed
				throw;
			}
			catch (Exception)
			{
							   
				blnFatalError = false; // method failed
				throw;
			}

			return blnFatalError;   // method succeeded
		}

		/// <summary>
		/// This procedure modifies a row in tblEYU given its unique primary key as
		/// part of a transaction
		/// </summary>
		/// <param name="vobjEYU">An instance of an EYU object containing the parameters to be updated</param>
		/// <param name="rcnn">A reference to the SqlConnection object.</param>
		/// <param name="rtrn">A reference to the SqlTransaction object.</param>
		/// <returns>A Boolean denoting the successful execution of this method.</returns>
		public Boolean UpdateRow(EYU vobjEYU, ref SqlConnection rcnn, ref SqlTransaction rtrn)
		{
			Boolean blnFatalError = true;
			string strProcedureName = "";
			int intAffectedRows = 0;
			clsDALEYUParameter clsDALEYUParameter = new clsDALEYUParameter();

			try
			{
				SqlCommand cmd = new SqlCommand();

				cmd.CommandType = CommandType.StoredProcedure;

				strProcedureName = "spUpdateEYU";
				cmd.CommandText = strProcedureName;

				clsDALEYUParameter.SetParameter(ref cmd, vobjEYU, clsEnum.enmSQLOperation.Update);

				cmd.Connection = rcnn;
				cmd.Transaction = rtrn;
				// A zero count returns false without rolling back. Committing after a false result
				// keeps every other change made in rtrn.
				intAffectedRows = cmd.ExecuteNonQuery();

				if (intAffectedRows == 0)
					blnFatalError = false; // No records were updated
			}
			catch (SqlException)
			{
				
				blnFatalError = false; // method failed
				throw;
			}
			catch (Exception)
			{
							   
				blnFatalError = false; // method failed
				throw;
			}

			return blnFatalError;   // method succeeded
		}

		// -- Foreign key selections ...

		/// <summary>
		/// This procedure retrieves rows from tblEYU based on its Foreign Key - Employee.
		/// </summary>
		/// <param name="vintFK">An integer containing the specific foreign key to be matched with this table </param>
		/// <param name="rdtEYU">A reference to an open dstEYU.tblEYUDataTable containing the data selected</param>
		/// <returns>A Boolean denoting the successful execution of this method</returns>
		public Boolean SelectByFKEmployee(int vintFK, ref dstEYU.tblEYUDataTable rdtEYU)
		{
			Boolean blnFatalError = true;
			string strProcedureName = "";
			string strConnectionString = "";

			try
			{

				clsConnection clsConnection = new clsConnection();

				blnFatalError = clsConnection.GetConnectionString(ref strConnectionString);

				SqlConnection cnn = new SqlConnection(strConnectionString);
				SqlCommand cmd = new SqlCommand();

				cmd.CommandType = CommandType.StoredProcedure;

				strProcedureName = "spSelectByFKForEYUByEmployee";
				cmd.CommandText = strProcedureName;

				cmd.Parameters.Add("@lngFK", SqlDbType.Int).Value = vintFK;

				cmd.Connection = cnn;
				cnn.Open();

				rdtEYU.Load(cmd.ExecuteReader());

				// False means no rows matched, or the connection-string call returned false; real
				// failures throw. An employee with no year-end rows therefore gives false.
				if (rdtEYU.Rows.Count == 0)
					blnFatalError = false; // Did not return all expected data

				cnn.Close();

			}
			catch (SqlException sex)
			{
				
				blnFatalError = false; // Method failed.
				throw sex;
			}
			catch (Exception ex)
			{
						   
				DataRow[] DRWithErrors = rdtEYU.GetErrors();

				blnFatalError = false; // Method failed.
				throw ex;
			}

			return blnFatalError;   // Method succeeded.
		}

		/// <summary>
		/// This procedure retrieves rows from tblEYU based on its Foreign Key - Employee.
		/// </summary>
		/// <param name="vintFK">An integer containing the specific foreign key to be matched with this table </param>
		/// <param name="rlsEYU">A reference to a List of EYU objects containing the data selected</param>
		/// <returns>A Boolean denoting the successful execution of this method</returns>
		public Boolean SelectByFKEmployee(int vintFK, ref List<EYU> rlsEYU)
		{
			Boolean blnFatalError = true;
			string strProcedureName = "";
			string strConnectionString = "";

			try
			{
				clsConnection clsConnection = new clsConnection();

				 
				blnFatalError = clsConnection.GetConnectionString(ref strConnectionString);

				SqlConnection cnn = new SqlConnection(strConnectionString);
				SqlCommand cmd = new SqlCommand();

				cmd.CommandType = CommandType.StoredProcedure;

				strProcedureName = "spSelectByFKForEYUByEmployee";
				cmd.CommandText = strProcedureName;

				cmd.Parameters.Add("@lngFK", SqlDbType.Int).Value = vintFK;

				cmd.Connection = cnn;
				cnn.Open();

				PopulateList(ref cmd, ref rlsEYU);

				// Earlier items in the list count here, so pass an empty list if false should mean
				// no row matched this employee.
				if (rlsEYU.Count == 0)
					blnFatalError = false; // Did not return all expected data 

				cnn.Close();

			}
			catch (SqlException sex)
			{
				
				blnFatalError = false; // Method failed.
				throw sex;
			}
			catch (Exception ex)
			{
							   
				blnFatalError = false; // Method failed.
				throw ex;
			}

			return blnFatalError;   // Method succeeded.
		}
		/// <summary>
		/// This procedure retrieves rows from tblEYU based on its Foreign Key - LUTaxYear.
		/// </summary>
		/// <param name="vintFK">An integer containing the specific foreign key to be matched with this table </param>
		/// <param name="rdtEYU">A reference to an open dstEYU.tblEYUDataTable containing the data selected</param>
		/// <returns>A Boolean denoting the successful execution of this method</returns>
		public Boolean SelectByFKLUTaxYear(int vintFK, ref dstEYU.tblEYUDataTable rdtEYU)
		{
			Boolean blnFatalError = true;
			string strProcedureName = "";
			string strConnectionString = "";

			try
			{

				clsConnection clsConnection = new clsConnection();

				blnFatalError = clsConnection.GetConnectionString(ref strConnectionString);

				SqlConnection cnn = new SqlConnection(strConnectionString);
				SqlCommand cmd = new SqlCommand();

				cmd.CommandType = CommandType.StoredProcedure;

				strProcedureName = "spSelectByFKForEYUByLUTaxYear";
				cmd.CommandText = strProcedureName;

				cmd.Parameters.Add("@lngFK", SqlDbType.Int).Value = vintFK;

				cmd.Connection = cnn;
				cnn.Open();

				rdtEYU.Load(cmd.ExecuteReader());

				// A tax year with no rows returns false rather than an empty success.
				if (rdtEYU.Rows.Count == 0)
					blnFatalError = false; // Did not return all expected data

				cnn.Close();

			}
			catch (SqlException sex)
			{
				
				blnFatalError = false; // Method failed.
				throw sex;
			}
			catch (Exception ex)
			{
						   
				DataRow[] DRWithErrors = rdtEYU.GetErrors();

				blnFatalError = false; // Method failed.
				throw ex;
			}

			return blnFatalError;   // Method succeeded.
		}

		/// <summary>
		/// This procedure retrieves rows from tblEYU based on its Foreign Key - LUTaxYear.
		/// </summary>
		/// <param name="vintFK">An integer containing the specific foreign key to be matched with this table </param>
		/// <param name="rlsEYU">A reference to a List of EYU objects containing the data selected</param>
		/// <returns>A Boolean denoting the successful execution of this method</returns>
		public Boolean SelectByFKLUTaxYear(int vintFK, ref List<EYU> rlsEYU)
		{
			Boolean blnFatalError = true;
			string strProcedureName = "";
			string strConnectionString = "";

			try
			{
				clsConnection clsConnection = new clsConnection();

				 
				blnFatalError = clsConnection.GetConnectionString(ref strConnectionString);

				SqlConnection cnn = new SqlConnection(strConnectionString);
				SqlCommand cmd = new SqlCommand();

				cmd.CommandType = CommandType.StoredProcedure;

				strProcedureName = "spSelectByFKForEYUByLUTaxYear";
				cmd.CommandText = strProcedureName;

				cmd.Parameters.Add("@lngFK", SqlDbType.Int).Value = vintFK;

				cmd.Connection = cnn;
				cnn.Open();

				PopulateList(ref cmd, ref rlsEYU);

				// Earlier items in the list hide an empty result, as in the other list overloads.
				if (rlsEYU.Count == 0)
					blnFatalError = false; // Did not return all expected data 

				cnn.Close();

			}
			catch (SqlException sex)
			{
				
				blnFatalError = false; // Method failed.
				throw sex;
			}
			catch (Exception ex)
			{
							   
				blnFatalError = false; // Method failed.
				throw ex;
			}

			return blnFatalError;   // Method succeeded.
		}
		/// <summary>
		/// This procedure retrieves rows from tblEYU based on its Foreign Key - RTILog.
		/// </summary>
		/// <param name="vintFK">An integer containing the specific foreign key to be matched with this table </param>
		/// <param name="rdtEYU">A reference to an open dstEYU.tblEYUDataTable containing the data selected</param>
		/// <returns>A Boolean denoting the successful execution of this method</returns>
		public Boolean SelectByFKRTILog(int vintFK, ref dstEYU.tblEYUDataTable rdtEYU)
		{
			Boolean blnFatalError = true;
			string strProcedureName = "";
			string strConnectionString = "";

			try
			{

				clsConnection clsConnection = new clsConnection();

				blnFatalError = clsConnection.GetConnectionString(ref strConnectionString);

				SqlConnection cnn = new SqlConnection(strConnectionString);
				SqlCommand cmd = new SqlCommand();

				cmd.CommandType = CommandType.StoredProcedure;

				strProcedureName = "spSelectByFKForEYUByRTILog";
				cmd.CommandText = strProcedureName;

				cmd.Parameters.Add("@lngFK", SqlDbType.Int).Value = vintFK;

				cmd.Connection = cnn;
				cnn.Open();

				rdtEYU.Load(cmd.ExecuteReader());

				// A filing-log key with no rows returns false rather than an empty success.
				if (rdtEYU.Rows.Count == 0)
					blnFatalError = false; // Did not return all expected data

				cnn.Close();

			}
			catch (SqlException sex)
			{
				
				blnFatalError = false; // Method failed.
				throw sex;
			}
			catch (Exception ex)
			{
						   
				DataRow[] DRWithErrors = rdtEYU.GetErrors();

				blnFatalError = false; // Method failed.
				throw ex;
			}

			return blnFatalError;   // Method succeeded.
		}

		/// <summary>
		/// This procedure retrieves rows from tblEYU based on its Foreign Key - RTILog.
		/// </summary>
		/// <param name="vintFK">An integer containing the specific foreign key to be matched with this table </param>
		/// <param name="rlsEYU">A reference to a List of EYU objects containing the data selected</param>
		/// <returns>A Boolean denoting the successful execution of this method</returns>
		public Boolean SelectByFKRTILog(int vintFK, ref List<EYU> rlsEYU)
		{
			Boolean blnFatalError = true;
			string strProcedureName = "";
			string strConnectionString = "";

			try
			{
				clsConnection clsConnection = new clsConnection();

				 
				blnFatalError = clsConnection.GetConnectionString(ref strConnectionString);

				SqlConnection cnn = new SqlConnection(strConnectionString);
				SqlCommand cmd = new SqlCommand();

				cmd.CommandType = CommandType.StoredProcedure;

				strProcedureName = "spSelectByFKForEYUByRTILog";
				cmd.CommandText = strProcedureName;

				cmd.Parameters.Add("@lngFK", SqlDbType.Int).Value = vintFK;

				cmd.Connection = cnn;
				cnn.Open();

				PopulateList(ref cmd, ref rlsEYU);

				// Earlier items in the list hide an empty result, as in the other list overloads.
				if (rlsEYU.Count == 0)
					blnFatalError = false; // Did not return all expected data 

				cnn.Close();

			}
			catch (SqlException sex)
			{
				
				blnFatalError = false; // Method failed.
				throw sex;
			}
			catch (Exception ex)
			{
							   
				blnFatalError = false; // Method failed.
				throw ex;
			}

			return blnFatalError;   // Method succeeded.
		}
		
		// -- DeleteByFK's --

		/// <summary>
		/// This procedure deletes rows from tblEYU by its Foreign Key - Employee.
		/// </summary>
		/// <param name="vintFK">An integer containing the specific foreign key to be deleted</param>
		/// <returns>A Boolean denoting the successful execution of this method</returns>
		public Boolean DeleteByFKEmployee(int vintFK)
		{
			Boolean blnFatalError = true;
			string strProcedureName = "";
			string strConnectionString = "";
			int intAffectedRows = 0;

			try
			{
				clsConnection clsConnection = new clsConnection();

				 
				blnFatalError = clsConnection.GetConnectionString(ref strConnectionString);

				SqlConnection cnn = new SqlConnection(strConnectionString);
				SqlCommand cmd = new SqlCommand();

				cmd.CommandType = CommandType.StoredProcedure;

				strProcedureName = "spDeleteByFKForEYUByEmployee";
				cmd.CommandText = strProcedureName;

				cmd.Parameters.Add("@lngFK", SqlDbType.Int).Value = vintFK;

				cmd.Connection = cnn;
				cnn.Open();

				intAffectedRows = cmd.ExecuteNonQuery();

				// Zero rows deleted returns false, so an employee with nothing to delete looks the
				// same as a key that matched nothing.
				if (intAffectedRows == 0)
					blnFatalError = false; // No records were deleted

				cnn.Close();
			}
			catch (SqlException sex)
			{
				
				blnFatalError = false; // method failed
				throw sex;
			}
			catch (Exception ex)
			{
							   
				blnFatalError = false; // method failed
				throw ex;
			}

			return blnFatalError;   // method succeeded
		}

		/// <summary>
		/// This procedure deletes rows from tblEYU by its Foreign Key - LUTaxYear.
		/// </summary>
		/// <param name="vintFK">An integer containing the specific foreign key to be deleted</param>
		/// <returns>A Boolean denoting the successful execution of this method</returns>
		public Boolean DeleteByFKLUTaxYear(int vintFK)
		{
			Boolean blnFatalError = true;
			string strProcedureName = "";
			string strConnectionString = "";
			int intAffectedRows = 0;

			try
			{
				clsConnection clsConnection = new clsConnection();

				 
				blnFatalError = clsConnection.GetConnectionString(ref strConnectionString);

				SqlConnection cnn = new SqlConnection(strConnectionString);
				SqlCommand cmd = new SqlCommand();

				cmd.CommandType = CommandType.StoredProcedure;

				strProcedureName = "spDeleteByFKForEYUByLUTaxYear";
				cmd.CommandText = strProcedureName;

				cmd.Parameters.Add("@lngFK", SqlDbType.Int).Value = vintFK;

				cmd.Connection = cnn;
				cnn.Open();

				intAffectedRows = cmd.ExecuteNonQuery();

				// Zero rows deleted returns false; a -1 from suppressed row counts is treated as
				// success.
				if (intAffectedRows == 0)
					blnFatalError = false; // No records were deleted

				cnn.Close();
			}
			catch (SqlException sex)
			{
				
				blnFatalError = false; // method failed
				throw sex;
			}
			catch (Exception ex)
			{
							   
				blnFatalError = false; // method failed
				throw ex;
			}

			return blnFatalError;   // method succeeded
		}

		/// <summary>
		/// This procedure deletes rows from tblEYU by its Foreign Key - RTILog.
		/// </summary>
		/// <param name="vintFK">An integer containing the specific foreign key to be deleted</param>
		/// <returns>A Boolean denoting the successful execution of this method</returns>
		public Boolean DeleteByFKRTILog(int vintFK)
		{
			Boolean blnFatalError = true;
			string strProcedureName = "";
			string strConnectionString = "";
			int intAffectedRows = 0;

			try
			{
				clsConnection clsConnection = new clsConnection();

				 
				blnFatalError = clsConnection.GetConnectionString(ref strConnectionString);

				SqlConnection cnn = new SqlConnection(strConnectionString);
				SqlCommand cmd = new SqlCommand();

				cmd.CommandType = CommandType.StoredProcedure;

				strProcedureName = "spDeleteByFKForEYUByRTILog";
				cmd.CommandText = strProcedureName;

				cmd.Parameters.Add("@lngFK", SqlDbType.Int).Value = vintFK;

				cmd.Connection = cnn;
				cnn.Open();

				intAffectedRows = cmd.ExecuteNonQuery();

				// Zero rows deleted returns false; a -1 from suppressed row counts is treated as
				// success.
				if (intAffectedRows == 0)
					blnFatalError = false; // No records were deleted

				cnn.Close();
			}
			catch (SqlException sex)
			{
				
				blnFatalError = false; // method failed
				throw sex;
			}
			catch (Exception ex)
			{
							   
				blnFatalError = false; // method failed
				throw ex;
			}

			return blnFatalError;   // method succeeded
		}

		#endregion
	}

}
