/*
 * Reads and writes EmployeeSharedPL records through named SQL Server stored procedures. Each
 * standalone method gets a connection string from clsConnection, builds a stored-procedure
 * command, opens its own connection, runs it and returns a bool. The bool is false when nothing
 * was read or affected, or when the connection-string lookup returned false. Database and
 * conversion errors always propagate as exceptions rather than as a false result. Reads fill
 * either a typed DataTable through DataTable.Load or a List<EmployeeSharedPL> through
 * PopulateList. The overloads that take a connection and transaction run inside a unit of work the
 * caller owns.
 */
using System;
using System.Data;
using System.Data.SqlClient;
using System.Collections.Generic;
using IXVENOR.Lists.Table;
using IXVENOR.Datasets.Standard;
using static IXVENOR.clsEnum;

namespace IXVENOR {
	/// <summary>
	/// Declares no fields, so instances hold no state between calls and any instance can serve any
	/// call.
	/// </summary>
	public class clsDALEmployeeSharedPL {

		/// <summary>
		/// Runs rcmd, turns each result row into a new EmployeeSharedPL, and appends it to
		/// rlsEmployeeSharedPL in reader order. rcmd's connection must already be open; every
		/// caller opens it just before calling. The list is appended to, not cleared, so items the
		/// caller passed in stay in front of the new ones.
		/// </summary>
		public bool PopulateList(ref SqlCommand rcmd, ref List<EmployeeSharedPL> rlsEmployeeSharedPL) {
			bool blnSuccess = true;

			try {
				// The reader is opened on whatever connection and transaction rcmd carries; this
				// method never changes them.
				SqlDataReader sdr = rcmd.ExecuteReader();
				while (sdr.Read()) {
					EmployeeSharedPL objEmployeeSharedPL = new EmployeeSharedPL();
					// Each column is unboxed with a direct cast, so a NULL (DBNull) in any cast
					// column throws InvalidCastException. A column name missing from the result
					// set throws IndexOutOfRangeException. Either way the rows read so far stay in
					// the list.
					objEmployeeSharedPL.lngPKEmployeeSharedPL = (int)(sdr["lngPKEmployeeSharedPL"]);
					objEmployeeSharedPL.lngFKEmployee = (int)(sdr["lngFKEmployee"]);
					objEmployeeSharedPL.lngFKPartnerDetails = (int)(sdr["lngFKPartnerDetails"]);
					objEmployeeSharedPL.dtmDOBorAdoptionCertIssued = (DateTime)(sdr["dtmDOBorAdoptionCertIssued"]);
					objEmployeeSharedPL.blnAdoption = (bool)(sdr["blnAdoption"]);
					objEmployeeSharedPL.dtmExpectedDateofBirthOrAdoption = (DateTime)(sdr["dtmExpectedDateofBirthOrAdoption"]);
					objEmployeeSharedPL.dtmActualDateofBirthOrAdoption = (DateTime)(sdr["dtmActualDateofBirthOrAdoption"]);
					objEmployeeSharedPL.dtmLeaveStartDate = (DateTime)(sdr["dtmLeaveStartDate"]);
					objEmployeeSharedPL.dtmLeaveStopDate = (DateTime)(sdr["dtmLeaveStopDate"]);
					objEmployeeSharedPL.blnDeclarationProvided = (bool)(sdr["blnDeclarationProvided"]);
					objEmployeeSharedPL.lngBasicPayAdjustmentType = (int)(sdr["lngBasicPayAdjustmentType"]);
					// Unboxing needs the exact CLR type, so these two columns must come back as
					// SQL float; a decimal or money column would fail this cast.
					objEmployeeSharedPL.dblAverageWeeklyEarnings = (double)(sdr["dblAverageWeeklyEarnings"]);
					objEmployeeSharedPL.dblLELOfCurrentTaxYear = (double)(sdr["dblLELOfCurrentTaxYear"]);
					objEmployeeSharedPL.lngFKRTILog = (int)(sdr["lngFKRTILog"]);
					// Unlike the casts around it, ToString does not throw on NULL; a DBNull value
					// becomes an empty string.
					objEmployeeSharedPL.strFPSStatus = sdr["strFPSStatus"].ToString();
					objEmployeeSharedPL.lngFKEmployeeSharedPLPreviousYear = (int)(sdr["lngFKEmployeeSharedPLPreviousYear"]);
					rlsEmployeeSharedPL.Add(objEmployeeSharedPL);
				}
			} catch (SqlException sqlex) {
				// The flag is set, but the exception is rethrown, so a failure is never seen as a
				// false return.
				blnSuccess = false;
				throw sqlex;
			} catch (Exception ex) {
				blnSuccess = false;
				throw ex;
			}

			// Reached only when every row converted, so this is true even when the command
			// returned zero rows. Callers check the list count themselves.
			return blnSuccess;
		}

