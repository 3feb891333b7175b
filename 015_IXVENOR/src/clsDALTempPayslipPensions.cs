/*
 * Reads and writes rows of the TempPayslipPensions table through named stored procedures, one
 * procedure per public method. Most operations come in pairs that differ only in the container: a
 * typed DataTable filled by DataTable.Load, or a generic list of TempPayslipPensions objects
 * filled by PopulateList, which maps each reader column onto a field. Most methods build their own
 * SqlConnection from clsConnection's connection string and open and close it around one command.
 * The InsertRow and UpdateRow overloads that take rcnn and rtrn instead run on the caller's open
 * connection and transaction. Every catch sets the flag to false and rethrows, so failures reach
 * the caller as exceptions, while a false return reports an empty result, zero affected rows or a
 * false answer from GetConnectionString.
 */
using System;
using System.Collections.Generic;
using System.Data.SqlClient;

namespace IXVENOR
{
    /// <summary>
    /// Data access class for table TempPayslipPensions.
    /// </summary>
    public class clsDALTempPayslipPensions
    {
        /// <summary>
        /// Populates a generic List of tblTempPayslipPensions records and sets datareader
        /// to close when command is closed.
        /// </summary>
        /// <param name="rcmd">The command object.</param>
        /// <param name="rlsTempPayslipPensions">A list of tblTempPayslipPensions records.</param>
        /// <returns>True if successful.</returns>
        public Boolean PopulateList(ref SqlCommand rcmd, ref List<IXVENOR.Lists.Table.TempPayslipPensions> rlsTempPayslipPensions)
        {
            // PopulateList sets false only just before rethrowing, so any call that returns
            // normally returns true; the callers in this class ignore that value and check the
            // list's Count instead.
            Boolean blnRetValue = true;
            try
            {
                // The reader runs on the command's current connection, which the caller must
                // already have opened; every caller here opens it just before this call. The
                // reader is not closed in this method, so it stays open until the caller closes
                // the connection.
                SqlDataReader dtrPensionFunds = rcmd.ExecuteReader();

                // Each Read moves to the next row. A single-row procedure makes the loop run once;
                // an empty result never enters it and leaves the list as it came in.
                while (dtrPensionFunds.Read())
                {
                    // A new object is built for each row, so list entries never share state.
                    IXVENOR.Lists.Table.TempPayslipPensions objTempPayslipPensions = new Lists.Table.TempPayslipPensions();
                    // The (Int32) unboxing casts need each column to hold a SQL int exactly. A
                    // NULL arrives as DBNull, and a smallint or bigint column arrives as another
                    // type; either makes the cast throw InvalidCastException, which the catch
                    // below rethrows.
                    objTempPayslipPensions.lngPKTempPayslipPensions = (Int32)dtrPensionFunds["lngPKTempPayslipPensions"];
                    objTempPayslipPensions.lngFKUser = (Int32)dtrPensionFunds["lngFKUser"];
                    objTempPayslipPensions.lngFKPay = (Int32)dtrPensionFunds["lngFKPay"];
                    objTempPayslipPensions.lngPayWM = (Int32)dtrPensionFunds["lngPayWM"];
                    objTempPayslipPensions.lngFKEmployee = (Int32)dtrPensionFunds["lngFKEmployee"];
                    // ToString on a DBNull value yields an empty string, so a NULL fund name
                    // becomes "" instead of throwing the way the numeric columns do.
                    objTempPayslipPensions.strPensionFundName1 = dtrPensionFunds["strPensionFundName1"].ToString();
                    // Unboxing to double needs a SQL float column. A real column arrives as Single
                    // and a decimal or money column as Decimal; each makes this cast throw, as
                    // does NULL.
                    objTempPayslipPensions.dblMPEE1 = (double)dtrPensionFunds["dblMPEE1"];
                    objTempPayslipPensions.dblMPER1 = (double)dtrPensionFunds["dblMPER1"];
                    // The second and third fund slots follow the first one's pattern: a name read
                    // through ToString and two amounts unboxed as doubles. Every row must
                    // therefore hold non-NULL numbers in all three slots, even where a name is
                    // empty.
                    objTempPayslipPensions.strPensionFundName2 = dtrPensionFunds["strPensionFundName2"].ToString();
                    objTempPayslipPensions.dblMPEE2 = (double)dtrPensionFunds["dblMPEE2"];
                    objTempPayslipPensions.dblMPER2 = (double)dtrPensionFunds["dblMPER2"];
                    objTempPayslipPensions.strPensionFundName3 = dtrPensionFunds["strPensionFundName3"].ToString();
                    objTempPayslipPensions.dblMPEE3 = (double)dtrPensionFunds["dblMPEE3"];
                    objTempPayslipPensions.dblMPER3 = (double)dtrPensionFunds["dblMPER3"];
                    // Columns are looked up by name, so the procedure's column order does not
                    // matter. Each name must still be present, because a missing one makes the
                    // indexer throw IndexOutOfRangeException.
                    objTempPayslipPensions.lngPensionCalculationOperation = (Int32)dtrPensionFunds["lngPensionCalculationOperation"];
                    // Rows are appended after whatever the list already holds, and the list is
                    // never cleared. A caller that passes a non-empty list gets the old entries
                    // followed by the new ones.
                    rlsTempPayslipPensions.Add(objTempPayslipPensions);
                }
            }
            catch (SqlException err)
            {
                // Both catches set the flag and rethrow. A database or mapping failure therefore
                // reaches the caller as an exception, not as a false return.
                blnRetValue = false;
                throw err;
            }
            catch (Exception err)
            {
                blnRetValue = false;
                throw err;
            }
            return blnRetValue;
        }

