/*
 * Wraps the Submission stored procedures: select by key, select all, select by company or
 * previous-year link, insert, update and delete. Most methods follow one path: ask clsConnection
 * for a connection string, build a stored-procedure command, add any key parameter, open, execute
 * and close. Reads come back either into a typed dstSubmission table through DataTable.Load or
 * into a list of Submission objects through PopulateList. Inserts and updates get their input
 * parameters from clsDALSubmissionParameter. The overloads that take a connection and transaction
 * run on the caller's open connection and leave opening, committing and closing to the caller.
 * Exceptions are caught only to be rethrown, and a false result reports an empty read or zero
 * affected rows.
 */
using System;
using System.Data;
using System.Data.SqlClient;
using IXVENOR;
using IXVENOR.Datasets.Standard;
using IXVENOR.Lists.Table;

namespace IXVENOR
{
    /// <summary>
    /// Keeps no fields; each method builds and disposes of its own objects, so calls do not depend
    /// on one another or on call order.
    /// </summary>
    public class clsDALSubmission
    {

        /// <summary>
        /// Executes the caller's command, whose connection must already be open, and appends one
        /// Submission per result row to the caller's list without clearing it first. Columns are
        /// read by name, so every procedure routed here must return all five columns. For example,
        /// three result rows added to a list that already holds two items leave five items.
        /// </summary>
        public bool PopulateList(ref SqlCommand rcmd, ref System.Collections.Generic.List<Lists.Table.Submission> rlsSubmission)
        {
            bool blnSuccess = true;
            try
            {
                SqlDataReader dr = rcmd.ExecuteReader();
                while (dr.Read())
                {
                    Lists.Table.Submission objSubmission = new Lists.Table.Submission();
                    // The direct casts need non-null values of exactly these CLR types; a NULL in
                    // any of these columns, or a different type such as bigint, throws
                    // InvalidCastException, which the catch rethrows. strEOYFileName goes through
                    // ToString instead, so a NULL name becomes an empty string.
                    objSubmission.lngPKSubmission = (int)dr["lngPKSubmission"];
                    objSubmission.lngFKCompany = (int)dr["lngFKCompany"];
                    objSubmission.dtmFBIScheduleDateTime = (DateTime)dr["dtmFBIScheduleDateTime"];
                    objSubmission.strEOYFileName = dr["strEOYFileName"].ToString();
                    objSubmission.lngFKSubmissionPreviousYear = (int)dr["lngFKSubmissionPreviousYear"];
                    rlsSubmission.Add(objSubmission);
                }
            }
            catch (SqlException ex1)
            {
                blnSuccess = false;
                throw ex1;
            }
            catch (Exception ex2)
            {
                blnSuccess = false;
                throw ex2;
            }
            return blnSuccess;
        }

        /// <summary>
        /// Loads the Submission whose key is vintPK into the caller's typed table through
        /// spSelect1Submission. It returns false when the table is empty afterwards, so a key that
        /// matches nothing gives false rather than an exception.
        /// </summary>
        public bool SelectRow(int vintPK, ref dstSubmission.tblSubmissionDataTable rdtSubmission)
        {

            bool blnSuccess = true;
            string sqlQuery = "";
            string strConnectionString = "";
            try
            {
                clsConnection objclsConnection = new clsConnection();
                // The flag returned by GetConnectionString becomes the method's result unless a
                // later check sets it to false.
                blnSuccess = objclsConnection.GetConnectionString(ref strConnectionString);
                SqlConnection cnn = new SqlConnection(strConnectionString);
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                sqlQuery = "spSelect1Submission";
                cmd.CommandText = sqlQuery;
                cmd.Parameters.Add("@lngPK", SqlDbType.Int).Value = vintPK;
                cmd.Connection = cnn;
                cnn.Open();
                // DataTable.Load adds to what the table already holds instead of clearing it, so
                // the count check below also counts rows that were there before the call.
                rdtSubmission.Load(cmd.ExecuteReader());
                if (rdtSubmission.Rows.Count == 0)
                {
                    blnSuccess = false;
                }
                cnn.Close();
            }
            catch (SqlException ex1)
            {
                blnSuccess = false;
                throw ex1;
            }
            catch (Exception ex2)
            {
                DataRow[] rowsInError;
                rowsInError = rdtSubmission.GetErrors();
                blnSuccess = false;
                throw ex2;
            }
            return blnSuccess;
        }

