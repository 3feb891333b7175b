/*
 * Reads and writes company-index records in SQL Server through stored procedures, returning a bool
 * from every public method. Each method builds a SqlCommand for one fixed procedure name. It
 * either opens its own SqlConnection from the string clsConnection supplies, or runs on a
 * connection and transaction the caller passes in. Reads fill either a typed DataTable through
 * Load or a List of CompanyIndex objects through PopulateList, which maps four int columns per
 * row. Inserts and updates hand parameter binding to clsDALCompanyIndexParameter.SetParameter
 * along with the operation kind. A false return means nothing was found or changed, or the
 * connection string lookup returned false; errors are rethrown instead.
 */
using System;
using System.Data;
using System.Data.SqlClient;
using System.Collections.Generic;

namespace IXVENOR
{
    /// <summary>
    /// Holds no fields, so one instance can serve any number of calls, and calls do not affect each
    /// other through it. The boolean a method returns is never the only failure signal, because
    /// every catch block rethrows what it caught.
    /// </summary>
    public class clsDALCompanyIndex
    {
        /// <summary>
        /// Runs rcmd and appends one CompanyIndex per result row to rlsCompanyIndex; rcmd's
        /// connection must already be open. Entries already in the list are kept, so a caller that
        /// tests Count afterwards must pass an empty list for zero to mean "no rows". The method
        /// either reaches the return with true or leaves by a rethrow, so false never actually
        /// comes back.
        /// </summary>
        public bool PopulateList(ref SqlCommand rcmd, ref System.Collections.Generic.List<IXVENOR.Lists.Table.CompanyIndex> rlsCompanyIndex)
        {
            bool blnSuccess;
            try
            {
                // ExecuteReader needs an open connection; every caller in this class calls Open
                // before calling this method.
                SqlDataReader dr = rcmd.ExecuteReader();
                // Read advances one row per pass and returns false after the last one; with three
                // rows returned the loop runs three times and the list grows by three.
                while (dr.Read() == true)
                {
                    IXVENOR.Lists.Table.CompanyIndex objCompanyIndex = new Lists.Table.CompanyIndex();
                    // Each column is unboxed straight to int. A column stored as bigint or
                    // decimal, or a NULL that arrives as DBNull, throws InvalidCastException, and
                    // a missing column name makes the indexer throw. The general catch below
                    // rethrows either one.
                    objCompanyIndex.lngPKCompanyIndex = (int)dr["lngPKCompanyIndex"];
                    objCompanyIndex.lngFKCompany = (int)dr["lngFKCompany"];
                    objCompanyIndex.lngCompanyIndex = (int)dr["lngCompanyIndex"];
                    objCompanyIndex.lngFKCompanyIndexPreviousYear = (int)dr["lngFKCompanyIndexPreviousYear"];
                    // Rows keep the order the procedure returned them in; no sorting or duplicate
                    // check happens here.
                    rlsCompanyIndex.Add(objCompanyIndex);
                }
                // Reached only after every row has been mapped without an error.
                blnSuccess = true;
            }
            catch (SqlException objException)
            {
                blnSuccess = false;
                throw objException;
            }
            catch (Exception objException)
            {
                blnSuccess = false;
                throw objException;
            }
            return blnSuccess;
        }

