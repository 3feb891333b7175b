/*
 * Reads and writes rows of the PortalEmployeePensionFund table through stored procedures, with one
 * public method per procedure. Each standalone method asks clsConnection for a connection string,
 * opens its own SqlConnection for a single command, and releases it through a using block. The
 * overloads that take rcnn and rtrn run on a connection and transaction that the caller has
 * already opened and that the caller commits or rolls back. Reads fill a typed DataTable passed by
 * ref, while inserts and updates get their parameters from
 * clsDALPortalEmployeePensionFundParameter. Every method rethrows any exception it catches, so a
 * false return reports an empty or no-effect result, not an error.
 */
using System;
using System.Data;
using System.Data.SqlClient;
using IxneRex.Datasets.Standard;

namespace IxneRex
{
    /// <summary>
    /// Holds no fields, so instances keep no state between calls. Each call either builds its own
    /// connection or uses the one handed in, and callers can create a new instance per use.
    /// </summary>
    public class clsDALPortalEmployeePensionFund
    {
        /// <summary>
        /// Loads the row keyed by vlngWPK into rdtPortalEmployeePensionFund. It returns true only
        /// when the connection-string lookup returned true and the table holds at least one row
        /// afterwards.
        /// </summary>
        public bool SelectRow(long vlngWPK, ref dstPortalEmployeePensionFund.tblPortalEmployeePensionFundDataTable rdtPortalEmployeePensionFund)
        {
            bool lblnResult = true;
            string lstrSQLStatement = "";
            string lstrConnectionString = "";

            try
            {
                clsConnection lclsConnection = new clsConnection();
                // The lookup's bool seeds the result. Later steps can only turn it to false, never
                // back to true, so a false lookup stays false even if rows load.
                lblnResult = lclsConnection.GetConnectionString(ref lstrConnectionString);

                // The using block disposes the connection even if ExecuteReader or Load throws, so
                // the exception path also releases it.
                using (SqlConnection lSQLConnection = new SqlConnection(lstrConnectionString))
                {
                SqlCommand lSQLCommand = new SqlCommand();

                lSQLCommand.CommandType = CommandType.StoredProcedure;

                lstrSQLStatement = "spSelect1PortalEmployeePensionFund";
                lSQLCommand.CommandText = lstrSQLStatement;
                // The key is sent as bigint under the name @lngWPK, which has to match the stored
                // procedure's parameter name exactly.
                lSQLCommand.Parameters.Add("@lngWPK", SqlDbType.BigInt).Value = vlngWPK;

                lSQLCommand.Connection = lSQLConnection;
                lSQLConnection.Open();

                // DataTable.Load adds the reader's rows to whatever the table already holds,
                // merging by primary key when the table defines one, rather than replacing its
                // contents.
                rdtPortalEmployeePensionFund.Load(lSQLCommand.ExecuteReader());
                // The count covers every row in the table, including rows present before the call.
                // A table passed in non-empty therefore yields true even if the procedure returned
                // nothing.
                if (rdtPortalEmployeePensionFund.Rows.Count == 0)
                {
                    lblnResult = false;
                }

                lSQLConnection.Close();
                }

            }
            catch (System.Data.SqlClient.SqlException ex)
            {
                // The exception is rethrown, so the caller sees either an exception or a bool.
                // False never stands for a database error, and the assignment just above it does
                // not reach the caller.
                lblnResult = false;
                throw ex;
            }
            catch (System.Exception ex)
            {
                lblnResult = false;
                throw ex;
            }

            return lblnResult;
        }

