/*
 * Reads, deletes, inserts and updates portal user session rows through named stored procedures.
 * Each method follows the same path: clsConnection supplies a connection string, a SqlConnection
 * is opened inside a using block, the procedure runs, and the outcome becomes a bool. Select
 * methods load rows into a DataTable that the caller supplies. Insert and update hand the row to
 * clsDALPortalUserSessionParameter to build the parameters. The overloads that take a connection
 * and a transaction skip the connection-string step and run inside the caller's transaction.
 * Errors are rethrown, so a false result comes only from an empty result, zero affected rows or a
 * false connection-string lookup.
 */
using System;
using System.Data;
using System.Data.SqlClient;
using IxneRex.Datasets.Standard;

namespace IxneRex
{
    /// <summary>
    /// Holds no state; every method creates its own connection and command, so an instance can be
    /// reused for unrelated calls.
    /// </summary>
    public class clsDALPortalUserSession
    {
        /// <summary>
        /// Loads the sessions matching an email address and status into rdtPortalUserSession. It
        /// returns false when the table ends up empty.
        /// </summary>
        public bool SelectRowByEmailAddressAndStatus(string vstrEmailAddress, int vintStatus, ref dstPortalUserSession.tblPortalUserSessionDataTable rdtPortalUserSession)
        {
            bool _Result = true;
            string _strSQL = "";
            string _strConnect = "";

            try
            {
                clsConnection _clsConnection = new clsConnection();
                // The result starts as the lookup's own answer and afterwards can only be lowered.
                // A true return therefore needs both the connection string and the query to
                // succeed.
                _Result = _clsConnection.GetConnectionString(ref _strConnect);

                // The using block disposes the connection when the block exits, including when an
                // exception leaves it early.
                using (SqlConnection _cnn = new SqlConnection(_strConnect))
                {
                SqlCommand _cmd = new SqlCommand();

                _cmd.CommandType = System.Data.CommandType.StoredProcedure;

                _strSQL = "spxSelectPortalUserSessionByEmailAddressAndStatus";
                _cmd.CommandText = _strSQL;

                // The status travels as an Int and the email address as an NVarChar whose size
                // SqlClient infers from the string.
                _cmd.Parameters.Add("@strEmailAddress", SqlDbType.NVarChar).Value = vstrEmailAddress;
                _cmd.Parameters.Add("@lngenmStatus ", SqlDbType.Int).Value = vintStatus;

                _cmd.Connection = _cnn;
                _cnn.Open();

                // DataTable.Load adds the reader's rows to whatever the table already holds.
                // CommandBehavior.CloseConnection ties the connection's closing to the reader's
                // closing.
                rdtPortalUserSession.Load(_cmd.ExecuteReader(CommandBehavior.CloseConnection));

                // Rows.Count counts every row in the table, not only those just loaded. For
                // example, if the caller passes a table already holding 2 rows and the query finds
                // none, the count is 2 and the method returns true.
                if (rdtPortalUserSession.Rows.Count == 0)
                {
                    _Result = false;
                }
                }
            }
            catch (SqlException Ex)
            {
                // Exceptions reach the caller rather than becoming a false return.
                _Result = false;
                throw Ex;
            }
            catch (Exception Ex)
            {
                _Result = false;
                throw Ex;
            }

            return _Result;
        }

        public bool SelectRowByEmailAddressAndRefreshToken(string vstrEmailAddress, string vstrRefreshToken, ref dstPortalUserSession.tblPortalUserSessionDataTable rdtPortalUserSession)
        {
            bool _Result = true;
            string _strSQL = "";
            string _strConnect = "";

            try
            {
                clsConnection _clsConnection = new clsConnection();
                _Result = _clsConnection.GetConnectionString(ref _strConnect);

                using (SqlConnection _cnn = new SqlConnection(_strConnect))
                {
                SqlCommand _cmd = new SqlCommand();

                _cmd.CommandType = System.Data.CommandType.StoredProcedure;

                _strSQL = "spxSelectPortalUserSessionByEmailAddressAndRefreshToken";
                _cmd.CommandText = _strSQL;

                _cmd.Parameters.Add("@strEmailAddress", SqlDbType.NVarChar).Value = vstrEmailAddress;
                _cmd.Parameters.Add("@lngRefreshToken", SqlDbType.NVarChar).Value = vstrRefreshToken;

                _cmd.Connection = _cnn;
                _cnn.Open();

                rdtPortalUserSession.Load(_cmd.ExecuteReader(CommandBehavior.CloseConnection));

                if (rdtPortalUserSession.Rows.Count == 0)
                {
                    _Result = false;
                }
                }
            }
            catch (SqlException Ex)
            {
                _Result = false;
                throw Ex;
            }
            catch (Exception Ex)
            {
                _Result = false;
                throw Ex;
            }

            return _Result;
        }