        /// <summary>
        /// Select a single row selected by parameter into a typed dataset.
        /// </summary>
        /// <param name="vintPK">The row identifier.</param>
        /// <param name="rdtTempPayslipPensions">A dataset of tblTempPayslipPensions records.</param>
        /// <returns>True if successful.</returns>
        public Boolean SelectRow(Int32 vintPK, ref IXVENOR.Datasets.Standard.dstTempPayslipPensions.tblTempPayslipPensionsDataTable rdtTempPayslipPensions)
        {
            // The flag starts true and is only ever set to false afterwards. A false from
            // GetConnectionString therefore stays in the result, even when rows are found.
            Boolean blnRetValue = true;
            String strProcName = "";
            String strConnString = "";
            try
            {
                clsConnection objConnection = new clsConnection();
                // clsConnection returns the connection string through the ref argument. The method
                // goes on to open the connection whatever GetConnectionString returned.
                blnRetValue = objConnection.GetConnectionString(ref strConnString);
                // The connection is local to this call: created here, opened just before execution
                // and closed once the rows are loaded.
                SqlConnection objConn = new SqlConnection(strConnString);
                SqlCommand cmd = new SqlCommand();


                // With the StoredProcedure command type, CommandText is read as a procedure name
                // rather than SQL text, and parameters are passed by name.
                cmd.CommandType = System.Data.CommandType.StoredProcedure;

                strProcName = "spSelect1TempPayslipPensions";


                cmd.CommandText = strProcName;

                // The key is sent as a typed SqlDbType.Int parameter named @lngPK, which the
                // procedure must declare under that name. For example, vintPK 42 runs the
                // procedure with @lngPK = 42.
                cmd.Parameters.Add("@lngPK", System.Data.SqlDbType.Int).Value = vintPK;

                cmd.Connection = objConn;
                // Open must come before ExecuteReader, which throws on a closed connection.
                objConn.Open();
                // Load reads the whole result into the caller's table. Rows already in the table
                // stay, and if the table has a primary key, loaded rows with a matching key update
                // those rows instead of being added.
                rdtTempPayslipPensions.Load(cmd.ExecuteReader());
                // Rows.Count counts the whole table, so a table that already had rows gives true
                // even if the procedure found nothing. With an empty table, an unknown key gives
                // false rather than an exception.
                if (rdtTempPayslipPensions.Rows.Count == 0)
                {
                    blnRetValue = false;
                }
                // Closing the connection also ends the reader that Load consumed.
                objConn.Close();
            }
            catch (SqlException err)
            {
                blnRetValue = false;
                throw err;
            }
            catch (Exception err)
            {
                System.Data.DataRow[] dRows = rdtTempPayslipPensions.GetErrors();
                blnRetValue = false;
                throw err;
            }
            return blnRetValue;
        }

        /// <summary>
        /// Select a single row selected by parameter into a generic list of tblTempPayslipPensions records.
        /// </summary>
        /// <param name="vintPK">The row identifier.</param>
        /// <param name="rlsTempPayslipPensions">A list of tblTempPayslipPensions records.</param>
        /// <returns>True if successful.</returns>
        public Boolean SelectRow(Int32 vintPK, ref List<IXVENOR.Lists.Table.TempPayslipPensions> rlsTempPayslipPensions)
        {
            // The same flag rule applies as in the table overload: only a false connection-string
            // answer or an empty list turns the result false.
            Boolean blnRetValue = true;
            String strProcName = "";
            String strConnString = "";
            try
            {
                clsConnection objConnection = new clsConnection();
                blnRetValue = objConnection.GetConnectionString(ref strConnString);
                SqlConnection objConn = new SqlConnection(strConnString);
                SqlCommand cmd = new SqlCommand();


                // All the setup steps match the table overload; only the way results are read
                // differs.
                cmd.CommandType = System.Data.CommandType.StoredProcedure;

                strProcName = "spSelect1TempPayslipPensions";


                cmd.CommandText = strProcName;

                cmd.Parameters.Add("@lngPK", System.Data.SqlDbType.Int).Value = vintPK;

                cmd.Connection = objConn;
                objConn.Open();
                // PopulateList runs the command on the connection opened just above and appends
                // each returned row to the caller's list. Its own return value is not used.
                this.PopulateList(ref cmd, ref rlsTempPayslipPensions);
                // The check uses the list's total Count, so entries the caller left in the list
                // count too. For example, passing a list with 3 items and matching no row still
                // returns true.
                if (rlsTempPayslipPensions.Count == 0)
                {
                    blnRetValue = false;
                }
                // Closing the connection here is also what ends the reader that PopulateList left
                // open.
                objConn.Close();
            }
            catch (SqlException err)
            {
                blnRetValue = false;
                throw err;
            }
            catch (Exception err)
            {
                blnRetValue = false;
                throw err;
            }
            return blnRetValue;
        }

        /// <summary>
        /// Select all rows into a typed dataset.
        /// </summary>
        /// <param name="rdtTempPayslipPensions">A dataset of table-related records.</param>
        /// <returns>True if successful.</returns>
        public Boolean SelectRows(ref IXVENOR.Datasets.Standard.dstTempPayslipPensions.tblTempPayslipPensionsDataTable rdtTempPayslipPensions)
        {
            // The flag handling is the same as in SelectRow: a false can come from the connection
            // string or from an empty table after loading.
            Boolean blnRetValue = true;
            String strProcName = "";
            String strConnString = "";
            try
            {
                clsConnection objConnection = new clsConnection();
                blnRetValue = objConnection.GetConnectionString(ref strConnString);
                SqlConnection objConn = new SqlConnection(strConnString);
                SqlCommand cmd = new SqlCommand();

                cmd.CommandType = System.Data.CommandType.StoredProcedure;

                // No parameter is added to this command, so the procedure must take none.
                strProcName = "spSelectAllTempPayslipPensions";


                cmd.CommandText = strProcName;
                cmd.Connection = objConn;
                objConn.Open();
                // Every returned row is loaded into the caller's table at once. For an empty table
                // passed in, a false below means the procedure returned no rows.
                rdtTempPayslipPensions.Load(cmd.ExecuteReader());
                if (rdtTempPayslipPensions.Rows.Count == 0)
                {
                    blnRetValue = false;
                }
                // The connection is closed only after Load has read everything, because the reader
                // depends on it.
                objConn.Close();
            }
            catch (SqlException err)
            {
                blnRetValue = false;
                throw err;
            }
            catch (Exception err)
            {
                System.Data.DataRow[] dRows = rdtTempPayslipPensions.GetErrors();
                blnRetValue = false;
                throw err;
            }
            return blnRetValue;
        }