		/// <summary>
		/// Loads the row whose key equals vintPK into the caller's typed table using
		/// spSelect1EmployeeSharedPL. Returns false when the table is empty afterwards.
		/// </summary>
		public bool SelectRow(int vintPK, ref dstEmployeeSharedPL.tblEmployeeSharedPLDataTable rdtEmployeeSharedPL) {
			bool blnSuccess = true;
			string strProcName = "";
			string connectionString = "";

			try {
				clsConnection wobjClsConn = new clsConnection();

				// A false from the lookup is kept. Later steps only ever set the flag to false,
				// never back to true, so it reaches the return unless an exception is thrown
				// first.
				blnSuccess = wobjClsConn.GetConnectionString(ref connectionString);

				// The using block disposes the connection even when Open or Load throws.
				using (SqlConnection wcnn = new SqlConnection(connectionString)) {
				SqlCommand wcmd = new SqlCommand();
				wcmd.CommandType = CommandType.StoredProcedure;
				strProcName = "spSelect1EmployeeSharedPL";
				wcmd.CommandText = strProcName;
				// The key is sent as the procedure's @lngPK parameter, typed as SQL int.
				wcmd.Parameters.Add("@lngPK", SqlDbType.Int).Value = vintPK;
				wcmd.Connection = wcnn;

				wcnn.Open();

				// Load merges the result into rows the table already holds. Where the table has a
				// primary key, a returned row with a matching key updates the existing row instead
				// of adding one.
				rdtEmployeeSharedPL.Load(wcmd.ExecuteReader());
				// The count covers every row in the table, not just the rows this call loaded. If
				// the caller passes a table that already holds 3 rows and vintPK matches nothing,
				// the count is 3 and the result stays true.
				if (rdtEmployeeSharedPL.Rows.Count == 0)
					blnSuccess = false;

				wcnn.Close();
				}

			} catch (SqlException sqlex) {
				blnSuccess = false;
				throw sqlex;
			} catch (Exception ex) {
				DataRow[] rowArray = rdtEmployeeSharedPL.GetErrors();
				blnSuccess = false;
				throw ex;
			}

			return blnSuccess;
		}

		/// <summary>
		/// Same procedure and key as the DataTable overload, but the result is read into
		/// EmployeeSharedPL objects by PopulateList.
		/// </summary>
		public bool SelectRow(int vintPK, ref List<EmployeeSharedPL> rlsEmployeeSharedPL) {
			bool blnSuccess = true;
			string strProcName = "";
			string connectionString = "";

			try {
				clsConnection wobjClsConn = new clsConnection();

				blnSuccess = wobjClsConn.GetConnectionString(ref connectionString);

				using (SqlConnection wcnn = new SqlConnection(connectionString)) {
				SqlCommand wcmd = new SqlCommand();
				wcmd.CommandType = CommandType.StoredProcedure;
				strProcName = "spSelect1EmployeeSharedPL";
				wcmd.CommandText = strProcName;
				wcmd.Parameters.Add("@lngPK", SqlDbType.Int).Value = vintPK;
				wcmd.Connection = wcnn;

				wcnn.Open();

				// PopulateList's own bool is ignored here. A conversion failure inside it reaches
				// this method only as an exception, which the catch blocks below rethrow.
				PopulateList(ref wcmd, ref rlsEmployeeSharedPL);
				// Count includes items the caller's list already held. A list passed in with 2
				// items stays true even when no row matches vintPK.
				if (rlsEmployeeSharedPL.Count == 0)
					blnSuccess = false;

				wcnn.Close();
				}

			} catch (SqlException sqlex) {
				blnSuccess = false;
				throw sqlex;
			} catch (Exception ex) {
				blnSuccess = false;
				throw ex;
			}

			return blnSuccess;
		}

		/// <summary>
		/// Loads every row returned by spSelectAllEmployeeSharedPL, which takes no parameters, into
		/// the caller's typed table.
		/// </summary>
		public bool SelectRows(ref dstEmployeeSharedPL.tblEmployeeSharedPLDataTable rdtEmployeeSharedPL) {
			bool blnSuccess = true;
			string strProcName = "";
			string connectionString = "";

			try {
				clsConnection wobjClsConn = new clsConnection();

				blnSuccess = wobjClsConn.GetConnectionString(ref connectionString);

				SqlConnection wcnn = new SqlConnection(connectionString);
				SqlCommand wcmd = new SqlCommand();
				wcmd.CommandType = CommandType.StoredProcedure;
				strProcName = "spSelectAllEmployeeSharedPL";
				wcmd.CommandText = strProcName;
				wcmd.Connection = wcnn;

				wcnn.Open();

				rdtEmployeeSharedPL.Load(wcmd.ExecuteReader());
				// An empty result here is not an error. With an empty table and no rows in the
				// database, the method returns false without throwing.
				if (rdtEmployeeSharedPL.Rows.Count == 0)
					blnSuccess = false;

				wcnn.Close();

			} catch (SqlException sqlex) {
				blnSuccess = false;
				throw sqlex;
			} catch (Exception ex) {
				DataRow[] rowArray = rdtEmployeeSharedPL.GetErrors();
				blnSuccess = false;
				throw ex;
			}

			return blnSuccess;
		}

		/// <summary>
		/// Reads all rows into the list through PopulateList. False means the list is still empty
		/// after the read.
		/// </summary>
		public bool SelectRows(ref List<EmployeeSharedPL> rlsEmployeeSharedPL) {
			bool blnSuccess = true;
			string strProcName = "";
			string connectionString = "";

			try {
				clsConnection wobjClsConn = new clsConnection();

				blnSuccess = wobjClsConn.GetConnectionString(ref connectionString);

				SqlConnection wcnn = new SqlConnection(connectionString);
				SqlCommand wcmd = new SqlCommand();
				wcmd.CommandType = CommandType.StoredProcedure;
				strProcName = "spSelectAllEmployeeSharedPL";
				wcmd.CommandText = strProcName;
				wcmd.Connection = wcnn;

				wcnn.Open();

				PopulateList(ref wcmd, ref rlsEmployeeSharedPL);
				if (rlsEmployeeSharedPL.Count == 0)
					blnSuccess = false;

				wcnn.Close();

			} catch (SqlException sqlex) {
				blnSuccess = false;
				throw sqlex;
			} catch (Exception ex) {
				blnSuccess = false;
				throw ex;
			}

			return blnSuccess;
		}