        /// <summary>
        /// Loads every row returned by spSelectAllPortalEmployeePensionFund. False means the table
        /// is still empty afterwards or the connection-string lookup returned false.
        /// </summary>
        public bool SelectRows(ref dstPortalEmployeePensionFund.tblPortalEmployeePensionFundDataTable rdtPortalEmployeePensionFund)
        {
            bool lblnResult = true;
            string lstrSQLStatement = "";
            string lstrConnectionString = "";

            try
            {
                clsConnection lclsConnection = new clsConnection();
                lblnResult = lclsConnection.GetConnectionString(ref lstrConnectionString);

                using (SqlConnection lSQLConnection = new SqlConnection(lstrConnectionString))
                {
                SqlCommand lSQLCommand = new SqlCommand();

                lSQLCommand.CommandType = CommandType.StoredProcedure;

                lstrSQLStatement = "spSelectAllPortalEmployeePensionFund";
                lSQLCommand.CommandText = lstrSQLStatement;

                lSQLCommand.Connection = lSQLConnection;
                lSQLConnection.Open();

                rdtPortalEmployeePensionFund.Load(lSQLCommand.ExecuteReader());
                if (rdtPortalEmployeePensionFund.Rows.Count == 0)
                {
                    lblnResult = false;
                }

                lSQLConnection.Close();
                }

            }
            catch (System.Data.SqlClient.SqlException ex)
            {
                lblnResult = false;
                throw ex;
            }
            catch (System.Exception ex)
            {
                lblnResult = false;
                throw ex;
            }
            return lblnResult;
        }


        /// <summary>
        /// Deletes the row keyed by vlngWPK. False means the procedure reported zero affected rows
        /// or the connection-string lookup returned false.
        /// </summary>
        public bool DeleteRow(long vlngWPK)
        {
            bool lblnResult = true;
            string lstrSQLStatement = "";
            string lstrConnectionString = "";
            int lintNoOfRowsAffected = 0;

            try
            {
                clsConnection lclsConnection = new clsConnection();
                lblnResult = lclsConnection.GetConnectionString(ref lstrConnectionString);

                using (SqlConnection lSQLConnection = new SqlConnection(lstrConnectionString))
                {
                SqlCommand lSQLCommand = new SqlCommand();

                lSQLCommand.CommandType = CommandType.StoredProcedure;

                lstrSQLStatement = "spDelete1PortalEmployeePensionFund";
                lSQLCommand.CommandText = lstrSQLStatement;
                lSQLCommand.Parameters.Add("@lngWPK", SqlDbType.BigInt).Value = vlngWPK;

                lSQLCommand.Connection = lSQLConnection;

                lSQLConnection.Open();

                lintNoOfRowsAffected = lSQLCommand.ExecuteNonQuery();
                // Only exactly 0 counts as failure. ExecuteNonQuery returns -1 when the procedure
                // suppresses row counts with SET NOCOUNT ON, and that value leaves the result
                // true.
                if (lintNoOfRowsAffected == 0)
                {
                    lblnResult = false;
                }


                lSQLConnection.Close();
                }
            }
            catch (System.Data.SqlClient.SqlException ex)
            {
                lblnResult = false;
                throw ex;
            }
            catch (System.Exception ex)
            {
                lblnResult = false;
                throw ex;
            }

            return lblnResult;
        }

        /// <summary>
        /// Runs spDeleteAllPortalEmployeePensionFund with no parameters. A reported count of 0, as
        /// when there was nothing to delete, returns false even though no error occurred.
        /// </summary>
        public bool DeleteRows()
        {
            bool lblnResult = true;
            string lstrSQLStatement = "";
            string lstrConnectionString = "";
            int lintNoOfRowsAffected = 0;

            try
            {
                clsConnection lclsConnection = new clsConnection();
                lblnResult = lclsConnection.GetConnectionString(ref lstrConnectionString);

                using (SqlConnection lSQLConnection = new SqlConnection(lstrConnectionString))
                {
                SqlCommand lSQLCommand = new SqlCommand();

                lSQLCommand.CommandType = CommandType.StoredProcedure;

                lstrSQLStatement = "spDeleteAllPortalEmployeePensionFund";
                lSQLCommand.CommandText = lstrSQLStatement;

                lSQLCommand.Connection = lSQLConnection;

                lSQLConnection.Open();

                lintNoOfRowsAffected = lSQLCommand.ExecuteNonQuery();
                if (lintNoOfRowsAffected == 0)
                {
                    lblnResult = false;
                }


                lSQLConnection.Close();
                }
            }
            catch (System.Data.SqlClient.SqlException ex)
            {
                lblnResult = false;
                throw ex;
            }
            catch (System.Exception ex)
            {
                lblnResult = false;
                throw ex;
            }

            return lblnResult;
        }

