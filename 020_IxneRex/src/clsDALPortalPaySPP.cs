/*
 * Runs each read, insert, update and delete for PortalPaySPP rows by calling a fixed stored
 * procedure by name and passing at most one integer key parameter, or the parameters filled from a
 * typed row. Most methods get a connection string from clsConnection, open their own connection
 * inside a using block and close it before returning. The InsertRow and UpdateRow overloads that
 * take a connection and transaction instead run on the caller's open connection, so several writes
 * can share one transaction. Reads load into a typed table the caller supplies by reference, and
 * the Boolean result reports whether anything was found or changed. Errors are never reported as
 * false; every exception is rethrown to the caller.
 */
using System;
using System.Data;
using System.Data.SqlClient;
using IxneRex.Datasets.Standard;

namespace IxneRex {
    /// <summary>
    /// Holds no fields, so an instance carries no state between calls and each method builds its
    /// own connection and command.
    /// </summary>
    public class clsDALPortalPaySPP {
        #region database METHODS

        /// <summary>
        /// Select the requested row from the database
        /// </summary>
        /// <param name="vintPK">The primary value of the row that is to be 
        /// selected</param>
        /// <param name="rdtPortalPaySPP">A reference to a datatable in 
        /// which the data will be stored</param>
        /// <returns>Successful</returns>
        /// <remarks></remarks>
        public Boolean SelectRow(int vintPK, 
                    ref dstPortalPaySPP.tblPortalPaySPPDataTable rdtPortalPaySPP) {
            // Starts as true and can only be lowered: by the connection-string lookup or by an
            // empty table after the load.
            Boolean fblnblnResult = true;
            String fstrSQLStatement = "";
            String fstrConnectionString = "";

           try {
                clsConnection fobjclsConnection = new clsConnection();
                // GetConnectionString fills the string through the ref argument and its flag
                // becomes the provisional result; a false flag does not stop the method, and
                // because later steps only ever set false, that false is what gets returned even
                // if rows load.
                fblnblnResult = fobjclsConnection.GetConnectionString(ref fstrConnectionString);
                // The using block disposes the connection even when Open, ExecuteReader or Load
                // throws, so no connection is left open on the error path.
                using (SqlConnection fcnnSqlConnection = new SqlConnection(fstrConnectionString)) {
                SqlCommand fcmdCommand = new SqlCommand();
                fcmdCommand.CommandType = CommandType.StoredProcedure;
                fstrSQLStatement = "spSelect1PortalPaySPP";
                fcmdCommand.CommandText = fstrSQLStatement;
                // The procedure expects an Int parameter named @lngPK; the name must match the
                // procedure's declaration or the call fails with a SqlException.
                fcmdCommand.Parameters.Add("@lngPK", SqlDbType.Int).Value = vintPK;
                fcmdCommand.Connection = fcnnSqlConnection;
                fcnnSqlConnection.Open();
                // Load adds to whatever the caller's table already holds, merging by primary key
                // where the table defines one, so clear the table first if only this query's rows
                // are wanted.
                rdtPortalPaySPP.Load(fcmdCommand.ExecuteReader());
                // The count covers every row in the table after the load, not only those just
                // read, so a table that already had rows yields true even when the key matched
                // nothing.
                if ((rdtPortalPaySPP.Rows.Count == 0)) {
                    fblnblnResult = false;
                }
                // Closing here is redundant with the using dispose but harmless; nothing else runs
                // on the connection afterwards.
                fcnnSqlConnection.Close();
                }

            } catch (SqlException ex) {
                // Setting false has no effect on what the caller sees, because the rethrow leaves
                // the method; callers must catch exceptions to detect database or connection
                // failures.
                fblnblnResult = false;
                throw ex;

            } catch (Exception ex) {
                fblnblnResult = false;
                throw ex;

            }
            // Example: key 7 with one matching row and an empty table beforehand gives a count of
            // 1, so true is returned.
            return fblnblnResult;
        }

