/*
 * Wraps stored procedures that read, insert, update and delete SectionActivity records in SQL
 * Server. Each record can arrive as a typed dataset row or as a plain list object. Most methods
 * build their own connection from clsConnection's connection string, open it, run one stored
 * procedure and close it. The InsertRow and UpdateRow overloads that take a connection and
 * transaction instead run inside a batch the caller controls. The list-based readers all share
 * PopulateList to turn reader rows into objects. Every method returns false for "nothing found or
 * affected" and rethrows any exception to the caller.
 */
using System;
using System.Collections.Generic;

namespace IXVENOR
{
    /// <summary>
    /// Summary description for clsDALSectionActivity
    /// </summary>
    public class clsDALSectionActivity
    {
        /// <summary>
        /// Drains the reader from the given command and appends one SectionActivity per row to the
        /// caller's list, copying the four integer columns by name. The command must already be
        /// configured and have an open connection, because this method only executes it. The
        /// SelectRow, SelectRows and SelectByFK list overloads all call it after opening their own
        /// connection.
        /// </summary>
        public bool PopulateList(ref System.Data.SqlClient.SqlCommand rcmd, ref List<IXVENOR.Lists.Table.SectionActivity> rlsSectionActivity)
        {
            bool blnResult = true;
            try
            {
                // ExecuteReader runs on whatever connection and transaction rcmd already carries.
                // If the connection is not open, this line throws InvalidOperationException.
                System.Data.SqlClient.SqlDataReader objSqlDataReader = rcmd.ExecuteReader();
                while (objSqlDataReader.Read())
                {
                    IXVENOR.Lists.Table.SectionActivity objSectionActivity = new IXVENOR.Lists.Table.SectionActivity();
                    // Each column is unboxed straight to int. A database NULL arrives as DBNull,
                    // and any other column type (for example a bigint) cannot be unboxed to int,
                    // so either case throws InvalidCastException and stops the loop part way.
                    objSectionActivity.lngPKSectionActivity = (int)objSqlDataReader["lngPKSectionActivity"];
                    objSectionActivity.lngFKSection = (int)objSqlDataReader["lngFKSection"];
                    objSectionActivity.lngFKActivity = (int)objSqlDataReader["lngFKActivity"];
                    objSectionActivity.lngFKSectionActivityPreviousYear = (int)objSqlDataReader["lngFKSectionActivityPreviousYear"];
                    // Rows are appended, and the list is never cleared first. If the caller passes
                    // a list already holding 2 items and the query returns 3 rows, the list ends
                    // with 5. Rows added before an exception stay in the list.
                    rlsSectionActivity.Add(objSectionActivity);
                }
            }
            catch (System.Data.SqlClient.SqlException ex)
            {
                // Setting the flag does not reach the caller, because the next line leaves by
                // throwing. A failure shows up as the rethrown exception, never as a false return.
                blnResult = false;
                throw ex;
            }
            catch (System.Exception ex)
            {
                blnResult = false;
                throw ex;
            }
            // Only reached when every row was read without an exception, so this method returns
            // true even when the query produced no rows. Callers test the list's Count to detect
            // emptiness.
            return blnResult;
        }
        /// <summary>
        /// Loads the single SectionActivity row with primary key vintPK into the caller's typed
        /// table through spSelect1SectionActivity. It returns false when the table ends up empty.
        /// </summary>
        public bool SelectRow(int vintPK, ref IXVENOR.Datasets.Standard.dstSectionActivity.tblSectionActivityDataTable rdtSectionActivity)
        {
            bool blnResult = true;
            string strSQL = "";
            string strConnection = "";
            try
            {
                IXVENOR.clsConnection objConnection = new IXVENOR.clsConnection();
                // The flag starts as whatever GetConnectionString reports, not as true. If that
                // call returns false but the query still finds rows, the method returns false even
                // though data was loaded.
                blnResult = objConnection.GetConnectionString(ref strConnection);
                System.Data.SqlClient.SqlConnection objSQLConnection = new System.Data.SqlClient.SqlConnection(strConnection);
                System.Data.SqlClient.SqlCommand objSelectCommand = new System.Data.SqlClient.SqlCommand();
                objSelectCommand.CommandType = System.Data.CommandType.StoredProcedure;
                // The procedure name goes in CommandText with CommandType.StoredProcedure, so
                // SqlClient calls it by name and sends @lngPK as a typed parameter. The value is
                // never placed in SQL text.
                strSQL = "spSelect1SectionActivity";
                objSelectCommand.CommandText = strSQL;
                // The key is sent as SqlDbType.Int, matching the int column it is compared against
                // in PopulateList.
                objSelectCommand.Parameters.Add("@lngPK", System.Data.SqlDbType.Int).Value = (object)vintPK;
                objSelectCommand.Connection = objSQLConnection;
                // The connection must be open before ExecuteReader, because SqlCommand does not
                // open it itself.
                objSQLConnection.Open();
                // DataTable.Load consumes the reader's result and closes the reader once no result
                // sets remain. The rows are added to whatever the typed table already holds.
                rdtSectionActivity.Load(objSelectCommand.ExecuteReader());
                // The count includes rows that were in the table before the call. A table that
                // already held 1 row makes this return true even if the key matched nothing.
                if (rdtSectionActivity.Rows.Count == 0)
                {
                    blnResult = false;
                }
                objSQLConnection.Close();
            }
            catch (System.Data.SqlClient.SqlException ex)
            {
                blnResult = false;
                throw ex;
            }
            catch (System.Exception ex)
            {
                // If Load fails, for example on a constraint of the typed table, GetErrors
                // collects the rows left flagged with errors before the exception is rethrown.
                System.Data.DataRow[] dtrErrors = rdtSectionActivity.GetErrors();
                blnResult = false;
                throw ex;
            }
            return blnResult;
        }