        /// <summary>
        /// Loads the single session whose key equals vlngWPK. It returns false when nothing is
        /// found and the table was empty beforehand.
        /// </summary>
        public bool SelectRow(Int64 vlngWPK, ref dstPortalUserSession.tblPortalUserSessionDataTable rdtPortalUserSession)
        {
            bool _Result = true;
            string _strSQL = "";
            string _strConnect = "";

            try
            {
                clsConnection _clsConnection = new clsConnection();
                _Result = _clsConnection.GetConnectionString(ref _strConnect);

                using (SqlConnection _cnn = new SqlConnection(_strConnect))
                {
                SqlCommand _cmd = new SqlCommand();

                _cmd.CommandType = System.Data.CommandType.StoredProcedure;
                _strSQL = "spSelect1PortalUserSession";
                _cmd.CommandText = _strSQL;

                // The key is sent as BigInt, the same type that InsertRow reads back and UpdateRow
                // sends as @lngWPK.
                _cmd.Parameters.Add("@lngWPK", SqlDbType.BigInt).Value = vlngWPK;

                _cmd.Connection = _cnn;
                _cnn.Open();

                rdtPortalUserSession.Load(_cmd.ExecuteReader(CommandBehavior.CloseConnection));

                if (rdtPortalUserSession.Rows.Count == 0)
                {
                    _Result = false;
                }
                }
            }
            catch (SqlException Ex)
            {
                _Result = false;
                throw Ex;
            }
            catch (Exception Ex)
            {
                _Result = false;
                throw Ex;
            }

            return _Result;
        }

        /// <summary>
        /// Loads every session row into the caller's table, with no parameters. An empty source
        /// table with an empty DataTable gives false.
        /// </summary>
        public bool SelectRows(ref dstPortalUserSession.tblPortalUserSessionDataTable rdtPortalUserSession)
        {
            bool _Result = true;
            string _strSQL = "";
            string _strConnect = "";

            try
            {
                clsConnection _clsConnection = new clsConnection();
                _Result = _clsConnection.GetConnectionString(ref _strConnect);

                using (SqlConnection _cnn = new SqlConnection(_strConnect))
                {
                SqlCommand _cmd = new SqlCommand();

                _cmd.CommandType = System.Data.CommandType.StoredProcedure;
                _strSQL = "spSelectAllPortalUserSession";
                _cmd.CommandText = _strSQL;

                _cmd.Connection = _cnn;
                _cnn.Open();

                rdtPortalUserSession.Load(_cmd.ExecuteReader(CommandBehavior.CloseConnection));

                if (rdtPortalUserSession.Rows.Count == 0)
                {
                    _Result = false;
                }
                }
            }
            catch (SqlException Ex)
            {
                _Result = false;
                throw Ex;
            }
            catch (Exception Ex)
            {
                _Result = false;
                throw Ex;
            }

            return _Result;
        }

        /// <summary>
        /// Deletes the session with key vlngWPK and returns false when the procedure reports zero
        /// affected rows, for example when no row has that key.
        /// </summary>
        public bool DeleteRow(Int64 vlngWPK)
        {
            bool _Result = true;
            string _strSQL = "";
            string _strConnect = "";
            int _intRowsAffected = 0;

            try
            {
                clsConnection _clsConnection = new clsConnection();
                _Result = _clsConnection.GetConnectionString(ref _strConnect);

                using (SqlConnection _cnn = new SqlConnection(_strConnect))
                {
                SqlCommand _cmd = new SqlCommand();

                _cmd.CommandType = System.Data.CommandType.StoredProcedure;
                _strSQL = "spDelete1PortalUserSession";
                _cmd.CommandText = _strSQL;

                _cmd.Parameters.Add("@lngWPK", SqlDbType.BigInt).Value = vlngWPK;

                _cmd.Connection = _cnn;
                _cnn.Open();

                _intRowsAffected = _cmd.ExecuteNonQuery();


                // Only an exact 0 counts as failure. If the procedure suppresses row counts,
                // ExecuteNonQuery returns -1, and that is treated as success here.
                if (_intRowsAffected == 0)
                {
                    _Result = false;
                }
                // The using block would dispose the connection anyway; this closes it explicitly
                // on the normal path.
                _cnn.Close();
                }
            }
            catch (SqlException Ex)
            {
                _Result = false;
                throw Ex;
            }
            catch (Exception Ex)
            {
                _Result = false;
                throw Ex;
            }

            return _Result;
        }

