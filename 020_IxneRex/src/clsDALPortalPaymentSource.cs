/*
 * Wraps the PortalPaymentSource stored procedures so callers can read, insert, update and delete
 * rows without handling ADO.NET objects themselves. Each self-contained method asks clsConnection
 * for a connection string, opens its own SqlConnection inside a using block, runs one named stored
 * procedure and reports the outcome as a bool. Select methods fill a typed DataTable that the
 * caller passes by ref. Insert and update hand parameter building to
 * clsDALPortalPaymentSourceParameter.SetParameter along with an operation flag. The overloads that
 * take a SqlConnection and SqlTransaction open nothing, so the caller supplies an open connection
 * and later commits or rolls back; every method rethrows exceptions rather than returning false
 * for them.
 */
using System.Data;
using System.Data.SqlClient;

namespace IxneRex
{
    ///<remarks>
    /// Filename:clsDALPortalPaymentSource.cs<br/>
    /// Date Created: Friday, May 15, 2015<br/> <br/>
    ///  This is a Data Access Layer class for the PortalPaymentSource 
    ///  entity (business object).<br/>
    ///  This class and its methods are having basic CRUD stored 
    ///  procedures. This clss consists of database methods (insert, 
    ///  update, delete, select rows etc.. in SQL server.
    /// </remarks>
    public class clsDALPortalPaymentSource
    {
        //------------------------------------------------------
        public bool SelectRow(long vlngWPK, ref
        Datasets.Standard.dstPortalPaymentSource.tblPortalPaymentSourceDataTable
        rdtPortalPaymentSource)
        {
            // Starts true, so only the connection-string lookup or an empty result can turn it
            // false before the return.
            bool blnSuccess = true;
            string strSQLQuery = "";
            string strSQLConnectionString = "";
            try
            {
                // 1. create connection
                clsConnection objDECConnection = new clsConnection();
                // The bool from GetConnectionString becomes the starting result, so a false here
                // survives to the return value even when rows are loaded; the row check below can
                // only add another false, never restore true.
                blnSuccess = objDECConnection.GetConnectionString(ref strSQLConnectionString);
                // The using block disposes the connection even when Open or the reader throws, so
                // the error path leaves no connection open.
                using (SqlConnection cnnSelect = new
                SqlConnection(strSQLConnectionString))
                {
                // 2. create command object
                SqlCommand cmdSelect = new SqlCommand();
                // StoredProcedure makes CommandText a procedure name rather than SQL text, and the
                // parameters are bound by the names the procedure declares.
                cmdSelect.CommandType = CommandType.StoredProcedure;
                strSQLQuery = "spSelect1PortalPaymentSource";
                cmdSelect.CommandText = strSQLQuery;
                // The key travels as a bigint, matching the long argument; a name or type the
                // procedure does not accept fails at execution as a SqlException.
                cmdSelect.Parameters.Add("@lngWPK",
                SqlDbType.BigInt).Value = vlngWPK;
                cmdSelect.Connection = cnnSelect;
                // 3. open connection and execute reader
                cnnSelect.Open();
                // Load appends the result rows to whatever the caller's table already holds, and
                // merges by primary key when the table has one, so a caller wanting only this
                // result should pass an empty table.
                rdtPortalPaymentSource.Load(cmdSelect.ExecuteReader());
                // Rows.Count counts the whole table after loading: with an empty table passed in,
                // a key that matches nothing returns false, but a table that already had rows
                // reports true even if the procedure returned none.
                if (rdtPortalPaymentSource.Rows.Count == 0) blnSuccess =
                false;
                cnnSelect.Close();
                }
            }
            catch (SqlException sqlErr)
            {
                blnSuccess = false;
                throw sqlErr;
            }
            catch (System.Exception err)
            {
                blnSuccess = false;
                throw err;
            }
            // Reaching this line means no exception was raised, so false here means either the
            // connection-string lookup reported failure or the table ended up empty.
            return blnSuccess;
        }
        //------------------------------------------------------
        public bool SelectRows(ref
        Datasets.Standard.dstPortalPaymentSource.tblPortalPaymentSourceDataTable
        rdtPortalPaymentSource)
        {
            bool blnSuccess = true;
            string strSQLQuery = "";
            string strSQLConnectionString = "";
            try
            {
                // 1. create connection
                clsConnection objDECConnection = new clsConnection();
                blnSuccess = objDECConnection.GetConnectionString(ref strSQLConnectionString);
                using (SqlConnection cnnSelect = new
                SqlConnection(strSQLConnectionString))
                {
                // 2. create command object
                SqlCommand cmdSelect = new SqlCommand();
                cmdSelect.CommandType = CommandType.StoredProcedure;
                // Same flow as SelectRow but with no parameters, so the table receives every row
                // the procedure returns.
                strSQLQuery = "spSelectAllPortalPaymentSource";
                cmdSelect.CommandText = strSQLQuery;
                cmdSelect.Connection = cnnSelect;
                // 3. open connection and execute reader
                cnnSelect.Open();
                rdtPortalPaymentSource.Load(cmdSelect.ExecuteReader());
                // Example: a fresh empty table and a procedure returning zero rows give Rows.Count
                // 0 and a false result, although nothing failed.
                if (rdtPortalPaymentSource.Rows.Count == 0) blnSuccess =
                false;
                cnnSelect.Close();
                }
            }
            catch (SqlException sqlErr)
            {
                blnSuccess = false;
                throw sqlErr;
            }
            catch (System.Exception err)
            {
                blnSuccess = false;
                throw err;
            }
            return blnSuccess;
        }
        //------------------------------------------------------
        public bool DeleteRow(long vlngWPK)
        {
            bool blnSuccess = true;
            string strSQLQuery = "";
            string strSQLConnectionString = "";
            int intRowsAffected = 0;
            try
            {
                // 1. create connection
                clsConnection objDECConnection = new clsConnection();
                blnSuccess = objDECConnection.GetConnectionString(ref strSQLConnectionString);
                using (SqlConnection cnnDelete = new
                SqlConnection(strSQLConnectionString))
                {
                // 2. create command object
                SqlCommand cmdDelete = new SqlCommand();
                cmdDelete.CommandType = CommandType.StoredProcedure;
                strSQLQuery = "spDelete1PortalPaymentSource";
                cmdDelete.CommandText = strSQLQuery;
                cmdDelete.Parameters.Add("@lngWPK",
                SqlDbType.BigInt).Value = vlngWPK;
                cmdDelete.Connection = cnnDelete;
                // 3. open connection , execute reader 
                cnnDelete.Open();
                // ExecuteNonQuery returns the affected-row count reported by the procedure; if the
                // procedure suppresses counts with SET NOCOUNT ON it returns -1, which is not 0
                // and so leaves the result true.
                intRowsAffected = cmdDelete.ExecuteNonQuery();
                // Example: deleting key 42 when no row has that key yields 0 and a false result,
                // which lets callers tell nothing-to-delete apart from an exception.
                if (intRowsAffected == 0) blnSuccess = false;
                cnnDelete.Close();
                }
            }
            catch (SqlException sqlErr)
            {
                blnSuccess = false;
                throw sqlErr;
            }
            catch (System.Exception err)
            {
                blnSuccess = false;
                throw err;
            }
            return blnSuccess;
        }
        //------------------------------------------------------
        public bool DeleteRows()
        {
            bool blnSuccess = true;
            string strSQLQuery = "";
            string strSQLConnectionString = "";
            int intRowsAffected = 0;
            try
            {
                // 1. create connection
                clsConnection objDECConnection = new clsConnection();
                blnSuccess = objDECConnection.GetConnectionString(ref strSQLConnectionString);
                using (SqlConnection cnnDelete = new
                SqlConnection(strSQLConnectionString))
                {
                // 2.1 create command object
                SqlCommand cmdDelete = new SqlCommand();
                cmdDelete.CommandType = CommandType.StoredProcedure;
                // Runs the delete-all procedure with no arguments; a false result only signals
                // that it reported zero rows affected, as on an already empty table.
                strSQLQuery = "spDeleteAllPortalPaymentSource";
                cmdDelete.CommandText = strSQLQuery;
                cmdDelete.Connection = cnnDelete;
                // 3.1 open connection , execute reader 
                cnnDelete.Open();
                intRowsAffected = cmdDelete.ExecuteNonQuery();
                if (intRowsAffected == 0) blnSuccess = false;
                cnnDelete.Close();
                }
            }
            catch (SqlException sqlErr)
            {
                blnSuccess = false;
                throw sqlErr;
            }
            catch (System.Exception err)
            {
                blnSuccess = false;
                throw err;
            }
            return blnSuccess;
        }
        //------------------------------------------------------
        public bool InsertRow(
        Datasets.Standard.dstPortalPaymentSource.tblPortalPaymentSourceRow
        vdrPortalPaymentSource, ref long rlngWPKRowJustInserted)
        {
            bool blnSuccess = true;
            string strSQLQuery = "";
            string strSQLConnectionString = "";
            // SetParameter receives the command by ref together with the row and the operation
            // flag, so the parameter list the procedure sees is decided there rather than in this
            // class.
            clsDALPortalPaymentSourceParameter objDALPortalPaymentSourceParameter
            = new clsDALPortalPaymentSourceParameter();
            try
            {
                // 1. create connection
                clsConnection objDECConnection = new clsConnection();
                blnSuccess = objDECConnection.GetConnectionString(ref strSQLConnectionString);
                using (SqlConnection cnn = new
                SqlConnection(strSQLConnectionString))
                {
                // 2. create command object
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strSQLQuery = "spInsertPortalPaymentSource";
                cmd.CommandText = strSQLQuery;
                objDALPortalPaymentSourceParameter.SetParameter(ref cmd,
                vdrPortalPaymentSource, clsEnum.enmSQLOperation.Insert);
                cmd.Connection = cnn;
                // 3. open , execute , close connection 
                cnn.Open();
                // ExecuteScalar returns the first column of the first row, so the procedure must
                // select the new key as a bigint. A boxed int or DBNull fails the (long) unbox
                // with InvalidCastException, and a null result raises NullReferenceException; the
                // general catch below rethrows both.
                rlngWPKRowJustInserted = (long)cmd.ExecuteScalar();
                cnn.Close();
                }
            }
            catch (SqlException sqlErr)
            {
                blnSuccess = false;
                throw sqlErr;
            }
            catch (System.Exception err)
            {
                blnSuccess = false;
                throw err;
            }
            // The result here is just the connection-string lookup's bool, because no row-count
            // check follows the insert; the new key goes back through rlngWPKRowJustInserted.
            return blnSuccess;
        }
        //------------------------------------------------------
        public bool InsertRow(
        Datasets.Standard.dstPortalPaymentSource.tblPortalPaymentSourceRow
        vdrPortalPaymentSource, ref long rlngWPKRowJustInserted, ref
        SqlConnection rcnn, ref SqlTransaction rtrn)
        {
            bool blnSuccess = true;
            string strSQLQuery = "";
            clsDALPortalPaymentSourceParameter objDALPortalPaymentSourceParameter
            = new clsDALPortalPaymentSourceParameter();
            try
            {
                // 1. create command object only
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strSQLQuery = "spInsertPortalPaymentSource";
                cmd.CommandText = strSQLQuery;
                objDALPortalPaymentSourceParameter.SetParameter(ref cmd,
                vdrPortalPaymentSource, clsEnum.enmSQLOperation.Insert);
                // The given connection is neither opened nor closed here, so it must already be
                // open, and its lifetime and disposal stay with the caller.
                cmd.Connection = rcnn;
                // SqlCommand refuses to execute on a connection with a pending local transaction
                // unless Transaction names that same transaction, so this line is what lets the
                // insert run and be undone by the caller's rollback.
                cmd.Transaction = rtrn;
                // 2. execute in given connection and transaction
                rlngWPKRowJustInserted = (long)cmd.ExecuteScalar();
            }
            catch (SqlException sqlErr)
            {
                blnSuccess = false;
                throw sqlErr;
            }
            catch (System.Exception err)
            {
                blnSuccess = false;
                throw err;
            }
            // This overload has no connection-string lookup, so it returns true whenever
            // ExecuteScalar succeeds; failures arrive only as exceptions.
            return blnSuccess;
        }
        //------------------------------------------------------
        public bool UpdateRow(
        Datasets.Standard.dstPortalPaymentSource.tblPortalPaymentSourceRow
        vdrPortalPaymentSource)
        {
            bool blnSuccess = true;
            string strSQLQuery = "";
            string strSQLConnectionString = "";
            int intRowsAffected = 0;
            clsDALPortalPaymentSourceParameter objDALPortalPaymentSourceParameter
            = new clsDALPortalPaymentSourceParameter();
            try
            {
                // 1. create connection
                clsConnection objDECConnection = new clsConnection();
                blnSuccess = objDECConnection.GetConnectionString(ref strSQLConnectionString);
                using (SqlConnection cnn = new
                SqlConnection(strSQLConnectionString))
                {
                // 2. create command object
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strSQLQuery = "spUpdatePortalPaymentSource";
                cmd.CommandText = strSQLQuery;
                // The same helper is used with the Update flag, so any difference between the
                // insert and update parameter sets is decided inside SetParameter.
                objDALPortalPaymentSourceParameter.SetParameter(ref cmd,
                vdrPortalPaymentSource, clsEnum.enmSQLOperation.Update);
                cmd.Connection = cnn;
                // 3. open , execute , close connection 
                cnn.Open();
                intRowsAffected = cmd.ExecuteNonQuery();
                // Example: updating a row whose key no longer exists affects 0 rows and returns
                // false, which callers can treat as a missed update.
                if (intRowsAffected == 0) blnSuccess = false;
                cnn.Close();
                }
            }
            catch (SqlException sqlErr)
            {
                blnSuccess = false;
                throw sqlErr;
            }
            catch (System.Exception err)
            {
                blnSuccess = false;
                throw err;
            }
            return blnSuccess;
        }
        //------------------------------------------------------
        public bool UpdateRow(
        Datasets.Standard.dstPortalPaymentSource.tblPortalPaymentSourceRow
        vdrPortalPaymentSource, ref SqlConnection rcnn, ref SqlTransaction
        rtrn)
        {
            bool blnSuccess = true;
            string strSQLQuery = "";
            int intRowsAffected = 0;
            clsDALPortalPaymentSourceParameter objDALPortalPaymentSourceParameter
            = new clsDALPortalPaymentSourceParameter();
            try
            {
                // 1. create command object
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strSQLQuery = "spUpdatePortalPaymentSource";
                cmd.CommandText = strSQLQuery;
                objDALPortalPaymentSourceParameter.SetParameter(ref cmd,
                vdrPortalPaymentSource, clsEnum.enmSQLOperation.Update);
                // As in the transactional insert, the caller must pass an already open connection,
                // and this method leaves it open.
                cmd.Connection = rcnn;
                // Binding the caller's transaction is required on a connection with a pending
                // transaction, and it means the change becomes visible to other connections only
                // when the caller commits.
                cmd.Transaction = rtrn;
                // 2. execute in the given connection and transaction
                intRowsAffected = cmd.ExecuteNonQuery();
                // A zero count only sets false; nothing is rolled back here, so the caller decides
                // whether to roll back the shared transaction.
                if (intRowsAffected == 0) blnSuccess = false;
            }
            catch (SqlException)
            {
                blnSuccess = false;
                // The bare throw rethrows the caught exception with its original stack trace and
                // leaves the open transaction for the caller to roll back.
                throw;
            }
            catch (System.Exception)
            {
                blnSuccess = false;
                throw;
            }
            return blnSuccess;
        }
        //------------------------------------------------------
        public bool SelectByFKCompany(int vintFK, ref
        Datasets.Standard.dstPortalPaymentSource.tblPortalPaymentSourceDataTable
        rdtPortalPaymentSource)
        {
            bool blnSuccess = true;
            string strSQLQuery = "";
            string strSQLConnectionString = "";
            try
            {
                // 1. create connection
                clsConnection objDECConnection = new clsConnection();
                blnSuccess = objDECConnection.GetConnectionString(ref strSQLConnectionString);
                using (SqlConnection cnnSelect = new
                SqlConnection(strSQLConnectionString))
                {
                // 2. create command object
                SqlCommand cmdSelect = new SqlCommand();
                cmdSelect.CommandType = CommandType.StoredProcedure;
                strSQLQuery = "spSelectByFKForPortalPaymentSourceByCompany";
                cmdSelect.CommandText = strSQLQuery;
                // The company key is sent as a 32-bit int, matching the int argument, so the
                // procedure must accept an int for this parameter.
                cmdSelect.Parameters.Add("@lngFK", SqlDbType.Int).Value =
                vintFK;
                cmdSelect.Connection = cnnSelect;
                // 3. open connection and execute reader
                cnnSelect.Open();
                rdtPortalPaymentSource.Load(cmdSelect.ExecuteReader());
                // Example: a company with no payment sources loads nothing into a fresh table, so
                // the method returns false without any error.
                if (rdtPortalPaymentSource.Rows.Count == 0) blnSuccess =
                false;
                cnnSelect.Close();
                }
            }
            catch (SqlException sqlErr)
            {
                blnSuccess = false;
                throw sqlErr;
            }
            catch (System.Exception err)
            {
                blnSuccess = false;
                throw err;
            }
            return blnSuccess;
        }
        //------------------------------------------------------
        public bool DeleteByFKCompany(int vintFK)
        {
            bool blnSuccess = true;
            string strSQLQuery = "";
            string strSQLConnectionString = "";
            int intRowsAffected = 0;
            try
            {
                // 1. create connection
                clsConnection objDECConnection = new clsConnection();
                blnSuccess = objDECConnection.GetConnectionString(ref strSQLConnectionString);
                using (SqlConnection cnnDelete = new
                SqlConnection(strSQLConnectionString))
                {
                // 2. create command object
                SqlCommand cmdDelete = new SqlCommand();
                cmdDelete.CommandType = CommandType.StoredProcedure;
                strSQLQuery = "spDeleteByFKForPortalPaymentSourceByCompany";
                cmdDelete.CommandText = strSQLQuery;
                cmdDelete.Parameters.Add("@lngFK", SqlDbType.Int).Value =
                vintFK;
                cmdDelete.Connection = cnnDelete;
                // 3. open connection , execute reader 
                cnnDelete.Open();
                // The count covers every row the procedure deleted for the company: three matches
                // give 3 and a true result, none gives 0 and false.
                intRowsAffected = cmdDelete.ExecuteNonQuery();
                if (intRowsAffected == 0) blnSuccess = false;
                cnnDelete.Close();
                }
            }
            catch (SqlException sqlErr)
            {
                blnSuccess = false;
                throw sqlErr;
            }
            catch (System.Exception err)
            {
                blnSuccess = false;
                throw err;
            }
            // As in the other self-contained methods, false means either the lookup reported
            // failure or nothing was deleted; exceptions from Open or the procedure never reach
            // this line.
            return blnSuccess;
        }
    }//End of class
}//End of namespace