		/// <summary>
		/// Deletes the row with key vintPK through spDelete1EmployeeSharedPL. Returns false when
		/// the procedure reports that no rows were affected, for example when the key does not
		/// exist.
		/// </summary>
		public bool DeleteRow(int vintPK) {
			bool blnSuccess = true;
			string strProcName = "";
			string connectionString = "";
			int intResults = 0;

			try {
				clsConnection wobjClsConn = new clsConnection();

				blnSuccess = wobjClsConn.GetConnectionString(ref connectionString);

				using (SqlConnection wcnn = new SqlConnection(connectionString)) {
				SqlCommand wcmd = new SqlCommand();
				wcmd.CommandType = CommandType.StoredProcedure;
				strProcName = "spDelete1EmployeeSharedPL";
				wcmd.CommandText = strProcName;
				wcmd.Parameters.Add("@lngPK", SqlDbType.Int).Value = vintPK;
				wcmd.Connection = wcnn;

				wcnn.Open();

				// ExecuteNonQuery returns the number of rows affected, or -1 when the procedure
				// turns off row counts with SET NOCOUNT ON. Only exactly 0 is treated as failure
				// here, so -1 counts as success.
				intResults = wcmd.ExecuteNonQuery();
				if (intResults == 0)
					blnSuccess = false;

				wcnn.Close();
				}

			} catch (SqlException sqlex) {
				blnSuccess = false;
				throw sqlex;
			} catch (Exception ex) {
				blnSuccess = false;
				throw ex;
			}

			return blnSuccess;
		}

		/// <summary>
		/// Runs spDeleteAllEmployeeSharedPL with no parameters. Running it against an already empty
		/// table reports 0 rows and so returns false.
		/// </summary>
		public bool DeleteRows() {
			bool blnSuccess = true;
			string strProcName = "";
			string connectionString = "";
			int intResults = 0;

			try {
				clsConnection wobjClsConn = new clsConnection();

				blnSuccess = wobjClsConn.GetConnectionString(ref connectionString);

				SqlConnection wcnn = new SqlConnection(connectionString);
				SqlCommand wcmd = new SqlCommand();
				wcmd.CommandType = CommandType.StoredProcedure;
				strProcName = "spDeleteAllEmployeeSharedPL";
				wcmd.CommandText = strProcName;
				wcmd.Connection = wcnn;

				wcnn.Open();

				intResults = wcmd.ExecuteNonQuery();
				if (intResults == 0)
					blnSuccess = false;

				wcnn.Close();

			} catch (SqlException sqlex) {
				blnSuccess = false;
				throw sqlex;
			} catch (Exception ex) {
				blnSuccess = false;
				throw ex;
			}

			return blnSuccess;
		}

		/// <summary>
		/// Inserts one typed DataRow through spInsertEmployeeSharedPL and hands back the new row's
		/// key in rintPKRowJustInserted.
		/// </summary>
		public bool InsertRow(dstEmployeeSharedPL.tblEmployeeSharedPLRow vdrEmployeeSharedPL, ref int rintPKRowJustInserted) {
			bool blnSuccess = true;
			string strProcName = "";
			string connectionString = "";
			// The parameter builder is created outside the try, so an exception from its
			// constructor is not routed through the catch blocks below.
			clsDALEmployeeSharedPLParameter wds_EmployeeSharedPLParameter = new clsDALEmployeeSharedPLParameter();

			try {
				clsConnection wobjClsConn = new clsConnection();
				blnSuccess = wobjClsConn.GetConnectionString(ref connectionString);

				using (SqlConnection wcnn = new SqlConnection(connectionString)) {
				SqlCommand wcmd = new SqlCommand();
				wcmd.CommandType = CommandType.StoredProcedure;
				strProcName = "spInsertEmployeeSharedPL";
				wcmd.CommandText = strProcName;

				// SetParameter adds the procedure parameters to wcmd from the row's values, given
				// enmSQLOperation.Insert. It must run before ExecuteScalar, since the command is
				// sent with whatever parameters it holds at that point.
				wds_EmployeeSharedPLParameter.SetParameter(ref wcmd, vdrEmployeeSharedPL, enmSQLOperation.Insert);

				wcmd.Connection = wcnn;
				wcnn.Open();
				// ExecuteScalar returns the first column of the first row the procedure selects,
				// and that value must be a boxed int. A null result (no rows returned) or any
				// other numeric type makes this unboxing throw. rintPKRowJustInserted is then left
				// unchanged.
				rintPKRowJustInserted = (int)wcmd.ExecuteScalar();

				wcnn.Close();
				}

			} catch (SqlException sqlex) {
				blnSuccess = false;
				throw sqlex;
			} catch (Exception ex) {
				blnSuccess = false;
				throw ex;
			}

			// Only a false from the connection-string lookup can make this false. Every other
			// failure throws instead.
			return blnSuccess;
		}

