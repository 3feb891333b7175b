/*
 * Reads and writes the rows of tblPortalTempUpdates in dstPortalTempUpdates, and each method runs
 * a single stored procedure. Each stand-alone method gets a connection string from clsConnection,
 * opens its own SqlConnection, runs one command and disposes the connection in finally, so calls
 * share no connection state. The insert and update overloads that take a connection and
 * transaction run on the caller's connection inside its transaction and never open, close or
 * dispose it. clsDALPortalTempUpdatesParameter.SetParameter maps row columns to command parameters
 * for the inserts and updates. A false return means no row was found or affected, or the
 * connection string call reported false. Errors are rethrown rather than returned as false.
 */
using System;
using System.Data;
using System.Data.SqlClient;
using IxneRex.Datasets.Standard;

namespace IxneRex
{
    /// <summary>
    /// Has no fields and every method builds its own command, so one instance can serve any number
    /// of calls.
    /// </summary>
    public class clsDALPortalTempUpdates
    {
//-------------------------------------------
// Select Methods
//-------------------------------------------
        public bool SelectRow(long vlngWPK, ref dstPortalTempUpdates.tblPortalTempUpdatesDataTable rdtPortalTempUpdates)
        {
            bool booResult = true;
            string strSQL = "";
            string strCnn = "";
            SqlConnection sqlCnn = null;
            try
            {
                clsConnection cls = new clsConnection();
                // This result becomes the starting value of booResult, so a false from
                // GetConnectionString reaches the caller even when rows are found.
                booResult = cls.GetConnectionString(ref strCnn);
                sqlCnn = new SqlConnection(strCnn);

                SqlCommand sqlCmd = new SqlCommand();

                sqlCmd.CommandType = CommandType.StoredProcedure;
                strSQL = "spSelect1PortalTempUpdates";

                sqlCmd.CommandText = strSQL;
                sqlCmd.Parameters.Add("@lngWPK", SqlDbType.BigInt).Value = vlngWPK;

                sqlCmd.Connection = sqlCnn;

                sqlCnn.Open();
                // Load adds the reader's rows to whatever the table already holds, so the count
                // check below also sees earlier rows. For example, a table passed in with 2 rows
                // and a key that matches nothing still returns true.
                rdtPortalTempUpdates.Load(sqlCmd.ExecuteReader());
                if (rdtPortalTempUpdates.Rows.Count == 0)
                {
                    booResult = false;
                }
                sqlCnn.Close();
            }
            catch (SqlException SQLexc)
            {
                // The false set here never reaches the caller, because the exception is rethrown;
                // the finally block still disposes the connection.
                booResult = false;
                throw SQLexc;
            }
            catch (Exception exc)
            {
                booResult = false;
                throw exc;
            }
            finally
            {
                // sqlCnn is still null when the failure came before the connection was
                // constructed, for example from GetConnectionString.
                if (sqlCnn != null)
                {
                    sqlCnn.Dispose();
                }
            }
            // True only if the connection string was obtained and the table holds at least one row
            // after loading.
            return booResult;
        }