        /// <summary>
        /// Select all the rows from the database
        /// </summary>
        /// <param name="rdtPortalPaySPP">A reference to a datatable in 
        /// which the data will be stored</param>
        /// <returns>Successful</returns>
        /// <remarks></remarks>
        public Boolean SelectRows( ref dstPortalPaySPP.tblPortalPaySPPDataTable rdtPortalPaySPP) {
            // Same steps as SelectRow but with no parameter, so the procedure decides which rows
            // make up "all".
            Boolean fblnResult = true;
            String fstrSQLStatement = "";
            String fstrConnectionString = "";

           try {
                clsConnection fobjclsConnection = new clsConnection();
                fblnResult = fobjclsConnection.GetConnectionString(ref fstrConnectionString);
                using (SqlConnection fcnnSqlConnection = new SqlConnection(fstrConnectionString)) {
                SqlCommand fcmdCommand = new SqlCommand();
                fcmdCommand.CommandType = CommandType.StoredProcedure;
                fstrSQLStatement = "spSelectAllPortalPaySPP";
                fcmdCommand.CommandText = fstrSQLStatement;
                fcmdCommand.Connection = fcnnSqlConnection;
                fcnnSqlConnection.Open();
                // Each call appends to the caller's table; calling twice without clearing can
                // duplicate rows unless the table has a primary key to merge on.
                rdtPortalPaySPP.Load(fcmdCommand.ExecuteReader());
                // An empty result from the procedure and an empty table beforehand give false,
                // which is not an error.
                if ((rdtPortalPaySPP.Rows.Count == 0)) {
                    fblnResult = false;
                }
                fcnnSqlConnection.Close();
                }

            } catch (SqlException ex) {
                fblnResult = false;
                throw ex;

            } catch (Exception ex) {
                fblnResult = false;
                throw ex;

            }
            return fblnResult;
        }

        /// <summary>
        /// delete the requested row from the database
        /// </summary>
        /// <param name="vintPK">The primary key of the row that is to be 
        /// deleted</param>
        /// <returns>Successful</returns>
        /// <remarks></remarks>
        public Boolean DeleteRow(int vintPK) {
            // Removes the row whose key equals vintPK and reports false when nothing was removed,
            // for example when the key does not exist.
            Boolean fblnResult = true;
            String fstrSQLStatement = "";
            String fstrConnectionString = "";
            Int32 fintRowCount = 0;

            try {
                clsConnection fobjclsConnection = new clsConnection();
                fblnResult = fobjclsConnection.GetConnectionString(ref fstrConnectionString);
                using (SqlConnection fcnnSqlConnection = new SqlConnection(fstrConnectionString)) {
                SqlCommand fcmdCommand = new SqlCommand();
                fcmdCommand.CommandType = CommandType.StoredProcedure;
                fstrSQLStatement = "spDelete1PortalPaySPP";
                fcmdCommand.CommandText = fstrSQLStatement;
                fcmdCommand.Parameters.Add("@lngPK", SqlDbType.Int).Value = vintPK;
                fcmdCommand.Connection = fcnnSqlConnection;
                fcnnSqlConnection.Open();
                // ExecuteNonQuery returns the rows affected as reported by the procedure;
                // SqlClient returns -1 when the procedure suppresses row counts, which this test
                // treats as success.
                fintRowCount = fcmdCommand.ExecuteNonQuery();
                // Only an exact count of zero lowers the result; deleting one row gives 1, so the
                // provisional result stands.
                if ((fintRowCount == 0)) {
                    fblnResult = false;
                }
                fcnnSqlConnection.Close();
                }

            } catch (SqlException ex) {
                fblnResult = false;
                throw ex;

            } catch (Exception ex) {
                fblnResult = false;
                throw ex;

            }
            return fblnResult;
        }