        /// <summary>
        /// Fills rdtCompanyIndex with the row spSelect1CompanyIndex returns for key vintPK and
        /// returns false when the table ends up empty. Pass an empty table: Load adds to rows
        /// already present, so leftover rows would make the count non-zero even for a key that
        /// matches nothing.
        /// </summary>
        public bool SelectRow(int vintPK, ref IXVENOR.Datasets.Standard.dstCompanyIndex.tblCompanyIndexDataTable rdtCompanyIndex)
        {
            // The initial true is replaced straight away by the connection-string result below.
            bool blnSuccess = true;
            string strProcedure = "";
            string strConnection = "";

            try
            {
                clsConnection objConnection = new clsConnection();
                // blnSuccess takes GetConnectionString's result and is afterwards only ever
                // lowered to false. So if no exception occurs, a false here is what the method
                // returns, even when the query finds rows.
                blnSuccess = objConnection.GetConnectionString(ref strConnection);
                // The connection is local to this call, so only this method can close it; the
                // finally below does that.
                SqlConnection cnnSqlConnection = new SqlConnection(strConnection);

                SqlCommand cmdSqlCommand = new SqlCommand();
                // With CommandType.StoredProcedure, CommandText holds only the procedure name, and
                // the parameters are sent by name instead of being built into SQL text.
                cmdSqlCommand.CommandType = CommandType.StoredProcedure;
                strProcedure = "spSelect1CompanyIndex";
                cmdSqlCommand.CommandText = strProcedure;
                // The key goes as a typed Int parameter named @lngPK; the name must match the one
                // the procedure declares, or the call fails.
                cmdSqlCommand.Parameters.Add("@lngPK", SqlDbType.Int).Value = vintPK;
                cmdSqlCommand.Connection = cnnSqlConnection;

                // Open must come before ExecuteReader. The inner try starts only after Open
                // succeeds, so the finally never runs for a connection that failed to open.
                cnnSqlConnection.Open();
                try
                {

                // Load reads the procedure's result set into the typed table. Values that do not
                // fit the table's columns or constraints make Load throw, and the general catch
                // rethrows that error.
                rdtCompanyIndex.Load(cmdSqlCommand.ExecuteReader());

                // Zero rows is reported by the return value, not by an exception. For example,
                // vintPK 42 with no matching row leaves the table empty and the method returns
                // false.
                if (rdtCompanyIndex.Rows.Count == 0)
                {
                    blnSuccess = false;
                }

                }
                finally
                {
                    // Runs both after a normal load and when the load throws, so the connection is
                    // closed before the outer catch rethrows.
                    cnnSqlConnection.Close();
                }
            }
            catch (SqlException errSQL)
            {
                blnSuccess = false;
                throw errSQL;
            }
            catch (Exception err)
            {
                DataRow[] dr;
                dr = rdtCompanyIndex.GetErrors();
                blnSuccess = false;
                throw err;
            }
            // True only when GetConnectionString returned true, nothing threw, and the table holds
            // at least one row.
            return blnSuccess;
        }
        /// <summary>
        /// Runs the same single-key procedure as the DataTable overload but maps the rows through
        /// PopulateList into plain CompanyIndex objects.
        /// </summary>
        public bool SelectRow(int vintPK, ref System.Collections.Generic.List<IXVENOR.Lists.Table.CompanyIndex> rlsCompanyIndex)
        {
            bool blnSuccess = true;
            string strProcedure = "";
            string strConnection = "";

            try
            {
                clsConnection objConnection = new clsConnection();
                blnSuccess = objConnection.GetConnectionString(ref strConnection);
                SqlConnection cnnSqlConnection = new SqlConnection(strConnection);

                SqlCommand cmdSqlCommand = new SqlCommand();
                cmdSqlCommand.CommandType = CommandType.StoredProcedure;
                strProcedure = "spSelect1CompanyIndex";
                cmdSqlCommand.CommandText = strProcedure;
                cmdSqlCommand.Parameters.Add("@lngPK", SqlDbType.Int).Value = vintPK;
                cmdSqlCommand.Connection = cnnSqlConnection;

                cnnSqlConnection.Open();
                try
                {

                // PopulateList's own return value is not used: it either finishes or throws, and
                // the count check below decides the result.
                PopulateList(ref cmdSqlCommand, ref rlsCompanyIndex);

                // Counts the whole list, including any entries the caller had put in it before the
                // call.
                if (rlsCompanyIndex.Count == 0)
                {
                    blnSuccess = false;
                }
                }
                finally
                {
                    // Closes the connection whether PopulateList finished or threw.
                    cnnSqlConnection.Close();
                }
            }
            catch (SqlException errSQL)
            {
                blnSuccess = false;
                throw errSQL;
            }
            catch (Exception err)
            {
                blnSuccess = false;
                throw err;
            }
            return blnSuccess;
        }
        /// <summary>
        /// Loads every row spSelectAllCompanyIndex returns into rdtCompanyIndex. With an empty
        /// table passed in, false means the procedure returned no rows at all.
        /// </summary>
        public bool SelectRows(ref IXVENOR.Datasets.Standard.dstCompanyIndex.tblCompanyIndexDataTable rdtCompanyIndex)
        {
            bool blnSuccess = true;
            string strProcedure = "";
            string strConnection = "";

            try
            {
                clsConnection objConnection = new clsConnection();
                blnSuccess = objConnection.GetConnectionString(ref strConnection);
                SqlConnection cnnSqlConnection = new SqlConnection(strConnection);

                SqlCommand cmdSqlCommand = new SqlCommand();
                cmdSqlCommand.CommandType = CommandType.StoredProcedure;
                // This procedure takes no parameters, so the command's parameter collection stays
                // empty.
                strProcedure = "spSelectAllCompanyIndex";
                cmdSqlCommand.CommandText = strProcedure;
                cmdSqlCommand.Connection = cnnSqlConnection;

                cnnSqlConnection.Open();

                // The whole result set is read in one Load call, however many rows it has.
                rdtCompanyIndex.Load(cmdSqlCommand.ExecuteReader());

                // Same emptiness rule as SelectRow: a table with rows from before the call never
                // reports false here.
                if (rdtCompanyIndex.Rows.Count == 0)
                {
                    blnSuccess = false;
                }
                cnnSqlConnection.Close();
            }
            catch (SqlException errSQL)
            {
                blnSuccess = false;
                throw errSQL;
            }
            catch (Exception err)
            {
                DataRow[] dr;
                dr = rdtCompanyIndex.GetErrors();
                blnSuccess = false;
                throw err;
            }
            return blnSuccess;
        }
        /// <summary>
        /// List form of SelectRows: every row spSelectAllCompanyIndex returns is appended to
        /// rlsCompanyIndex through PopulateList, and an empty result gives false.
        /// </summary>
        public bool SelectRows(ref System.Collections.Generic.List<IXVENOR.Lists.Table.CompanyIndex> rlsCompanyIndex)
        {
            bool blnSuccess = true;
            string strProcedure = "";
            string strConnection = "";

            try
            {
                clsConnection objConnection = new clsConnection();
                blnSuccess = objConnection.GetConnectionString(ref strConnection);
                SqlConnection cnnSqlConnection = new SqlConnection(strConnection);

                SqlCommand cmdSqlCommand = new SqlCommand();
                cmdSqlCommand.CommandType = CommandType.StoredProcedure;
                strProcedure = "spSelectAllCompanyIndex";
                cmdSqlCommand.CommandText = strProcedure;
                cmdSqlCommand.Connection = cnnSqlConnection;

                cnnSqlConnection.Open();

                // Uses the connection opened just above; PopulateList runs the command but opens
                // nothing itself.
                PopulateList(ref cmdSqlCommand, ref rlsCompanyIndex);

                if (rlsCompanyIndex.Count == 0)
                {
                    blnSuccess = false;
                }
                cnnSqlConnection.Close();
            }
            catch (SqlException errSQL)
            {
                blnSuccess = false;
                throw errSQL;
            }
            catch (Exception err)
            {
                blnSuccess = false;
                throw err;
            }
            return blnSuccess;
        }
        /// <summary>
        /// Deletes through spDelete1CompanyIndex for key vintPK and returns false when the
        /// procedure reports zero affected rows, for example for a key already deleted.
        /// </summary>
        public bool DeleteRow(int vintPK)
        {
            bool blnSuccess = true;
            string strProcedure = "";
            string strConnection = "";
            int intRowsAffected = 0;

            try
            {
                clsConnection objConnection = new clsConnection();
                blnSuccess = objConnection.GetConnectionString(ref strConnection);
                SqlConnection cnnSqlConnection = new SqlConnection(strConnection);

                SqlCommand cmdSqlCommand = new SqlCommand();
                cmdSqlCommand.CommandType = CommandType.StoredProcedure;
                strProcedure = "spDelete1CompanyIndex";
                cmdSqlCommand.CommandText = strProcedure;
                cmdSqlCommand.Parameters.Add("@lngPK", SqlDbType.Int).Value = vintPK;
                cmdSqlCommand.Connection = cnnSqlConnection;

                cnnSqlConnection.Open();
                try
                {

                // ExecuteNonQuery returns how many rows the procedure's statements affected, or -1
                // when no count is reported.
                intRowsAffected = cmdSqlCommand.ExecuteNonQuery();

                // Only an exact zero lowers the result; a count of -1 leaves blnSuccess as it was,
                // so the method then returns true.
                if (intRowsAffected == 0)
                {
                    blnSuccess = false;
                }

                }
                finally
                {
                    // Closes the connection after the delete whether it succeeded or threw.
                    cnnSqlConnection.Close();
                }
            }
            catch (SqlException errSQL)
            {
                blnSuccess = false;
                throw errSQL;
            }
            catch (Exception err)
            {
                blnSuccess = false;
                throw err;
            }
            return blnSuccess;
        }
        /// <summary>
        /// Removes rows through spDeleteAllCompanyIndex, which takes no parameters. Calling it when
        /// the table is already empty gives a zero count and a false return.
        /// </summary>
        public bool DeleteRows()
        {
            bool blnSuccess = true;
            string strProcedure = "";
            string strConnection = "";
            int intRowsAffected = 0;

            try
            {
                clsConnection objConnection = new clsConnection();
                blnSuccess = objConnection.GetConnectionString(ref strConnection);
                SqlConnection cnnSqlConnection = new SqlConnection(strConnection);

                SqlCommand cmdSqlCommand = new SqlCommand();
                cmdSqlCommand.CommandType = CommandType.StoredProcedure;
                strProcedure = "spDeleteAllCompanyIndex";
                cmdSqlCommand.CommandText = strProcedure;
                cmdSqlCommand.Connection = cnnSqlConnection;

                cnnSqlConnection.Open();

                // One call covers whatever the procedure deletes; no key or filter is sent from
                // here.
                intRowsAffected = cmdSqlCommand.ExecuteNonQuery();

                if (intRowsAffected == 0)
                {
                    blnSuccess = false;
                }

                cnnSqlConnection.Close();
            }
            catch (SqlException errSQL)
            {
                blnSuccess = false;
                throw errSQL;
            }
            catch (Exception err)
            {
                blnSuccess = false;
                throw err;
            }
            return blnSuccess;
        }
        /// <summary>
        /// Inserts one row from a typed DataRow through spInsertCompanyIndex and hands the new key
        /// back in rintPKRowJustInserted. No row-count check follows the insert, so without an
        /// exception the return value is whatever GetConnectionString returned.
        /// </summary>
        public bool InsertRow(IXVENOR.Datasets.Standard.dstCompanyIndex.tblCompanyIndexRow vdrCompanyIndex, ref int rintPKRowJustInserted)
        {
            bool blnSuccess = true;
            string strProcedure = "";
            string strConnection = "";
            //Do not remove
            clsDALCompanyIndexParameter objParameter = new clsDALCompanyIndexParameter();

            try
            {
                clsConnection objConnection = new clsConnection();
                blnSuccess = objConnection.GetConnectionString(ref strConnection);
                SqlConnection cnnSqlConnection = new SqlConnection(strConnection);

                SqlCommand cmdSqlCommand = new SqlCommand();
                cmdSqlCommand.CommandType = CommandType.StoredProcedure;
                // The same procedure name serves every InsertRow overload; only the source of the
                // parameter values differs.
                strProcedure = "spInsertCompanyIndex";
                cmdSqlCommand.CommandText = strProcedure;

                //BEGIN-CODE-REPLACE==================
                objParameter.SetParameter(ref cmdSqlCommand, vdrCompanyIndex, clsEnum.enmSQLOperation.Insert);
                //END-CODE-REPLACE==================

                cmdSqlCommand.Connection = cnnSqlConnection;

                cnnSqlConnection.Open();
                try
                {

                // ExecuteScalar yields the first column of the first row the procedure returns,
                // and the cast unboxes it. So the procedure must select the new key as an int: no
                // row gives null and a NullReferenceException, and a decimal or bigint value
                // throws InvalidCastException. A scalar of 17, for example, sets
                // rintPKRowJustInserted to 17.
                rintPKRowJustInserted = (int)cmdSqlCommand.ExecuteScalar();

                }
                finally
                {
                    // Closes the connection whether or not the insert threw.
                    cnnSqlConnection.Close();
                }
            }
            catch (SqlException errSQL)
            {
                blnSuccess = false;
                throw errSQL;
            }
            catch (Exception err)
            {
                blnSuccess = false;
                throw err;
            }
            // rintPKRowJustInserted is written only when ExecuteScalar succeeds; after an
            // exception the caller's variable keeps its old value.
            return blnSuccess;
        }
        /// <summary>
        /// The same insert as above, but the parameters are bound from a CompanyIndex object
        /// through SetParameter's overload for that type.
        /// </summary>
        public bool InsertRow(IXVENOR.Lists.Table.CompanyIndex vobjCompanyIndex, ref int rintPKRowJustInserted)
        {
            bool blnSuccess = true;
            string strProcedure = "";
            string strConnection = "";
            //Do not remove
            clsDALCompanyIndexParameter objParameter = new clsDALCompanyIndexParameter();

            try
            {
                clsConnection objConnection = new clsConnection();
                blnSuccess = objConnection.GetConnectionString(ref strConnection);
                SqlConnection cnnSqlConnection = new SqlConnection(strConnection);

                SqlCommand cmdSqlCommand = new SqlCommand();
                cmdSqlCommand.CommandType = CommandType.StoredProcedure;
                strProcedure = "spInsertCompanyIndex";
                cmdSqlCommand.CommandText = strProcedure;

                //BEGIN-CODE-REPLACE==================
                objParameter.SetParameter(ref cmdSqlCommand, vobjCompanyIndex, clsEnum.enmSQLOperation.Insert);
                //END-CODE-REPLACE==================

                cmdSqlCommand.Connection = cnnSqlConnection;

                cnnSqlConnection.Open();

                // The same int unboxing rule as in the DataRow overload applies to this scalar.
                rintPKRowJustInserted = (int)cmdSqlCommand.ExecuteScalar();

                cnnSqlConnection.Close();
            }
            catch (SqlException errSQL)
            {
                blnSuccess = false;
                throw errSQL;
            }
            catch (Exception err)
            {
                blnSuccess = false;
                throw err;
            }
            return blnSuccess;
        }
        /// <summary>
        /// Transactional insert that runs on the caller's connection and transaction instead of
        /// opening its own. The caller must open rcnn and begin rtrn on it first, and stays
        /// responsible for commit or rollback and for closing; this method does none of these.
        /// </summary>
        public bool InsertRow(IXVENOR.Datasets.Standard.dstCompanyIndex.tblCompanyIndexRow vdrCompanyIndex, ref int rintPKRowJustInserted, ref SqlConnection rcnn, ref SqlTransaction rtrn)
        {
            bool blnSuccess = true;
            string strProcedure = "";
            //Do not remove
            clsDALCompanyIndexParameter objParameter = new clsDALCompanyIndexParameter();

            try
            {

                SqlCommand cmdSqlCommand = new SqlCommand();
                cmdSqlCommand.CommandType = CommandType.StoredProcedure;
                strProcedure = "spInsertCompanyIndex";
                cmdSqlCommand.CommandText = strProcedure;

                //BEGIN-CODE-REPLACE==================
                objParameter.SetParameter(ref cmdSqlCommand, vdrCompanyIndex, clsEnum.enmSQLOperation.Insert);
                //END-CODE-REPLACE==================

                cmdSqlCommand.Connection = rcnn;
                // When a connection has a pending local transaction, SqlCommand refuses to execute
                // unless its Transaction is set to it; assigning rtrn also makes this insert
                // commit or roll back together with the caller's other work.
                cmdSqlCommand.Transaction = rtrn;
                // Same scalar rule as the other inserts: the procedure's first value must be an
                // int key.
                rintPKRowJustInserted = (int)cmdSqlCommand.ExecuteScalar();
            }
            catch (SqlException errSQL)
            {
                blnSuccess = false;
                throw errSQL;
            }
            catch (Exception err)
            {
                blnSuccess = false;
                throw err;
            }
            // Returns true whenever nothing threw, because nothing else in this overload lowers
            // blnSuccess.
            return blnSuccess;
        }
        /// <summary>
        /// CompanyIndex form of the transactional insert, with the same rules for who owns rcnn and
        /// rtrn.
        /// </summary>
        public bool InsertRow(IXVENOR.Lists.Table.CompanyIndex vobjCompanyIndex, ref int rintPKRowJustInserted, ref SqlConnection rcnn, ref SqlTransaction rtrn)
        {
            bool blnSuccess = true;
            string strProcedure = "";
            //Do not remove
            clsDALCompanyIndexParameter objParameter = new clsDALCompanyIndexParameter();

            try
            {

                SqlCommand cmdSqlCommand = new SqlCommand();
                cmdSqlCommand.CommandType = CommandType.StoredProcedure;
                strProcedure = "spInsertCompanyIndex";
                cmdSqlCommand.CommandText = strProcedure;

                //BEGIN-CODE-REPLACE==================
                objParameter.SetParameter(ref cmdSqlCommand, vobjCompanyIndex, clsEnum.enmSQLOperation.Insert);
                //END-CODE-REPLACE==================

                cmdSqlCommand.Connection = rcnn;
                cmdSqlCommand.Transaction = rtrn;
                // The key comes back at once, but the row is permanent only when the caller
                // commits rtrn; after a rollback the caller still holds a key whose row was
                // discarded.
                rintPKRowJustInserted = (int)cmdSqlCommand.ExecuteScalar();
            }
            catch (SqlException errSQL)
            {
                blnSuccess = false;
                throw errSQL;
            }
            catch (Exception err)
            {
                blnSuccess = false;
                throw err;
            }
            return blnSuccess;
        }
        /// <summary>
        /// Updates through spUpdateCompanyIndex using values from a typed DataRow, passing the
        /// Update operation to SetParameter. Returns false when the procedure reports zero changed
        /// rows, for example when the key carried in the row matches nothing.
        /// </summary>
        public bool UpdateRow(IXVENOR.Datasets.Standard.dstCompanyIndex.tblCompanyIndexRow vdrCompanyIndex)
        {
            bool blnSuccess = true;
            string strProcedure = "";
            string strConnection = "";
            int intRowsAffected = 0;
            //Do not remove
            clsDALCompanyIndexParameter objParameter = new clsDALCompanyIndexParameter();

            try
            {
                clsConnection objConnection = new clsConnection();
                blnSuccess = objConnection.GetConnectionString(ref strConnection);
                SqlConnection cnnSqlConnection = new SqlConnection(strConnection);

                SqlCommand cmdSqlCommand = new SqlCommand();
                cmdSqlCommand.CommandType = CommandType.StoredProcedure;
                strProcedure = "spUpdateCompanyIndex";
                cmdSqlCommand.CommandText = strProcedure;

                //BEGIN-CODE-REPLACE==================
                objParameter.SetParameter(ref cmdSqlCommand, vdrCompanyIndex, clsEnum.enmSQLOperation.Update);
                //END-CODE-REPLACE==================

                cmdSqlCommand.Connection = cnnSqlConnection;

                cnnSqlConnection.Open();
                try
                {

                // The count covers every row the procedure's statements touched, not just the one
                // targeted.
                intRowsAffected = cmdSqlCommand.ExecuteNonQuery();

                // Same rule as the deletes: zero means false, and -1 leaves the result true.
                if (intRowsAffected == 0)
                {
                    blnSuccess = false;
                }

                }
                finally
                {
                    // Closes the connection after the update whether it succeeded or threw.
                    cnnSqlConnection.Close();
                }
            }
            catch (SqlException errSQL)
            {
                blnSuccess = false;
                throw errSQL;
            }
            catch (Exception err)
            {
                blnSuccess = false;
                throw err;
            }
            return blnSuccess;
        }
        /// <summary>
        /// CompanyIndex form of UpdateRow on its own connection, taking its values from the
        /// object's fields through SetParameter.
        /// </summary>
        public bool UpdateRow(IXVENOR.Lists.Table.CompanyIndex vobjCompanyIndex)
        {
            bool blnSuccess = true;
            string strProcedure = "";
            string strConnection = "";
            int intRowsAffected = 0;
            //Do not remove
            clsDALCompanyIndexParameter objParameter = new clsDALCompanyIndexParameter();

            try
            {
                clsConnection objConnection = new clsConnection();
                blnSuccess = objConnection.GetConnectionString(ref strConnection);
                SqlConnection cnnSqlConnection = new SqlConnection(strConnection);

                SqlCommand cmdSqlCommand = new SqlCommand();
                cmdSqlCommand.CommandType = CommandType.StoredProcedure;
                strProcedure = "spUpdateCompanyIndex";
                cmdSqlCommand.CommandText = strProcedure;

                //BEGIN-CODE-REPLACE==================
                objParameter.SetParameter(ref cmdSqlCommand, vobjCompanyIndex, clsEnum.enmSQLOperation.Update);
                //END-CODE-REPLACE==================

                cmdSqlCommand.Connection = cnnSqlConnection;

                cnnSqlConnection.Open();

                // Only an exact zero affected-row count makes this overload return false.
                intRowsAffected = cmdSqlCommand.ExecuteNonQuery();

                if (intRowsAffected == 0)
                {
                    blnSuccess = false;
                }

                cnnSqlConnection.Close();
            }
            catch (SqlException errSQL)
            {
                blnSuccess = false;
                throw errSQL;
            }
            catch (Exception err)
            {
                blnSuccess = false;
                throw err;
            }
            return blnSuccess;
        }
        /// <summary>
        /// Transactional update on the caller's rcnn and rtrn; the change stays pending until the
        /// caller commits. A false return for zero affected rows leaves the transaction as it is,
        /// so the caller decides whether to roll back.
        /// </summary>
        public bool UpdateRow(IXVENOR.Datasets.Standard.dstCompanyIndex.tblCompanyIndexRow vdrCompanyIndex, ref SqlConnection rcnn, ref SqlTransaction rtrn)
        {
            bool blnSuccess = true;
            string strProcedure = "";
            int intRowsAffected = 0;
            //Do not remove
            clsDALCompanyIndexParameter objParameter = new clsDALCompanyIndexParameter();

            try
            {

                SqlCommand cmdSqlCommand = new SqlCommand();
                cmdSqlCommand.CommandType = CommandType.StoredProcedure;
                strProcedure = "spUpdateCompanyIndex";
                cmdSqlCommand.CommandText = strProcedure;

                //BEGIN-CODE-REPLACE==================
                objParameter.SetParameter(ref cmdSqlCommand, vdrCompanyIndex, clsEnum.enmSQLOperation.Update);
                //END-CODE-REPLACE==================

                cmdSqlCommand.Connection = rcnn;
                // The command must carry rtrn for the same reason as in the transactional insert.
                cmdSqlCommand.Transaction = rtrn;
                intRowsAffected = cmdSqlCommand.ExecuteNonQuery();

                if (intRowsAffected == 0)
                {
                    blnSuccess = false;
                }

            }
            catch (SqlException)
            {
                blnSuccess = false;
                // A bare throw rethrows the caught exception with its original stack trace.
                throw;
            }
            catch (Exception)
            {
                blnSuccess = false;
                throw;
            }
            return blnSuccess;
        }
        /// <summary>
        /// CompanyIndex form of the transactional update; the ownership and count rules are the
        /// same as in the DataRow overload.
        /// </summary>
        public bool UpdateRow(IXVENOR.Lists.Table.CompanyIndex vobjCompanyIndex, ref SqlConnection rcnn, ref SqlTransaction rtrn)
        {
            bool blnSuccess = true;
            string strProcedure = "";
            int intRowsAffected = 0;
            //Do not remove
            clsDALCompanyIndexParameter objParameter = new clsDALCompanyIndexParameter();

            try
            {

                SqlCommand cmdSqlCommand = new SqlCommand();
                cmdSqlCommand.CommandType = CommandType.StoredProcedure;
                strProcedure = "spUpdateCompanyIndex";
                cmdSqlCommand.CommandText = strProcedure;

                //BEGIN-CODE-REPLACE==================
                objParameter.SetParameter(ref cmdSqlCommand, vobjCompanyIndex, clsEnum.enmSQLOperation.Update);
                //END-CODE-REPLACE==================

                cmdSqlCommand.Connection = rcnn;
                cmdSqlCommand.Transaction = rtrn;
                // Zero affected rows gives false here, but the transaction is neither committed
                // nor rolled back.
                intRowsAffected = cmdSqlCommand.ExecuteNonQuery();

                if (intRowsAffected == 0)
                {
                    blnSuccess = false;
                }

            }
            catch (SqlException)
            {
                blnSuccess = false;
                // Rethrows the original exception unchanged; the transaction is left for the
                // caller to roll back.
                throw;
            }
            catch (Exception)
            {
                blnSuccess = false;
                throw;
            }
            return blnSuccess;
        }