        /// <summary>
        /// Select all rows into a generic list of tblTempPayslipPensions records.
        /// </summary>
        /// <param name="rlsTempPayslipPensions">A list of tblTempPayslipPensions records.</param>
        /// <returns>True if successful.</returns>
        public Boolean SelectRows(ref List<IXVENOR.Lists.Table.TempPayslipPensions> rlsTempPayslipPensions)
        {
            Boolean blnRetValue = true;
            String strProcName = "";
            String strConnString = "";
            try
            {
                clsConnection objConnection = new clsConnection();
                blnRetValue = objConnection.GetConnectionString(ref strConnString);
                SqlConnection objConn = new SqlConnection(strConnString);
                SqlCommand cmd = new SqlCommand();

                cmd.CommandType = System.Data.CommandType.StoredProcedure;

                // This uses the same parameterless procedure as the table overload; only the
                // container differs.
                strProcName = "spSelectAllTempPayslipPensions";


                cmd.CommandText = strProcName;
                cmd.Connection = objConn;
                objConn.Open();
                // The list grows by one entry per returned row, so reusing the same list across
                // calls keeps adding to it.
                this.PopulateList(ref cmd, ref rlsTempPayslipPensions);
                // An empty result gives false rather than an exception. A false from this method
                // can therefore mean no rows as well as a connection-string problem.
                if (rlsTempPayslipPensions.Count == 0)
                {
                    blnRetValue = false;
                }
                objConn.Close();
            }
            catch (SqlException err)
            {
                blnRetValue = false;
                throw err;
            }
            catch (Exception err)
            {
                blnRetValue = false;
                throw err;
            }
            return blnRetValue;
        }

        /// <summary>
        /// Deletes a single row selected by the primary key.
        /// </summary>
        /// <param name="vintPK">The row identifier.</param>
        /// <returns>True if successful.</returns>
        public Boolean DeleteRow(Int32 vintPK)
        {
            Boolean blnRetValue = true;
            String strProcName = "";
            String strConnString = "";
            // intResult receives the affected-row count from ExecuteNonQuery.
            Int32 intResult = 0;
            try
            {
                clsConnection objConnection = new clsConnection();
                blnRetValue = objConnection.GetConnectionString(ref strConnString);
                SqlConnection objConn = new SqlConnection(strConnString);
                SqlCommand cmd = new SqlCommand();

                cmd.CommandType = System.Data.CommandType.StoredProcedure;

                strProcName = "spDelete1TempPayslipPensions";


                cmd.CommandText = strProcName;

                // The primary key goes to spDelete1TempPayslipPensions as @lngPK, in the same form
                // as the single-row select.
                cmd.Parameters.Add("@lngPK", System.Data.SqlDbType.Int).Value = vintPK;

                cmd.Connection = objConn;
                objConn.Open();
                // ExecuteNonQuery returns the number of rows the procedure changed. If the
                // procedure switches row counts off with SET NOCOUNT ON, it returns -1, which is
                // not 0 and so counts as success.
                intResult = cmd.ExecuteNonQuery();
                // Zero affected rows means nothing was deleted for that key, and false is
                // returned. Deleting the same key twice gives true and then false.
                if (intResult == 0)
                {
                    blnRetValue = false;
                }
                objConn.Close();
            }
            catch (SqlException err)
            {
                blnRetValue = false;
                throw err;
            }
            catch (Exception err)
            {
                blnRetValue = false;
                throw err;
            }
            return blnRetValue;
        }

        /// <summary>
        /// Deletes all rows
        /// </summary>
        /// <returns>True if successful.</returns>
        public Boolean DeleteRows()
        {
            Boolean blnRetValue = true;
            String strProcName = "";
            String strConnString = "";
            // Here intResult holds the number of rows removed by the delete-all procedure.
            Int32 intResult = 0;
            try
            {
                clsConnection objConnection = new clsConnection();
                blnRetValue = objConnection.GetConnectionString(ref strConnString);
                SqlConnection objConn = new SqlConnection(strConnString);
                SqlCommand cmd = new SqlCommand();

                cmd.CommandType = System.Data.CommandType.StoredProcedure;

                strProcName = "spDeleteAllTempPayslipPensions";


                // No parameters are set, so the command carries an empty parameter collection.
                cmd.CommandText = strProcName;
                cmd.Connection = objConn;
                objConn.Open();
                // For a table of 12 rows, the count would be 12.
                intResult = cmd.ExecuteNonQuery();
                // An already empty table affects zero rows, so false here means nothing was
                // deleted, not that the call failed.
                if (intResult == 0)
                {
                    blnRetValue = false;
                }
                objConn.Close();
            }
            catch (SqlException err)
            {
                blnRetValue = false;
                throw err;
            }
            catch (Exception err)
            {
                blnRetValue = false;
                throw err;
            }
            return blnRetValue;
        }

        /// <summary>
        /// Inserts a row into the database, based on a typed dataset record.
        /// </summary>
        /// <param name="vdrTempPayslipPensions">The typed dataset to be inserted.</param>
        /// <param name="rintPKRowJustInserted">The new row's primary key value.</param>
        /// <returns>True if successful.</returns>
        public Boolean InsertRow(IXVENOR.Datasets.Standard.dstTempPayslipPensions.tblTempPayslipPensionsRow vdrTempPayslipPensions, ref Int32 rintPKRowJustInserted)
        {
            Boolean blnRetValue = true;
            String strProcName = "";
            String strConnString = "";
            // The parameter helper is created before the try; only its SetParameter call is used,
            // to fill the command's parameters.
            IXVENOR.clsDALTempPayslipPensionsParameter objParamHandler = new IXVENOR.clsDALTempPayslipPensionsParameter();
            try
            {
                clsConnection objConnection = new clsConnection();
                // This result is the only way the method can return false. The insert itself
                // either yields a key or throws.
                blnRetValue = objConnection.GetConnectionString(ref strConnString);
                SqlConnection objConn = new SqlConnection(strConnString);
                SqlCommand cmd = new SqlCommand();

                cmd.CommandType = System.Data.CommandType.StoredProcedure;
                strProcName = "spInsertTempPayslipPensions";

                cmd.CommandText = strProcName;

                // SetParameter receives the command by reference along with the Insert operation.
                // The parameters must be in place before ExecuteScalar runs.
                objParamHandler.SetParameter(ref cmd, vdrTempPayslipPensions, IXVENOR.clsEnum.enmSQLOperation.Insert);

                cmd.Connection = objConn;
                objConn.Open();

                // ExecuteScalar returns the first column of the first row the procedure selects,
                // which is taken as the new key. The unboxing cast needs a SQL int there: no row
                // gives null, and another numeric type such as decimal gives a different boxed
                // type, and both make this line throw.
                rintPKRowJustInserted = (Int32)cmd.ExecuteScalar();
                objConn.Close();
            }
            catch (SqlException err)
            {
                blnRetValue = false;
                throw err;
            }
            catch (Exception err)
            {
                blnRetValue = false;
                throw err;
            }
            return blnRetValue;
        }

