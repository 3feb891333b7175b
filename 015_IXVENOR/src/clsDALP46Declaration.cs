/*
 * Reads and writes P46 declaration rows through stored procedures, returning them either as a
 * typed dataset table or as a list of Lists.Table.P46Declaration objects. Each select, insert,
 * update and delete that is not handed a connection gets a connection string from clsConnection,
 * opens its own SqlConnection, runs one procedure and closes that connection again. The overloads
 * that take a connection and a transaction run inside the caller's open transaction instead.
 * List-returning selects pass their opened command to PopulateList, which turns each reader row
 * into an object. Inserts and updates pass their command to
 * clsDALP46DeclarationParameter.SetParameter to attach the row's values. Every method returns a
 * bool flag and rethrows any exception it catches.
 */
using IXVENOR.Datasets.Standard;
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;

namespace IXVENOR
{
    /// <summary>
    /// Declares no fields, so an instance carries no state between calls and each method builds
    /// everything it needs itself.
    /// </summary>
    public class clsDALP46Declaration
    {
        #region PopulateList
        /// <summary>
        /// Runs the given command and appends one P46Declaration per returned row to the caller's
        /// list; the command's connection must already be open, and the caller keeps ownership of
        /// it and closes it.
        /// </summary>
        public bool PopulateList(ref System.Data.SqlClient.SqlCommand rcmd,
                                 ref List<Lists.Table.P46Declaration> rlsP46Declaration)
        {
            // Both catch blocks rethrow, so the method returns only through the final line and the
            // value returned is always true; callers judge the outcome by the list count.
            bool blnFound = true;

            try
            {
                // The using statement's body is the whole while loop, so the reader is disposed
                // once the last row has been read and before the caller closes the connection.
                using (SqlDataReader dr = rcmd.ExecuteReader())

                while (dr.Read())
                {
                    // A fresh object is created for each row, so the list entries never share the
                    // same instance.
                    Lists.Table.P46Declaration objP46Declaration = new Lists.Table.P46Declaration();

                    // Direct casts require the column to be a non-null SQL int or bit; a DBNull
                    // value or a different numeric type throws InvalidCastException and stops the
                    // whole read.
                    objP46Declaration.lngPKP46Declaration = (int)dr["lngPKP46Declaration"];
                    objP46Declaration.lngFKEmployee = (int)dr["lngFKEmployee"];
                    objP46Declaration.blnDeclaration1 = (bool)dr["blnDeclaration1"];
                    objP46Declaration.blnDeclaration2 = (bool)dr["blnDeclaration2"];
                    objP46Declaration.blnDeclaration3 = (bool)dr["blnDeclaration3"];
                    objP46Declaration.lngP46Class = (int)dr["lngP46Class"];
                    // ToString on a DBNull value yields an empty string, so NULL text columns
                    // arrive as "" rather than null.
                    objP46Declaration.strP46CorrelationID = dr["strP46CorrelationID"].ToString();
                    objP46Declaration.strP46Status = dr["strP46Status"].ToString();
                    objP46Declaration.blnPrinted = (bool)dr["blnPrinted"];
                    objP46Declaration.strP46Error = dr["strP46Error"].ToString();
                    objP46Declaration.blnSLoan = (bool)dr["blnSLoan"];
                    objP46Declaration.BLNDECLARATION4 = (bool)dr["BLNDECLARATION4"];
                    // This link to another declaration is cast like the other keys, so every row
                    // read here must carry a non-null value in it.
                    objP46Declaration.lngFKP46DeclarationPreviousYear = (int)dr["lngFKP46DeclarationPreviousYear"];
                    // Rows are added after whatever the list already holds; nothing is cleared
                    // first.
                    rlsP46Declaration.Add(objP46Declaration);
                }
            }
            catch (System.Data.SqlClient.SqlException)
            {
                blnFound = false;
                // A bare throw keeps the original stack trace; the flag set on the line above is
                // never returned.
                throw;
            }
            catch (Exception)
            {
                blnFound = false;
                throw;
            }
            return blnFound;
        }
        #endregion

        #region super standard methods