        //BEGIN-CODE-INSERT=======================

        public bool SelectByFKCompany(int vintFK, ref IXVENOR.Datasets.Standard.dstCompanyIndex.tblCompanyIndexDataTable rdtCompanyIndex)
        {
            // Loads every row spSelectByFKForCompanyIndexByCompany returns for vintFK into
            // rdtCompanyIndex and returns false when the table ends up empty.
            bool blnSuccess = true;
            string strProcedure = "";
            string strConnection = "";

            try
            {
                clsConnection objConnection = new clsConnection();
                blnSuccess = objConnection.GetConnectionString(ref strConnection);
                SqlConnection cnnSqlConnection = new SqlConnection(strConnection);

                SqlCommand cmdSqlCommand = new SqlCommand();
                cmdSqlCommand.CommandType = CommandType.StoredProcedure;
                strProcedure = "spSelectByFKForCompanyIndexByCompany";
                cmdSqlCommand.CommandText = strProcedure;
                // Unlike the single-key select, this sends @lngFK, and the result may hold any
                // number of rows; Load takes all of them.
                cmdSqlCommand.Parameters.Add("@lngFK", SqlDbType.Int).Value = vintFK;
                cmdSqlCommand.Connection = cnnSqlConnection;

                cnnSqlConnection.Open();

                // Rows already in the table count toward the check below, so pass an empty table.
                rdtCompanyIndex.Load(cmdSqlCommand.ExecuteReader());

                if (rdtCompanyIndex.Rows.Count == 0)
                {
                    blnSuccess = false;
                }

                cnnSqlConnection.Close();
            }
            catch (SqlException errSQL)
            {
                blnSuccess = false;
                throw errSQL;
            }
            catch (Exception err)
            {
                DataRow[] dr;
                dr = rdtCompanyIndex.GetErrors();
                blnSuccess = false;
                throw err;
            }
            return blnSuccess;
        }
        /// <summary>
        /// Loads the rows spSelectByFKForCompanyIndexByCompanyIndexPreviousYear returns for vintFK.
        /// It follows the same open, load and count steps as SelectByFKCompany.
        /// </summary>
        public bool SelectByFKCompanyIndexPreviousYear(int vintFK, ref IXVENOR.Datasets.Standard.dstCompanyIndex.tblCompanyIndexDataTable rdtCompanyIndex)
        {
            bool blnSuccess = true;
            string strProcedure = "";
            string strConnection = "";

            try
            {
                clsConnection objConnection = new clsConnection();
                blnSuccess = objConnection.GetConnectionString(ref strConnection);
                SqlConnection cnnSqlConnection = new SqlConnection(strConnection);

                SqlCommand cmdSqlCommand = new SqlCommand();
                cmdSqlCommand.CommandType = CommandType.StoredProcedure;
                // This longer procedure name is the only difference from the company overload
                // apart from the value sent in @lngFK.
                strProcedure = "spSelectByFKForCompanyIndexByCompanyIndexPreviousYear";
                cmdSqlCommand.CommandText = strProcedure;
                cmdSqlCommand.Parameters.Add("@lngFK", SqlDbType.Int).Value = vintFK;
                cmdSqlCommand.Connection = cnnSqlConnection;

                cnnSqlConnection.Open();

                rdtCompanyIndex.Load(cmdSqlCommand.ExecuteReader());

                if (rdtCompanyIndex.Rows.Count == 0)
                {
                    blnSuccess = false;
                }

                cnnSqlConnection.Close();
            }
            catch (SqlException errSQL)
            {
                blnSuccess = false;
                throw errSQL;
            }
            catch (Exception err)
            {
                DataRow[] dr;
                dr = rdtCompanyIndex.GetErrors();
                blnSuccess = false;
                throw err;
            }
            return blnSuccess;
        }
        /// <summary>
        /// List form of SelectByFKCompany: the rows are appended to rlsCompanyIndex through
        /// PopulateList, and an empty list afterwards gives false.
        /// </summary>
        public bool SelectByFKCompany(int vintFK, ref System.Collections.Generic.List<IXVENOR.Lists.Table.CompanyIndex> rlsCompanyIndex)
        {
            bool blnSuccess = true;
            string strProcedure = "";
            string strConnection = "";

            try
            {
                clsConnection objConnection = new clsConnection();
                blnSuccess = objConnection.GetConnectionString(ref strConnection);
                SqlConnection cnnSqlConnection = new SqlConnection(strConnection);

                SqlCommand cmdSqlCommand = new SqlCommand();
                cmdSqlCommand.CommandType = CommandType.StoredProcedure;
                strProcedure = "spSelectByFKForCompanyIndexByCompany";
                cmdSqlCommand.CommandText = strProcedure;
                cmdSqlCommand.Parameters.Add("@lngFK", SqlDbType.Int).Value = vintFK;
                cmdSqlCommand.Connection = cnnSqlConnection;

                cnnSqlConnection.Open();

                // Relies on the connection opened just above; PopulateList's own return value is
                // not checked.
                PopulateList(ref cmdSqlCommand, ref rlsCompanyIndex);

                if (rlsCompanyIndex.Count == 0)
                {
                    blnSuccess = false;
                }
                cnnSqlConnection.Close();
            }
            catch (SqlException errSQL)
            {
                blnSuccess = false;
                throw errSQL;
            }
            catch (Exception err)
            {
                blnSuccess = false;
                throw err;
            }
            return blnSuccess;
        }
        /// <summary>
        /// List form of SelectByFKCompanyIndexPreviousYear, with the same append-and-count
        /// behaviour.
        /// </summary>
        public bool SelectByFKCompanyIndexPreviousYear(int vintFK, ref System.Collections.Generic.List<IXVENOR.Lists.Table.CompanyIndex> rlsCompanyIndex)
        {
            bool blnSuccess = true;
            string strProcedure = "";
            string strConnection = "";

            try
            {
                clsConnection objConnection = new clsConnection();
                blnSuccess = objConnection.GetConnectionString(ref strConnection);
                SqlConnection cnnSqlConnection = new SqlConnection(strConnection);

                SqlCommand cmdSqlCommand = new SqlCommand();
                cmdSqlCommand.CommandType = CommandType.StoredProcedure;
                strProcedure = "spSelectByFKForCompanyIndexByCompanyIndexPreviousYear";
                cmdSqlCommand.CommandText = strProcedure;
                cmdSqlCommand.Parameters.Add("@lngFK", SqlDbType.Int).Value = vintFK;
                cmdSqlCommand.Connection = cnnSqlConnection;

                cnnSqlConnection.Open();

                // Rows the procedure returns are added after any entries the list already held.
                PopulateList(ref cmdSqlCommand, ref rlsCompanyIndex);

                if (rlsCompanyIndex.Count == 0)
                {
                    blnSuccess = false;
                }
                cnnSqlConnection.Close();
            }
            catch (SqlException errSQL)
            {
                blnSuccess = false;
                throw errSQL;
            }
            catch (Exception err)
            {
                blnSuccess = false;
                throw err;
            }
            return blnSuccess;
        }