        /// <summary>
        /// Inserts a row into the database, based on a generic list entity object.
        /// </summary>
        /// <param name="vobjTempPayslipPensions">The list value object to be inserted.</param>
        /// <param name="rintPKRowJustInserted">The new row's primary key value.</param>
        /// <returns>True if successful.</returns>
        public Boolean InsertRow(IXVENOR.Lists.Table.TempPayslipPensions vobjTempPayslipPensions, ref Int32 rintPKRowJustInserted)
        {
            Boolean blnRetValue = true;
            String strProcName = "";
            String strConnString = "";
            // The setup follows the typed-row overload; only the source of the parameter values
            // differs.
            IXVENOR.clsDALTempPayslipPensionsParameter objParamHandler = new IXVENOR.clsDALTempPayslipPensionsParameter();
            try
            {
                clsConnection objConnection = new clsConnection();
                blnRetValue = objConnection.GetConnectionString(ref strConnString);
                SqlConnection objConn = new SqlConnection(strConnString);
                SqlCommand cmd = new SqlCommand();

                cmd.CommandType = System.Data.CommandType.StoredProcedure;
                strProcName = "spInsertTempPayslipPensions";

                cmd.CommandText = strProcName;

                // Parameters come from the list object's fields instead of the typed row's
                // columns, and the same insert procedure runs.
                objParamHandler.SetParameter(ref cmd, vobjTempPayslipPensions, IXVENOR.clsEnum.enmSQLOperation.Insert);

                cmd.Connection = objConn;
                objConn.Open();

                // The ref argument is written only when ExecuteScalar succeeds, so after an
                // exception the caller's variable keeps its previous value.
                rintPKRowJustInserted = (Int32)cmd.ExecuteScalar();
                objConn.Close();
            }
            catch (SqlException err)
            {
                blnRetValue = false;
                throw err;
            }
            catch (Exception err)
            {
                blnRetValue = false;
                throw err;
            }
            return blnRetValue;
        }

        /// <summary>
        /// Inserts a row into the database, based on a typed dataset record.
        /// </summary>
        /// <param name="vdrTempPayslipPensions">The typed dataset to be inserted.</param>
        /// <param name="rintPKRowJustInserted">The new row's primary key value.</param>
        /// <param name="rcnn">Connection object.</param>
        /// <param name="rtrn">Transaction object.</param>
        /// <returns>True if successful.</returns>
        public Boolean InsertRow(IXVENOR.Datasets.Standard.dstTempPayslipPensions.tblTempPayslipPensionsRow vdrTempPayslipPensions, ref Int32 rintPKRowJustInserted, ref SqlConnection rcnn, ref SqlTransaction rtrn)
        {
            Boolean blnRetValue = true;
            String strProcName = "";
            IXVENOR.clsDALTempPayslipPensionsParameter objParamHandler = new IXVENOR.clsDALTempPayslipPensionsParameter();
            try
            {
                // No connection is created here. The command runs on the caller's connection,
                // which must already be open, and this method leaves it open.
                SqlCommand cmd = new SqlCommand();

                cmd.CommandType = System.Data.CommandType.StoredProcedure;
                strProcName = "spInsertTempPayslipPensions";

                cmd.CommandText = strProcName;

                // The parameters are filled before the connection and transaction are attached, in
                // the same order as the self-connecting overloads.
                objParamHandler.SetParameter(ref cmd, vdrTempPayslipPensions, IXVENOR.clsEnum.enmSQLOperation.Insert);

                cmd.Connection = rcnn;
                // While a local transaction is pending on rcnn, SqlCommand will not execute unless
                // Transaction names that transaction, so both must be set. The insert then commits
                // or rolls back with the caller's transaction.
                cmd.Transaction = rtrn;
                // The new key is available at once, before the transaction commits, so the caller
                // can use it for further work in the same transaction.
                rintPKRowJustInserted = (Int32)cmd.ExecuteScalar();
            }
            catch (SqlException err)
            {
                blnRetValue = false;
                // The exception goes back to the caller, who owns the transaction and decides
                // whether to roll back; nothing here rolls back.
                throw err;
            }
            catch (Exception err)
            {
                blnRetValue = false;
                throw err;
            }
            return blnRetValue;
        }