        /// <summary>
        /// Loads every row spSelectAllPortalTempUpdates returns. As in SelectRow, false means the
        /// table is still empty afterwards, and rows the caller had already put in it count toward
        /// that check.
        /// </summary>
        public bool SelectRows(ref dstPortalTempUpdates.tblPortalTempUpdatesDataTable rdtPortalTempUpdates)
        {
            bool booResult = true;
            string strSQL = "";
            string strCnn = "";
            SqlConnection sqlCnn = null;
            try
            {
                clsConnection cls = new clsConnection();
                booResult = cls.GetConnectionString(ref strCnn);
                sqlCnn = new SqlConnection(strCnn);

                SqlCommand sqlCmd = new SqlCommand();

                sqlCmd.CommandType = CommandType.StoredProcedure;
                strSQL = "spSelectAllPortalTempUpdates";

                sqlCmd.CommandText = strSQL;

                sqlCmd.Connection = sqlCnn;

                sqlCnn.Open();
                rdtPortalTempUpdates.Load(sqlCmd.ExecuteReader());
                if (rdtPortalTempUpdates.Rows.Count == 0)
                {
                    booResult = false;
                }
                sqlCnn.Close();
            }
            catch (SqlException SQLexc)
            {
                booResult = false;
                throw SQLexc;
            }
            catch (Exception exc)
            {
                booResult = false;
                throw exc;
            }
            finally
            {
                if (sqlCnn != null)
                {
                    sqlCnn.Dispose();
                }
            }
            return booResult;
        }
//-------------------------------------------
// Delete Methods
//-------------------------------------------
        public bool DeleteRow(long vlngWPK)
        {
            // Removes the row keyed by vlngWPK through spDelete1PortalTempUpdates, on a connection
            // of its own.
            bool booResult = true;
            string strSQL = "";
            string strCnn = "";
            int intResult = 0;
            SqlConnection sqlCnn = null;
            try
            {
                clsConnection cls = new clsConnection();
                booResult = cls.GetConnectionString(ref strCnn);
                sqlCnn = new SqlConnection(strCnn);

                SqlCommand sqlCmd = new SqlCommand();

                sqlCmd.CommandType = CommandType.StoredProcedure;
                strSQL = "spDelete1PortalTempUpdates";

                sqlCmd.CommandText = strSQL;
                sqlCmd.Parameters.Add("@lngWPK", SqlDbType.BigInt).Value = vlngWPK;

                sqlCmd.Connection = sqlCnn;

                sqlCnn.Open();
                // ExecuteNonQuery returns the affected row count. A key that matches no row gives
                // 0, which is reported as false rather than thrown.
                intResult = sqlCmd.ExecuteNonQuery();
                if (intResult == 0)
                {
                    booResult = false;
                }
                sqlCnn.Close();
            }
            catch (SqlException SQLexc)
            {
                booResult = false;
                throw SQLexc;
            }
            catch (Exception exc)
            {
                booResult = false;
                throw exc;
            }
            finally
            {
                if (sqlCnn != null)
                {
                    sqlCnn.Dispose();
                }
            }

            // True only when the connection string was obtained and at least one row was deleted.
            return booResult;
        }