        /// <summary>
        /// Deletes all session rows. When the table is already empty, no rows are affected and the
        /// method returns false even though nothing went wrong.
        /// </summary>
        public bool DeleteRows()
        {
            bool _Result = true;
            string _strSQL = "";
            string _strConnect = "";
            int _intRowsAffected = 0;

            try
            {
                clsConnection _clsConnection = new clsConnection();
                _Result = _clsConnection.GetConnectionString(ref _strConnect);

                using (SqlConnection _cnn = new SqlConnection(_strConnect))
                {
                SqlCommand _cmd = new SqlCommand();

                _cmd.CommandType = System.Data.CommandType.StoredProcedure;
                _strSQL = "spDeleteAllPortalUserSession";
                _cmd.CommandText = _strSQL;

                _cmd.Connection = _cnn;
                _cnn.Open();

                _intRowsAffected = _cmd.ExecuteNonQuery();


                if (_intRowsAffected == 0)
                {
                    _Result = false;
                }
                _cnn.Close();
                }
            }
            catch (SqlException Ex)
            {
                _Result = false;
                throw Ex;
            }
            catch (Exception Ex)
            {
                _Result = false;
                throw Ex;
            }

            return _Result;
        }

        /// <summary>
        /// Inserts one session row on its own connection and hands back the key that the procedure
        /// returns.
        /// </summary>
        public bool InsertRow(dstPortalUserSession.tblPortalUserSessionRow vdrPortalUserSession, ref Int64 rlngWPKRowJustInserted)
        {
            bool _Result = true;
            string _strSQL = "";
            string _strConnect = "";
            // The helper only fills parameters; this method sets the command type, text and
            // connection, and executes the command.
            clsDALPortalUserSessionParameter _clsDALParameter = new clsDALPortalUserSessionParameter();

            try
            {
                clsConnection _clsConnection = new clsConnection();
                _Result = _clsConnection.GetConnectionString(ref _strConnect);

                using (SqlConnection _cnn = new SqlConnection(_strConnect))
                {
                SqlCommand _cmd = new SqlCommand();

                _cmd.CommandType = System.Data.CommandType.StoredProcedure;
                _strSQL = "spInsertPortalUserSession";
                _cmd.CommandText = _strSQL;

                // Insert mode, so the helper adds no @lngWPK; the new key comes from the procedure
                // instead.
                _clsDALParameter.SetParameter(ref _cmd, vdrPortalUserSession, clsEnum.enmSQLOperation.Insert);
                _cmd.Connection = _cnn;
                _cnn.Open();

                // ExecuteScalar returns the first column of the first row, and the cast unboxes it
                // directly. The procedure must therefore return that value as bigint: a null,
                // DBNull or a different numeric type such as decimal throws InvalidCastException,
                // which is rethrown below.
                rlngWPKRowJustInserted = (Int64)_cmd.ExecuteScalar();
                _cnn.Close();
                }
            }
            catch (SqlException Ex)
            {
                _Result = false;
                throw Ex;
            }
            catch (Exception Ex)
            {
                _Result = false;
                throw Ex;
            }

            return _Result;
        }