        /// <summary>
        /// Inserts a row into the database, based on a generic list entity object.
        /// </summary>
        /// <param name="vobjTempPayslipPensions">The list value object to be inserted.</param>
        /// <param name="rintPKRowJustInserted">The new row's primary key value.</param>
        /// <param name="rcnn">Connection object.</param>
        /// <param name="rtrn">Transaction object.</param>
        /// <returns>True if successful.</returns>
        public Boolean InsertRow(IXVENOR.Lists.Table.TempPayslipPensions vobjTempPayslipPensions, ref Int32 rintPKRowJustInserted, ref SqlConnection rcnn, ref SqlTransaction rtrn)
        {
            Boolean blnRetValue = true;
            String strProcName = "";
            // This variant takes its values from a list object; connection and transaction
            // handling match the typed-row overload above.
            IXVENOR.clsDALTempPayslipPensionsParameter objParamHandler = new IXVENOR.clsDALTempPayslipPensionsParameter();
            try
            {
                SqlCommand cmd = new SqlCommand();

                cmd.CommandType = System.Data.CommandType.StoredProcedure;
                strProcName = "spInsertTempPayslipPensions";

                cmd.CommandText = strProcName;

                // SetParameter is called in Insert mode with the list object, so the same
                // procedure parameters are built from its fields.
                objParamHandler.SetParameter(ref cmd, vobjTempPayslipPensions, IXVENOR.clsEnum.enmSQLOperation.Insert);

                cmd.Connection = rcnn;
                cmd.Transaction = rtrn;
                // rcnn and rtrn are passed by ref but only read, so the caller's connection and
                // transaction references come back as they were.
                rintPKRowJustInserted = (Int32)cmd.ExecuteScalar();
            }
            catch (SqlException err)
            {
                blnRetValue = false;
                throw err;
            }
            catch (Exception err)
            {
                blnRetValue = false;
                throw err;
            }
            return blnRetValue;
        }



        /// <summary>
        /// Updates a row in the database, based on a typed dataset record.
        /// </summary>
        /// <param name="vdrTempPayslipPensions">The typed dataset to be updated.</param>
        /// <returns>True if successful.</returns>
        public Boolean UpdateRow(IXVENOR.Datasets.Standard.dstTempPayslipPensions.tblTempPayslipPensionsRow vdrTempPayslipPensions)
        {
            Boolean blnRetValue = true;
            String strProcName = "";
            String strConnString = "";
            Int32 intResult = 0;
            // The parameter helper is used only to fill the update command's parameters.
            IXVENOR.clsDALTempPayslipPensionsParameter objParamHandler = new IXVENOR.clsDALTempPayslipPensionsParameter();
            try
            {
                clsConnection objConnection = new clsConnection();
                blnRetValue = objConnection.GetConnectionString(ref strConnString);
                SqlConnection objConn = new SqlConnection(strConnString);
                SqlCommand cmd = new SqlCommand();

                cmd.CommandType = System.Data.CommandType.StoredProcedure;
                strProcName = "spUpdateTempPayslipPensions";

                cmd.CommandText = strProcName;

                // SetParameter runs in Update mode to fill the parameters for
                // spUpdateTempPayslipPensions from the typed row.
                objParamHandler.SetParameter(ref cmd, vdrTempPayslipPensions, IXVENOR.clsEnum.enmSQLOperation.Update);

                cmd.Connection = objConn;
                objConn.Open();

                // The affected-row count shows whether the procedure changed anything: for example
                // 1 when the row was found and 0 when it was not.
                intResult = cmd.ExecuteNonQuery();
                // An update that matches no row returns false rather than throwing, so a caller
                // that ignores the result never learns of that case.
                if (intResult == 0)
                {
                    blnRetValue = false;
                }

                objConn.Close();
            }
            catch (SqlException err)
            {
                blnRetValue = false;
                throw err;
            }
            catch (Exception err)
            {
                blnRetValue = false;
                throw err;
            }
            return blnRetValue;
        }

        /// <summary>
        /// Updates a row in the database, based on a generic list entity object.
        /// </summary>
        /// <param name="vobjTempPayslipPensions">The list value object to be updated.</param>
        /// <returns>True if successful.</returns>
        public Boolean UpdateRow(IXVENOR.Lists.Table.TempPayslipPensions vobjTempPayslipPensions)
        {
            Boolean blnRetValue = true;
            String strProcName = "";
            String strConnString = "";
            Int32 intResult = 0;
            IXVENOR.clsDALTempPayslipPensionsParameter objParamHandler = new IXVENOR.clsDALTempPayslipPensionsParameter();
            try
            {
                clsConnection objConnection = new clsConnection();
                blnRetValue = objConnection.GetConnectionString(ref strConnString);
                SqlConnection objConn = new SqlConnection(strConnString);
                SqlCommand cmd = new SqlCommand();

                cmd.CommandType = System.Data.CommandType.StoredProcedure;
                strProcName = "spUpdateTempPayslipPensions";

                cmd.CommandText = strProcName;

                // The list object supplies the values instead of a typed row; the procedure and
                // the counting are the same as in the overload above.
                objParamHandler.SetParameter(ref cmd, vobjTempPayslipPensions, IXVENOR.clsEnum.enmSQLOperation.Update);

                cmd.Connection = objConn;
                objConn.Open();

                intResult = cmd.ExecuteNonQuery();
                // As above, zero changed rows gives false and leaves nothing else changed.
                if (intResult == 0)
                {
                    blnRetValue = false;
                }

                objConn.Close();
            }
            catch (SqlException err)
            {
                blnRetValue = false;
                throw err;
            }
            catch (Exception err)
            {
                blnRetValue = false;
                throw err;
            }
            return blnRetValue;
        }

        /// <summary>
        /// Updates a row in the database, based on a typed dataset record.
        /// </summary>
        /// <param name="vdrTempPayslipPensions">The typed dataset to be updated.</param>
        /// <param name="rcnn">Connection object.</param>
        /// <param name="rtrn">Transaction object.</param>
        /// <returns>True if successful.</returns>
        public Boolean UpdateRow(IXVENOR.Datasets.Standard.dstTempPayslipPensions.tblTempPayslipPensionsRow vdrTempPayslipPensions, ref SqlConnection rcnn, ref SqlTransaction rtrn)
        {
            Boolean blnRetValue = true;
            String strProcName = "";
            Int32 intResult = 0;
            IXVENOR.clsDALTempPayslipPensionsParameter objParamHandler = new IXVENOR.clsDALTempPayslipPensionsParameter();
            try
            {
                // Only a command is created; opening and closing rcnn are left to the caller.
                SqlCommand cmd = new SqlCommand();

                cmd.CommandType = System.Data.CommandType.StoredProcedure;
                strProcName = "spUpdateTempPayslipPensions";

                cmd.CommandText = strProcName;

                objParamHandler.SetParameter(ref cmd, vdrTempPayslipPensions, IXVENOR.clsEnum.enmSQLOperation.Update);

                cmd.Connection = rcnn;
                // The transaction must be attached for the command to run on a connection with a
                // pending local transaction; the update becomes permanent only when the caller
                // commits rtrn.
                cmd.Transaction = rtrn;
                intResult = cmd.ExecuteNonQuery();
                // Zero affected rows returns false but does nothing to the transaction; the caller
                // decides whether to continue or roll back.
                if (intResult == 0)
                {
                    blnRetValue = false;
                }
            }
            catch (SqlException)
            {
                blnRetValue = false;
                // throw with no operand rethrows the same exception with its original stack trace.
                throw;
            }
            catch (Exception)
            {
                blnRetValue = false;
                throw;
            }
            return blnRetValue;
        }