        public bool SelectRow(int vintPK, ref List<IXVENOR.Lists.Table.SectionActivity> rlsSectionActivity)
        {
            bool blnResult = true;
            string strSQL = "";
            string strConnection = "";
            try
            {
                IXVENOR.clsConnection objConnection = new IXVENOR.clsConnection();
                blnResult = objConnection.GetConnectionString(ref strConnection);
                System.Data.SqlClient.SqlConnection objSQLConnection = new System.Data.SqlClient.SqlConnection(strConnection);
                System.Data.SqlClient.SqlCommand objSelectCommand = new System.Data.SqlClient.SqlCommand();
                objSelectCommand.CommandType = System.Data.CommandType.StoredProcedure;
                strSQL = "spSelect1SectionActivity";
                objSelectCommand.CommandText = strSQL;
                objSelectCommand.Parameters.Add("@lngPK", System.Data.SqlDbType.Int).Value = (object)vintPK;
                objSelectCommand.Connection = objSQLConnection;
                objSQLConnection.Open();
                // PopulateList runs the prepared command on the connection opened just above. That
                // is why Open must come before this call and Close after it.
                PopulateList(ref objSelectCommand, ref rlsSectionActivity);
                // As with PopulateList, the list is not cleared. A list that starts with 1 item
                // yields true even when the key matched no row.
                if (rlsSectionActivity.Count == 0)
                {
                    blnResult = false;
                }
                objSQLConnection.Close();
            }
            catch (System.Data.SqlClient.SqlException ex)
            {
                blnResult = false;
                throw ex;
            }
            catch (System.Exception ex)
            {
                blnResult = false;
                throw ex;
            }
            return blnResult;
        }
        /// <summary>
        /// Loads every SectionActivity row through spSelectAllSectionActivity, which takes no
        /// parameters. It returns false only when the table is empty afterwards.
        /// </summary>
        public bool SelectRows(ref IXVENOR.Datasets.Standard.dstSectionActivity.tblSectionActivityDataTable rdtSectionActivity)
        {
            bool blnResult = true;
            string strSQL = "";
            string strConnection = "";
            try
            {
                IXVENOR.clsConnection objConnection = new IXVENOR.clsConnection();
                blnResult = objConnection.GetConnectionString(ref strConnection);
                System.Data.SqlClient.SqlConnection objSQLConnection = new System.Data.SqlClient.SqlConnection(strConnection);
                System.Data.SqlClient.SqlCommand objSelectCommand = new System.Data.SqlClient.SqlCommand();
                objSelectCommand.CommandType = System.Data.CommandType.StoredProcedure;
                strSQL = "spSelectAllSectionActivity";
                objSelectCommand.CommandText = strSQL;
                objSelectCommand.Connection = objSQLConnection;
                objSQLConnection.Open();
                rdtSectionActivity.Load(objSelectCommand.ExecuteReader());
                // An empty SectionActivity table gives false here. Rows already in
                // rdtSectionActivity before the call still count toward the result.
                if (rdtSectionActivity.Rows.Count == 0)
                {
                    blnResult = false;
                }
                objSQLConnection.Close();
            }
            catch (System.Data.SqlClient.SqlException ex)
            {
                blnResult = false;
                throw ex;
            }
            catch (System.Exception ex)
            {
                // Same GetErrors collection as in SelectRow, run before the original exception is
                // rethrown.
                System.Data.DataRow[] dtrErrors = rdtSectionActivity.GetErrors();
                blnResult = false;
                throw ex;
            }
            return blnResult;
        }

        /// <summary>
        /// List form of SelectRows. It fetches all rows via spSelectAllSectionActivity and appends
        /// them with PopulateList.
        /// </summary>
        public bool SelectRows(ref List<IXVENOR.Lists.Table.SectionActivity> rlsSectionActivity)
        {
            bool blnResult = true;
            string strSQL = "";
            string strConnection = "";
            try
            {
                IXVENOR.clsConnection objConnection = new IXVENOR.clsConnection();
                blnResult = objConnection.GetConnectionString(ref strConnection);
                System.Data.SqlClient.SqlConnection objSQLConnection = new System.Data.SqlClient.SqlConnection(strConnection);
                System.Data.SqlClient.SqlCommand objSelectCommand = new System.Data.SqlClient.SqlCommand();
                objSelectCommand.CommandType = System.Data.CommandType.StoredProcedure;
                strSQL = "spSelectAllSectionActivity";
                objSelectCommand.CommandText = strSQL;
                objSelectCommand.Connection = objSQLConnection;
                objSQLConnection.Open();
                PopulateList(ref objSelectCommand, ref rlsSectionActivity);
                if (rlsSectionActivity.Count == 0)
                {
                    blnResult = false;
                }
                objSQLConnection.Close();
            }
            catch (System.Data.SqlClient.SqlException ex)
            {
                blnResult = false;
                throw ex;
            }
            catch (System.Exception ex)
            {
                blnResult = false;
                throw ex;
            }
            return blnResult;
        }