        #region SelectRow
        /// <summary>
        /// Loads the single declaration whose primary key is vintPK into the caller's typed table
        /// and returns false when the table ends up empty.
        /// </summary>
        public bool SelectRow(int vintPK,
                                   ref dstP46Declaration.tblP46DeclarationDataTable rdtP46Declaration)
        {
            bool blnFound = true;
            string strProcName = "";
            string strConnectionString = "";

            try
            {
                clsConnection objConnectionString = new clsConnection();

                // The lookup's result becomes the starting flag, and later steps only ever set it
                // to false, so a failed lookup gives false even when rows are found.
                blnFound = objConnectionString.GetConnectionString(ref strConnectionString);

                // Each call makes its own connection; ADO.NET pooling reuses physical connections
                // that share the same string.
                SqlConnection cnn = new SqlConnection(strConnectionString);
                SqlCommand cmd = new SqlCommand();

                // With StoredProcedure as the command type, CommandText holds only the procedure
                // name and values are matched to procedure parameters by name.
                cmd.CommandType = CommandType.StoredProcedure;
                strProcName = "spSelect1P46Declaration";
                cmd.CommandText = strProcName;

                // The name @lngPK has to match the procedure's parameter name, or the call fails
                // with a SqlException.
                cmd.Parameters.Add("@lngPK", SqlDbType.Int).Value = vintPK;

                cmd.Connection = cnn;

                // The connection must be open before the reader is requested; ExecuteReader throws
                // on a closed connection.
                cnn.Open();

                // DataTable.Load reads the reader to its end and closes it, adding the rows to any
                // the table already holds.
                rdtP46Declaration.Load(cmd.ExecuteReader());

                // The check counts every row in the table, including earlier ones: an empty table
                // with no match gives false, while a table that already held 3 rows gives true
                // even if the key matched nothing.
                if (rdtP46Declaration.Rows.Count == 0)
                    blnFound = false;

                // Reached only when nothing threw; closing returns the connection to the pool.
                cnn.Close();
            }
            catch (System.Data.SqlClient.SqlException)
            {
                blnFound = false;
                throw;
            }
            catch (Exception)
            {
                // GetErrors returns the rows that carry error information, for example after Load
                // hits a constraint of the typed table; the exception is still rethrown.
                DataRow[] errors = rdtP46Declaration.GetErrors();
                blnFound = false;
                throw;
            }
            return blnFound;
        }

        /// <summary>
        /// Same single-row lookup as the table overload, but the row is appended to the caller's
        /// list through PopulateList.
        /// </summary>
        public bool SelectRow(int vintPK,
                                   ref List<Lists.Table.P46Declaration> rlsP46Declaration)
        {
            bool blnFound = true;
            string strProcName = "";
            string strConnectionString = "";

            try
            {
                clsConnection objConnectionString = new clsConnection();

                blnFound = objConnectionString.GetConnectionString(ref strConnectionString);

                SqlConnection cnn = new SqlConnection(strConnectionString);
                SqlCommand cmd = new SqlCommand();

                cmd.CommandType = CommandType.StoredProcedure;
                strProcName = "spSelect1P46Declaration";
                cmd.CommandText = strProcName;

                cmd.Parameters.Add("@lngPK", SqlDbType.Int).Value = vintPK;

                cmd.Connection = cnn;

                cnn.Open();

                // PopulateList's own return value is ignored here because it is always true; the
                // list count decides the outcome.
                PopulateList(ref cmd, ref rlsP46Declaration);

                // Items that were already in the list count as well, so a caller that wants a true
                // found or not found should pass an empty list.
                if (rlsP46Declaration.Count == 0)
                    blnFound = false;

                cnn.Close();
            }
            catch (System.Data.SqlClient.SqlException)
            {
                blnFound = false;
                throw;
            }
            catch (Exception)
            {
                blnFound = false;
                throw;
            }
            return blnFound;
        }
        #endregion