        /// <summary>
        /// Runs the same procedure as the table overload, but hands the command to PopulateList.
        /// Because Count covers the whole list, a list that already held items gives true even when
        /// no row matched vintPK.
        /// </summary>
        public bool SelectRow(int vintPK, ref System.Collections.Generic.List<Lists.Table.Submission> rlsSubmission)
        {

            bool blnSuccess = true;
            string sqlQuery = "";
            string strConnectionString = "";
            try
            {
                clsConnection objclsConnection = new clsConnection();
                blnSuccess = objclsConnection.GetConnectionString(ref strConnectionString);
                SqlConnection cnn = new SqlConnection(strConnectionString);
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                sqlQuery = "spSelect1Submission";
                cmd.CommandText = sqlQuery;
                cmd.Parameters.Add("@lngPK", SqlDbType.Int).Value = vintPK;
                cmd.Connection = cnn;
                cnn.Open();
                // PopulateList executes cmd itself, so the connection must be opened before this
                // call.
                PopulateList(ref cmd, ref rlsSubmission);
                if (rlsSubmission.Count == 0)
                {
                    blnSuccess = false;
                }
                cnn.Close();
            }
            catch (SqlException ex1)
            {
                blnSuccess = false;
                throw ex1;
            }
            catch (Exception ex2)
            {
                blnSuccess = false;
                throw ex2;
            }
            return blnSuccess;
        }

        /// <summary>
        /// Loads every Submission through spSelectAllSubmission. False means the table holds no
        /// rows afterwards, which is also the result on an empty database table.
        /// </summary>
        public bool SelectRows(ref dstSubmission.tblSubmissionDataTable rdtSubmission)
        {

            bool blnSuccess = true;
            string sqlQuery = "";
            string strConnectionString = "";
            try
            {
                clsConnection objclsConnection = new clsConnection();
                blnSuccess = objclsConnection.GetConnectionString(ref strConnectionString);
                SqlConnection cnn = new SqlConnection(strConnectionString);
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                sqlQuery = "spSelectAllSubmission";
                cmd.CommandText = sqlQuery;
                cmd.Connection = cnn;
                cnn.Open();
                rdtSubmission.Load(cmd.ExecuteReader());
                if (rdtSubmission.Rows.Count == 0)
                {
                    blnSuccess = false;
                }
                cnn.Close();
            }
            catch (SqlException ex1)
            {
                blnSuccess = false;
                throw ex1;
            }
            catch (Exception ex2)
            {
                DataRow[] rowsInError;
                rowsInError = rdtSubmission.GetErrors();
                blnSuccess = false;
                throw ex2;
            }
            return blnSuccess;
        }

        /// <summary>
        /// Appends every Submission to the caller's list. The result is false only when the list is
        /// still empty after reading.
        /// </summary>
        public bool SelectRows(ref System.Collections.Generic.List<Lists.Table.Submission> rlsSubmission)
        {

            bool blnSuccess = true;
            string sqlQuery = "";
            string strConnectionString = "";
            try
            {
                clsConnection objclsConnection = new clsConnection();
                blnSuccess = objclsConnection.GetConnectionString(ref strConnectionString);
                SqlConnection cnn = new SqlConnection(strConnectionString);
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                sqlQuery = "spSelectAllSubmission";
                cmd.CommandText = sqlQuery;
                cmd.Connection = cnn;
                cnn.Open();
                PopulateList(ref cmd, ref rlsSubmission);
                if (rlsSubmission.Count == 0)
                {
                    blnSuccess = false;
                }
                cnn.Close();
            }
            catch (SqlException ex1)
            {
                blnSuccess = false;
                throw ex1;
            }
            catch (Exception ex2)
            {
                blnSuccess = false;
                throw ex2;
            }
            return blnSuccess;
        }