        /// <summary>
        /// Inserts the row on a connection of its own and writes the new key to
        /// rlngWPKRowJustInserted. No row count is checked, so the return value is just the
        /// connection-string lookup's result.
        /// </summary>
        public bool InsertRow(dstPortalEmployeePensionFund.tblPortalEmployeePensionFundRow vdrPortalEmployeePensionFund, ref long rlngWPKRowJustInserted)
        {
            bool lblnResult = true;
            string lstrSQLStatement = "";
            string lstrConnectionString = "";
            clsDALPortalEmployeePensionFundParameter lclsDALPortalEmployeePensionFundParameter = new clsDALPortalEmployeePensionFundParameter();

            try
            {
                clsConnection lclsConnection = new clsConnection();
                lblnResult = lclsConnection.GetConnectionString(ref lstrConnectionString);

                using (SqlConnection lSQLConnection = new SqlConnection(lstrConnectionString))
                {
                SqlCommand lSQLCommand = new SqlCommand();

                lSQLCommand.CommandType = CommandType.StoredProcedure;

                lstrSQLStatement = "spInsertPortalEmployeePensionFund";
                lSQLCommand.CommandText = lstrSQLStatement;

                // This method adds no other parameters, so every value the procedure receives
                // comes from SetParameter, which gets the command by ref, the row and the Insert
                // operation.
                lclsDALPortalEmployeePensionFundParameter.SetParameter(ref lSQLCommand, vdrPortalEmployeePensionFund, clsEnum.enmSQLOperation.Insert);

                lSQLCommand.Connection = lSQLConnection;

                lSQLConnection.Open();

                // ExecuteScalar returns the first column of the first row the procedure produces.
                // The unboxing cast works only if that value is a non-null bigint; a null or any
                // other type throws, and the exception reaches the caller.
                rlngWPKRowJustInserted = (long)lSQLCommand.ExecuteScalar();
                lSQLConnection.Close();
                }
            }
            catch (System.Data.SqlClient.SqlException ex)
            {
                lblnResult = false;
                throw ex;
            }
            catch (System.Exception ex)
            {
                lblnResult = false;
                throw ex;
            }

            return lblnResult;
        }

        /// <summary>
        /// Performs the same insert on rcnn inside rtrn. The caller must have opened rcnn and begun
        /// rtrn on it, and must still commit or roll back and close the connection, because none of
        /// that happens here. It returns true whenever no exception is thrown.
        /// </summary>
        public bool InsertRow(dstPortalEmployeePensionFund.tblPortalEmployeePensionFundRow vdrPortalEmployeePensionFund, ref long rlngWPKRowJustInserted, ref SqlConnection rcnn, ref SqlTransaction rtrn)
        {
            bool lblnResult = true;
            string lstrSQLStatement = "";
            clsDALPortalEmployeePensionFundParameter lclsDALPortalEmployeePensionFundParameter = new clsDALPortalEmployeePensionFundParameter();

            try
            {
                SqlCommand lSQLCommand = new SqlCommand();

                lSQLCommand.CommandType = CommandType.StoredProcedure;

                lstrSQLStatement = "spInsertPortalEmployeePensionFund";
                lSQLCommand.CommandText = lstrSQLStatement;

                lclsDALPortalEmployeePensionFundParameter.SetParameter(ref lSQLCommand, vdrPortalEmployeePensionFund, clsEnum.enmSQLOperation.Insert);

                lSQLCommand.Connection = rcnn;
                // SqlClient refuses to run a command on a connection that has a pending local
                // transaction unless the command's Transaction is set to that transaction, so this
                // assignment has to stay.
                lSQLCommand.Transaction = rtrn;

                // The new key is written to the ref argument before the transaction ends. If the
                // caller later rolls back, that key no longer refers to a stored row.
                rlngWPKRowJustInserted = (long)lSQLCommand.ExecuteScalar();

            }
            catch (System.Data.SqlClient.SqlException ex)
            {
                lblnResult = false;
                throw ex;
            }
            catch (System.Exception ex)
            {
                lblnResult = false;
                throw ex;
            }

            return lblnResult;
        }