        /// <summary>
        /// delete the requested rows from the database
        /// </summary>
        /// <returns>Successful</returns>
        /// <remarks></remarks>
        public Boolean DeleteRows( ) {
            // Calls the delete-all procedure with no parameters; the scope of what it deletes is
            // decided by the procedure.
            Boolean fblnResult = true;
            String fstrSQLStatement = "";
            String fstrConnectionString = "";
            Int32 fintRowCount = 0;

            try {
                clsConnection fobjclsConnection = new clsConnection();
                fblnResult = fobjclsConnection.GetConnectionString(ref fstrConnectionString);
                using (SqlConnection fcnnSqlConnection = new SqlConnection(fstrConnectionString)) {
                SqlCommand fcmdCommand = new SqlCommand();
                fcmdCommand.CommandType = CommandType.StoredProcedure;
                fstrSQLStatement = "spDeleteAllPortalPaySPP";
                fcmdCommand.CommandText = fstrSQLStatement;
                fcmdCommand.Connection = fcnnSqlConnection;
                fcnnSqlConnection.Open();
                fintRowCount = fcmdCommand.ExecuteNonQuery();
                // Running this against an already empty table affects zero rows and returns false
                // even though nothing went wrong.
                if ((fintRowCount == 0)) {
                    fblnResult = false;
                }
                fcnnSqlConnection.Close();
                }

            } catch (SqlException ex) {
                fblnResult = false;
                throw ex;

            } catch (Exception ex) {
                fblnResult = false;
                throw ex;

            }
            return fblnResult;
        }

        /// <summary>
        /// Insert the values for one row into the database
        /// </summary>
        /// <param name="vdrPortalPaySPP">A reference to a data row 
        /// containing the data to be inserted</param>
        /// <param name="rintPKRowJustInserted">Receives the primary key of the inserted row.</param>
        /// <returns>Successful</returns>
        /// <remarks></remarks>
        public Boolean InsertRow(
            dstPortalPaySPP.tblPortalPaySPPRow vdrPortalPaySPP,
            ref Int32 rintPKRowJustInserted) {
            // Here the result only reflects the connection-string lookup, because no row-count
            // check follows the insert.
            Boolean fblnResult = true;
            String fstrSQLStatement = "";
            String fstrConnectionString = "";
            // The parameter helper is created before the try block and is used for one call only.
            clsDALPortalPaySPPParameter fobjclsDALParameter = new clsDALPortalPaySPPParameter();

            try {
                clsConnection fobjclsConnection = new clsConnection();
                fblnResult = fobjclsConnection.GetConnectionString(ref fstrConnectionString);
                using (SqlConnection fcnnSqlConnection = new SqlConnection(fstrConnectionString)) {
                SqlCommand fcmdCommand = new SqlCommand();
                fcmdCommand.CommandType = CommandType.StoredProcedure;
                fstrSQLStatement = "spInsertPortalPaySPP";
                fcmdCommand.CommandText = fstrSQLStatement;
                // The helper is relied on to add the procedure's parameters from the row for an
                // insert; the row is only read, never written back, so any key the database
                // assigns reaches the caller solely through rintPKRowJustInserted.
                fobjclsDALParameter.SetParameter(ref fcmdCommand, vdrPortalPaySPP,
                                                 clsEnum.enmSQLOperation.Insert);
                fcmdCommand.Connection = fcnnSqlConnection;
                fcnnSqlConnection.Open();
                // ExecuteScalar returns the first column of the first row the procedure selects;
                // that value must be a boxed Int32, otherwise the unboxing cast throws (for a null
                // or a decimal, for example) and the exception is rethrown.
                rintPKRowJustInserted = (Int32)fcmdCommand.ExecuteScalar();
                // The out key is assigned before Close, so once the scalar is read the caller's
                // variable holds the new key even though the method ends afterwards.
                fcnnSqlConnection.Close();
                }

            } catch (SqlException ex) {
                fblnResult = false;
                throw ex;

            } catch (Exception ex) {
                fblnResult = false;
                throw ex;

            }
            return fblnResult;
        }