        /// <summary>
        /// Deletes the row with primary key vintPK through spDelete1SectionActivity on a connection
        /// the method opens and closes itself. It returns false when the procedure reports zero
        /// affected rows.
        /// </summary>
        public bool DeleteRow(int vintPK)
        {
            bool blnResult = true;
            string strSQL = "";
            string strConnection = "";
            int intResult = 0;
            try
            {
                IXVENOR.clsConnection objConnection = new IXVENOR.clsConnection();
                blnResult = objConnection.GetConnectionString(ref strConnection);
                System.Data.SqlClient.SqlConnection objSQLConnection = new System.Data.SqlClient.SqlConnection(strConnection);
                System.Data.SqlClient.SqlCommand objDeleteCommand = new System.Data.SqlClient.SqlCommand();
                objDeleteCommand.CommandType = System.Data.CommandType.StoredProcedure;
                strSQL = "spDelete1SectionActivity";
                objDeleteCommand.CommandText = strSQL;
                objDeleteCommand.Parameters.Add("@lngPK", System.Data.SqlDbType.Int).Value = (object)vintPK;
                objDeleteCommand.Connection = objSQLConnection;
                objSQLConnection.Open();
                // ExecuteNonQuery returns the affected-row count the server reports. Only exactly
                // 0 gives false, so a count of -1, which ADO.NET returns when the procedure
                // suppresses row counts, keeps the result true.
                intResult = objDeleteCommand.ExecuteNonQuery();
                if (intResult == 0)
                {
                    blnResult = false;
                }
                objSQLConnection.Close();
            }
            catch (System.Data.SqlClient.SqlException ex)
            {
                blnResult = false;
                throw ex;
            }
            catch (System.Exception ex)
            {
                blnResult = false;
                throw ex;
            }
            return blnResult;
        }
        /// <summary>
        /// Runs spDeleteAllSectionActivity with no parameters, so it affects the whole
        /// SectionActivity set rather than one key.
        /// </summary>
        public bool DeleteRows()
        {
            bool blnResult = true;
            string strSQL = "";
            string strConnection = "";
            int intResult = 0;
            try
            {
                IXVENOR.clsConnection objConnection = new IXVENOR.clsConnection();
                blnResult = objConnection.GetConnectionString(ref strConnection);
                System.Data.SqlClient.SqlConnection objSQLConnection = new System.Data.SqlClient.SqlConnection(strConnection);
                System.Data.SqlClient.SqlCommand objDeleteCommand = new System.Data.SqlClient.SqlCommand();
                objDeleteCommand.CommandType = System.Data.CommandType.StoredProcedure;
                strSQL = "spDeleteAllSectionActivity";
                objDeleteCommand.CommandText = strSQL;
                objDeleteCommand.Connection = objSQLConnection;
                objSQLConnection.Open();
                intResult = objDeleteCommand.ExecuteNonQuery();
                // Zero affected rows, for example when the table was already empty, makes the
                // method return false without any exception.
                if (intResult == 0)
                {
                    blnResult = false;
                }
                objSQLConnection.Close();
            }
            catch (System.Data.SqlClient.SqlException ex)
            {
                blnResult = false;
                throw ex;
            }
            catch (System.Exception ex)
            {
                blnResult = false;
                throw ex;
            }
            return blnResult;
        }

        /// <summary>
        /// Inserts one typed dataset row via spInsertSectionActivity on its own connection. It
        /// writes the key returned by the procedure into rintPKRowJustInserted.
        /// </summary>
        public bool InsertRow(IXVENOR.Datasets.Standard.dstSectionActivity.tblSectionActivityRow vdrSectionActivity, ref int rintPKRowJustInserted)
        {
            bool blnResult = true;
            string strSQL = "";
            string strConnection = "";
            // clsDALSectionActivityParameter is created before the try so that SetParameter below
            // can fill the command for the chosen operation.
            clsDALSectionActivityParameter objParam = new clsDALSectionActivityParameter();
            try
            {
                IXVENOR.clsConnection objConnection = new IXVENOR.clsConnection();
                blnResult = objConnection.GetConnectionString(ref strConnection);
                System.Data.SqlClient.SqlConnection objSQLConnection = new System.Data.SqlClient.SqlConnection(strConnection);
                System.Data.SqlClient.SqlCommand objInsertCommand = new System.Data.SqlClient.SqlCommand();
                objInsertCommand.CommandType = System.Data.CommandType.StoredProcedure;
                strSQL = "spInsertSectionActivity";
                objInsertCommand.CommandText = strSQL;
                // SetParameter receives the command by ref together with the row and the Insert
                // operation, and adds the procedure's parameters to it. It must run before
                // execution, because the command has no parameters of its own here.
                objParam.SetParameter(ref objInsertCommand, vdrSectionActivity, clsEnum.enmSQLOperation.Insert);
                objInsertCommand.Connection = objSQLConnection;
                objSQLConnection.Open();
                // ExecuteScalar returns the first column of the first row the procedure yields,
                // unboxed to int. If no row comes back, the null result makes this throw
                // NullReferenceException. A DBNull or a non-int numeric value throws
                // InvalidCastException instead. In either case rintPKRowJustInserted keeps its
                // previous value.
                rintPKRowJustInserted = (int)objInsertCommand.ExecuteScalar();
                objSQLConnection.Close();
            }
            catch (System.Data.SqlClient.SqlException ex)
            {
                blnResult = false;
                throw ex;
            }
            catch (System.Exception ex)
            {
                blnResult = false;
                throw ex;
            }
            // There is no row-count check on insert, so a successful call returns whatever
            // GetConnectionString reported earlier.
            return blnResult;
        }