        /// <summary>
        /// Same insert as above, but on the caller's connection and transaction. The caller must
        /// have the connection open, owns the commit or rollback, and closes the connection itself;
        /// this method does none of these.
        /// </summary>
        public bool InsertRow(dstPortalUserSession.tblPortalUserSessionRow vdrPortalUserSession, ref Int64 rlngWPKRowJustInserted, ref SqlConnection rcnn, ref SqlTransaction rtrn)
        {
            bool _Result = true;
            string _strSQL = "";
            clsDALPortalUserSessionParameter _clsDALParameter = new clsDALPortalUserSessionParameter();

            try
            {
                SqlCommand _cmd = new SqlCommand();

                _cmd.CommandType = System.Data.CommandType.StoredProcedure;
                _strSQL = "spInsertPortalUserSession";
                _cmd.CommandText = _strSQL;

                _clsDALParameter.SetParameter(ref _cmd, vdrPortalUserSession, clsEnum.enmSQLOperation.Insert);
                _cmd.Connection = rcnn;
                // SqlClient requires a command on a connection with a pending transaction to name
                // that transaction, so the two must belong together.
                _cmd.Transaction = rtrn;

                rlngWPKRowJustInserted = (Int64)_cmd.ExecuteScalar();
            }
            catch (SqlException Ex)
            {
                _Result = false;
                throw Ex;
            }
            catch (Exception Ex)
            {
                _Result = false;
                throw Ex;
            }

            return _Result;
        }

        /// <summary>
        /// Updates the session identified by the row's lngWPKPortalUserSession using all of its
        /// columns.
        /// </summary>
        public bool UpdateRow(dstPortalUserSession.tblPortalUserSessionRow vdrPortalUserSession)
        {
            bool _Result = true;
            string _strSQL = "";
            string _strConnect = "";
            int _intRowsAffected = 0;
            clsDALPortalUserSessionParameter _clsDALParameter = new clsDALPortalUserSessionParameter();

            try
            {
                clsConnection _clsConnection = new clsConnection();
                _Result = _clsConnection.GetConnectionString(ref _strConnect);

                using (SqlConnection _cnn = new SqlConnection(_strConnect))
                {
                SqlCommand _cmd = new SqlCommand();

                _cmd.CommandType = System.Data.CommandType.StoredProcedure;
                _strSQL = "spUpdatePortalUserSession";
                _cmd.CommandText = _strSQL;

                // Update mode makes the helper add @lngWPK, which the procedure needs to find the
                // row.
                _clsDALParameter.SetParameter(ref _cmd, vdrPortalUserSession, clsEnum.enmSQLOperation.Update);
                _cmd.Connection = _cnn;
                _cnn.Open();

                _intRowsAffected = _cmd.ExecuteNonQuery();

                // Zero affected rows means no session had that key, and the method reports false
                // rather than throwing.
                if (_intRowsAffected == 0)
                {
                    _Result = false;
                }
                _cnn.Close();
                }
            }
            catch (SqlException Ex)
            {
                _Result = false;
                throw Ex;
            }
            catch (Exception Ex)
            {
                _Result = false;
                throw Ex;
            }

            return _Result;
        }

        /// <summary>
        /// The update inside the caller's transaction. The connection must already be open, and the
        /// outcome only becomes permanent when the caller commits.
        /// </summary>
        public bool UpdateRow(dstPortalUserSession.tblPortalUserSessionRow vdrPortalUserSession, ref SqlConnection rcnn, ref SqlTransaction rtrn)
        {
            bool _Result = true;
            string _strSQL = "";
            int _intRowsAffected = 0;
            clsDALPortalUserSessionParameter _clsDALParameter = new clsDALPortalUserSessionParameter();

            try
            {
                SqlCommand _cmd = new SqlCommand();

                _cmd.CommandType = System.Data.CommandType.StoredProcedure;
                _strSQL = "spUpdatePortalUserSession";
                _cmd.CommandText = _strSQL;

                _clsDALParameter.SetParameter(ref _cmd, vdrPortalUserSession, clsEnum.enmSQLOperation.Update);
                _cmd.Connection = rcnn;
                _cmd.Transaction = rtrn;

                _intRowsAffected = _cmd.ExecuteNonQuery();

                // The same zero-rows rule as the standalone update applies here. A false result
                // does not roll back the transaction; that decision is left to the caller.
                if (_intRowsAffected == 0)
                {
                    _Result = false;
                }
            }
            catch (SqlException)
            {
                _Result = false;
                throw;
            }
            catch (Exception)
            {
                _Result = false;
                throw;
            }

            return _Result;
        }

    }
}