		/// <summary>
		/// Same insert as the DataRow overload, with the parameter values taken from an
		/// EmployeeSharedPL object.
		/// </summary>
		public bool InsertRow(EmployeeSharedPL vobjEmployeeSharedPL, ref int rintPKRowJustInserted) {
			bool blnSuccess = true;
			string strProcName = "";
			string connectionString = "";
			clsDALEmployeeSharedPLParameter wds_EmployeeSharedPLParameter = new clsDALEmployeeSharedPLParameter();

			try {
				clsConnection wobjClsConn = new clsConnection();
				blnSuccess = wobjClsConn.GetConnectionString(ref connectionString);

				SqlConnection wcnn = new SqlConnection(connectionString);
				SqlCommand wcmd = new SqlCommand();
				wcmd.CommandType = CommandType.StoredProcedure;
				strProcName = "spInsertEmployeeSharedPL";
				wcmd.CommandText = strProcName;

				wds_EmployeeSharedPLParameter.SetParameter(ref wcmd, vobjEmployeeSharedPL, enmSQLOperation.Insert);

				wcmd.Connection = wcnn;
				wcnn.Open();
				rintPKRowJustInserted = (int)wcmd.ExecuteScalar();

				wcnn.Close();

			} catch (SqlException sqlex) {
				blnSuccess = false;
				throw sqlex;
			} catch (Exception ex) {
				blnSuccess = false;
				throw ex;
			}

			return blnSuccess;
		}

		/// <summary>
		/// Runs the insert on the caller's connection and transaction. It neither opens nor closes
		/// rcnn, so rcnn must already be open and rtrn must belong to it. The caller decides
		/// whether to commit or roll back.
		/// </summary>
		public bool InsertRow(dstEmployeeSharedPL.tblEmployeeSharedPLRow vdrEmployeeSharedPL, ref int rintPKRowJustInserted, ref SqlConnection rcnn, ref SqlTransaction rtrn) {
			bool blnSuccess = true;
			string strProcName = "";
			clsDALEmployeeSharedPLParameter wds_EmployeeSharedPLParameter = new clsDALEmployeeSharedPLParameter();

			try {
				SqlCommand wcmd = new SqlCommand();
				wcmd.CommandType = CommandType.StoredProcedure;
				strProcName = "spInsertEmployeeSharedPL";
				wcmd.CommandText = strProcName;

				wds_EmployeeSharedPLParameter.SetParameter(ref wcmd, vdrEmployeeSharedPL, enmSQLOperation.Insert);

				wcmd.Connection = rcnn;
				// SqlClient refuses to run a command on a connection with a pending local
				// transaction unless the command's Transaction is set to that transaction. This
				// line is required for every call made inside the caller's unit of work.
				wcmd.Transaction = rtrn;
				rintPKRowJustInserted = (int)wcmd.ExecuteScalar();

			} catch (SqlException sqlex) {
				blnSuccess = false;
				throw sqlex;
			} catch (Exception ex) {
				blnSuccess = false;
				throw ex;
			}

			// There is no connection-string lookup here, so a normal return is always true. Any
			// failure throws and leaves the transaction for the caller to roll back.
			return blnSuccess;
		}

		/// <summary>
		/// Transactional insert from an EmployeeSharedPL object. The same connection and
		/// transaction rules as the DataRow overload apply.
		/// </summary>
		public bool InsertRow(EmployeeSharedPL vobjEmployeeSharedPL, ref int rintPKRowJustInserted, ref SqlConnection rcnn, ref SqlTransaction rtrn) {
			bool blnSuccess = true;
			string strProcName = "";
			clsDALEmployeeSharedPLParameter wds_EmployeeSharedPLParameter = new clsDALEmployeeSharedPLParameter();

			try {
				SqlCommand wcmd = new SqlCommand();
				wcmd.CommandType = CommandType.StoredProcedure;
				strProcName = "spInsertEmployeeSharedPL";
				wcmd.CommandText = strProcName;

				wds_EmployeeSharedPLParameter.SetParameter(ref wcmd, vobjEmployeeSharedPL, enmSQLOperation.Insert);

				wcmd.Connection = rcnn;
				wcmd.Transaction = rtrn;
				rintPKRowJustInserted = (int)wcmd.ExecuteScalar();

			} catch (SqlException sqlex) {
				blnSuccess = false;
				throw sqlex;
			} catch (Exception ex) {
				blnSuccess = false;
				throw ex;
			}

			return blnSuccess;
		}

		/// <summary>
		/// Updates the stored row through spUpdateEmployeeSharedPL. Returns false when 0 rows are
		/// affected, for example when the key in the row matches no stored record.
		/// </summary>
		public bool UpdateRow(dstEmployeeSharedPL.tblEmployeeSharedPLRow vdrEmployeeSharedPL) {
			bool blnSuccess = true;
			string strProcName = "";
			string connectionString = "";
			int intResults = 0;
			clsDALEmployeeSharedPLParameter wds_EmployeeSharedPLParameter = new clsDALEmployeeSharedPLParameter();

			try {
				clsConnection wobjClsConn = new clsConnection();
				blnSuccess = wobjClsConn.GetConnectionString(ref connectionString);

				using (SqlConnection wcnn = new SqlConnection(connectionString)) {
				SqlCommand wcmd = new SqlCommand();
				wcmd.CommandType = CommandType.StoredProcedure;
				strProcName = "spUpdateEmployeeSharedPL";
				wcmd.CommandText = strProcName;

				// Given the Update operation, SetParameter builds the parameter set that is sent
				// to spUpdateEmployeeSharedPL.
				wds_EmployeeSharedPLParameter.SetParameter(ref wcmd, vdrEmployeeSharedPL, enmSQLOperation.Update);

				wcmd.Connection = wcnn;
				wcnn.Open();
				intResults = wcmd.ExecuteNonQuery();
				if (intResults == 0)
					blnSuccess = false;

				wcnn.Close();
				}

			} catch (SqlException sqlex) {
				blnSuccess = false;
				throw sqlex;
			} catch (Exception ex) {
				blnSuccess = false;
				throw ex;
			}

			return blnSuccess;
		}