        /// <summary>
        /// Same insert as the row overload, but SetParameter takes its values from a
        /// SectionActivity list object.
        /// </summary>
        public bool InsertRow(IXVENOR.Lists.Table.SectionActivity vobjSectionActivity, ref int rintPKRowJustInserted)
        {
            bool blnResult = true;
            string strSQL = "";
            string strConnection = "";
            clsDALSectionActivityParameter objParam = new clsDALSectionActivityParameter();
            try
            {
                IXVENOR.clsConnection objConnection = new IXVENOR.clsConnection();
                blnResult = objConnection.GetConnectionString(ref strConnection);
                System.Data.SqlClient.SqlConnection objSQLConnection = new System.Data.SqlClient.SqlConnection(strConnection);
                System.Data.SqlClient.SqlCommand objInsertCommand = new System.Data.SqlClient.SqlCommand();
                objInsertCommand.CommandType = System.Data.CommandType.StoredProcedure;
                strSQL = "spInsertSectionActivity";
                objInsertCommand.CommandText = strSQL;
                objParam.SetParameter(ref objInsertCommand, vobjSectionActivity, clsEnum.enmSQLOperation.Insert);
                objInsertCommand.Connection = objSQLConnection;
                objSQLConnection.Open();
                rintPKRowJustInserted = (int)objInsertCommand.ExecuteScalar();
                objSQLConnection.Close();
            }
            catch (System.Data.SqlClient.SqlException ex)
            {
                blnResult = false;
                throw ex;
            }
            catch (System.Exception ex)
            {
                blnResult = false;
                throw ex;
            }
            return blnResult;
        }

        /// <summary>
        /// Inserts a typed row inside a transaction owned by the caller. It uses rcnn and rtrn as
        /// given and never opens, closes, commits or rolls back. Several inserts and updates can
        /// therefore share one unit of work that the caller commits or rolls back. rcnn must
        /// already be open and rtrn must belong to it.
        /// </summary>
        public bool InsertRow(IXVENOR.Datasets.Standard.dstSectionActivity.tblSectionActivityRow vdrSectionActivity, ref int rintPKRowJustInserted, ref System.Data.SqlClient.SqlConnection rcnn, ref System.Data.SqlClient.SqlTransaction rtrn)
        {
            bool blnResult = true;
            string strSQL = "";
            clsDALSectionActivityParameter objParam = new clsDALSectionActivityParameter();
            try
            {
                System.Data.SqlClient.SqlCommand objInsertCommand = new System.Data.SqlClient.SqlCommand();
                objInsertCommand.CommandType = System.Data.CommandType.StoredProcedure;
                strSQL = "spInsertSectionActivity";
                objInsertCommand.CommandText = strSQL;
                objParam.SetParameter(ref objInsertCommand, vdrSectionActivity, clsEnum.enmSQLOperation.Insert);
                objInsertCommand.Connection = rcnn;
                // SqlClient requires a command on a connection with a pending local transaction to
                // carry that same transaction. Without this assignment, ExecuteScalar throws
                // InvalidOperationException.
                objInsertCommand.Transaction = rtrn;
                // The new key comes back exactly as in the non-transactional overload. It is
                // visible to later commands in rtrn, but other connections cannot count on seeing
                // the row until the caller commits.
                rintPKRowJustInserted = (int)objInsertCommand.ExecuteScalar();
            }
            catch (System.Data.SqlClient.SqlException ex)
            {
                blnResult = false;
                throw ex;
            }
            catch (System.Exception ex)
            {
                blnResult = false;
                throw ex;
            }
            return blnResult;
        }
        /// <summary>
        /// List-object counterpart of the transactional insert, with the same ownership rules for
        /// rcnn and rtrn.
        /// </summary>
        public bool InsertRow(IXVENOR.Lists.Table.SectionActivity vobjSectionActivity, ref int rintPKRowJustInserted, ref System.Data.SqlClient.SqlConnection rcnn, ref System.Data.SqlClient.SqlTransaction rtrn)
        {
            bool blnResult = true;
            string strSQL = "";
            clsDALSectionActivityParameter objParam = new clsDALSectionActivityParameter();
            try
            {
                System.Data.SqlClient.SqlCommand objInsertCommand = new System.Data.SqlClient.SqlCommand();
                objInsertCommand.CommandType = System.Data.CommandType.StoredProcedure;
                strSQL = "spInsertSectionActivity";
                objInsertCommand.CommandText = strSQL;
                objParam.SetParameter(ref objInsertCommand, vobjSectionActivity, clsEnum.enmSQLOperation.Insert);
                objInsertCommand.Connection = rcnn;
                objInsertCommand.Transaction = rtrn;
                rintPKRowJustInserted = (int)objInsertCommand.ExecuteScalar();
            }
            catch (System.Data.SqlClient.SqlException ex)
            {
                blnResult = false;
                throw ex;
            }
            catch (System.Exception ex)
            {
                blnResult = false;
                throw ex;
            }
            return blnResult;
        }
        /// <summary>
        /// Updates one row from a typed dataset row via spUpdateSectionActivity on its own
        /// connection. Which row changes is decided by the values SetParameter supplies for the
        /// Update operation.
        /// </summary>
        public bool UpdateRow(IXVENOR.Datasets.Standard.dstSectionActivity.tblSectionActivityRow vdrSectionActivity)
        {
            bool blnResult = true;
            string strSQL = "";
            string strConnection = "";
            int intResult = 0;
            clsDALSectionActivityParameter objParam = new clsDALSectionActivityParameter();
            try
            {
                IXVENOR.clsConnection objConnection = new IXVENOR.clsConnection();
                blnResult = objConnection.GetConnectionString(ref strConnection);
                System.Data.SqlClient.SqlConnection objSQLConnection = new System.Data.SqlClient.SqlConnection(strConnection);
                System.Data.SqlClient.SqlCommand objUpdateCommand = new System.Data.SqlClient.SqlCommand();
                objUpdateCommand.CommandType = System.Data.CommandType.StoredProcedure;
                strSQL = "spUpdateSectionActivity";
                objUpdateCommand.CommandText = strSQL;
                objParam.SetParameter(ref objUpdateCommand, vdrSectionActivity, clsEnum.enmSQLOperation.Update);
                objUpdateCommand.Connection = objSQLConnection;
                objSQLConnection.Open();
                intResult = objUpdateCommand.ExecuteNonQuery();
                // Zero affected rows, typically when no row matches the supplied key, returns
                // false instead of throwing. The caller must check the result to notice a missed
                // update.
                if (intResult == 0) { blnResult = false; }
                objSQLConnection.Close();
            }
            catch (System.Data.SqlClient.SqlException ex)
            {
                blnResult = false;
                throw ex;
            }
            catch (System.Exception ex)
            {
                blnResult = false;
                throw ex;
            }
            return blnResult;
        }