        /// <summary>
        /// Deletes the Submission with key vintPK. The affected-row count decides the result, so a
        /// key that matches nothing returns false instead of throwing.
        /// </summary>
        public bool DeleteRow(int vintPK)
        {

            bool blnSuccess = true;
            string sqlQuery = "";
            string strConnectionString = "";
            int intRowsAffected = 0;
            try
            {
                clsConnection objclsConnection = new clsConnection();
                blnSuccess = objclsConnection.GetConnectionString(ref strConnectionString);
                SqlConnection cnn = new SqlConnection(strConnectionString);
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                sqlQuery = "spDelete1Submission";
                cmd.CommandText = sqlQuery;
                cmd.Parameters.Add("@lngPK", SqlDbType.Int).Value = vintPK;
                cmd.Connection = cnn;
                cnn.Open();
                // The count is whatever the procedure reports; if the procedure sets NOCOUNT ON,
                // ExecuteNonQuery returns -1, which is not zero and so counts as success.
                intRowsAffected = cmd.ExecuteNonQuery();
                if (intRowsAffected == 0)
                {
                    blnSuccess = false;
                }
                cnn.Close();
            }
            catch (SqlException ex1)
            {
                blnSuccess = false;
                throw ex1;
            }
            catch (Exception ex2)
            {
                blnSuccess = false;
                throw ex2;
            }
            return blnSuccess;
        }

        /// <summary>
        /// Calls spDeleteAllSubmission. Deleting three rows gives a count of 3 and true; running it
        /// against a table that is already empty gives 0 and false, so false here does not by
        /// itself mean an error.
        /// </summary>
        public bool DeleteRows()
        {

            bool blnSuccess = true;
            string sqlQuery = "";
            string strConnectionString = "";
            int intRowsAffected = 0;
            try
            {
                clsConnection objclsConnection = new clsConnection();
                blnSuccess = objclsConnection.GetConnectionString(ref strConnectionString);
                SqlConnection cnn = new SqlConnection(strConnectionString);
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                sqlQuery = "spDeleteAllSubmission";
                cmd.CommandText = sqlQuery;
                cmd.Connection = cnn;
                cnn.Open();
                intRowsAffected = cmd.ExecuteNonQuery();
                if (intRowsAffected == 0)
                {
                    blnSuccess = false;
                }
                cnn.Close();
            }
            catch (SqlException ex1)
            {
                blnSuccess = false;
                throw ex1;
            }
            catch (Exception ex2)
            {
                blnSuccess = false;
                throw ex2;
            }
            return blnSuccess;
        }

        /// <summary>
        /// Inserts one row on a connection of its own and returns the new key through
        /// rintPKRowJustInserted. There is no row-count check, so the result is the
        /// connection-string flag unless an exception is thrown.
        /// </summary>
        public bool InsertRow(dstSubmission.tblSubmissionRow vdrSubmission, ref int rintPKRowJustInserted)
        {

            bool blnSuccess = true;
            string sqlQuery = "";
            string strConnectionString = "";
            clsDALSubmissionParameter objclsDALSubmissionParameter = new clsDALSubmissionParameter();
            try
            {
                clsConnection objclsConnection = new clsConnection();
                blnSuccess = objclsConnection.GetConnectionString(ref strConnectionString);
                SqlConnection cnn = new SqlConnection(strConnectionString);
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                sqlQuery = "spInsertSubmission";
                cmd.CommandText = sqlQuery;
                // clsDALSubmissionParameter fills the procedure's input parameters from the row,
                // with Insert as the operation.
                objclsDALSubmissionParameter.SetParameter(ref cmd, vdrSubmission, clsEnum.enmSQLOperation.Insert);
                cmd.Connection = cnn;
                cnn.Open();
                // ExecuteScalar returns the first column of the first result row, so the procedure
                // must return the new key there as an int. The unboxing cast throws on null,
                // DBNull, decimal or bigint, and the catch rethrows.
                rintPKRowJustInserted = (int)cmd.ExecuteScalar();
                cnn.Close();
            }
            catch (SqlException ex1)
            {
                blnSuccess = false;
                throw ex1;
            }
            catch (Exception ex2)
            {
                blnSuccess = false;
                throw ex2;
            }
            return blnSuccess;
        }