        #region SelectRows
        /// <summary>
        /// Loads every declaration row into the caller's typed table; false means the table is
        /// still empty afterwards.
        /// </summary>
        public bool SelectRows(ref dstP46Declaration.tblP46DeclarationDataTable rdtP46Declaration)
        {
            bool blnFound = true;
            string strProcName = "";
            string strConnectionString = "";

            try
            {
                clsConnection objConnectionString = new clsConnection();

                blnFound = objConnectionString.GetConnectionString(ref strConnectionString);

                SqlConnection cnn = new SqlConnection(strConnectionString);
                SqlCommand cmd = new SqlCommand();

                cmd.CommandType = CommandType.StoredProcedure;
                // This procedure takes no parameters, so nothing is added to cmd.Parameters.
                strProcName = "spSelectAllP46Declaration";
                cmd.CommandText = strProcName;

                cmd.Connection = cnn;

                cnn.Open();

                rdtP46Declaration.Load(cmd.ExecuteReader());

                if (rdtP46Declaration.Rows.Count == 0)
                    blnFound = false;

                cnn.Close();
            }
            catch (System.Data.SqlClient.SqlException)
            {
                blnFound = false;
                throw;
            }
            catch (Exception)
            {
                DataRow[] errors = rdtP46Declaration.GetErrors();
                blnFound = false;
                throw;
            }
            return blnFound;
        }

        /// <summary>
        /// Appends every declaration row to the caller's list through PopulateList.
        /// </summary>
        public bool SelectRows(ref List<Lists.Table.P46Declaration> rlsP46Declaration)
        {
            bool blnFound = true;
            string strProcName = "";
            string strConnectionString = "";

            try
            {
                clsConnection objConnectionString = new clsConnection();

                blnFound = objConnectionString.GetConnectionString(ref strConnectionString);

                SqlConnection cnn = new SqlConnection(strConnectionString);
                SqlCommand cmd = new SqlCommand();

                cmd.CommandType = CommandType.StoredProcedure;
                strProcName = "spSelectAllP46Declaration";
                cmd.CommandText = strProcName;

                cmd.Connection = cnn;

                cnn.Open();

                PopulateList(ref cmd, ref rlsP46Declaration);

                if (rlsP46Declaration.Count == 0)
                    blnFound = false;

                cnn.Close();
            }
            catch (System.Data.SqlClient.SqlException)
            {
                blnFound = false;
                throw;
            }
            catch (Exception)
            {
                blnFound = false;
                throw;
            }
            return blnFound;
        }
        #endregion