        /// <summary>
        /// Updates the stored row from vdrPortalEmployeePensionFund using the Update parameter set.
        /// False means the procedure reported zero affected rows, for example when no stored row
        /// matches, or the connection-string lookup returned false.
        /// </summary>
        public bool UpdateRow(dstPortalEmployeePensionFund.tblPortalEmployeePensionFundRow vdrPortalEmployeePensionFund)
        {
            bool lblnResult = true;
            string lstrSQLStatement = "";
            string lstrConnectionString = "";
            int lintNoOfRowsAffected = 0;
            clsDALPortalEmployeePensionFundParameter lclsDALPortalEmployeePensionFundParameter = new clsDALPortalEmployeePensionFundParameter();

            try
            {
                clsConnection lclsConnection = new clsConnection();
                lblnResult = lclsConnection.GetConnectionString(ref lstrConnectionString);

                using (SqlConnection lSQLConnection = new SqlConnection(lstrConnectionString))
                {
                SqlCommand lSQLCommand = new SqlCommand();

                lSQLCommand.CommandType = CommandType.StoredProcedure;

                lstrSQLStatement = "spUpdatePortalEmployeePensionFund";
                lSQLCommand.CommandText = lstrSQLStatement;
                // Passing Update rather than Insert tells the parameter helper which operation the
                // command is for. The same row type serves both procedures.
                lclsDALPortalEmployeePensionFundParameter.SetParameter(ref lSQLCommand, vdrPortalEmployeePensionFund, clsEnum.enmSQLOperation.Update);

                lSQLCommand.Connection = lSQLConnection;

                lSQLConnection.Open();

                lintNoOfRowsAffected = lSQLCommand.ExecuteNonQuery();
                if (lintNoOfRowsAffected == 0)
                {
                    lblnResult = false;
                }


                lSQLConnection.Close();
                }
            }
            catch (System.Data.SqlClient.SqlException ex)
            {
                lblnResult = false;
                throw ex;
            }
            catch (System.Exception ex)
            {
                lblnResult = false;
                throw ex;
            }

            return lblnResult;
        }

        /// <summary>
        /// Transactional update that neither opens nor closes anything, because rcnn and rtrn stay
        /// owned by the caller. It returns false only when the procedure reports zero affected
        /// rows.
        /// </summary>
        public bool UpdateRow(dstPortalEmployeePensionFund.tblPortalEmployeePensionFundRow vdrPortalEmployeePensionFund, ref SqlConnection rcnn, ref SqlTransaction rtrn)
        {
            bool lblnResult = true;
            string lstrSQLStatement = "";
            int lintNoOfRowsAffected = 0;
            clsDALPortalEmployeePensionFundParameter lclsDALPortalEmployeePensionFundParameter = new clsDALPortalEmployeePensionFundParameter();

            try
            {
                SqlCommand lSQLCommand = new SqlCommand();

                lSQLCommand.CommandType = CommandType.StoredProcedure;

                lstrSQLStatement = "spUpdatePortalEmployeePensionFund";
                lSQLCommand.CommandText = lstrSQLStatement;
                lclsDALPortalEmployeePensionFundParameter.SetParameter(ref lSQLCommand, vdrPortalEmployeePensionFund, clsEnum.enmSQLOperation.Update);

                lSQLCommand.Connection = rcnn;
                lSQLCommand.Transaction = rtrn;

                lintNoOfRowsAffected = lSQLCommand.ExecuteNonQuery();
                if (lintNoOfRowsAffected == 0)
                {
                    lblnResult = false;
                }
            }
            catch (System.Data.SqlClient.SqlException)
            {
                lblnResult = false;
                // The bare throw rethrows the caught exception with its original stack trace.
                throw;
            }
            catch (System.Exception)
            {
                lblnResult = false;
                throw;
            }

            return lblnResult;
        }