        /// <summary>
        /// Same insert as the row overload, with the parameters taken from a Submission object.
        /// </summary>
        public bool InsertRow(Lists.Table.Submission vobjSubmission, ref int rintPKRowJustInserted)
        {

            bool blnSuccess = true;
            string sqlQuery = "";
            string strConnectionString = "";
            clsDALSubmissionParameter objclsDALSubmissionParameter = new clsDALSubmissionParameter();
            try
            {
                clsConnection objclsConnection = new clsConnection();
                blnSuccess = objclsConnection.GetConnectionString(ref strConnectionString);
                SqlConnection cnn = new SqlConnection(strConnectionString);
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                sqlQuery = "spInsertSubmission";
                cmd.CommandText = sqlQuery;
                objclsDALSubmissionParameter.SetParameter(ref cmd, vobjSubmission, clsEnum.enmSQLOperation.Insert);
                cmd.Connection = cnn;
                cnn.Open();
                rintPKRowJustInserted = (int)cmd.ExecuteScalar();
                cnn.Close();
            }
            catch (SqlException ex1)
            {
                blnSuccess = false;
                throw ex1;
            }
            catch (Exception ex2)
            {
                blnSuccess = false;
                throw ex2;
            }
            return blnSuccess;
        }

        /// <summary>
        /// Runs the insert on the caller's open connection inside the caller's transaction, so it
        /// can succeed or fail together with other statements. This method never opens, commits,
        /// rolls back or closes anything; all of that stays with the caller.
        /// </summary>
        public bool InsertRow(dstSubmission.tblSubmissionRow vdrSubmission, ref int rintPKRowJustInserted, ref SqlConnection rcnn, ref SqlTransaction rtrn)
        {

            bool blnSuccess = true;
            string sqlQuery = "";
            clsDALSubmissionParameter objclsDALSubmissionParameter = new clsDALSubmissionParameter();
            try
            {
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                sqlQuery = "spInsertSubmission";
                cmd.CommandText = sqlQuery;
                objclsDALSubmissionParameter.SetParameter(ref cmd, vdrSubmission, clsEnum.enmSQLOperation.Insert);
                cmd.Connection = rcnn;
                // When the connection has a pending local transaction, SqlCommand refuses to
                // execute without it, throwing InvalidOperationException, so the transaction must
                // be attached here.
                cmd.Transaction = rtrn;
                rintPKRowJustInserted = (int)cmd.ExecuteScalar();
            }
            catch (SqlException ex1)
            {
                blnSuccess = false;
                throw ex1;
            }
            catch (Exception ex2)
            {
                blnSuccess = false;
                throw ex2;
            }
            return blnSuccess;
        }

        /// <summary>
        /// Transactional insert from a Submission object; the same ownership rules as the row
        /// overload apply.
        /// </summary>
        public bool InsertRow(Lists.Table.Submission vobjSubmission, ref int rintPKRowJustInserted, ref SqlConnection rcnn, ref SqlTransaction rtrn)
        {

            bool blnSuccess = true;
            string sqlQuery = "";
            clsDALSubmissionParameter objclsDALSubmissionParameter = new clsDALSubmissionParameter();
            try
            {
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                sqlQuery = "spInsertSubmission";
                cmd.CommandText = sqlQuery;
                objclsDALSubmissionParameter.SetParameter(ref cmd, vobjSubmission, clsEnum.enmSQLOperation.Insert);
                cmd.Connection = rcnn;
                cmd.Transaction = rtrn;
                // The key comes back at once, before any commit, so the caller can use it for
                // child rows in the same transaction.
                rintPKRowJustInserted = (int)cmd.ExecuteScalar();
            }
            catch (SqlException ex1)
            {
                blnSuccess = false;
                throw ex1;
            }
            catch (Exception ex2)
            {
                blnSuccess = false;
                throw ex2;
            }
            return blnSuccess;
        }