        #region DeleteRow
        /// <summary>
        /// Deletes the declaration with primary key vintPK and returns false when the procedure
        /// reports that no row was affected.
        /// </summary>
        public bool DeleteRow(int vintPK)
        {
            bool blnSuccess = true;
            string strProcName = "";
            string strConnectionString = "";
            int intNoOfRowsAffected = 0;

            try
            {
                clsConnection objConnectionString = new clsConnection();

                blnSuccess = objConnectionString.GetConnectionString(ref strConnectionString);

                SqlConnection cnn = new SqlConnection(strConnectionString);
                SqlCommand cmd = new SqlCommand();

                cmd.CommandType = CommandType.StoredProcedure;
                strProcName = "spDelete1P46Declaration";
                cmd.CommandText = strProcName;

                cmd.Parameters.Add("@lngPK", SqlDbType.Int).Value = vintPK;

                cmd.Connection = cnn;

                cnn.Open();

                // ExecuteNonQuery returns the affected row count, or -1 when the procedure runs
                // with NOCOUNT on; -1 is not 0, so it counts as success.
                intNoOfRowsAffected = cmd.ExecuteNonQuery();

                // A key that does not exist affects 0 rows and gives false, without an exception.
                if (intNoOfRowsAffected == 0)
                    blnSuccess = false;

                cnn.Close();
            }
            catch (System.Data.SqlClient.SqlException)
            {

                blnSuccess = false;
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
        /// Runs a procedure with no parameters and no filter, so every declaration row it targets
        /// is removed in a single call.
        /// </summary>
        public bool DeleteRows()
        {
            bool blnSuccess = true;
            string strProcName = "";
            string strConnectionString = "";
            int intNoOfRowsAffected = 0;

            try
            {
                clsConnection objConnectionString = new clsConnection();

                blnSuccess = objConnectionString.GetConnectionString(ref strConnectionString);

                SqlConnection cnn = new SqlConnection(strConnectionString);
                SqlCommand cmd = new SqlCommand();

                cmd.CommandType = CommandType.StoredProcedure;
                strProcName = "spDeleteAllP46Declaration";
                cmd.CommandText = strProcName;

                cmd.Connection = cnn;

                cnn.Open();

                intNoOfRowsAffected = cmd.ExecuteNonQuery();

                // An already empty table affects 0 rows, so the method returns false even though
                // nothing went wrong.
                if (intNoOfRowsAffected == 0)
                    blnSuccess = false;

                cnn.Close();
            }
            catch (System.Data.SqlClient.SqlException)
            {

                blnSuccess = false;
                throw;
            }
            catch (Exception)
            {

                blnSuccess = false;
                throw;
            }
            return blnSuccess;
        }
        #endregion

        #region InsertRow
        /// <summary>
        /// Inserts one typed-dataset row through its own connection and returns the new primary key
        /// in rintPKRowJustInserted.
        /// </summary>
        public bool InsertRow(dstP46Declaration.tblP46DeclarationRow vdrP46Declaration,
                                  ref int rintPKRowJustInserted)
        {
            bool blnSuccess = true;
            string strProcName = "";
            string strConnectionString = "";
            // The helper is created before the try block; it only fills the command's parameter
            // collection and is not tied to the connection.
            clsDALP46DeclarationParameter objParameter = new clsDALP46DeclarationParameter();

            try
            {
                clsConnection objConnectionString = new clsConnection();

                blnSuccess = objConnectionString.GetConnectionString(ref strConnectionString);

                SqlConnection cnn = new SqlConnection(strConnectionString);
                SqlCommand cmd = new SqlCommand();

                cmd.CommandType = CommandType.StoredProcedure;
                strProcName = "spInsertP46Declaration";
                cmd.CommandText = strProcName;

                // SetParameter attaches the row's values to cmd as the parameter set for the
                // Insert operation; it has to run before the command executes.
                objParameter.SetParameter(ref cmd, vdrP46Declaration, clsEnum.enmSQLOperation.Insert);

                cmd.Connection = cnn;

                cnn.Open();

                // ExecuteScalar returns the first column of the first row the procedure selects;
                // that value must be a non-null SQL int, because a null or a decimal makes this
                // cast throw.
                rintPKRowJustInserted = (int)cmd.ExecuteScalar();

                cnn.Close();

            }
            catch (System.Data.SqlClient.SqlException)
            {
                blnSuccess = false;
                throw;
            }
            catch (Exception)
            {
                blnSuccess = false;
                throw;
            }
            // Nothing after the connection-string lookup changes the flag, so true here means only
            // that the lookup succeeded and the insert did not throw.
            return blnSuccess;
        }
        /// <summary>
        /// Same insert as the typed-row overload, with the values taken from a list object instead
        /// of a dataset row.
        /// </summary>
        public bool InsertRow(Lists.Table.P46Declaration vobjP46Declaration,
                                  ref int rintPKRowJustInserted)
        {
            bool blnSuccess = true;
            string strProcName = "";
            string strConnectionString = "";
            clsDALP46DeclarationParameter objParameter = new clsDALP46DeclarationParameter();

            try
            {
                clsConnection objConnectionString = new clsConnection();

                blnSuccess = objConnectionString.GetConnectionString(ref strConnectionString);

                SqlConnection cnn = new SqlConnection(strConnectionString);
                SqlCommand cmd = new SqlCommand();

                cmd.CommandType = CommandType.StoredProcedure;
                strProcName = "spInsertP46Declaration";
                cmd.CommandText = strProcName;

                objParameter.SetParameter(ref cmd, vobjP46Declaration, clsEnum.enmSQLOperation.Insert);

                cmd.Connection = cnn;

                cnn.Open();

                rintPKRowJustInserted = (int)cmd.ExecuteScalar();

                cnn.Close();

            }
            catch (System.Data.SqlClient.SqlException)
            {
                blnSuccess = false;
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
        /// Inserts a typed row inside the caller's open connection and transaction; it neither
        /// opens, closes, commits nor rolls back, so all of that stays with the caller.
        /// </summary>
        public bool InsertRow(dstP46Declaration.tblP46DeclarationRow vdrP46Declaration,
                                  ref int rintPKRowJustInserted,
                                   ref SqlConnection rcnn,
                                   ref SqlTransaction rtrn)
        {
            bool blnSuccess = true;
            string strProcName = "";
            clsDALP46DeclarationParameter objParameter = new clsDALP46DeclarationParameter();

            try
            {
                SqlCommand cmd = new SqlCommand();

                cmd.CommandType = CommandType.StoredProcedure;
                strProcName = "spInsertP46Declaration";
                cmd.CommandText = strProcName;

                objParameter.SetParameter(ref cmd, vdrP46Declaration, clsEnum.enmSQLOperation.Insert);

                cmd.Connection = rcnn;
                // SqlCommand throws InvalidOperationException when its connection has a pending
                // local transaction that is not assigned to the command, so the transaction must
                // be set and must belong to rcnn.
                cmd.Transaction = rtrn;

                // The new key is returned at once but is only made permanent when the caller
                // commits rtrn; a rollback discards the row.
                rintPKRowJustInserted = (int)cmd.ExecuteScalar();
            }
            catch (System.Data.SqlClient.SqlException)
            {
                blnSuccess = false;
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
        /// List-object version of the transactional insert; the caller's connection must be open
        /// and rtrn must belong to it.
        /// </summary>
        public bool InsertRow(Lists.Table.P46Declaration vobjP46Declaration,
                                  ref int rintPKRowJustInserted,
                                   ref SqlConnection rcnn,
                                   ref SqlTransaction rtrn)
        {
            bool blnSuccess = true;
            string strProcName = "";
            clsDALP46DeclarationParameter objParameter = new clsDALP46DeclarationParameter();

            try
            {
                SqlCommand cmd = new SqlCommand();

                cmd.CommandType = CommandType.StoredProcedure;
                strProcName = "spInsertP46Declaration";
                cmd.CommandText = strProcName;

                objParameter.SetParameter(ref cmd, vobjP46Declaration, clsEnum.enmSQLOperation.Insert);

                cmd.Connection = rcnn;
                cmd.Transaction = rtrn;

                rintPKRowJustInserted = (int)cmd.ExecuteScalar();
            }
            catch (System.Data.SqlClient.SqlException)
            {
                blnSuccess = false;
                throw;
            }
            catch (Exception)
            {
                blnSuccess = false;
                throw;
            }
            return blnSuccess;
        }
        #endregion

        #region UpdateRow
        /// <summary>
        /// Updates one declaration from a typed row through its own connection and returns false
        /// when no row was affected.
        /// </summary>
        public bool UpdateRow(dstP46Declaration.tblP46DeclarationRow vdrP46Declaration)
        {
            bool blnSuccess = true;
            string strProcName = "";
            string strConnectionString = "";
            int intNoOfRowsAffected = 0;
            clsDALP46DeclarationParameter objParameter = new clsDALP46DeclarationParameter();

            try
            {
                clsConnection objConnectionString = new clsConnection();

                blnSuccess = objConnectionString.GetConnectionString(ref strConnectionString);

                SqlConnection cnn = new SqlConnection(strConnectionString);
                SqlCommand cmd = new SqlCommand();

                cmd.CommandType = CommandType.StoredProcedure;
                strProcName = "spUpdateP46Declaration";
                cmd.CommandText = strProcName;

                // The Update operation value makes SetParameter build the update parameter set,
                // which is what spUpdateP46Declaration receives.
                objParameter.SetParameter(ref cmd, vdrP46Declaration, clsEnum.enmSQLOperation.Update);

                cmd.Connection = cnn;

                cnn.Open();

                intNoOfRowsAffected = cmd.ExecuteNonQuery();

                // A procedure that matched no row reports 0 and gives false; an exception is
                // raised only by the failures the catch blocks rethrow.
                if (intNoOfRowsAffected == 0)
                    blnSuccess = false;

                cnn.Close();
            }
            catch (System.Data.SqlClient.SqlException)
            {
                blnSuccess = false;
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
        /// Same update as the typed-row overload, with the values read from a list object.
        /// </summary>
        public bool UpdateRow(Lists.Table.P46Declaration vobjP46Declaration)
        {
            bool blnSuccess = true;
            string strProcName = "";
            string strConnectionString = "";
            int intNoOfRowsAffected = 0;
            clsDALP46DeclarationParameter objParameter = new clsDALP46DeclarationParameter();

            try
            {
                clsConnection objConnectionString = new clsConnection();

                blnSuccess = objConnectionString.GetConnectionString(ref strConnectionString);

                SqlConnection cnn = new SqlConnection(strConnectionString);
                SqlCommand cmd = new SqlCommand();

                cmd.CommandType = CommandType.StoredProcedure;
                strProcName = "spUpdateP46Declaration";
                cmd.CommandText = strProcName;

                objParameter.SetParameter(ref cmd, vobjP46Declaration, clsEnum.enmSQLOperation.Update);

                cmd.Connection = cnn;

                cnn.Open();

                intNoOfRowsAffected = cmd.ExecuteNonQuery();

                if (intNoOfRowsAffected == 0)
                    blnSuccess = false;

                cnn.Close();
            }
            catch (System.Data.SqlClient.SqlException)
            {
                blnSuccess = false;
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
        /// Transactional update of a typed row; uses the caller's open connection and transaction
        /// and leaves commit, rollback and closing to the caller.
        /// </summary>
        public bool UpdateRow(dstP46Declaration.tblP46DeclarationRow vdrP46Declaration,
                                  ref SqlConnection rcnn, ref SqlTransaction rtrn)
        {
            bool blnSuccess = true;
            string strProcName = "";
            int intNoOfRowsAffected = 0;
            clsDALP46DeclarationParameter objParameter = new clsDALP46DeclarationParameter();

            try
            {

                SqlCommand cmd = new SqlCommand();

                cmd.CommandType = CommandType.StoredProcedure;
                strProcName = "spUpdateP46Declaration";
                cmd.CommandText = strProcName;

                objParameter.SetParameter(ref cmd, vdrP46Declaration, clsEnum.enmSQLOperation.Update);

                cmd.Connection = rcnn;
                // Assigning the caller's transaction is required while rcnn has one pending, as
                // with the transactional insert.
                cmd.Transaction = rtrn;

                intNoOfRowsAffected = cmd.ExecuteNonQuery();

                // With no lookup step, the flag here depends only on the affected row count.
                if (intNoOfRowsAffected == 0)
                    blnSuccess = false;

            }
            catch (System.Data.SqlClient.SqlException)
            {
                blnSuccess = false;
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
        /// Transactional update from a list object; the same conditions on rcnn and rtrn apply.
        /// </summary>
        public bool UpdateRow(Lists.Table.P46Declaration vobjP46Declaration,
                                  ref SqlConnection rcnn, ref SqlTransaction rtrn)
        {
            bool blnSuccess = true;
            string strProcName = "";
            int intNoOfRowsAffected = 0;
            clsDALP46DeclarationParameter objParameter = new clsDALP46DeclarationParameter();

            try
            {

                SqlCommand cmd = new SqlCommand();

                cmd.CommandType = CommandType.StoredProcedure;
                strProcName = "spUpdateP46Declaration";
                cmd.CommandText = strProcName;

                objParameter.SetParameter(ref cmd, vobjP46Declaration, clsEnum.enmSQLOperation.Update);

                cmd.Connection = rcnn;
                cmd.Transaction = rtrn;

                intNoOfRowsAffected = cmd.ExecuteNonQuery();

                if (intNoOfRowsAffected == 0)
                    blnSuccess = false;

            }
            catch (System.Data.SqlClient.SqlException)
            {
                blnSuccess = false;
                throw;
            }
            catch (Exception)
            {
                blnSuccess = false;
                throw;
            }
            return blnSuccess;
        }
        #endregion

        #endregion

        #region Select methods

        #region SelectByFKEmployee
        /// <summary>
        /// Loads every declaration whose employee foreign key equals vintFK into the caller's typed
        /// table; false when the table is empty afterwards.
        /// </summary>
        public bool SelectByFKEmployee(int vintFK,
                                 ref dstP46Declaration.tblP46DeclarationDataTable rdtP46Declaration)
        {
            bool blnFound = true;
            string strProcName = "";
            string strConnectionString = "";

            try
            {
                clsConnection objConnectionString = new clsConnection();

                blnFound = objConnectionString.GetConnectionString(ref strConnectionString);

                SqlConnection cnn = new SqlConnection(strConnectionString);
                SqlCommand cmd = new SqlCommand();

                cmd.CommandType = CommandType.StoredProcedure;
                strProcName = "spSelectByFKForP46DeclarationByEmployee";
                cmd.CommandText = strProcName;

                // The procedure's parameter is @lngFK, not @lngPK as in the primary-key lookups.
                cmd.Parameters.Add("@lngFK", SqlDbType.Int).Value = vintFK;

                cmd.Connection = cnn;

                cnn.Open();

                rdtP46Declaration.Load(cmd.ExecuteReader());

                if (rdtP46Declaration.Rows.Count == 0)
                    blnFound = false;

                cnn.Close();
            }
            catch (System.Data.SqlClient.SqlException)
            {
                blnFound = false;
                throw;
            }
            catch (Exception)
            {
                DataRow[] errors = rdtP46Declaration.GetErrors();
                blnFound = false;
                throw;
            }
            return blnFound;
        }
        #endregion

        #region SelectByFKP46DeclarationPreviousYear
        /// <summary>
        /// Loads the declarations whose previous-year link equals vintFK, that is, the rows
        /// pointing back at the declaration with that key.
        /// </summary>
        public bool SelectByFKP46DeclarationPreviousYear(int vintFK,
                                 ref dstP46Declaration.tblP46DeclarationDataTable rdtP46Declaration)
        {
            bool blnFound = true;
            string strProcName = "";
            string strConnectionString = "";

            try
            {
                clsConnection objConnectionString = new clsConnection();

                blnFound = objConnectionString.GetConnectionString(ref strConnectionString);

                SqlConnection cnn = new SqlConnection(strConnectionString);
                SqlCommand cmd = new SqlCommand();

                cmd.CommandType = CommandType.StoredProcedure;
                strProcName = "spSelectByFKForP46DeclarationByP46DeclarationPreviousYear";
                cmd.CommandText = strProcName;

                cmd.Parameters.Add("@lngFK", SqlDbType.Int).Value = vintFK;

                cmd.Connection = cnn;

                cnn.Open();

                rdtP46Declaration.Load(cmd.ExecuteReader());

                if (rdtP46Declaration.Rows.Count == 0)
                    blnFound = false;

                cnn.Close();
            }
            catch (System.Data.SqlClient.SqlException)
            {
                blnFound = false;
                throw;
            }
            catch (Exception)
            {
                DataRow[] errors = rdtP46Declaration.GetErrors();
                blnFound = false;
                throw;
            }
            return blnFound;
        }
        #endregion

        #region SelectByFKEmployee
        /// <summary>
        /// List version of the employee lookup; one employee can yield several objects, all
        /// appended after any the list already holds.
        /// </summary>
        public bool SelectByFKEmployee(int vintFK,
                                 ref List<Lists.Table.P46Declaration> rlsP46Declaration)
        {
            bool blnFound = true;
            string strProcName = "";
            string strConnectionString = "";

            try
            {
                clsConnection objConnectionString = new clsConnection();

                blnFound = objConnectionString.GetConnectionString(ref strConnectionString);

                SqlConnection cnn = new SqlConnection(strConnectionString);
                SqlCommand cmd = new SqlCommand();

                cmd.CommandType = CommandType.StoredProcedure;
                strProcName = "spSelectByFKForP46DeclarationByEmployee";
                cmd.CommandText = strProcName;

                cmd.Parameters.Add("@lngFK", SqlDbType.Int).Value = vintFK;

                cmd.Connection = cnn;

                cnn.Open();

                PopulateList(ref cmd, ref rlsP46Declaration);

                if (rlsP46Declaration.Count == 0)
                    blnFound = false;

                cnn.Close();
            }
            catch (System.Data.SqlClient.SqlException)
            {
                blnFound = false;
                throw;
            }
            catch (Exception)
            {
                blnFound = false;
                throw;
            }
            return blnFound;
        }
        #endregion

        #region SelectByFKP46DeclarationPreviousYear
        /// <summary>
        /// List version of the previous-year lookup, appending the objects through PopulateList.
        /// </summary>
        public bool SelectByFKP46DeclarationPreviousYear(int vintFK,
                                 ref List<Lists.Table.P46Declaration> rlsP46Declaration)
        {
            bool blnFound = true;
            string strProcName = "";
            string strConnectionString = "";

            try
            {
                clsConnection objConnectionString = new clsConnection();

                blnFound = objConnectionString.GetConnectionString(ref strConnectionString);

                SqlConnection cnn = new SqlConnection(strConnectionString);
                SqlCommand cmd = new SqlCommand();

                cmd.CommandType = CommandType.StoredProcedure;
                strProcName = "spSelectByFKForP46DeclarationByP46DeclarationPreviousYear";
                cmd.CommandText = strProcName;

                cmd.Parameters.Add("@lngFK", SqlDbType.Int).Value = vintFK;

                cmd.Connection = cnn;

                cnn.Open();

                PopulateList(ref cmd, ref rlsP46Declaration);

                if (rlsP46Declaration.Count == 0)
                    blnFound = false;

                cnn.Close();
            }
            catch (System.Data.SqlClient.SqlException)
            {
                blnFound = false;
                throw;
            }
            catch (Exception)
            {
                blnFound = false;
                throw;
            }
            return blnFound;
        }
        #endregion
        #endregion

        #region Delete methods

        #region DeleteByFKEmployee
        /// <summary>
        /// Deletes every declaration linked to employee vintFK in one call; an employee with no
        /// declarations gives false rather than an exception.
        /// </summary>
        public bool DeleteByFKEmployee(int vintFK)
        {
            bool blnSuccess = true;
            string strProcName = "";
            string strConnectionString = "";
            int intNoOfRowsAffected = 0;

            try
            {
                clsConnection objConnectionString = new clsConnection();

                blnSuccess = objConnectionString.GetConnectionString(ref strConnectionString);

                SqlConnection cnn = new SqlConnection(strConnectionString);
                SqlCommand cmd = new SqlCommand();

                cmd.CommandType = CommandType.StoredProcedure;
                strProcName = "spDeleteByFKForP46DeclarationByEmployee";
                cmd.CommandText = strProcName;

                cmd.Parameters.Add("@lngFK", SqlDbType.Int).Value = vintFK;

                cmd.Connection = cnn;

                cnn.Open();

                // The count covers all rows the procedure removed, so deleting 3 declarations for
                // one employee returns 3 and the method returns true.
                intNoOfRowsAffected = cmd.ExecuteNonQuery();

                if (intNoOfRowsAffected == 0)
                    blnSuccess = false;

                cnn.Close();
            }
            catch (System.Data.SqlClient.SqlException)
            {
                blnSuccess = false;
                throw;
            }
            catch (Exception)
            {
                blnSuccess = false;
                throw;
            }
            return blnSuccess;
        }
        #endregion

        #region DeleteByFKP46DeclarationPreviousYear
        /// <summary>
        /// Deletes the declarations whose previous-year link equals vintFK; false when the
        /// procedure reports no rows affected.
        /// </summary>
        public bool DeleteByFKP46DeclarationPreviousYear(int vintFK)
        {
            bool blnSuccess = true;
            string strProcName = "";
            string strConnectionString = "";
            int intNoOfRowsAffected = 0;

            try
            {
                clsConnection objConnectionString = new clsConnection();

                blnSuccess = objConnectionString.GetConnectionString(ref strConnectionString);

                SqlConnection cnn = new SqlConnection(strConnectionString);
                SqlCommand cmd = new SqlCommand();

                cmd.CommandType = CommandType.StoredProcedure;
                strProcName = "spDeleteByFKForP46DeclarationByP46DeclarationPreviousYear";
                cmd.CommandText = strProcName;

                cmd.Parameters.Add("@lngFK", SqlDbType.Int).Value = vintFK;

                cmd.Connection = cnn;

                cnn.Open();

                intNoOfRowsAffected = cmd.ExecuteNonQuery();

                if (intNoOfRowsAffected == 0)
                    blnSuccess = false;

                cnn.Close();
            }
            catch (System.Data.SqlClient.SqlException)
            {
                blnSuccess = false;
                throw;
            }
            catch (Exception)
            {
                blnSuccess = false;
                throw;
            }
            // Like the other deletes, false can come either from a failed connection-string lookup
            // or from a zero row count, and the two are not told apart.
            return blnSuccess;
        }
        #endregion

        #endregion
    }
}