        /// <summary>
        /// List-object form of UpdateRow, with the same procedure and the same zero-row rule.
        /// </summary>
        public bool UpdateRow(IXVENOR.Lists.Table.SectionActivity vobjSectionActivity)
        {
            bool blnResult = true;
            string strSQL = "";
            string strConnection = "";
            int intResult = 0;
            clsDALSectionActivityParameter objParam = new clsDALSectionActivityParameter();
            try
            {
                IXVENOR.clsConnection objConnection = new IXVENOR.clsConnection();
                blnResult = objConnection.GetConnectionString(ref strConnection);
                System.Data.SqlClient.SqlConnection objSQLConnection = new System.Data.SqlClient.SqlConnection(strConnection);
                System.Data.SqlClient.SqlCommand objUpdateCommand = new System.Data.SqlClient.SqlCommand();
                objUpdateCommand.CommandType = System.Data.CommandType.StoredProcedure;
                strSQL = "spUpdateSectionActivity";
                objUpdateCommand.CommandText = strSQL;
                objParam.SetParameter(ref objUpdateCommand, vobjSectionActivity, clsEnum.enmSQLOperation.Update);
                objUpdateCommand.Connection = objSQLConnection;
                objSQLConnection.Open();
                intResult = objUpdateCommand.ExecuteNonQuery();
                if (intResult == 0) { blnResult = false; }
                objSQLConnection.Close();
            }
            catch (System.Data.SqlClient.SqlException ex)
            {
                blnResult = false;
                throw ex;
            }
            catch (System.Exception ex)
            {
                blnResult = false;
                throw ex;
            }
            return blnResult;
        }
        /// <summary>
        /// Transactional update of a typed row. The caller's open connection and transaction are
        /// attached to the command and left open afterwards for the caller to commit or roll back.
        /// </summary>
        public bool UpdateRow(IXVENOR.Datasets.Standard.dstSectionActivity.tblSectionActivityRow vdrSectionActivity, ref System.Data.SqlClient.SqlConnection rcnn, ref System.Data.SqlClient.SqlTransaction rtrn)
        {
            bool blnResult = true;
            string strSQL = "";
            int intResult = 0;
            clsDALSectionActivityParameter objParam = new clsDALSectionActivityParameter();
            try
            {
                System.Data.SqlClient.SqlCommand objUpdateCommand = new System.Data.SqlClient.SqlCommand();
                objUpdateCommand.CommandType = System.Data.CommandType.StoredProcedure;
                strSQL = "spUpdateSectionActivity";
                objUpdateCommand.CommandText = strSQL;
                objParam.SetParameter(ref objUpdateCommand, vdrSectionActivity, clsEnum.enmSQLOperation.Update);
                objUpdateCommand.Connection = rcnn;
                objUpdateCommand.Transaction = rtrn;
                intResult = objUpdateCommand.ExecuteNonQuery();
                // As in the other updates, false signals that the procedure touched no rows. The
                // transaction stays open either way.
                if (intResult == 0) { blnResult = false; }
            }
            catch (System.Data.SqlClient.SqlException)
            {
                blnResult = false;
                // A bare throw rethrows the caught exception object as it is, so the caller
                // receives the original exception unchanged.
                throw;
            }
            catch (System.Exception)
            {
                blnResult = false;
                throw;
            }
            return blnResult;
        }
        /// <summary>
        /// List-object counterpart of the transactional update, with identical transaction handling
        /// and return rules.
        /// </summary>
        public bool UpdateRow(IXVENOR.Lists.Table.SectionActivity vobjSectionActivity, ref System.Data.SqlClient.SqlConnection rcnn, ref System.Data.SqlClient.SqlTransaction rtrn)
        {
            bool blnResult = true;
            string strSQL = "";
            int intResult = 0;
            clsDALSectionActivityParameter objParam = new clsDALSectionActivityParameter();
            try
            {
                System.Data.SqlClient.SqlCommand objUpdateCommand = new System.Data.SqlClient.SqlCommand();
                objUpdateCommand.CommandType = System.Data.CommandType.StoredProcedure;
                strSQL = "spUpdateSectionActivity";
                objUpdateCommand.CommandText = strSQL;
                objParam.SetParameter(ref objUpdateCommand, vobjSectionActivity, clsEnum.enmSQLOperation.Update);
                objUpdateCommand.Connection = rcnn;
                objUpdateCommand.Transaction = rtrn;
                intResult = objUpdateCommand.ExecuteNonQuery();
                if (intResult == 0) { blnResult = false; }
            }
            catch (System.Data.SqlClient.SqlException)
            {
                blnResult = false;
                throw;
            }
            catch (System.Exception)
            {
                blnResult = false;
                throw;
            }
            return blnResult;
        }