		/// <summary>
		/// Same update as the DataRow overload, with values from an EmployeeSharedPL object.
		/// </summary>
		public bool UpdateRow(EmployeeSharedPL vobjEmployeeSharedPL) {
			bool blnSuccess = true;
			string strProcName = "";
			string connectionString = "";
			int intResults = 0;
			clsDALEmployeeSharedPLParameter wds_EmployeeSharedPLParameter = new clsDALEmployeeSharedPLParameter();

			try {
				clsConnection wobjClsConn = new clsConnection();
				blnSuccess = wobjClsConn.GetConnectionString(ref connectionString);

				SqlConnection wcnn = new SqlConnection(connectionString);
				SqlCommand wcmd = new SqlCommand();
				wcmd.CommandType = CommandType.StoredProcedure;
				strProcName = "spUpdateEmployeeSharedPL";
				wcmd.CommandText = strProcName;

				wds_EmployeeSharedPLParameter.SetParameter(ref wcmd, vobjEmployeeSharedPL, enmSQLOperation.Update);

				wcmd.Connection = wcnn;
				wcnn.Open();
				intResults = wcmd.ExecuteNonQuery();
				if (intResults == 0)
					blnSuccess = false;

				wcnn.Close();

			} catch (SqlException sqlex) {
				blnSuccess = false;
				throw sqlex;
			} catch (Exception ex) {
				blnSuccess = false;
				throw ex;
			}

			return blnSuccess;
		}

		/// <summary>
		/// Transactional update on the caller's open connection and transaction. A false result,
		/// meaning 0 rows affected, does not roll anything back; acting on it is left to the
		/// caller.
		/// </summary>
		public bool UpdateRow(dstEmployeeSharedPL.tblEmployeeSharedPLRow vdrEmployeeSharedPL, ref SqlConnection rcnn, ref SqlTransaction rtrn) {
			bool blnSuccess = true;
			string strProcName = "";
			int intResults = 0;
			clsDALEmployeeSharedPLParameter wds_EmployeeSharedPLParameter = new clsDALEmployeeSharedPLParameter();

			try {
				SqlCommand wcmd = new SqlCommand();
				wcmd.CommandType = CommandType.StoredProcedure;
				strProcName = "spUpdateEmployeeSharedPL";
				wcmd.CommandText = strProcName;

				wds_EmployeeSharedPLParameter.SetParameter(ref wcmd, vdrEmployeeSharedPL, enmSQLOperation.Update);

				wcmd.Connection = rcnn;
				wcmd.Transaction = rtrn;
				intResults = wcmd.ExecuteNonQuery();
				if (intResults == 0)
					blnSuccess = false;

			} catch (SqlException sqlex) {
				blnSuccess = false;
				// A bare throw rethrows the caught exception unchanged, stack trace included.
				throw;
			} catch (Exception ex) {
				blnSuccess = false;
				throw;
			}

			return blnSuccess;
		}

		/// <summary>
		/// Transactional update from an EmployeeSharedPL object. The rules are the same as for the
		/// DataRow overload.
		/// </summary>
		public bool UpdateRow(EmployeeSharedPL vobjEmployeeSharedPL, ref SqlConnection rcnn, ref SqlTransaction rtrn) {
			bool blnSuccess = true;
			string strProcName = "";
			int intResults = 0;
			clsDALEmployeeSharedPLParameter wds_EmployeeSharedPLParameter = new clsDALEmployeeSharedPLParameter();

			try {
				SqlCommand wcmd = new SqlCommand();
				wcmd.CommandType = CommandType.StoredProcedure;
				strProcName = "spUpdateEmployeeSharedPL";
				wcmd.CommandText = strProcName;

				wds_EmployeeSharedPLParameter.SetParameter(ref wcmd, vobjEmployeeSharedPL, enmSQLOperation.Update);

				wcmd.Connection = rcnn;
				wcmd.Transaction = rtrn;
				intResults = wcmd.ExecuteNonQuery();
				if (intResults == 0)
					blnSuccess = false;

			} catch (SqlException sqlex) {
				blnSuccess = false;
				throw;
			} catch (Exception ex) {
				blnSuccess = false;
				throw;
			}

			return blnSuccess;
		}

