/*
 * Wraps one stored procedure per operation on the PortalPayAEO table: each method builds a
 * stored-procedure SqlCommand, binds a key or foreign-key value (or hands column binding to
 * clsDALPortalPayAEOParameter for inserts and updates), runs it and reports a bool. Most methods
 * get a connection string from clsConnection, open a connection for that single call and dispose
 * it when the using block ends. The overloads taking a SqlConnection and SqlTransaction instead
 * run on the caller's open connection inside its transaction, so several writes can commit or roll
 * back together. Database and other exceptions are rethrown to the caller rather than turned into
 * a false result.
 */
using System;
using System.Data;
using System.Data.SqlClient;

namespace IxneRex
{
    public class clsDALPortalPayAEO
    {
        /// <summary>
        /// Fills the caller's table with the row whose key matches vlngWPK, sent as a bigint.
        /// Returns false when the table is empty after loading. The count covers the whole table,
        /// so rows already in it before the call also count toward success.
        /// </summary>
        public bool SelectRow(Int64 vlngWPK, ref IxneRex.Datasets.Standard.dstPortalPayAEO.tblPortalPayAEODataTable rdtPortalPayAEO) {
			bool blnSuccess = true;
			string strStoredProcName;
			string strConnString = "";
			try {
				clsConnection cls = new clsConnection();
				// The flag starts as the connection-string lookup's result and is only ever
				// lowered after this point.
				blnSuccess = cls.GetConnectionString(ref strConnString);
				using (SqlConnection cnn = new SqlConnection(strConnString)) {
				SqlCommand cmd = new SqlCommand();
				cmd.CommandType = CommandType.StoredProcedure;
				strStoredProcName = "spSelect1PortalPayAEO";
				cmd.CommandText = strStoredProcName;
				cmd.Parameters.Add("@lngWPK",SqlDbType.BigInt).Value = vlngWPK;
				cmd.Connection = cnn;
				cnn.Open();
                // The rows go into the table the caller passed, which is why the table is a ref
                // parameter and the method returns only a flag.
                rdtPortalPayAEO.Load(cmd.ExecuteReader());
				if (rdtPortalPayAEO.Rows.Count == 0) {
					blnSuccess = false;
				}
				// The using block disposes the connection even when an exception skips this
				// explicit Close.
				cnn.Close();
				}
			}
            catch (System.Data.SqlClient.SqlException sqlDbException) {
                blnSuccess = false;
                throw sqlDbException;
            }
            catch (System.Exception ex) {
                blnSuccess = false;
                throw ex;
            }
			return blnSuccess;
		}
        /// <summary>
        /// Loads every row the select-all procedure returns, with no parameters bound. An empty
        /// result gives false, not an exception.
        /// </summary>
        public bool SelectRows(ref IxneRex.Datasets.Standard.dstPortalPayAEO.tblPortalPayAEODataTable rdtPortalPayAEO) {
			bool blnSuccess = true;
			string strStoredProcName;
			string strConnString = "";
			try {
				clsConnection cls = new clsConnection();
				blnSuccess = cls.GetConnectionString(ref strConnString);
				using (SqlConnection cnn = new SqlConnection(strConnString)) {
				SqlCommand cmd = new SqlCommand();
				cmd.CommandType = CommandType.StoredProcedure;
				strStoredProcName = "spSelectAllPortalPayAEO";
				cmd.CommandText = strStoredProcName;
				cmd.Connection = cnn;
				cnn.Open();
                rdtPortalPayAEO.Load(cmd.ExecuteReader());
				if (rdtPortalPayAEO.Rows.Count == 0) {
					blnSuccess = false;
				}
				cnn.Close();
				}
			}
            catch (System.Data.SqlClient.SqlException sqlDbException) {
                blnSuccess = false;
                throw sqlDbException;
            }
            catch (System.Exception ex) {
                blnSuccess = false;
                throw ex;
            }
			return blnSuccess;
		}
        /// <summary>
        /// Deletes the row with key vlngWPK and returns false when the procedure reports zero
        /// affected rows, for example when the key does not exist.
        /// </summary>
        public bool DeleteRow(Int64 vlngWPK) {
			bool blnSuccess = true;
			string strStoredProcName;
			string strConnString = "";
			int intRecAffected = 0;
			try {
				clsConnection cls = new clsConnection();
				blnSuccess = cls.GetConnectionString(ref strConnString);
				using (SqlConnection cnn = new SqlConnection(strConnString)) {
				SqlCommand cmd = new SqlCommand();
				cmd.CommandType = CommandType.StoredProcedure;
				strStoredProcName = "spDelete1PortalPayAEO";
				cmd.CommandText = strStoredProcName;
				cmd.Parameters.Add("@lngWPK",SqlDbType.BigInt).Value = vlngWPK;
				cmd.Connection = cnn;
				cnn.Open();
				// If the procedure turns row counts off, ExecuteNonQuery returns -1, and this
				// check then reports true even when nothing was deleted.
				intRecAffected = cmd.ExecuteNonQuery();
				if (intRecAffected == 0) {
					blnSuccess = false;
				}
				cnn.Close();
				}
			}
            catch (System.Data.SqlClient.SqlException sqlDbException) {
                blnSuccess = false;
                throw sqlDbException;
            }
            catch (System.Exception ex) {
                blnSuccess = false;
                throw ex;
            }
			return blnSuccess;
		}
        /// <summary>
        /// Removes all rows through the delete-all procedure, so a table that is already empty
        /// gives false.
        /// </summary>
        public bool DeleteRows() {
			bool blnSuccess = true;
			string strStoredProcName;
			string strConnString = "";
			int intRecAffected = 0;
			try {
				clsConnection cls = new clsConnection();
				blnSuccess = cls.GetConnectionString(ref strConnString);
				using (SqlConnection cnn = new SqlConnection(strConnString)) {
				SqlCommand cmd = new SqlCommand();
				cmd.CommandType = CommandType.StoredProcedure;
				strStoredProcName = "spDeleteAllPortalPayAEO";
				cmd.CommandText = strStoredProcName;
				cmd.Connection = cnn;
				cnn.Open();
				intRecAffected = cmd.ExecuteNonQuery();
				if (intRecAffected == 0) {
					blnSuccess = false;
				}
				cnn.Close();
				}
			}
            catch (System.Data.SqlClient.SqlException sqlDbException) {
                blnSuccess = false;
                throw sqlDbException;
            }
            catch (System.Exception ex) {
                blnSuccess = false;
                throw ex;
            }
			return blnSuccess;
		}
        /// <summary>
        /// Inserts one typed row and passes the new key back through rlngWPKRowJustInserted. No
        /// affected-row check is made, so on success the result is the flag from the
        /// connection-string lookup.
        /// </summary>
        public bool InsertRow(IxneRex.Datasets.Standard.dstPortalPayAEO.tblPortalPayAEORow vdrPortalPayAEO,ref long rlngWPKRowJustInserted) {
			bool blnSuccess = true;
			string strStoredProcName;
			string strConnString = "";
			clsDALPortalPayAEOParameter clsDALPortalPayAEOParameter = new clsDALPortalPayAEOParameter();
			try {
				clsConnection cls = new clsConnection();
				blnSuccess = cls.GetConnectionString(ref strConnString);
				using (SqlConnection cnn = new SqlConnection(strConnString)) {
				SqlCommand cmd = new SqlCommand();
				cmd.CommandType = CommandType.StoredProcedure;
				strStoredProcName = "spInsertPortalPayAEO";
				cmd.CommandText = strStoredProcName;
				// The Insert operation tells the parameter helper which parameters to add, and
				// their names must match the procedure's parameter list.
				clsDALPortalPayAEOParameter.SetParameter(ref cmd,vdrPortalPayAEO,clsEnum.enmSQLOperation.Insert);
				cmd.Connection = cnn;
				cnn.Open();
				// ExecuteScalar yields the first column of the first row the procedure returns.
				// The cast needs that value to be a bigint: a null or any other type throws, so
				// the caller's key is assigned only on success.
				rlngWPKRowJustInserted = (long)cmd.ExecuteScalar();
				cnn.Close();
				}
			}
            catch (System.Data.SqlClient.SqlException sqlDbException) {
                blnSuccess = false;
                throw sqlDbException;
            }
            catch (System.Exception ex) {
                blnSuccess = false;
                throw ex;
            }
			return blnSuccess;
		}
        /// <summary>
        /// Transaction variant of InsertRow. No connection is opened or closed here, so rcnn must
        /// already be open and rtrn must be the transaction begun on it. Commit or rollback is left
        /// to the caller.
        /// </summary>
        public bool InsertRow(IxneRex.Datasets.Standard.dstPortalPayAEO.tblPortalPayAEORow vdrPortalPayAEO,ref long rlngWPKRowJustInserted,ref SqlConnection rcnn,ref SqlTransaction rtrn) {
			bool blnSuccess = true;
			string strStoredProcName;
			clsDALPortalPayAEOParameter clsDALPortalPayAEOParameter = new clsDALPortalPayAEOParameter();
			try {
				SqlCommand cmd = new SqlCommand();
				cmd.CommandType = CommandType.StoredProcedure;
				strStoredProcName = "spInsertPortalPayAEO";
				cmd.CommandText = strStoredProcName;
				clsDALPortalPayAEOParameter.SetParameter(ref cmd,vdrPortalPayAEO,clsEnum.enmSQLOperation.Insert);
				cmd.Connection = rcnn;
				// SqlClient rejects a command on a connection with a pending transaction unless
				// the command is enlisted in that transaction, so this assignment is required.
				cmd.Transaction = rtrn;
				rlngWPKRowJustInserted = (long)cmd.ExecuteScalar();
			}
            catch (System.Data.SqlClient.SqlException sqlDbException) {
                blnSuccess = false;
                throw sqlDbException;
            }
            catch (System.Exception ex) {
                blnSuccess = false;
                throw ex;
            }
			return blnSuccess;
		}
        /// <summary>
        /// Updates the row identified by the key that the parameter helper binds for the Update
        /// operation. Returns false when no row matched.
        /// </summary>
        public bool UpdateRow(IxneRex.Datasets.Standard.dstPortalPayAEO.tblPortalPayAEORow vdrPortalPayAEO) {
			bool blnSuccess = true;
			string strStoredProcName;
			string strConnString = "";
			int intRecAffected = 0;
			clsDALPortalPayAEOParameter clsDALPortalPayAEOParameter = new clsDALPortalPayAEOParameter();
			try {
				clsConnection cls = new clsConnection();
				blnSuccess = cls.GetConnectionString(ref strConnString);
				using (SqlConnection cnn = new SqlConnection(strConnString)) {
				SqlCommand cmd = new SqlCommand();
				cmd.CommandType = CommandType.StoredProcedure;
				strStoredProcName = "spUpdatePortalPayAEO";
				cmd.CommandText = strStoredProcName;

				clsDALPortalPayAEOParameter.SetParameter(ref cmd,vdrPortalPayAEO,clsEnum.enmSQLOperation.Update);
				cmd.Connection = cnn;
				cnn.Open();
				intRecAffected = cmd.ExecuteNonQuery();
				if (intRecAffected == 0) {
					blnSuccess = false;
				}
				cnn.Close();
				}
			}
            catch (System.Data.SqlClient.SqlException sqlDbException) {
                blnSuccess = false;
                throw sqlDbException;
            }
            catch (System.Exception ex) {
                blnSuccess = false;
                throw ex;
            }
			return blnSuccess;
		}
        /// <summary>
        /// Same update inside the caller's open connection and transaction. The bare throw
        /// statements rethrow the caught exception unchanged.
        /// </summary>
        public bool UpdateRow(IxneRex.Datasets.Standard.dstPortalPayAEO.tblPortalPayAEORow vdrPortalPayAEO,ref SqlConnection rcnn,ref SqlTransaction rtrn) {
			bool blnSuccess = true;
			string strStoredProcName;
			int intRecAffected = 0;
			clsDALPortalPayAEOParameter clsDALPortalPayAEOParameter = new clsDALPortalPayAEOParameter();
			try {
				SqlCommand cmd = new SqlCommand();
				cmd.CommandType = CommandType.StoredProcedure;
				strStoredProcName = "spUpdatePortalPayAEO";
				cmd.CommandText = strStoredProcName;
				clsDALPortalPayAEOParameter.SetParameter(ref cmd,vdrPortalPayAEO,clsEnum.enmSQLOperation.Update);
				cmd.Connection = rcnn;
				cmd.Transaction = rtrn;
				intRecAffected = cmd.ExecuteNonQuery();
				if (intRecAffected == 0) {
					blnSuccess = false;
				}
			}
            catch (System.Data.SqlClient.SqlException) {
                blnSuccess = false;
                throw;
            }
            catch (System.Exception) {
                blnSuccess = false;
                throw;
            }
			return blnSuccess;
		}
        public bool SelectByFKPay(int vintFK,ref IxneRex.Datasets.Standard.dstPortalPayAEO.tblPortalPayAEODataTable rdtPortalPayAEO) {
			bool blnSuccess = true;
			string strStoredProcName;
			string strConnString = "";
			try {
				clsConnection cls = new clsConnection();
				blnSuccess = cls.GetConnectionString(ref strConnString);
				using (SqlConnection cnn = new SqlConnection(strConnString)) {
				SqlCommand cmd = new SqlCommand();
				cmd.CommandType = CommandType.StoredProcedure;
				strStoredProcName = "spSelectByFKForPortalPayAEOByPay";
				cmd.CommandText = strStoredProcName;
				cmd.Parameters.Add("@lngFK",SqlDbType.Int).Value = vintFK;
				cmd.Connection = cnn;
				cnn.Open();
                rdtPortalPayAEO.Load(cmd.ExecuteReader());
				if (rdtPortalPayAEO.Rows.Count == 0) {
					blnSuccess = false;
				}
				cnn.Close();
				}
			}
            catch (System.Data.SqlClient.SqlException sqlDbException) {
                blnSuccess = false;
                throw sqlDbException;
            }
            catch (System.Exception ex) {
                blnSuccess = false;
                throw ex;
            }
			return blnSuccess;
		}
        public bool SelectByWFKPay(int vintWFK,ref IxneRex.Datasets.Standard.dstPortalPayAEO.tblPortalPayAEODataTable rdtPortalPayAEO) {
			bool blnSuccess = true;
			string strStoredProcName;
			string strConnString = "";
			try {
				clsConnection cls = new clsConnection();
				blnSuccess = cls.GetConnectionString(ref strConnString);
				using (SqlConnection cnn = new SqlConnection(strConnString)) {
				SqlCommand cmd = new SqlCommand();
				cmd.CommandType = CommandType.StoredProcedure;
				strStoredProcName = "spSelectByWFKForPortalPayAEOByPortalPay";
				cmd.CommandText = strStoredProcName;
				cmd.Parameters.Add("@lngWFK",SqlDbType.Int).Value = vintWFK;
				cmd.Connection = cnn;
				cnn.Open();
                rdtPortalPayAEO.Load(cmd.ExecuteReader());
				if (rdtPortalPayAEO.Rows.Count == 0) {
					blnSuccess = false;
				}
				cnn.Close();
				}
			}
            catch (System.Data.SqlClient.SqlException sqlDbException) {
                blnSuccess = false;
                throw sqlDbException;
            }
            catch (System.Exception ex) {
                blnSuccess = false;
                throw ex;
            }
			return blnSuccess;
		}
		/// <summary>
		/// Loads the rows linked through the LUAEO foreign key and returns false when none come
		/// back.
		/// </summary>
		public bool SelectByFKLUAEO(int vintFK,ref IxneRex.Datasets.Standard.dstPortalPayAEO.tblPortalPayAEODataTable rdtPortalPayAEO) {
			bool blnSuccess = true;
			string strStoredProcName;
			string strConnString = "";
			try {
				clsConnection cls = new clsConnection();
				blnSuccess = cls.GetConnectionString(ref strConnString);
				using (SqlConnection cnn = new SqlConnection(strConnString)) {
				SqlCommand cmd = new SqlCommand();
				cmd.CommandType = CommandType.StoredProcedure;
				strStoredProcName = "spSelectByFKForPortalPayAEOByLUAEO";
				cmd.CommandText = strStoredProcName;
				cmd.Parameters.Add("@lngFK",SqlDbType.Int).Value = vintFK;
				cmd.Connection = cnn;
				cnn.Open();
				rdtPortalPayAEO.Load(cmd.ExecuteReader());
				if (rdtPortalPayAEO.Rows.Count == 0) {
					blnSuccess = false;
				}
				cnn.Close();
				}
			}
            catch (System.Data.SqlClient.SqlException sqlDbException) {
                blnSuccess = false;
                throw sqlDbException;
            }
            catch (System.Exception ex) {
                blnSuccess = false;
                throw ex;
            }
			return blnSuccess;
		}
        /// <summary>
        /// Deletes every row matching the foreign key. Returns false only when the procedure
        /// reports zero rows affected.
        /// </summary>
        public bool DeleteByFKPay(int vintFK) {
			bool blnSuccess = true;
			string strStoredProcName;
			string strConnString = "";
			int intRecAffected = 0;
			try {
				clsConnection clsConn = new clsConnection();
				blnSuccess = clsConn.GetConnectionString(ref strConnString);
				using (SqlConnection cnn = new SqlConnection(strConnString)) {
				SqlCommand cmd= new SqlCommand();
				cmd.CommandType = CommandType.StoredProcedure;
				strStoredProcName = "spDeleteByFKForPortalPayAEOByPay";
				cmd.CommandText = strStoredProcName;
				cmd.Parameters.Add("@lngFK",SqlDbType.Int).Value = vintFK;
				cmd.Connection = cnn;
				cnn.Open();
				intRecAffected = cmd.ExecuteNonQuery();
				if (intRecAffected == 0) {
					blnSuccess = false;
				}
				cnn.Close();
				}
			}
            catch (System.Data.SqlClient.SqlException sqlDbException) {
                blnSuccess = false;
                throw sqlDbException;
            }
            catch (System.Exception ex) {
                blnSuccess = false;
                throw ex;
            }
			return blnSuccess;
		}
		/// <summary>
		/// Deletes by the LUAEO foreign key and follows the same zero-rows-gives-false rule as the
		/// other deletes.
		/// </summary>
		public bool DeleteByFKLUAEO(int vintFK) {
			bool blnSuccess = true;
			string strStoredProcName;
			string strConnString = "";
			int intRecAffected = 0;
			try {
				clsConnection clsConn = new clsConnection();
				blnSuccess = clsConn.GetConnectionString(ref strConnString);
				using (SqlConnection cnn = new SqlConnection(strConnString)) {
				SqlCommand cmd = new SqlCommand();
				cmd.CommandType = CommandType.StoredProcedure;
				strStoredProcName = "spDeleteByFKForPortalPayAEOByLUAEO";
				cmd.CommandText = strStoredProcName;
				cmd.Parameters.Add("@lngFK",SqlDbType.Int).Value = vintFK;
				cmd.Connection = cnn;
				cnn.Open();
				intRecAffected = cmd.ExecuteNonQuery();
				if (intRecAffected == 0) {
					blnSuccess = false;
				}
				cnn.Close();
				}
			}
            catch (System.Data.SqlClient.SqlException sqlDbException) {
                blnSuccess = false;
                throw sqlDbException;
            }
            catch (System.Exception ex) {
                blnSuccess = false;
                throw ex;
            }
			return blnSuccess;
		}
	}
}