        /// <summary>
        /// Updates a row in the database, based on a generic list entity object.
        /// </summary>
        /// <param name="vobjTempPayslipPensions">The list value object to be updated.</param>
        /// <param name="rcnn">Connection object.</param>
        /// <param name="rtrn">Transaction object.</param>
        /// <returns>True if successful.</returns>
        public Boolean UpdateRow(IXVENOR.Lists.Table.TempPayslipPensions vobjTempPayslipPensions, ref SqlConnection rcnn, ref SqlTransaction rtrn)
        {
            Boolean blnRetValue = true;
            String strProcName = "";
            Int32 intResult = 0;
            IXVENOR.clsDALTempPayslipPensionsParameter objParamHandler = new IXVENOR.clsDALTempPayslipPensionsParameter();
            try
            {
                SqlCommand cmd = new SqlCommand();

                cmd.CommandType = System.Data.CommandType.StoredProcedure;
                strProcName = "spUpdateTempPayslipPensions";

                cmd.CommandText = strProcName;

                // Parameters come from the list object in Update mode; everything else matches the
                // typed-row transactional overload.
                objParamHandler.SetParameter(ref cmd, vobjTempPayslipPensions, IXVENOR.clsEnum.enmSQLOperation.Update);

                cmd.Connection = rcnn;
                cmd.Transaction = rtrn;
                // The change is made inside the caller's transaction, so it is kept only if that
                // transaction commits.
                intResult = cmd.ExecuteNonQuery();
                if (intResult == 0)
                {
                    blnRetValue = false;
                }
            }
            catch (SqlException)
            {
                blnRetValue = false;
                // The exception is rethrown unchanged, and any rollback is left to the caller that
                // owns rtrn.
                throw;
            }
            catch (Exception)
            {
                blnRetValue = false;
                throw;
            }
            return blnRetValue;
        }

        /// <summary>
        /// Select by the foreign key by parameter into a typed dataset.
        /// </summary>
        /// <param name="vintFK">The foreign key identifier.</param>
        /// <param name="rdtTempPayslipPensions">A dataset of tblTempPayslipPensions row records.</param>
        /// <returns>True if successful.</returns>
        public Boolean SelectByFKUser(Int32 vintFK, ref IXVENOR.Datasets.Standard.dstTempPayslipPensions.tblTempPayslipPensionsDataTable rdtTempPayslipPensions)
        {
            Boolean blnRetValue = true;
            String strProcName = "";
            String strConnString = "";
            try
            {
                clsConnection objConnection = new clsConnection();
                blnRetValue = objConnection.GetConnectionString(ref strConnString);
                SqlConnection objConn = new SqlConnection(strConnString);
                SqlCommand cmd = new SqlCommand();


                cmd.CommandType = System.Data.CommandType.StoredProcedure;

                // The user key goes to spSelectByFKForTempPayslipPensionsByUser as @lngFK. The Pay
                // and Employee variants send their key under the same parameter name to their own
                // procedures.
                strProcName = "spSelectByFKForTempPayslipPensionsByUser";

                cmd.CommandText = strProcName;
                cmd.Parameters.Add("@lngFK", System.Data.SqlDbType.Int).Value = vintFK;

                cmd.Connection = objConn;
                objConn.Open();
                // Every row the procedure returns for this key is loaded, so the table can end up
                // with many rows. For example, a key with 3 matching rows and an empty table
                // passed in gives Count 3 and true.
                rdtTempPayslipPensions.Load(cmd.ExecuteReader());
                if (rdtTempPayslipPensions.Rows.Count == 0)
                {
                    blnRetValue = false;
                }
                objConn.Close();
            }
            catch (SqlException err)
            {
                blnRetValue = false;
                throw err;
            }
            catch (Exception err)
            {
                System.Data.DataRow[] dRows = rdtTempPayslipPensions.GetErrors();
                blnRetValue = false;
                throw err;
            }
            return blnRetValue;
        }

        /// <summary>
        /// Select by the foreign key by parameter into a typed dataset.
        /// </summary>
        /// <param name="vintFK">The foreign key identifier.</param>
        /// <param name="rdtTempPayslipPensions">A dataset of tblTempPayslipPensions row records.</param>
        /// <returns>True if successful.</returns>
        public Boolean SelectByFKPay(Int32 vintFK, ref IXVENOR.Datasets.Standard.dstTempPayslipPensions.tblTempPayslipPensionsDataTable rdtTempPayslipPensions)
        {
            Boolean blnRetValue = true;
            String strProcName = "";
            String strConnString = "";
            try
            {
                clsConnection objConnection = new clsConnection();
                blnRetValue = objConnection.GetConnectionString(ref strConnString);
                SqlConnection objConn = new SqlConnection(strConnString);
                SqlCommand cmd = new SqlCommand();


                cmd.CommandType = System.Data.CommandType.StoredProcedure;

                // Only the procedure name differs from SelectByFKUser; the key is still sent as
                // @lngFK.
                strProcName = "spSelectByFKForTempPayslipPensionsByPay";

                cmd.CommandText = strProcName;
                cmd.Parameters.Add("@lngFK", System.Data.SqlDbType.Int).Value = vintFK;

                cmd.Connection = objConn;
                objConn.Open();
                // All rows for the pay key are added to the caller's table, with the same Count
                // rule for the result.
                rdtTempPayslipPensions.Load(cmd.ExecuteReader());
                if (rdtTempPayslipPensions.Rows.Count == 0)
                {
                    blnRetValue = false;
                }
                objConn.Close();
            }
            catch (SqlException err)
            {
                blnRetValue = false;
                throw err;
            }
            catch (Exception err)
            {
                System.Data.DataRow[] dRows = rdtTempPayslipPensions.GetErrors();
                blnRetValue = false;
                throw err;
            }
            return blnRetValue;
        }