		public bool SelectByFKEmployee(int vintFK, ref dstEmployeeSharedPL.tblEmployeeSharedPLDataTable rdtEmployeeSharedPL) {
			bool blnSuccess = true;
			string strProcName = "";
			string connectionString = "";

			try {
				clsConnection wobjClsConn = new clsConnection();

				blnSuccess = wobjClsConn.GetConnectionString(ref connectionString);

				SqlConnection wcnn = new SqlConnection(connectionString);
				SqlCommand wcmd = new SqlCommand();
				wcmd.CommandType = CommandType.StoredProcedure;
				strProcName = "spSelectByFKForEmployeeSharedPLByEmployee";
				wcmd.CommandText = strProcName;
				wcmd.Parameters.Add("@lngFK", SqlDbType.Int).Value = vintFK;
				wcmd.Connection = wcnn;

				wcnn.Open();

				rdtEmployeeSharedPL.Load(wcmd.ExecuteReader());
				if (rdtEmployeeSharedPL.Rows.Count == 0)
					blnSuccess = false;

				wcnn.Close();

			} catch (SqlException sqlex) {
				blnSuccess = false;
				throw sqlex;
			} catch (Exception ex) {
				DataRow[] rowArray = rdtEmployeeSharedPL.GetErrors();
				blnSuccess = false;
				throw ex;
			}

			return blnSuccess;
		}

		/// <summary>
		/// Loads the rows that reference partner-details key vintFK into the caller's table.
		/// </summary>
		public bool SelectByFKPartnerDetails(int vintFK, ref dstEmployeeSharedPL.tblEmployeeSharedPLDataTable rdtEmployeeSharedPL) {
			bool blnSuccess = true;
			string strProcName = "";
			string connectionString = "";

			try {
				clsConnection wobjClsConn = new clsConnection();

				blnSuccess = wobjClsConn.GetConnectionString(ref connectionString);

				SqlConnection wcnn = new SqlConnection(connectionString);
				SqlCommand wcmd = new SqlCommand();
				wcmd.CommandType = CommandType.StoredProcedure;
				strProcName = "spSelectByFKForEmployeeSharedPLByPartnerDetails";
				wcmd.CommandText = strProcName;
				wcmd.Parameters.Add("@lngFK", SqlDbType.Int).Value = vintFK;
				wcmd.Connection = wcnn;

				wcnn.Open();

				rdtEmployeeSharedPL.Load(wcmd.ExecuteReader());
				if (rdtEmployeeSharedPL.Rows.Count == 0)
					blnSuccess = false;

				wcnn.Close();

			} catch (SqlException sqlex) {
				blnSuccess = false;
				throw sqlex;
			} catch (Exception ex) {
				DataRow[] rowArray = rdtEmployeeSharedPL.GetErrors();
				blnSuccess = false;
				throw ex;
			}

			return blnSuccess;
		}

		/// <summary>
		/// Loads the rows that reference RTI-log key vintFK into the caller's table.
		/// </summary>
		public bool SelectByFKRTILog(int vintFK, ref dstEmployeeSharedPL.tblEmployeeSharedPLDataTable rdtEmployeeSharedPL) {
			bool blnSuccess = true;
			string strProcName = "";
			string connectionString = "";

			try {
				clsConnection wobjClsConn = new clsConnection();

				blnSuccess = wobjClsConn.GetConnectionString(ref connectionString);

				SqlConnection wcnn = new SqlConnection(connectionString);
				SqlCommand wcmd = new SqlCommand();
				wcmd.CommandType = CommandType.StoredProcedure;
				strProcName = "spSelectByFKForEmployeeSharedPLByRTILog";
				wcmd.CommandText = strProcName;
				wcmd.Parameters.Add("@lngFK", SqlDbType.Int).Value = vintFK;
				wcmd.Connection = wcnn;

				wcnn.Open();

				rdtEmployeeSharedPL.Load(wcmd.ExecuteReader());
				if (rdtEmployeeSharedPL.Rows.Count == 0)
					blnSuccess = false;

				wcnn.Close();

			} catch (SqlException sqlex) {
				blnSuccess = false;
				throw sqlex;
			} catch (Exception ex) {
				DataRow[] rowArray = rdtEmployeeSharedPL.GetErrors();
				blnSuccess = false;
				throw ex;
			}

			return blnSuccess;
		}

		/// <summary>
		/// Loads the rows whose previous-year link points at vintFK, which is itself an
		/// EmployeeSharedPL key.
		/// </summary>
		public bool SelectByFKEmployeeSharedPLPreviousYear(int vintFK, ref dstEmployeeSharedPL.tblEmployeeSharedPLDataTable rdtEmployeeSharedPL) {
			bool blnSuccess = true;
			string strProcName = "";
			string connectionString = "";

			try {
				clsConnection wobjClsConn = new clsConnection();

				blnSuccess = wobjClsConn.GetConnectionString(ref connectionString);

				SqlConnection wcnn = new SqlConnection(connectionString);
				SqlCommand wcmd = new SqlCommand();
				wcmd.CommandType = CommandType.StoredProcedure;
				strProcName = "spSelectByFKForEmployeeSharedPLByEmployeeSharedPLPreviousYear";
				wcmd.CommandText = strProcName;
				wcmd.Parameters.Add("@lngFK", SqlDbType.Int).Value = vintFK;
				wcmd.Connection = wcnn;

				wcnn.Open();

				rdtEmployeeSharedPL.Load(wcmd.ExecuteReader());
				if (rdtEmployeeSharedPL.Rows.Count == 0)
					blnSuccess = false;

				wcnn.Close();

			} catch (SqlException sqlex) {
				blnSuccess = false;
				throw sqlex;
			} catch (Exception ex) {
				DataRow[] rowArray = rdtEmployeeSharedPL.GetErrors();
				blnSuccess = false;
				throw ex;
			}

			return blnSuccess;
		}