        /// <summary>
        /// Loads all rows whose section foreign key equals vintFK into the caller's typed table via
        /// spSelectByFKForSectionActivityBySection. It returns false when the table is empty
        /// afterwards.
        /// </summary>
        public bool SelectByFKSection(int vintFK, ref IXVENOR.Datasets.Standard.dstSectionActivity.tblSectionActivityDataTable rdtSectionActivity)
        {
            bool blnResult = true;
            string strSQL = "";
            string strConnection = "";
            try
            {
                IXVENOR.clsConnection objConnection = new IXVENOR.clsConnection();
                blnResult = objConnection.GetConnectionString(ref strConnection);
                System.Data.SqlClient.SqlConnection objSQLConnection = new System.Data.SqlClient.SqlConnection(strConnection);
                System.Data.SqlClient.SqlCommand objSelectCommand = new System.Data.SqlClient.SqlCommand();
                objSelectCommand.CommandType = System.Data.CommandType.StoredProcedure;
                strSQL = "spSelectByFKForSectionActivityBySection";
                objSelectCommand.CommandText = strSQL;
                // The foreign-key lookups send their value as @lngFK, not @lngPK as the
                // primary-key procedures do.
                objSelectCommand.Parameters.Add("@lngFK", System.Data.SqlDbType.Int).Value = (object)vintFK;
                objSelectCommand.Connection = objSQLConnection;
                objSQLConnection.Open();
                rdtSectionActivity.Load(objSelectCommand.ExecuteReader());
                if (rdtSectionActivity.Rows.Count == 0)
                {
                    blnResult = false;
                }
                objSQLConnection.Close();
            }
            catch (System.Data.SqlClient.SqlException ex)
            {
                blnResult = false;
                throw ex;
            }
            catch (System.Exception ex)
            {
                System.Data.DataRow[] dtrErrors = rdtSectionActivity.GetErrors();
                blnResult = false;
                throw ex;
            }
            return blnResult;
        }

        /// <summary>
        /// Same pattern as SelectByFKSection, filtering on the activity foreign key through
        /// spSelectByFKForSectionActivityByActivity.
        /// </summary>
        public bool SelectByFKActivity(int vintFK, ref IXVENOR.Datasets.Standard.dstSectionActivity.tblSectionActivityDataTable rdtSectionActivity)
        {
            bool blnResult = true;
            string strSQL = "";
            string strConnection = "";
            try
            {
                IXVENOR.clsConnection objConnection = new IXVENOR.clsConnection();
                blnResult = objConnection.GetConnectionString(ref strConnection);
                System.Data.SqlClient.SqlConnection objSQLConnection = new System.Data.SqlClient.SqlConnection(strConnection);
                System.Data.SqlClient.SqlCommand objSelectCommand = new System.Data.SqlClient.SqlCommand();
                objSelectCommand.CommandType = System.Data.CommandType.StoredProcedure;
                strSQL = "spSelectByFKForSectionActivityByActivity";
                objSelectCommand.CommandText = strSQL;
                objSelectCommand.Parameters.Add("@lngFK", System.Data.SqlDbType.Int).Value = (object)vintFK;
                objSelectCommand.Connection = objSQLConnection;
                objSQLConnection.Open();
                rdtSectionActivity.Load(objSelectCommand.ExecuteReader());
                if (rdtSectionActivity.Rows.Count == 0)
                {
                    blnResult = false;
                }
                objSQLConnection.Close();
            }
            catch (System.Data.SqlClient.SqlException ex)
            {
                blnResult = false;
                throw ex;
            }
            catch (System.Exception ex)
            {
                System.Data.DataRow[] dtrErrors = rdtSectionActivity.GetErrors();
                blnResult = false;
                throw ex;
            }
            return blnResult;
        }

        /// <summary>
        /// Loads rows whose lngFKSectionActivityPreviousYear equals vintFK, that is, the records
        /// linked to a given SectionActivity key through that column.
        /// </summary>
        public bool SelectByFKSectionActivityPreviousYear(int vintFK, ref IXVENOR.Datasets.Standard.dstSectionActivity.tblSectionActivityDataTable rdtSectionActivity)
        {
            bool blnResult = true;
            string strSQL = "";
            string strConnection = "";
            try
            {
                IXVENOR.clsConnection objConnection = new IXVENOR.clsConnection();
                blnResult = objConnection.GetConnectionString(ref strConnection);
                System.Data.SqlClient.SqlConnection objSQLConnection = new System.Data.SqlClient.SqlConnection(strConnection);
                System.Data.SqlClient.SqlCommand objSelectCommand = new System.Data.SqlClient.SqlCommand();
                objSelectCommand.CommandType = System.Data.CommandType.StoredProcedure;
                strSQL = "spSelectByFKForSectionActivityBySectionActivityPreviousYear";
                objSelectCommand.CommandText = strSQL;
                objSelectCommand.Parameters.Add("@lngFK", System.Data.SqlDbType.Int).Value = (object)vintFK;
                objSelectCommand.Connection = objSQLConnection;
                objSQLConnection.Open();
                // As in the other loaders, rows are merged into the existing table contents, and
                // the count below includes them.
                rdtSectionActivity.Load(objSelectCommand.ExecuteReader());
                if (rdtSectionActivity.Rows.Count == 0)
                {
                    blnResult = false;
                }
                objSQLConnection.Close();
            }
            catch (System.Data.SqlClient.SqlException ex)
            {
                blnResult = false;
                throw ex;
            }
            catch (System.Exception ex)
            {
                System.Data.DataRow[] dtrErrors = rdtSectionActivity.GetErrors();
                blnResult = false;
                throw ex;
            }
            return blnResult;
        }