        public bool DeleteRows()
        {
            // Clears the table through spDeleteAllPortalTempUpdates. On an already empty table the
            // count is 0, so false here can just mean there was nothing to delete.
            bool booResult = true;
            string strSQL = "";
            string strCnn = "";
            int intResult = 0;
            SqlConnection sqlCnn = null;
            try
            {
                clsConnection cls = new clsConnection();
                booResult = cls.GetConnectionString(ref strCnn);
                sqlCnn = new SqlConnection(strCnn);

                SqlCommand sqlCmd = new SqlCommand();

                sqlCmd.CommandType = CommandType.StoredProcedure;
                strSQL = "spDeleteAllPortalTempUpdates";

                sqlCmd.CommandText = strSQL;

                sqlCmd.Connection = sqlCnn;

                sqlCnn.Open();
                intResult = sqlCmd.ExecuteNonQuery();
                if (intResult == 0)
                {
                    booResult = false;
                }
                sqlCnn.Close();
            }
            catch (SqlException SQLexc)
            {
                booResult = false;
                throw SQLexc;
            }
            catch (Exception exc)
            {
                booResult = false;
                throw exc;
            }
            finally
            {
                if (sqlCnn != null)
                {
                    sqlCnn.Dispose();
                }
            }

            return booResult;
        }
//-------------------------------------------
// Insert Methods
//-------------------------------------------
        public bool InsertRow(dstPortalTempUpdates.tblPortalTempUpdatesRow vdrPortalTempUpdates, ref long rlngWPKRowJustInserted)
        {
            // On success this holds the GetConnectionString result, because nothing later changes
            // it. The new key comes back through rlngWPKRowJustInserted.
            bool booResult = true;
            string strSQL = "";
            string strCnn = "";
            clsDALPortalTempUpdatesParameter clsDALPortalTempUpdatesParameter = new clsDALPortalTempUpdatesParameter();
            SqlConnection sqlCnn = null;
            try
            {
                clsConnection cls = new clsConnection();
                booResult = cls.GetConnectionString(ref strCnn);
                sqlCnn = new SqlConnection(strCnn);

                SqlCommand sqlCmd = new SqlCommand();

                sqlCmd.CommandType = CommandType.StoredProcedure;
                strSQL = "spInsertPortalTempUpdates";
               
                sqlCmd.CommandText = strSQL;
                
                // SetParameter gets the command by ref and adds parameters built from the row for
                // the Insert operation. This has to happen before the command runs.
                clsDALPortalTempUpdatesParameter.SetParameter(ref sqlCmd, vdrPortalTempUpdates,clsEnum.enmSQLOperation.Insert );
                sqlCmd.Connection = sqlCnn;

                sqlCnn.Open();
                // ExecuteScalar returns the first column of the first row the procedure yields.
                // The unboxing cast needs that value to be a non-null bigint; otherwise it throws
                // and rlngWPKRowJustInserted keeps its old value.
                rlngWPKRowJustInserted = (long)sqlCmd.ExecuteScalar();

                sqlCnn.Close();
            }
            catch (SqlException SQLexc)
            {
                booResult = false;
                throw SQLexc;
            }
            catch (Exception exc)
            {
                booResult = false;
                throw exc;
            }
            finally
            {
                if (sqlCnn != null)
                {
                    sqlCnn.Dispose();
                }
            }

            return booResult;
        }

//-------------------------------------------
// Insert Methods with connection and transaction as in/out
//-------------------------------------------
        public bool InsertRow(dstPortalTempUpdates.tblPortalTempUpdatesRow vdrPortalTempUpdates, ref  long rlngWPKRowJustInserted, ref SqlConnection rcnn, ref SqlTransaction rtrn)
        {
            // Runs on the caller's connection and transaction. rcnn must already be open and rtrn
            // must belong to it, and committing, rolling back and closing stay with the caller.
            // Neither ref argument is reassigned here.
            bool booResult = true;
            string strSQL = "";
            clsDALPortalTempUpdatesParameter clsDALPortalTempUpdatesParameter = new clsDALPortalTempUpdatesParameter();
            try
            {
               
                SqlCommand sqlCmd = new SqlCommand();

                sqlCmd.CommandType = CommandType.StoredProcedure;
                strSQL = "spInsertPortalTempUpdates";
               
                sqlCmd.CommandText = strSQL;
                
                clsDALPortalTempUpdatesParameter.SetParameter(ref sqlCmd, vdrPortalTempUpdates,clsEnum.enmSQLOperation.Insert );

                sqlCmd.Connection = rcnn;
                // SqlCommand will not execute on a connection that has a pending local transaction
                // unless the command carries that transaction, so this assignment is required.
                sqlCmd.Transaction = rtrn;

                rlngWPKRowJustInserted = (long)sqlCmd.ExecuteScalar();
            }
            catch (SqlException SQLexc)
            {
                // There is no finally here, so after an error the caller's connection stays open
                // and the caller can roll back.
                booResult = false;
                throw SQLexc;
            }
            catch (Exception exc)
            {
                booResult = false;
                throw exc;
            }

            // Always true when reached, because every failure path throws.
            return booResult;
        }



//-------------------------------------------
// Update Methods
//-------------------------------------------
        public bool UpdateRow(dstPortalTempUpdates.tblPortalTempUpdatesRow vdrPortalTempUpdates)
        {
            // Runs spUpdatePortalTempUpdates with values taken from the row. It returns false when
            // the procedure affects no rows.
            bool booResult = true;
            string strSQL = "";
            string strCnn = "";
            int intResult = 0;
            clsDALPortalTempUpdatesParameter clsDALPortalTempUpdatesParameter = new clsDALPortalTempUpdatesParameter();
            SqlConnection sqlCnn = null;
            try
            {
                clsConnection cls = new clsConnection();
                booResult = cls.GetConnectionString(ref strCnn);
                sqlCnn = new SqlConnection(strCnn);

                SqlCommand sqlCmd = new SqlCommand();

                sqlCmd.CommandType = CommandType.StoredProcedure;
                strSQL = "spUpdatePortalTempUpdates";

                sqlCmd.CommandText = strSQL;
                // Builds the parameters from the row with the Update operation flag instead of
                // Insert.
                clsDALPortalTempUpdatesParameter.SetParameter(ref sqlCmd, vdrPortalTempUpdates, clsEnum.enmSQLOperation.Update);
                sqlCmd.Connection = sqlCnn;

                sqlCnn.Open();
                intResult = sqlCmd.ExecuteNonQuery();
                if (intResult == 0)
                {
                    booResult = false;
                }
                sqlCnn.Close();
            }
            catch (SqlException SQLexc)
            {
                booResult = false;
                throw SQLexc;
            }
            catch (Exception exc)
            {
                booResult = false;
                throw exc;
            }
            finally
            {
                if (sqlCnn != null)
                {
                    sqlCnn.Dispose();
                }
            }
            // True only when the connection string was obtained and the update touched at least
            // one row.
            return booResult;
        }
//-------------------------------------------
// Update Methods with connection and transaction as in/out
//-------------------------------------------
         public bool UpdateRow(dstPortalTempUpdates.tblPortalTempUpdatesRow vdrPortalTempUpdates, ref SqlConnection rcnn, ref SqlTransaction rtrn)
        {
            // Transactional counterpart of UpdateRow, with the same caller-owned connection rules
            // as the transactional insert. A zero count returns false without rolling anything
            // back, so that decision stays with the caller.
            bool booResult = true;
            string strSQL = "";
            int intResult = 0;
            clsDALPortalTempUpdatesParameter clsDALPortalTempUpdatesParameter = new clsDALPortalTempUpdatesParameter();
            try
            {
             
                SqlCommand sqlCmd = new SqlCommand();

                sqlCmd.CommandType = CommandType.StoredProcedure;
                strSQL = "spUpdatePortalTempUpdates";
               
                sqlCmd.CommandText = strSQL;
                clsDALPortalTempUpdatesParameter.SetParameter(ref sqlCmd, vdrPortalTempUpdates, clsEnum.enmSQLOperation.Update);
                sqlCmd.Connection = rcnn;
                sqlCmd.Transaction = rtrn;

                intResult = sqlCmd.ExecuteNonQuery();
                if (intResult == 0)
                {
                    booResult = false;
                }
            }
            catch (SqlException)
            {
                booResult = false;
                // A bare throw rethrows the same exception and keeps its original stack trace.
                throw;
            }
            catch (Exception)
            {
                booResult = false;
                throw;
            }
            return booResult;
        }