		/// <summary>
		/// List form of the employee foreign-key lookup. Matching rows are appended after any items
		/// the list already holds.
		/// </summary>
		public bool SelectByFKEmployee(int vintFK, ref List<EmployeeSharedPL> rlsEmployeeSharedPL) {
			bool blnSuccess = true;
			string strProcName = "";
			string connectionString = "";

			try {
				clsConnection wobjClsConn = new clsConnection();

				blnSuccess = wobjClsConn.GetConnectionString(ref connectionString);

				SqlConnection wcnn = new SqlConnection(connectionString);
				SqlCommand wcmd = new SqlCommand();
				wcmd.CommandType = CommandType.StoredProcedure;
				strProcName = "spSelectByFKForEmployeeSharedPLByEmployee";
				wcmd.CommandText = strProcName;
				wcmd.Parameters.Add("@lngFK", SqlDbType.Int).Value = vintFK;
				wcmd.Connection = wcnn;

				wcnn.Open();

				PopulateList(ref wcmd, ref rlsEmployeeSharedPL);
				if (rlsEmployeeSharedPL.Count == 0)
					blnSuccess = false;

				wcnn.Close();

			} catch (SqlException sqlex) {
				blnSuccess = false;
				throw sqlex;
			} catch (Exception ex) {
				blnSuccess = false;
				throw ex;
			}

			return blnSuccess;
		}

		/// <summary>
		/// List form of the partner-details lookup, filled through PopulateList.
		/// </summary>
		public bool SelectByFKPartnerDetails(int vintFK, ref List<EmployeeSharedPL> rlsEmployeeSharedPL) {
			bool blnSuccess = true;
			string strProcName = "";
			string connectionString = "";

			try {
				clsConnection wobjClsConn = new clsConnection();

				blnSuccess = wobjClsConn.GetConnectionString(ref connectionString);

				SqlConnection wcnn = new SqlConnection(connectionString);
				SqlCommand wcmd = new SqlCommand();
				wcmd.CommandType = CommandType.StoredProcedure;
				strProcName = "spSelectByFKForEmployeeSharedPLByPartnerDetails";
				wcmd.CommandText = strProcName;
				wcmd.Parameters.Add("@lngFK", SqlDbType.Int).Value = vintFK;
				wcmd.Connection = wcnn;

				wcnn.Open();

				PopulateList(ref wcmd, ref rlsEmployeeSharedPL);
				if (rlsEmployeeSharedPL.Count == 0)
					blnSuccess = false;

				wcnn.Close();

			} catch (SqlException sqlex) {
				blnSuccess = false;
				throw sqlex;
			} catch (Exception ex) {
				blnSuccess = false;
				throw ex;
			}

			return blnSuccess;
		}

		/// <summary>
		/// List form of the RTI-log lookup, filled through PopulateList.
		/// </summary>
		public bool SelectByFKRTILog(int vintFK, ref List<EmployeeSharedPL> rlsEmployeeSharedPL) {
			bool blnSuccess = true;
			string strProcName = "";
			string connectionString = "";

			try {
				clsConnection wobjClsConn = new clsConnection();

				blnSuccess = wobjClsConn.GetConnectionString(ref connectionString);

				SqlConnection wcnn = new SqlConnection(connectionString);
				SqlCommand wcmd = new SqlCommand();
				wcmd.CommandType = CommandType.StoredProcedure;
				strProcName = "spSelectByFKForEmployeeSharedPLByRTILog";
				wcmd.CommandText = strProcName;
				wcmd.Parameters.Add("@lngFK", SqlDbType.Int).Value = vintFK;
				wcmd.Connection = wcnn;

				wcnn.Open();

				PopulateList(ref wcmd, ref rlsEmployeeSharedPL);
				if (rlsEmployeeSharedPL.Count == 0)
					blnSuccess = false;

				wcnn.Close();

			} catch (SqlException sqlex) {
				blnSuccess = false;
				throw sqlex;
			} catch (Exception ex) {
				blnSuccess = false;
				throw ex;
			}

			return blnSuccess;
		}

		/// <summary>
		/// List form of the previous-year lookup. False means the list is still empty after the
		/// read.
		/// </summary>
		public bool SelectByFKEmployeeSharedPLPreviousYear(int vintFK, ref List<EmployeeSharedPL> rlsEmployeeSharedPL) {
			bool blnSuccess = true;
			string strProcName = "";
			string connectionString = "";

			try {
				clsConnection wobjClsConn = new clsConnection();

				blnSuccess = wobjClsConn.GetConnectionString(ref connectionString);

				SqlConnection wcnn = new SqlConnection(connectionString);
				SqlCommand wcmd = new SqlCommand();
				wcmd.CommandType = CommandType.StoredProcedure;
				strProcName = "spSelectByFKForEmployeeSharedPLByEmployeeSharedPLPreviousYear";
				wcmd.CommandText = strProcName;
				wcmd.Parameters.Add("@lngFK", SqlDbType.Int).Value = vintFK;
				wcmd.Connection = wcnn;

				wcnn.Open();

				PopulateList(ref wcmd, ref rlsEmployeeSharedPL);
				if (rlsEmployeeSharedPL.Count == 0)
					blnSuccess = false;

				wcnn.Close();

			} catch (SqlException sqlex) {
				blnSuccess = false;
				throw sqlex;
			} catch (Exception ex) {
				blnSuccess = false;
				throw ex;
			}

			return blnSuccess;
		}