        /// <summary>
        /// List form of SelectByFKSection. It appends matches to rlsSectionActivity through
        /// PopulateList and returns false only if the list is still empty.
        /// </summary>
        public bool SelectByFKSection(int vintFK, ref List<IXVENOR.Lists.Table.SectionActivity> rlsSectionActivity)
        {
            bool blnResult = true;
            string strSQL = "";
            string strConnection = "";
            try
            {
                IXVENOR.clsConnection objConnection = new IXVENOR.clsConnection();
                blnResult = objConnection.GetConnectionString(ref strConnection);
                System.Data.SqlClient.SqlConnection objSQLConnection = new System.Data.SqlClient.SqlConnection(strConnection);
                System.Data.SqlClient.SqlCommand objSelectCommand = new System.Data.SqlClient.SqlCommand();
                objSelectCommand.CommandType = System.Data.CommandType.StoredProcedure;
                strSQL = "spSelectByFKForSectionActivityBySection";
                objSelectCommand.CommandText = strSQL;
                objSelectCommand.Parameters.Add("@lngFK", System.Data.SqlDbType.Int).Value = (object)vintFK;
                objSelectCommand.Connection = objSQLConnection;
                objSQLConnection.Open();
                // Rows are appended to the caller's list. Calling this twice with the same list
                // and key doubles the entries.
                PopulateList(ref objSelectCommand, ref rlsSectionActivity);
                if (rlsSectionActivity.Count == 0)
                {
                    blnResult = false;
                }
                objSQLConnection.Close();
            }
            catch (System.Data.SqlClient.SqlException ex)
            {
                blnResult = false;
                throw ex;
            }
            catch (System.Exception ex)
            {
                blnResult = false;
                throw ex;
            }
            return blnResult;
        }

        public bool SelectByFKActivity(int vintFK, ref List<IXVENOR.Lists.Table.SectionActivity> rlsSectionActivity)
        {
            bool blnResult = true;
            string strSQL = "";
            string strConnection = "";
            try
            {
                IXVENOR.clsConnection objConnection = new IXVENOR.clsConnection();
                blnResult = objConnection.GetConnectionString(ref strConnection);
                System.Data.SqlClient.SqlConnection objSQLConnection = new System.Data.SqlClient.SqlConnection(strConnection);
                System.Data.SqlClient.SqlCommand objSelectCommand = new System.Data.SqlClient.SqlCommand();
                objSelectCommand.CommandType = System.Data.CommandType.StoredProcedure;
                strSQL = "spSelectByFKForSectionActivityByActivity";
                objSelectCommand.CommandText = strSQL;
                objSelectCommand.Parameters.Add("@lngFK", System.Data.SqlDbType.Int).Value = (object)vintFK;
                objSelectCommand.Connection = objSQLConnection;
                objSQLConnection.Open();
                PopulateList(ref objSelectCommand, ref rlsSectionActivity);
                if (rlsSectionActivity.Count == 0)
                {
                    blnResult = false;
                }
                objSQLConnection.Close();
            }
            catch (System.Data.SqlClient.SqlException ex)
            {
                blnResult = false;
                throw ex;
            }
            catch (System.Exception ex)
            {
                blnResult = false;
                throw ex;
            }
            return blnResult;
        }

        /// <summary>
        /// List form of SelectByFKSectionActivityPreviousYear, with the same
        /// append-without-clearing behaviour as the other list readers.
        /// </summary>
        public bool SelectByFKSectionActivityPreviousYear(int vintFK, ref List<IXVENOR.Lists.Table.SectionActivity> rlsSectionActivity)
        {
            bool blnResult = true;
            string strSQL = "";
            string strConnection = "";
            try
            {
                IXVENOR.clsConnection objConnection = new IXVENOR.clsConnection();
                blnResult = objConnection.GetConnectionString(ref strConnection);
                System.Data.SqlClient.SqlConnection objSQLConnection = new System.Data.SqlClient.SqlConnection(strConnection);
                System.Data.SqlClient.SqlCommand objSelectCommand = new System.Data.SqlClient.SqlCommand();
                objSelectCommand.CommandType = System.Data.CommandType.StoredProcedure;
                strSQL = "spSelectByFKForSectionActivityBySectionActivityPreviousYear";
                objSelectCommand.CommandText = strSQL;
                objSelectCommand.Parameters.Add("@lngFK", System.Data.SqlDbType.Int).Value = (object)vintFK;
                objSelectCommand.Connection = objSQLConnection;
                objSQLConnection.Open();
                PopulateList(ref objSelectCommand, ref rlsSectionActivity);
                if (rlsSectionActivity.Count == 0)
                {
                    blnResult = false;
                }
                objSQLConnection.Close();
            }
            catch (System.Data.SqlClient.SqlException ex)
            {
                blnResult = false;
                throw ex;
            }
            catch (System.Exception ex)
            {
                blnResult = false;
                throw ex;
            }
            return blnResult;
        }