        /// <summary>
        /// Select by the foreign key by parameter into a typed dataset.
        /// </summary>
        /// <param name="vintFK">The foreign key identifier.</param>
        /// <param name="rdtTempPayslipPensions">A dataset of tblTempPayslipPensions row records.</param>
        /// <returns>True if successful.</returns>
        public Boolean SelectByFKEmployee(Int32 vintFK, ref IXVENOR.Datasets.Standard.dstTempPayslipPensions.tblTempPayslipPensionsDataTable rdtTempPayslipPensions)
        {
            Boolean blnRetValue = true;
            String strProcName = "";
            String strConnString = "";
            try
            {
                clsConnection objConnection = new clsConnection();
                blnRetValue = objConnection.GetConnectionString(ref strConnString);
                SqlConnection objConn = new SqlConnection(strConnString);
                SqlCommand cmd = new SqlCommand();


                cmd.CommandType = System.Data.CommandType.StoredProcedure;

                // Only the procedure name differs from the other foreign-key selects; the key is
                // still sent as @lngFK.
                strProcName = "spSelectByFKForTempPayslipPensionsByEmployee";

                cmd.CommandText = strProcName;
                cmd.Parameters.Add("@lngFK", System.Data.SqlDbType.Int).Value = vintFK;

                cmd.Connection = objConn;
                objConn.Open();
                // All rows for the employee key are loaded, and false results only when the table
                // is still empty afterwards.
                rdtTempPayslipPensions.Load(cmd.ExecuteReader());
                if (rdtTempPayslipPensions.Rows.Count == 0)
                {
                    blnRetValue = false;
                }
                objConn.Close();
            }
            catch (SqlException err)
            {
                blnRetValue = false;
                throw err;
            }
            catch (Exception err)
            {
                System.Data.DataRow[] dRows = rdtTempPayslipPensions.GetErrors();
                blnRetValue = false;
                throw err;
            }
            return blnRetValue;
        }

        /// <summary>
        /// Populates a list of tblTempPayslipPensions records.
        /// </summary>
        /// <param name="vintFK">The foreign key identifier.</param>
        /// <param name="rlsTempPayslipPensions">A list of tblTempPayslipPensions records.</param>
        /// <returns>True if successful.</returns>
        public Boolean SelectByFKUser(Int32 vintFK, ref List<IXVENOR.Lists.Table.TempPayslipPensions> rlsTempPayslipPensions)
        {
            Boolean blnRetValue = true;
            String strProcName = "";
            String strConnString = "";
            try
            {
                clsConnection objConnection = new clsConnection();
                blnRetValue = objConnection.GetConnectionString(ref strConnString);
                SqlConnection objConn = new SqlConnection(strConnString);
                SqlCommand cmd = new SqlCommand();


                cmd.CommandType = System.Data.CommandType.StoredProcedure;

                // This list variant uses the same user-key procedure as the table overload.
                strProcName = "spSelectByFKForTempPayslipPensionsByUser";

                cmd.CommandText = strProcName;
                cmd.Parameters.Add("@lngFK", System.Data.SqlDbType.Int).Value = vintFK;

                cmd.Connection = objConn;
                objConn.Open();
                // Each row for the user key becomes one TempPayslipPensions entry appended to the
                // caller's list.
                this.PopulateList(ref cmd, ref rlsTempPayslipPensions);
                // As in SelectRow, entries already in the list count, so only an empty list gives
                // false.
                if (rlsTempPayslipPensions.Count == 0)
                {
                    blnRetValue = false;
                }
                objConn.Close();
            }
            catch (SqlException err)
            {
                blnRetValue = false;
                throw err;
            }
            catch (Exception err)
            {
                blnRetValue = false;
                throw err;
            }
            return blnRetValue;
        }

        /// <summary>
        /// Populates a list of tblTempPayslipPensions records.
        /// </summary>
        /// <param name="vintFK">The foreign key identifier.</param>
        /// <param name="rlsTempPayslipPensions">A list of tblTempPayslipPensions records.</param>
        /// <returns>True if successful.</returns>
        public Boolean SelectByFKPay(Int32 vintFK, ref List<IXVENOR.Lists.Table.TempPayslipPensions> rlsTempPayslipPensions)
        {
            Boolean blnRetValue = true;
            String strProcName = "";
            String strConnString = "";
            try
            {
                clsConnection objConnection = new clsConnection();
                blnRetValue = objConnection.GetConnectionString(ref strConnString);
                SqlConnection objConn = new SqlConnection(strConnString);
                SqlCommand cmd = new SqlCommand();


                cmd.CommandType = System.Data.CommandType.StoredProcedure;

                // This list variant uses the pay-key procedure with the key as @lngFK.
                strProcName = "spSelectByFKForTempPayslipPensionsByPay";

                cmd.CommandText = strProcName;
                cmd.Parameters.Add("@lngFK", System.Data.SqlDbType.Int).Value = vintFK;

                cmd.Connection = objConn;
                objConn.Open();
                // Rows for the pay key are appended after any existing entries.
                this.PopulateList(ref cmd, ref rlsTempPayslipPensions);
                if (rlsTempPayslipPensions.Count == 0)
                {
                    blnRetValue = false;
                }
                objConn.Close();
            }
            catch (SqlException err)
            {
                blnRetValue = false;
                throw err;
            }
            catch (Exception err)
            {
                blnRetValue = false;
                throw err;
            }
            return blnRetValue;
        }