        public bool SelectByFKEmployee(int vintFK, ref dstPortalEmployeePensionFund.tblPortalEmployeePensionFundDataTable rdtPortalEmployeePensionFund)
        {
            bool lblnResult = true;
            string lstrSQLStatement = "";
            string lstrConnectionString = "";

            try
            {
                clsConnection lclsConnection = new clsConnection();
                lblnResult = lclsConnection.GetConnectionString(ref lstrConnectionString);

                using (SqlConnection lSQLConnection = new SqlConnection(lstrConnectionString))
                {
                SqlCommand lSQLCommand = new SqlCommand();

                lSQLCommand.CommandType = CommandType.StoredProcedure;

                lstrSQLStatement = "spSelectByFKForPortalEmployeePensionFundByEmployee";
                lSQLCommand.CommandText = lstrSQLStatement;
                lSQLCommand.Parameters.Add("@lngFK", SqlDbType.Int).Value = vintFK;

                lSQLCommand.Connection = lSQLConnection;
                lSQLConnection.Open();

                rdtPortalEmployeePensionFund.Load(lSQLCommand.ExecuteReader());
                if (rdtPortalEmployeePensionFund.Rows.Count == 0)
                {
                    lblnResult = false;
                }

                lSQLConnection.Close();
                }
            }
            catch (System.Data.SqlClient.SqlException ex)
            {
                lblnResult = false;
                throw ex;
            }
            catch (System.Exception ex)
            {
                lblnResult = false;
                throw ex;
            }

            return lblnResult;
        }

        /// <summary>
        /// Deletes the rows tied to the employee key vintFK. Any reported count other than 0 gives
        /// true, so deleting three rows and deleting one look the same to the caller.
        /// </summary>
        public bool DeleteByFKEmployee(int vintFK)
        {
            bool lblnResult = true;
            string lstrSQLStatement = "";
            string lstrConnectionString = "";
            int lintNoOfRowsAffected = 0;

            try
            {
                clsConnection lclsConnection = new clsConnection();
                lblnResult = lclsConnection.GetConnectionString(ref lstrConnectionString);

                using (SqlConnection lSQLConnection = new SqlConnection(lstrConnectionString))
                {
                SqlCommand lSQLCommand = new SqlCommand();

                lSQLCommand.CommandType = CommandType.StoredProcedure;

                lstrSQLStatement = "spDeleteByFKForPortalEmployeePensionFundByEmployee";
                lSQLCommand.CommandText = lstrSQLStatement;
                // Uses the same parameter name and int type as the matching select, so both
                // procedures are keyed identically.
                lSQLCommand.Parameters.Add("@lngFK", SqlDbType.Int).Value = vintFK;

                lSQLCommand.Connection = lSQLConnection;

                lSQLConnection.Open();

                lintNoOfRowsAffected = lSQLCommand.ExecuteNonQuery();
                if (lintNoOfRowsAffected == 0)
                {
                    lblnResult = false;
                }


                lSQLConnection.Close();
                }
            }
            catch (System.Data.SqlClient.SqlException ex)
            {
                lblnResult = false;
                throw ex;
            }
            catch (System.Exception ex)
            {
                lblnResult = false;
                throw ex;
            }

            return lblnResult;
        }

    }
}