        /// <summary>
        /// Insert the values for one row into the database
        /// </summary>
        /// <param name="vdrPortalPaySPP">A reference to a data row 
        /// containing the data to be inserted</param>
        /// <param name="rintPKRowJustInserted">Receives the primary key of the inserted row.</param>
        /// <param name="rcnn">The open connection to use.</param>
        /// <param name="rtrn">The transaction to run the command in.</param>
        /// <returns>Successful</returns>
        /// <remarks></remarks>
        public Boolean InsertRow(
            dstPortalPaySPP.tblPortalPaySPPRow vdrPortalPaySPP,
            ref Int32 rintPKRowJustInserted, ref SqlConnection rcnn, ref SqlTransaction rtrn) {
            // Runs the same insert on the caller's connection and transaction; the connection must
            // already be open, and this method neither opens, closes, commits nor rolls back,
            // leaving all of that to the caller.
            Boolean fblnResult = true;
            String fstrSQLStatement = "";
            clsDALPortalPaySPPParameter fobjclsDALParameter = new clsDALPortalPaySPPParameter();

            try {
                SqlCommand fcmdCommand = new SqlCommand();
                fcmdCommand.CommandType = CommandType.StoredProcedure;
                fstrSQLStatement = "spInsertPortalPaySPP";
                fcmdCommand.CommandText = fstrSQLStatement;
                fobjclsDALParameter.SetParameter(ref fcmdCommand, vdrPortalPaySPP,
                                                 clsEnum.enmSQLOperation.Insert);
                fcmdCommand.Connection = rcnn;
                // SqlClient requires the command's Transaction to be the connection's pending
                // local transaction when one exists; a mismatch or a null here while a transaction
                // is open throws.
                fcmdCommand.Transaction = rtrn;
                // A failure leaves the transaction open and undecided; the exception reaches the
                // caller, which must roll back.
                rintPKRowJustInserted = (Int32)fcmdCommand.ExecuteScalar();

            } catch (SqlException ex) {
                fblnResult = false;
                throw ex;

            } catch (Exception ex) {
                fblnResult = false;
                throw ex;

            }
            // Returns true whenever no exception occurs, because this overload never consults the
            // connection-string flag.
            return fblnResult;
        }

        /// <summary>
        /// Update the values for one row into the database
        /// </summary>
        /// <param name="vdrPortalPaySPP">A reference to a data row 
        /// containing the data to be updated</param>
        /// <returns>Successful</returns>
        /// <remarks></remarks>
        public Boolean UpdateRow(
            dstPortalPaySPP.tblPortalPaySPPRow vdrPortalPaySPP) {
            // Writes the row's values through the update procedure and reports false when no row
            // was changed.
            Boolean fblnResult = true;
            String fstrSQLStatement = "";
            String fstrConnectionString = "";
            System.Int32 fintRowCount = 0;
            clsDALPortalPaySPPParameter fobjclsDALParameter = new clsDALPortalPaySPPParameter();

            try {
                clsConnection fobjclsConnection = new clsConnection();
                fblnResult = fobjclsConnection.GetConnectionString(ref fstrConnectionString);
                using (SqlConnection fcnnSqlConnection = new SqlConnection(fstrConnectionString)) {
                SqlCommand fcmdCommand = new SqlCommand();
                fcmdCommand.CommandType = CommandType.StoredProcedure;
                fstrSQLStatement = "spUpdatePortalPaySPP";
                fcmdCommand.CommandText = fstrSQLStatement;
                // The helper receives the Update operation, so it may add a different parameter
                // set than for an insert, such as one carrying the row's key.
                fobjclsDALParameter.SetParameter(ref fcmdCommand, vdrPortalPaySPP,
                                                 clsEnum.enmSQLOperation.Update);
                fcmdCommand.Connection = fcnnSqlConnection;
                fcnnSqlConnection.Open();
                fintRowCount = fcmdCommand.ExecuteNonQuery();
                // A zero count usually means no stored row matched the key taken from the row; the
                // method returns false rather than throwing.
                if ((fintRowCount == 0)) {
                    fblnResult = false;
                }
                fcnnSqlConnection.Close();
                }

            } catch (SqlException ex) {
                fblnResult = false;
                throw ex;

            } catch (Exception ex) {
                fblnResult = false;
                throw ex;

            }
            return fblnResult;
        }