        /// <summary>
        /// Deletes whatever spDeleteByFKForCompanyIndexByCompany removes for vintFK. For instance,
        /// three removed rows give a count of 3 and true, and none give false.
        /// </summary>
        public bool DeleteByFKCompany(int vintFK)
        {
            bool blnSuccess = true;
            string strProcedure = "";
            string strConnection = "";
            int intRowsAffected = 0;

            try
            {
                clsConnection objConnection = new clsConnection();
                blnSuccess = objConnection.GetConnectionString(ref strConnection);
                SqlConnection cnnSqlConnection = new SqlConnection(strConnection);

                SqlCommand cmdSqlCommand = new SqlCommand();
                cmdSqlCommand.CommandType = CommandType.StoredProcedure;
                strProcedure = "spDeleteByFKForCompanyIndexByCompany";
                cmdSqlCommand.CommandText = strProcedure;
                cmdSqlCommand.Parameters.Add("@lngFK", SqlDbType.Int).Value = vintFK;
                cmdSqlCommand.Connection = cnnSqlConnection;

                cnnSqlConnection.Open();

                // More than one row can be affected here, since the value sent is a foreign key.
                intRowsAffected = cmdSqlCommand.ExecuteNonQuery();

                if (intRowsAffected == 0)
                {
                    blnSuccess = false;
                }

                cnnSqlConnection.Close();
            }
            catch (SqlException errSQL)
            {
                blnSuccess = false;
                throw errSQL;
            }
            catch (Exception err)
            {
                blnSuccess = false;
                throw err;
            }
            return blnSuccess;
        }
        /// <summary>
        /// Same delete pattern as DeleteByFKCompany, through
        /// spDeleteByFKForCompanyIndexByCompanyIndexPreviousYear.
        /// </summary>
        public bool DeleteByFKCompanyIndexPreviousYear(int vintFK)
        {
            bool blnSuccess = true;
            string strProcedure = "";
            string strConnection = "";
            int intRowsAffected = 0;

            try
            {
                clsConnection objConnection = new clsConnection();
                blnSuccess = objConnection.GetConnectionString(ref strConnection);
                SqlConnection cnnSqlConnection = new SqlConnection(strConnection);

                SqlCommand cmdSqlCommand = new SqlCommand();
                cmdSqlCommand.CommandType = CommandType.StoredProcedure;
                strProcedure = "spDeleteByFKForCompanyIndexByCompanyIndexPreviousYear";
                cmdSqlCommand.CommandText = strProcedure;
                cmdSqlCommand.Parameters.Add("@lngFK", SqlDbType.Int).Value = vintFK;
                cmdSqlCommand.Connection = cnnSqlConnection;

                cnnSqlConnection.Open();

                // As in the other deletes, only an exact zero count lowers the result to false.
                intRowsAffected = cmdSqlCommand.ExecuteNonQuery();

                if (intRowsAffected == 0)
                {
                    blnSuccess = false;
                }

                cnnSqlConnection.Close();
            }
            catch (SqlException errSQL)
            {
                blnSuccess = false;
                throw errSQL;
            }
            catch (Exception err)
            {
                blnSuccess = false;
                throw err;
            }
            return blnSuccess;
        }

		//END-CODE-INSERT=========================
    }
}