        public bool SelectByWFKForPortalTempUpdatesByPortalRegistration(int vintWFK, ref dstPortalTempUpdates.tblPortalTempUpdatesDataTable rdtPortalTempUpdates)
        {
            // Loads the rows that spSelectByWFKForPortalTempUpdatesByPortalRegistration returns
            // for vintWFK, with the same Load and empty-table rules as SelectRow.
            bool booResult = true;
            string strSQL = "";
            string strCnn = "";
            SqlConnection sqlCnn = null;
            try
            {
                clsConnection cls = new clsConnection();
                booResult = cls.GetConnectionString(ref strCnn);
                sqlCnn = new SqlConnection(strCnn);

                SqlCommand sqlCmd = new SqlCommand();

                sqlCmd.CommandType = CommandType.StoredProcedure;
                strSQL = "spSelectByWFKForPortalTempUpdatesByPortalRegistration";

                sqlCmd.CommandText = strSQL;
                // The int argument is widened to fit the BigInt parameter, so every int value
                // fits; for example, 42 is sent as 42L.
                sqlCmd.Parameters.Add("@lngWFK", SqlDbType.BigInt).Value = vintWFK;

                sqlCmd.Connection = sqlCnn;

                sqlCnn.Open();
                rdtPortalTempUpdates.Load(sqlCmd.ExecuteReader());
                if (rdtPortalTempUpdates.Rows.Count == 0)
                {
                    booResult = false;
                }
                sqlCnn.Close();
            }
            catch (SqlException SQLexc)
            {
                booResult = false;
                throw SQLexc;
            }
            catch (Exception exc)
            {
                booResult = false;
                throw exc;
            }
            finally
            {
                if (sqlCnn != null)
                {
                    sqlCnn.Dispose();
                }
            }
            // True only if the connection string was obtained and the table holds at least one row
            // after loading.
            return booResult;
        }
    }
}