        /// <summary>
        /// Updates the Submission identified by the key inside vdrSubmission, passing Update as the
        /// operation to the parameter helper. It returns false when no row was affected, for
        /// example when that key has already been deleted.
        /// </summary>
        public bool UpdateRow(dstSubmission.tblSubmissionRow vdrSubmission)
        {

            bool blnSuccess = true;
            string sqlQuery = "";
            string strConnectionString = "";
            int intRowsAffected = 0;
            clsDALSubmissionParameter objclsDALSubmissionParameter = new clsDALSubmissionParameter();
            try
            {
                clsConnection objclsConnection = new clsConnection();
                blnSuccess = objclsConnection.GetConnectionString(ref strConnectionString);
                SqlConnection cnn = new SqlConnection(strConnectionString);
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                sqlQuery = "spUpdateSubmission";
                cmd.CommandText = sqlQuery;
                objclsDALSubmissionParameter.SetParameter(ref cmd, vdrSubmission, clsEnum.enmSQLOperation.Update);
                cmd.Connection = cnn;
                cnn.Open();
                intRowsAffected = cmd.ExecuteNonQuery();
                if (intRowsAffected == 0)
                {
                    blnSuccess = false;
                }
                cnn.Close();
            }
            catch (SqlException ex1)
            {
                blnSuccess = false;
                throw ex1;
            }
            catch (Exception ex2)
            {
                blnSuccess = false;
                throw ex2;
            }
            return blnSuccess;
        }

        /// <summary>
        /// Same update as the row overload, with the values and key taken from a Submission object.
        /// </summary>
        public bool UpdateRow(Lists.Table.Submission vobjSubmission)
        {

            bool blnSuccess = true;
            string sqlQuery = "";
            string strConnectionString = "";
            int intRowsAffected = 0;
            clsDALSubmissionParameter objclsDALSubmissionParameter = new clsDALSubmissionParameter();
            try
            {
                clsConnection objclsConnection = new clsConnection();
                blnSuccess = objclsConnection.GetConnectionString(ref strConnectionString);
                SqlConnection cnn = new SqlConnection(strConnectionString);
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                sqlQuery = "spUpdateSubmission";
                cmd.CommandText = sqlQuery;
                objclsDALSubmissionParameter.SetParameter(ref cmd, vobjSubmission, clsEnum.enmSQLOperation.Update);
                cmd.Connection = cnn;
                cnn.Open();
                intRowsAffected = cmd.ExecuteNonQuery();
                if (intRowsAffected == 0)
                {
                    blnSuccess = false;
                }
                cnn.Close();
            }
            catch (SqlException ex1)
            {
                blnSuccess = false;
                throw ex1;
            }
            catch (Exception ex2)
            {
                blnSuccess = false;
                throw ex2;
            }
            return blnSuccess;
        }