        /// <summary>
        /// Deletes every SectionActivity row tied to section key vintFK through
        /// spDeleteByFKForSectionActivityBySection. It uses its own connection outside any caller
        /// transaction.
        /// </summary>
        public bool DeleteByFKSection(int vintFK)
        {
            bool blnResult = true;
            string strSQL = "";
            string strConnection = "";
            int intResult = 0;
            try
            {
                IXVENOR.clsConnection objConnection = new IXVENOR.clsConnection();
                blnResult = objConnection.GetConnectionString(ref strConnection);
                System.Data.SqlClient.SqlConnection objSQLConnection = new System.Data.SqlClient.SqlConnection(strConnection);
                System.Data.SqlClient.SqlCommand objDeleteCommand = new System.Data.SqlClient.SqlCommand();
                objDeleteCommand.CommandType = System.Data.CommandType.StoredProcedure;
                strSQL = "spDeleteByFKForSectionActivityBySection";
                objDeleteCommand.CommandText = strSQL;
                objDeleteCommand.Parameters.Add("@lngFK", System.Data.SqlDbType.Int).Value = (object)vintFK;
                objDeleteCommand.Connection = objSQLConnection;
                objSQLConnection.Open();
                // The count can exceed 1 here, since one foreign key may match many rows. Only a
                // reported count of 0 turns the result false.
                intResult = objDeleteCommand.ExecuteNonQuery();
                if (intResult == 0)
                {
                    blnResult = false;
                }
                objSQLConnection.Close();
            }
            catch (System.Data.SqlClient.SqlException ex)
            {
                blnResult = false;
                throw ex;
            }
            catch (System.Exception ex)
            {
                blnResult = false;
                throw ex;
            }
            return blnResult;
        }

        /// <summary>
        /// Deletes all rows for activity key vintFK through
        /// spDeleteByFKForSectionActivityByActivity. It returns false when nothing was deleted.
        /// </summary>
        public bool DeleteByFKActivity(int vintFK)
        {
            bool blnResult = true;
            string strSQL = "";
            string strConnection = "";
            int intResult = 0;
            try
            {
                IXVENOR.clsConnection objConnection = new IXVENOR.clsConnection();
                blnResult = objConnection.GetConnectionString(ref strConnection);
                System.Data.SqlClient.SqlConnection objSQLConnection = new System.Data.SqlClient.SqlConnection(strConnection);
                System.Data.SqlClient.SqlCommand objDeleteCommand = new System.Data.SqlClient.SqlCommand();
                objDeleteCommand.CommandType = System.Data.CommandType.StoredProcedure;
                strSQL = "spDeleteByFKForSectionActivityByActivity";
                objDeleteCommand.CommandText = strSQL;
                objDeleteCommand.Parameters.Add("@lngFK", System.Data.SqlDbType.Int).Value = (object)vintFK;
                objDeleteCommand.Connection = objSQLConnection;
                objSQLConnection.Open();
                intResult = objDeleteCommand.ExecuteNonQuery();
                if (intResult == 0)
                {
                    blnResult = false;
                }
                objSQLConnection.Close();
            }
            catch (System.Data.SqlClient.SqlException ex)
            {
                blnResult = false;
                throw ex;
            }
            catch (System.Exception ex)
            {
                blnResult = false;
                throw ex;
            }
            return blnResult;
        }

        /// <summary>
        /// Deletes the rows whose previous-year link equals vintFK through
        /// spDeleteByFKForSectionActivityBySectionActivityPreviousYear, on a fresh connection.
        /// </summary>
        public bool DeleteByFKSectionActivityPreviousYear(int vintFK)
        {
            bool blnResult = true;
            string strSQL = "";
            string strConnection = "";
            int intResult = 0;
            try
            {
                IXVENOR.clsConnection objConnection = new IXVENOR.clsConnection();
                blnResult = objConnection.GetConnectionString(ref strConnection);
                System.Data.SqlClient.SqlConnection objSQLConnection = new System.Data.SqlClient.SqlConnection(strConnection);
                System.Data.SqlClient.SqlCommand objDeleteCommand = new System.Data.SqlClient.SqlCommand();
                objDeleteCommand.CommandType = System.Data.CommandType.StoredProcedure;
                strSQL = "spDeleteByFKForSectionActivityBySectionActivityPreviousYear";
                objDeleteCommand.CommandText = strSQL;
                objDeleteCommand.Parameters.Add("@lngFK", System.Data.SqlDbType.Int).Value = (object)vintFK;
                objDeleteCommand.Connection = objSQLConnection;
                objSQLConnection.Open();
                // If no row carries that previous-year key, the procedure affects 0 rows and the
                // method returns false without throwing.
                intResult = objDeleteCommand.ExecuteNonQuery();
                if (intResult == 0)
                {
                    blnResult = false;
                }
                objSQLConnection.Close();
            }
            catch (System.Data.SqlClient.SqlException ex)
            {
                blnResult = false;
                throw ex;
            }
            catch (System.Exception ex)
            {
                blnResult = false;
                throw ex;
            }
            return blnResult;
        }



    }
}