        /// <summary>
        /// Update the values for one row into the database
        /// </summary>
        /// <param name="vdrPortalPaySPP">A reference to a data row 
        /// containing the data to be updated</param>
        /// <param name="rcnn">The open connection to use.</param>
        /// <param name="rtrn">The transaction to run the command in.</param>
        /// <returns>Successful</returns>
        /// <remarks></remarks>
        public Boolean UpdateRow(
            dstPortalPaySPP.tblPortalPaySPPRow vdrPortalPaySPP,
            ref SqlConnection rcnn, ref SqlTransaction rtrn) {
            // Same update as above but on the caller's open connection and transaction, with no
            // opening or closing here.
            Boolean fblnResult = true;
            String fstrSQLStatement = "";
            System.Int32 fintRowCount = 0;
            clsDALPortalPaySPPParameter fobjclsDALParameter = new clsDALPortalPaySPPParameter();

            try {
                SqlCommand fcmdCommand = new SqlCommand();
                fcmdCommand.CommandType = CommandType.StoredProcedure;
                fstrSQLStatement = "spUpdatePortalPaySPP";
                fcmdCommand.CommandText = fstrSQLStatement;
                fobjclsDALParameter.SetParameter(ref fcmdCommand, vdrPortalPaySPP,
                                                 clsEnum.enmSQLOperation.Update);
                fcmdCommand.Connection = rcnn;
                fcmdCommand.Transaction = rtrn;
                // The affected-row count comes back within the transaction, so a true result only
                // means the change is pending until the caller commits.
                fintRowCount = fcmdCommand.ExecuteNonQuery();
                if ((fintRowCount == 0)) {
                    fblnResult = false;
                }
            } catch (SqlException) {
                fblnResult = false;
                // Rethrows the caught exception unchanged, so the caller sees the original error
                // and can roll back the shared transaction.
                throw;

            } catch (Exception) {
                fblnResult = false;
                throw;

            }
            return fblnResult;
        }

        /// <summary>
        /// Select the requested rows from the database
        /// </summary>
        /// <param name="vintFK">The foreign key value of the rows that are to be 
        /// selected</param>
        /// <param name="rdtPortalPaySPP">A reference to a datatable in 
        /// which the data will be stored</param>
        /// <returns>Successful</returns>
        /// <remarks></remarks>
        public Boolean SelectByFKPay(int vintFK, 
                            ref dstPortalPaySPP.tblPortalPaySPPDataTable rdtPortalPaySPP) {
            // Fills the caller's table with every row whose foreign key matches vintFK; several
            // rows can match, unlike the single-key select.
            Boolean fblnblnResult = true;
            String fstrSQLStatement = "";
            String fstrConnectionString = "";

           try {
                clsConnection fobjclsConnection = new clsConnection();
                fblnblnResult = fobjclsConnection.GetConnectionString(ref fstrConnectionString);
                using (SqlConnection fcnnSqlConnection = new SqlConnection(fstrConnectionString)) {
                SqlCommand fcmdCommand = new SqlCommand();
                fcmdCommand.CommandType = CommandType.StoredProcedure;
                fstrSQLStatement = "spSelectByFKForPortalPaySPPByPay";
                fcmdCommand.CommandText = fstrSQLStatement;
                // The foreign key goes in as @lngFK, a different parameter name from the @lngPK
                // used for primary-key lookups.
                fcmdCommand.Parameters.Add("@lngFK", SqlDbType.Int).Value = vintFK;
                fcmdCommand.Connection = fcnnSqlConnection;
                fcnnSqlConnection.Open();
                rdtPortalPaySPP.Load(fcmdCommand.ExecuteReader());
                // False means the table is still empty after loading, for example when no rows
                // reference this foreign key and the table started empty.
                if ((rdtPortalPaySPP.Rows.Count == 0)) {
                    fblnblnResult = false;
                }
                fcnnSqlConnection.Close();
                }

            } catch (SqlException ex) {
                fblnblnResult = false;
                throw ex;

            } catch (Exception ex) {
                fblnblnResult = false;
                throw ex;

            }
            return fblnblnResult;
        }