        /// <summary>
        /// Populates a list of tblTempPayslipPensions records.
        /// </summary>
        /// <param name="vintFK">The foreign key identifier.</param>
        /// <param name="rlsTempPayslipPensions">A list of tblTempPayslipPensions records.</param>
        /// <returns>True if successful.</returns>
        public Boolean SelectByFKEmployee(Int32 vintFK, ref List<IXVENOR.Lists.Table.TempPayslipPensions> rlsTempPayslipPensions)
        {
            Boolean blnRetValue = true;
            String strProcName = "";
            String strConnString = "";
            try
            {
                clsConnection objConnection = new clsConnection();
                blnRetValue = objConnection.GetConnectionString(ref strConnString);
                SqlConnection objConn = new SqlConnection(strConnString);
                SqlCommand cmd = new SqlCommand();


                cmd.CommandType = System.Data.CommandType.StoredProcedure;

                // This list variant uses the employee-key procedure with the key as @lngFK.
                strProcName = "spSelectByFKForTempPayslipPensionsByEmployee";

                cmd.CommandText = strProcName;
                cmd.Parameters.Add("@lngFK", System.Data.SqlDbType.Int).Value = vintFK;

                cmd.Connection = objConn;
                objConn.Open();
                // Rows for the employee key are appended after any existing entries;
                // PopulateList's result is not checked.
                this.PopulateList(ref cmd, ref rlsTempPayslipPensions);
                if (rlsTempPayslipPensions.Count == 0)
                {
                    blnRetValue = false;
                }
                objConn.Close();
            }
            catch (SqlException err)
            {
                blnRetValue = false;
                throw err;
            }
            catch (Exception err)
            {
                blnRetValue = false;
                throw err;
            }
            return blnRetValue;
        }

        /// <summary>
        /// Deletes rows selected by the foreign key.
        /// </summary>
        /// <param name="vintFK">The foreign key identifier.</param>
        /// <returns>True if successful.</returns>
        public Boolean DeleteByFKUser(Int32 vintFK)
        {
            Boolean blnRetValue = true;
            String strProcName = "";
            String strConnString = "";
            Int32 intResult = 0;
            try
            {
                clsConnection objConnection = new clsConnection();
                blnRetValue = objConnection.GetConnectionString(ref strConnString);
                SqlConnection objConn = new SqlConnection(strConnString);
                SqlCommand cmd = new SqlCommand();

                cmd.CommandType = System.Data.CommandType.StoredProcedure;

                // This removes every row the procedure ties to the given user key, which can be
                // several in one call.
                strProcName = "spDeleteByFKForTempPayslipPensionsByUser";

                cmd.CommandText = strProcName;
                cmd.Parameters.Add("@lngFK", System.Data.SqlDbType.Int).Value = vintFK;

                cmd.Connection = objConn;
                objConn.Open();
                // intResult is the total number of rows removed, for example 5 when the key had 5
                // rows.
                intResult = cmd.ExecuteNonQuery();
                // Zero means the key had no rows, and false is returned rather than an exception.
                if (intResult == 0)
                {
                    blnRetValue = false;
                }
                objConn.Close();
            }
            catch (SqlException err)
            {
                blnRetValue = false;
                throw err;
            }
            catch (Exception err)
            {
                blnRetValue = false;
                throw err;
            }
            return blnRetValue;
        }

        /// <summary>
        /// Deletes rows selected by the foreign key.
        /// </summary>
        /// <param name="vintFK">The foreign key identifier.</param>
        /// <returns>True if successful.</returns>
        public Boolean DeleteByFKPay(Int32 vintFK)
        {
            Boolean blnRetValue = true;
            String strProcName = "";
            String strConnString = "";
            Int32 intResult = 0;
            try
            {
                clsConnection objConnection = new clsConnection();
                blnRetValue = objConnection.GetConnectionString(ref strConnString);
                SqlConnection objConn = new SqlConnection(strConnString);
                SqlCommand cmd = new SqlCommand();

                cmd.CommandType = System.Data.CommandType.StoredProcedure;

                // This deletes by the pay key, with the same @lngFK parameter as the user-key
                // delete.
                strProcName = "spDeleteByFKForTempPayslipPensionsByPay";

                cmd.CommandText = strProcName;
                cmd.Parameters.Add("@lngFK", System.Data.SqlDbType.Int).Value = vintFK;

                cmd.Connection = objConn;
                objConn.Open();
                // The count covers all rows removed for that pay key.
                intResult = cmd.ExecuteNonQuery();
                if (intResult == 0)
                {
                    blnRetValue = false;
                }
                objConn.Close();
            }
            catch (SqlException err)
            {
                blnRetValue = false;
                throw err;
            }
            catch (Exception err)
            {
                blnRetValue = false;
                throw err;
            }
            return blnRetValue;
        }

        /// <summary>
        /// Deletes rows selected by the foreign key.
        /// </summary>
        /// <param name="vintFK">The foreign key identifier.</param>
        /// <returns>True if successful.</returns>
        public Boolean DeleteByFKEmployee(Int32 vintFK)
        {
            Boolean blnRetValue = true;
            String strProcName = "";
            String strConnString = "";
            Int32 intResult = 0;
            try
            {
                clsConnection objConnection = new clsConnection();
                blnRetValue = objConnection.GetConnectionString(ref strConnString);
                SqlConnection objConn = new SqlConnection(strConnString);
                SqlCommand cmd = new SqlCommand();

                cmd.CommandType = System.Data.CommandType.StoredProcedure;

                // This deletes by the employee key, with the same @lngFK parameter as the other
                // foreign-key deletes.
                strProcName = "spDeleteByFKForTempPayslipPensionsByEmployee";

                cmd.CommandText = strProcName;
                cmd.Parameters.Add("@lngFK", System.Data.SqlDbType.Int).Value = vintFK;

                cmd.Connection = objConn;
                objConn.Open();
                // The count covers all rows removed for that employee key; -1 would mean the
                // procedure suppressed row counts.
                intResult = cmd.ExecuteNonQuery();
                if (intResult == 0)
                {
                    blnRetValue = false;
                }
                // The connection is closed only on the normal path, after the count has been read.
                objConn.Close();
            }
            catch (SqlException err)
            {
                blnRetValue = false;
                throw err;
            }
            catch (Exception err)
            {
                blnRetValue = false;
                throw err;
            }
            return blnRetValue;
        }

    }
}