		/// <summary>
		/// Deletes every row whose employee foreign key equals vintFK in one procedure call.
		/// Returns false when none matched; when several rows are removed, the reported count is
		/// above 0 and the result is true.
		/// </summary>
		public bool DeleteByFKEmployee(int vintFK) {
			bool blnSuccess = true;
			string strProcName = "";
			string connectionString = "";
			int intResults = 0;

			try {
				clsConnection wobjClsConn = new clsConnection();

				blnSuccess = wobjClsConn.GetConnectionString(ref connectionString);

				SqlConnection wcnn = new SqlConnection(connectionString);
				SqlCommand wcmd = new SqlCommand();
				wcmd.CommandType = CommandType.StoredProcedure;
				strProcName = "spDeleteByFKForEmployeeSharedPLByEmployee";
				wcmd.CommandText = strProcName;
				wcmd.Parameters.Add("@lngFK", SqlDbType.Int).Value = vintFK;
				wcmd.Connection = wcnn;

				wcnn.Open();

				intResults = wcmd.ExecuteNonQuery();
				if (intResults == 0)
					blnSuccess = false;

				wcnn.Close();

			} catch (SqlException sqlex) {
				blnSuccess = false;
				throw sqlex;
			} catch (Exception ex) {
				blnSuccess = false;
				throw ex;
			}

			return blnSuccess;
		}

		/// <summary>
		/// Deletes all rows linked to partner-details key vintFK. The zero-row rule is the same as
		/// for DeleteByFKEmployee.
		/// </summary>
		public bool DeleteByFKPartnerDetails(int vintFK) {
			bool blnSuccess = true;
			string strProcName = "";
			string connectionString = "";
			int intResults = 0;

			try {
				clsConnection wobjClsConn = new clsConnection();

				blnSuccess = wobjClsConn.GetConnectionString(ref connectionString);

				SqlConnection wcnn = new SqlConnection(connectionString);
				SqlCommand wcmd = new SqlCommand();
				wcmd.CommandType = CommandType.StoredProcedure;
				strProcName = "spDeleteByFKForEmployeeSharedPLByPartnerDetails";
				wcmd.CommandText = strProcName;
				wcmd.Parameters.Add("@lngFK", SqlDbType.Int).Value = vintFK;
				wcmd.Connection = wcnn;

				wcnn.Open();

				intResults = wcmd.ExecuteNonQuery();
				if (intResults == 0)
					blnSuccess = false;

				wcnn.Close();

			} catch (SqlException sqlex) {
				blnSuccess = false;
				throw sqlex;
			} catch (Exception ex) {
				blnSuccess = false;
				throw ex;
			}

			return blnSuccess;
		}

		/// <summary>
		/// Deletes all rows linked to RTI-log key vintFK, reporting false when the procedure
		/// affects no rows.
		/// </summary>
		public bool DeleteByFKRTILog(int vintFK) {
			bool blnSuccess = true;
			string strProcName = "";
			string connectionString = "";
			int intResults = 0;

			try {
				clsConnection wobjClsConn = new clsConnection();

				blnSuccess = wobjClsConn.GetConnectionString(ref connectionString);

				SqlConnection wcnn = new SqlConnection(connectionString);
				SqlCommand wcmd = new SqlCommand();
				wcmd.CommandType = CommandType.StoredProcedure;
				strProcName = "spDeleteByFKForEmployeeSharedPLByRTILog";
				wcmd.CommandText = strProcName;
				wcmd.Parameters.Add("@lngFK", SqlDbType.Int).Value = vintFK;
				wcmd.Connection = wcnn;

				wcnn.Open();

				intResults = wcmd.ExecuteNonQuery();
				if (intResults == 0)
					blnSuccess = false;

				wcnn.Close();

			} catch (SqlException sqlex) {
				blnSuccess = false;
				throw sqlex;
			} catch (Exception ex) {
				blnSuccess = false;
				throw ex;
			}

			return blnSuccess;
		}

		/// <summary>
		/// Deletes all rows whose previous-year link equals vintFK. The row it points to is not
		/// deleted by this call.
		/// </summary>
		public bool DeleteByFKEmployeeSharedPLPreviousYear(int vintFK) {
			bool blnSuccess = true;
			string strProcName = "";
			string connectionString = "";
			int intResults = 0;

			try {
				clsConnection wobjClsConn = new clsConnection();

				blnSuccess = wobjClsConn.GetConnectionString(ref connectionString);

				SqlConnection wcnn = new SqlConnection(connectionString);
				SqlCommand wcmd = new SqlCommand();
				wcmd.CommandType = CommandType.StoredProcedure;
				strProcName = "spDeleteByFKForEmployeeSharedPLByEmployeeSharedPLPreviousYear";
				wcmd.CommandText = strProcName;
				wcmd.Parameters.Add("@lngFK", SqlDbType.Int).Value = vintFK;
				wcmd.Connection = wcnn;

				wcnn.Open();

				intResults = wcmd.ExecuteNonQuery();
				if (intResults == 0)
					blnSuccess = false;

				wcnn.Close();

			} catch (SqlException sqlex) {
				blnSuccess = false;
				throw sqlex;
			} catch (Exception ex) {
				blnSuccess = false;
				throw ex;
			}

			return blnSuccess;
		}
	}
}