        /// <summary>
        /// Select the requested rows from the database
        /// </summary>
        /// <param name="vintWFK">The foreign key value of the rows that are to be 
        /// selected</param>
        /// <param name="rdtPortalPaySPP">A reference to a datatable in 
        /// which the data will be stored</param>
        /// <returns>Successful</returns>
        /// <remarks></remarks>
        public Boolean SelectByWFKPay(int vintWFK, 
                            ref dstPortalPaySPP.tblPortalPaySPPDataTable rdtPortalPaySPP) {
            // Same loading pattern as SelectByFKPay but through a different procedure whose single
            // Int parameter is named @lngWFK.
            Boolean fblnblnResult = true;
            String fstrSQLStatement = "";
            String fstrConnectionString = "";

           try {
                clsConnection fobjclsConnection = new clsConnection();
                fblnblnResult = fobjclsConnection.GetConnectionString(ref fstrConnectionString);
                using (SqlConnection fcnnSqlConnection = new SqlConnection(fstrConnectionString)) {
                SqlCommand fcmdCommand = new SqlCommand();
                fcmdCommand.CommandType = CommandType.StoredProcedure;
                fstrSQLStatement = "spSelectByWFKForPortalPaySPPByPortalPay";
                fcmdCommand.CommandText = fstrSQLStatement;
                // The value is passed as given; zero or a negative key is not rejected here and
                // simply yields whatever the procedure returns.
                fcmdCommand.Parameters.Add("@lngWFK", SqlDbType.Int).Value = vintWFK;
                fcmdCommand.Connection = fcnnSqlConnection;
                fcnnSqlConnection.Open();
                rdtPortalPaySPP.Load(fcmdCommand.ExecuteReader());
                // As with the other selects, rows the caller's table held before the load count
                // towards a true result.
                if ((rdtPortalPaySPP.Rows.Count == 0)) {
                    fblnblnResult = false;
                }
                fcnnSqlConnection.Close();
                }

            } catch (SqlException ex) {
                fblnblnResult = false;
                throw ex;

            } catch (Exception ex) {
                fblnblnResult = false;
                throw ex;

            }
            return fblnblnResult;
        }

        /// <summary>
        /// delete the requested rows from the database
        /// </summary>
        /// <param name="vintFK">The foreign key value for the rows that are to be 
        /// deleted</param>
        /// <returns>Successful</returns>
        /// <remarks></remarks>
        public Boolean DeleteByFKPay(int vintFK) {
            // Deletes every row linked to foreign key vintFK in one call; the count can be greater
            // than one, and any nonzero count is success.
            Boolean fblnResult = true;
            String fstrSQLStatement = "";
            String fstrConnectionString = "";
            Int32 fintRowCount = 0;

            try {
                clsConnection fobjclsConnection = new clsConnection();
                fblnResult = fobjclsConnection.GetConnectionString(ref fstrConnectionString);
                using (SqlConnection fcnnSqlConnection = new SqlConnection(fstrConnectionString)) {
                SqlCommand fcmdCommand = new SqlCommand();
                fcmdCommand.CommandType = CommandType.StoredProcedure;
                fstrSQLStatement = "spDeleteByFKForPortalPaySPPByPay";
                fcmdCommand.CommandText = fstrSQLStatement;
                fcmdCommand.Parameters.Add("@lngFK", SqlDbType.Int).Value = vintFK;
                fcmdCommand.Connection = fcnnSqlConnection;
                fcnnSqlConnection.Open();
                fintRowCount = fcmdCommand.ExecuteNonQuery();
                // A key with no linked rows affects zero rows and returns false, so callers
                // deleting children before a parent may treat false as nothing to remove.
                if ((fintRowCount == 0)) {
                    fblnResult = false;
                }
                fcnnSqlConnection.Close();
                }

            } catch (SqlException ex) {
                fblnResult = false;
                throw ex;

            } catch (Exception ex) {
                fblnResult = false;
                throw ex;

            }
            // Returns the combined outcome of the connection-string lookup and the row-count test;
            // exceptions never reach this line.
            return fblnResult;
        }
        #endregion
    }
}