        /// <summary>
        /// Updates inside the caller's transaction on the caller's open connection. A false result
        /// leaves the transaction open, so the caller decides whether zero affected rows should
        /// roll it back.
        /// </summary>
        public bool UpdateRow(dstSubmission.tblSubmissionRow vdrSubmission, ref SqlConnection rcnn, ref SqlTransaction rtrn)
        {

            bool blnSuccess = true;
            string sqlQuery = "";
            int intRowsAffected = 0;
            clsDALSubmissionParameter objclsDALSubmissionParameter = new clsDALSubmissionParameter();
            try
            {
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                sqlQuery = "spUpdateSubmission";
                cmd.CommandText = sqlQuery;
                objclsDALSubmissionParameter.SetParameter(ref cmd, vdrSubmission, clsEnum.enmSQLOperation.Update);
                cmd.Connection = rcnn;
                cmd.Transaction = rtrn;
                intRowsAffected = cmd.ExecuteNonQuery();
                if (intRowsAffected == 0)
                {
                    blnSuccess = false;
                }
            }
            catch (SqlException)
            {
                blnSuccess = false;
                // A bare throw passes the exception on with its original stack trace.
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
        /// Transactional update from a Submission object; zero affected rows gives false and the
        /// caller still owns the transaction.
        /// </summary>
        public bool UpdateRow(Lists.Table.Submission vobjSubmission, ref SqlConnection rcnn, ref SqlTransaction rtrn)
        {

            bool blnSuccess = true;
            string sqlQuery = "";
            int intRowsAffected = 0;
            clsDALSubmissionParameter objclsDALSubmissionParameter = new clsDALSubmissionParameter();
            try
            {
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                sqlQuery = "spUpdateSubmission";
                cmd.CommandText = sqlQuery;
                objclsDALSubmissionParameter.SetParameter(ref cmd, vobjSubmission, clsEnum.enmSQLOperation.Update);
                cmd.Connection = rcnn;
                cmd.Transaction = rtrn;
                intRowsAffected = cmd.ExecuteNonQuery();
                if (intRowsAffected == 0)
                {
                    blnSuccess = false;
                }
            }
            catch (SqlException)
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
        /// Loads every Submission whose company key equals vintFK into the caller's table. False
        /// means the table is empty afterwards, for example a company with no submissions and a
        /// table passed in empty.
        /// </summary>
        public bool SelectByFKCompany(int vintFK, ref dstSubmission.tblSubmissionDataTable rdtSubmission)
        {

            bool blnSuccess = true;
            string sqlQuery = "";
            string strConnectionString = "";
            try
            {
                clsConnection objclsConnection = new clsConnection();
                blnSuccess = objclsConnection.GetConnectionString(ref strConnectionString);
                SqlConnection cnn = new SqlConnection(strConnectionString);
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                sqlQuery = "spSelectByFKForSubmissionByCompany";
                cmd.CommandText = sqlQuery;
                // The by-foreign-key procedures all take the key as @lngFK, unlike the single-row
                // procedures, which use @lngPK.
                cmd.Parameters.Add("@lngFK", SqlDbType.Int).Value = vintFK;
                cmd.Connection = cnn;
                cnn.Open();
                rdtSubmission.Load(cmd.ExecuteReader());
                if (rdtSubmission.Rows.Count == 0)
                {
                    blnSuccess = false;
                }
                cnn.Close();
            }
            catch (SqlException ex1)
            {
                blnSuccess = false;
                throw ex1;
            }
            catch (Exception ex2)
            {
                DataRow[] rowsInError;
                rowsInError = rdtSubmission.GetErrors();
                blnSuccess = false;
                throw ex2;
            }
            return blnSuccess;
        }
        /// <summary>
        /// Loads the Submissions whose previous-year link equals vintFK, which can yield several
        /// rows when more than one row points at the same earlier submission.
        /// </summary>
        public bool SelectByFKSubmissionPreviousYear(int vintFK, ref dstSubmission.tblSubmissionDataTable rdtSubmission)
        {

            bool blnSuccess = true;
            string sqlQuery = "";
            string strConnectionString = "";
            try
            {
                clsConnection objclsConnection = new clsConnection();
                blnSuccess = objclsConnection.GetConnectionString(ref strConnectionString);
                SqlConnection cnn = new SqlConnection(strConnectionString);
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                sqlQuery = "spSelectByFKForSubmissionBySubmissionPreviousYear";
                cmd.CommandText = sqlQuery;
                cmd.Parameters.Add("@lngFK", SqlDbType.Int).Value = vintFK;
                cmd.Connection = cnn;
                cnn.Open();
                rdtSubmission.Load(cmd.ExecuteReader());
                if (rdtSubmission.Rows.Count == 0)
                {
                    blnSuccess = false;
                }
                cnn.Close();
            }
            catch (SqlException ex1)
            {
                blnSuccess = false;
                throw ex1;
            }
            catch (Exception ex2)
            {
                DataRow[] rowsInError;
                rowsInError = rdtSubmission.GetErrors();
                blnSuccess = false;
                throw ex2;
            }
            return blnSuccess;
        }

        /// <summary>
        /// List version of the company filter; rows are appended to the caller's list, and the
        /// result is false only when that list is still empty.
        /// </summary>
        public bool SelectByFKCompany(int vintFK, ref System.Collections.Generic.List<Lists.Table.Submission> rlsSubmission)
        {

            bool blnSuccess = true;
            string sqlQuery = "";
            string strConnectionString = "";
            try
            {
                clsConnection objclsConnection = new clsConnection();
                blnSuccess = objclsConnection.GetConnectionString(ref strConnectionString);
                SqlConnection cnn = new SqlConnection(strConnectionString);
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                sqlQuery = "spSelectByFKForSubmissionByCompany";
                cmd.CommandText = sqlQuery;
                cmd.Parameters.Add("@lngFK", SqlDbType.Int).Value = vintFK;
                cmd.Connection = cnn;
                cnn.Open();
                PopulateList(ref cmd, ref rlsSubmission);
                if (rlsSubmission.Count == 0)
                {
                    blnSuccess = false;
                }
                cnn.Close();
            }
            catch (SqlException ex1)
            {
                blnSuccess = false;
                throw ex1;
            }
            catch (Exception ex2)
            {
                blnSuccess = false;
                throw ex2;
            }
            return blnSuccess;
        }
        /// <summary>
        /// List version of the previous-year filter, with the same append-only behavior as the
        /// other list readers.
        /// </summary>
        public bool SelectByFKSubmissionPreviousYear(int vintFK, ref System.Collections.Generic.List<Lists.Table.Submission> rlsSubmission)
        {

            bool blnSuccess = true;
            string sqlQuery = "";
            string strConnectionString = "";
            try
            {
                clsConnection objclsConnection = new clsConnection();
                blnSuccess = objclsConnection.GetConnectionString(ref strConnectionString);
                SqlConnection cnn = new SqlConnection(strConnectionString);
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                sqlQuery = "spSelectByFKForSubmissionBySubmissionPreviousYear";
                cmd.CommandText = sqlQuery;
                cmd.Parameters.Add("@lngFK", SqlDbType.Int).Value = vintFK;
                cmd.Connection = cnn;
                cnn.Open();
                PopulateList(ref cmd, ref rlsSubmission);
                if (rlsSubmission.Count == 0)
                {
                    blnSuccess = false;
                }
                cnn.Close();
            }
            catch (SqlException ex1)
            {
                blnSuccess = false;
                throw ex1;
            }
            catch (Exception ex2)
            {
                blnSuccess = false;
                throw ex2;
            }
            return blnSuccess;
        }

        /// <summary>
        /// Deletes every Submission for company vintFK in one procedure call. A company with no
        /// submissions gives 0 affected rows and false, so callers that clear child rows before
        /// removing a company may see false on a normal run.
        /// </summary>
        public bool DeleteByFKCompany(int vintFK)
        {

            bool blnSuccess = true;
            string sqlQuery = "";
            string strConnectionString = "";
            int intRowsAffected = 0;
            try
            {
                clsConnection objclsConnection = new clsConnection();
                blnSuccess = objclsConnection.GetConnectionString(ref strConnectionString);
                SqlConnection cnn = new SqlConnection(strConnectionString);
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                sqlQuery = "spDeleteByFKForSubmissionByCompany";
                cmd.CommandText = sqlQuery;
                cmd.Parameters.Add("@lngFK", SqlDbType.Int).Value = vintFK;
                cmd.Connection = cnn;
                cnn.Open();
                intRowsAffected = cmd.ExecuteNonQuery();
                if (intRowsAffected == 0)
                {
                    blnSuccess = false;
                }
                cnn.Close();
            }
            catch (SqlException ex1)
            {
                blnSuccess = false;
                throw ex1;
            }
            catch (Exception ex2)
            {
                blnSuccess = false;
                throw ex2;
            }
            return blnSuccess;
        }

        /// <summary>
        /// Deletes every Submission whose previous-year link equals vintFK; false means no row
        /// carried that link.
        /// </summary>
        public bool DeleteByFKSubmissionPreviousYear(int vintFK)
        {

            bool blnSuccess = true;
            string sqlQuery = "";
            string strConnectionString = "";
            int intRowsAffected = 0;
            try
            {
                clsConnection objclsConnection = new clsConnection();
                blnSuccess = objclsConnection.GetConnectionString(ref strConnectionString);
                SqlConnection cnn = new SqlConnection(strConnectionString);
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                sqlQuery = "spDeleteByFKForSubmissionBySubmissionPreviousYear";
                cmd.CommandText = sqlQuery;
                cmd.Parameters.Add("@lngFK", SqlDbType.Int).Value = vintFK;
                cmd.Connection = cnn;
                cnn.Open();
                intRowsAffected = cmd.ExecuteNonQuery();
                if (intRowsAffected == 0)
                {
                    blnSuccess = false;
                }
                cnn.Close();
            }
            catch (SqlException ex1)
            {
                blnSuccess = false;
                throw ex1;
            }
            catch (Exception ex2)
            {
                blnSuccess = false;
                throw ex2;
            }
            return blnSuccess;
        }

    }
}
