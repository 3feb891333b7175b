/*
 * Wraps the stored procedures for one table of pay rows: fetching rows by primary key, by one of
 * several foreign keys, or all at once; deleting the same ways; and inserting or updating a single
 * row. Each method builds a stored-procedure SqlCommand, runs it on a connection it opens from the
 * string clsConnection supplies, and reports a bool. The two overloads that take a connection and
 * transaction use the caller's instead. Row values for insert and update pass through
 * clsDALPortalPayNIParameter.SetParameter, which fills the command's parameters for the chosen
 * operation. Database errors are rethrown, so false means an empty result, zero rows affected, or
 * a false connection-string result.
 */
using System;
using System.Data;
using System.Data.SqlClient;
using IxneRex.Datasets.Standard;

namespace IxneRex
{
    /// <summary>
    /// Component : clsDALPortalPayNI
    /// Description : This component encapsulates call(s) to the 
    /// database.
    /// </summary>
    public class clsDALPortalPayNI
    {
        /// <summary>
        /// This method returns a table of rows based on the 
        /// argument sent in.
        /// </summary>
        /// <param name="vintPK">PK of tblPortalPayNI</param>
        /// <param name="rdtPortalPayNI">tblPortalPayNI data table</param>
        /// <returns>True = No Errors, False = There were errors.</returns>
        public bool SelectRow(int vintPK
            , ref dstPortalPayNI.tblPortalPayNIDataTable rdtPortalPayNI)
        {
            // The flag that is returned; it is first overwritten by the connection-string lookup
            // and then cleared only when nothing is read.
            bool blnSuccess = true;
            string strErrorMessage = "";
            string strConnection = ""; 
            try
            {
                clsConnection objCon = new clsConnection();
                // The result of the lookup becomes the starting return value, so a false here is
                // returned even when the query finds rows. The connection string comes back
                // through the ref argument.
                blnSuccess = objCon.GetConnectionString(ref strConnection);
                using (SqlConnection cnn = new SqlConnection(strConnection))
                {
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                // The procedure name is stored in strErrorMessage and then used as the command
                // text, so this variable names the procedure that ran, not an error.
                strErrorMessage = "spSelect1PortalPayNI";
                cmd.CommandText = strErrorMessage;
                // The primary key is sent as a SQL int named @lngPK, and that name must match the
                // parameter the procedure declares. For example, vintPK = 17 runs the procedure
                // with @lngPK = 17.
                cmd.Parameters.Add("@lngPK", SqlDbType.Int).Value = vintPK;
                cmd.Connection = cnn;
                cnn.Open();
                // DataTable.Load adds the reader's rows to whatever the caller's table already
                // holds. Rows with a matching primary key are merged rather than duplicated.
                rdtPortalPayNI.Load(cmd.ExecuteReader());
                // The count includes rows that were in the table before the call, so a caller that
                // passes a non-empty table never gets false from this check. With an empty table
                // and no match for the key, the count is 0 and the method returns false.
                if (rdtPortalPayNI.Rows.Count == 0)
                {
                    blnSuccess = false;
                }
                // The using block disposes the connection anyway; if an exception is thrown first,
                // disposal still closes it.
                cnn.Close();
                }
            }
            catch (SqlException ex)
            {
                blnSuccess = false;
                // Both handlers set the flag and rethrow, so the caller sees the exception and
                // never receives a return value from a failed call.
                throw ex;
            }
            catch (Exception ex)
            {
                blnSuccess = false;
                throw ex;
            }

            // The result is true only when the connection-string lookup succeeded and at least one
            // row is in the table.
            return blnSuccess;
        }

        /// <summary>
        /// This method returns all rows.
        /// </summary>
        /// <returns>True = No Errors, False = There were errors.</returns>
        public bool SelectRows(ref dstPortalPayNI.tblPortalPayNIDataTable rdtPortalPayNI)
        {
            bool blnSuccess = true;
            string strErrorMessage = "";
            string strConnection = "";
            try
            {
                clsConnection objCon = new clsConnection();
                // As in SelectRow, the lookup result is the default return value.
                blnSuccess = objCon.GetConnectionString(ref strConnection);
                using (SqlConnection cnn = new SqlConnection(strConnection))
                {
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                // This procedure takes no parameters, so no Parameters.Add call comes before
                // execution.
                strErrorMessage = "spSelectAllPortalPayNI";
                cmd.CommandText = strErrorMessage;
                cmd.Connection = cnn;
                cnn.Open();
                rdtPortalPayNI.Load(cmd.ExecuteReader());
                // An empty table after loading gives false, so a table with no rows in the
                // database looks the same to the caller as a failed lookup.
                if (rdtPortalPayNI.Rows.Count == 0)
                {
                    blnSuccess = false;
                }
                cnn.Close();
                }
            }
            catch (SqlException ex)
            {
                blnSuccess = false;
                throw ex;
            }
            catch (Exception ex)
            {
                blnSuccess = false;
                throw ex;
            }

            return blnSuccess;
        }

        /// <summary>
        /// This method deletes a row based on the PK in the 
        /// parameter.
        /// </summary>
        /// <param name="vintPK">PK of tblPortalPayNI</param>
        /// <returns>True = No Errors, False = There were errors.</returns>
        public bool DeleteRow(int vintPK)
        {
            bool blnSuccess = true;
            string strErrorMessage = "";
            string strConnection = ""; 
    // This variable receives the affected-row count from ExecuteNonQuery.
    int intRowsAffected = 0;
            try
            {
                clsConnection objCon = new clsConnection();
                // The connection string is fetched fresh on every call, and no connection is
                // shared between methods.
                blnSuccess = objCon.GetConnectionString(ref strConnection);
                using (SqlConnection cnn = new SqlConnection(strConnection))
                {
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strErrorMessage = "spDelete1PortalPayNI";
                cmd.CommandText = strErrorMessage;
                cmd.Parameters.Add("@lngPK", SqlDbType.Int).Value = vintPK;
                cmd.Connection = cnn;
                cnn.Open();
                // ExecuteNonQuery returns the number of rows the procedure changed. It returns -1
                // when the procedure suppresses row counts, and -1 is not treated as zero below.
                intRowsAffected = cmd.ExecuteNonQuery();
                // Deleting a key that does not exist affects 0 rows, so the method returns false
                // rather than throwing.
                if (intRowsAffected == 0)
                {
                    blnSuccess = false;
                }
                cnn.Close();
                }
            }
            catch (SqlException ex)
            {
                blnSuccess = false;
                throw ex;
            }
            catch (Exception ex)
            {
                blnSuccess = false;
                throw ex;
            }

            return blnSuccess;
        }

        /// <summary>
        /// This method deletes all rows.
        /// </summary>
        /// <returns>True = No Errors, False = There were errors.</returns>
        public bool DeleteRows()
        {
            bool blnSuccess = true;
            string strErrorMessage = "";
            string strConnection = "";
            int intRowsAffected = 0;
            try
            {
                clsConnection objCon = new clsConnection();
                blnSuccess = objCon.GetConnectionString(ref strConnection);
                using (SqlConnection cnn = new SqlConnection(strConnection))
                {
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strErrorMessage = "spDeleteAllPortalPayNI";
                cmd.CommandText = strErrorMessage;
                cmd.Connection = cnn;
                cnn.Open();
                // All rows are removed in one procedure call; on an already-empty table this gives
                // 0 and the method returns false.
                intRowsAffected = cmd.ExecuteNonQuery();
                if (intRowsAffected == 0)
                {
                    blnSuccess = false;
                }
                cnn.Close();
                }
            }
            catch (SqlException ex)
            {
                blnSuccess = false;
                throw ex;
            }
            catch (Exception ex)
            {
                blnSuccess = false;
                throw ex;
            }

            return blnSuccess;
        }

        /// <summary>
        /// This method inserts a tblPortalPayNI row
        /// </summary>
        /// <param name="vdrPortalPayNI">tblPortalPayNI datarow</param>
        /// <param name="rintPKRowJustInserted">PK of row just inserted</param>
        /// <returns>True = No Errors, False = There were errors.</returns>
        public bool InsertRow(dstPortalPayNI.tblPortalPayNIRow vdrPortalPayNI
                            , ref int rintPKRowJustInserted)
                        
        {
            bool blnSuccess = true;
            string strErrorMessage = "";
            string strConnection = "";
            // The helper is created before the try block, so it exists for the whole call; it only
            // fills in the command's parameters.
            clsDALPortalPayNIParameter objDALPortalPayNIParameter = new clsDALPortalPayNIParameter();
            try
            {
                clsConnection objCon = new clsConnection();
                blnSuccess = objCon.GetConnectionString(ref strConnection);
                using (SqlConnection cnn = new SqlConnection(strConnection))
                {
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strErrorMessage = "spInsertPortalPayNI";
                cmd.CommandText = strErrorMessage;
                // SetParameter gets the command by ref and adds the row's column values as
                // parameters. The Insert operation tells it which parameter set to build.
                objDALPortalPayNIParameter.SetParameter(ref cmd
                                   , vdrPortalPayNI
                                   , clsEnum.enmSQLOperation.Insert);
                cmd.Connection = cnn;
                cnn.Open();
                // ExecuteScalar returns the first column of the first row the procedure produces.
                // The unboxing cast needs that value to be a boxed int. A null result or another
                // numeric type, such as decimal, makes the cast throw. If the procedure returns
                // nothing, the ref argument keeps its old value only because the cast throws
                // before the assignment.
                rintPKRowJustInserted = (int)cmd.ExecuteScalar();
                cnn.Close();
                }
            }
            catch (SqlException ex)
            {
                blnSuccess = false;
                throw ex;
            }
            catch (Exception ex)
            {
                blnSuccess = false;
                throw ex;
            }

            return blnSuccess;
        }

        /// <summary>
        /// This override method inserts a tblPortalPayNI row.
        /// This method assumes that you already have 
        /// an open SQLConnection object.
        /// </summary>
        /// <param name="vdrPortalPayNI">tblPortalPayNI datarow</param>
        /// <param name="rintPKRowJustInserted">PK of row just inserted</param>
        /// <returns>True = No Errors, False = There were errors.</returns>
        public bool InsertRow(dstPortalPayNI.tblPortalPayNIRow vdrPortalPayNI
                          , ref int rintPKRowJustInserted
                          , ref SqlConnection rcnn
                          , ref SqlTransaction rtrn)

        {
            // Unlike the first overload, this one never looks up a connection string, so the
            // return value starts true and only an exception stops it.
            bool blnSuccess = true;
            string strErrorMessage = "";

            // Parameters are built the same way as in the standalone insert, so both overloads
            // send identical values for the same row.
            clsDALPortalPayNIParameter objDALPortalPayNIParameter = new clsDALPortalPayNIParameter();
            try
            {

                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strErrorMessage = "spInsertPortalPayNI";
                cmd.CommandText = strErrorMessage;
                objDALPortalPayNIParameter.SetParameter(ref cmd
                                  , vdrPortalPayNI
                                  , clsEnum.enmSQLOperation.Insert);
                // The caller owns this connection; it must already be open, because the method
                // neither opens nor closes it.
                cmd.Connection = rcnn;
                // SqlClient rejects a command on a connection with a pending local transaction
                // unless the command is enlisted in that transaction, so the caller's transaction
                // is attached here.
                cmd.Transaction = rtrn;
                
                // The new key is read inside the caller's transaction. It stays provisional until
                // the caller commits, and a rollback discards the inserted row.
                rintPKRowJustInserted = (int)cmd.ExecuteScalar();
                
            }
            catch (SqlException ex)
            {
                blnSuccess = false;
                throw ex;
            }
            catch (Exception ex)
            {
                blnSuccess = false;
                throw ex;
            }

            // The method never commits or rolls back, so the transaction's outcome is left
            // entirely to the caller.
            return blnSuccess;

        }

        /// <summary>
        /// This method updates a tblPortalPayNI row
        /// </summary>
        /// <param name="vdrPortalPayNI">tblPortalPayNI datarow</param>
        /// <returns>True = No Errors, False = There were errors.</returns>
        public bool UpdateRow(dstPortalPayNI.tblPortalPayNIRow vdrPortalPayNI)
                        
        {
            bool blnSuccess = true;
            string strErrorMessage = "";
            string strConnection = ""; 
    int intRowsAffected = 0;
            // The row's current values are turned into parameters by the same helper used for
            // insert, this time with the Update operation.
            clsDALPortalPayNIParameter objDALPortalPayNIParameter = new clsDALPortalPayNIParameter();
            try
            {
                clsConnection objCon = new clsConnection();
                blnSuccess = objCon.GetConnectionString(ref strConnection);
                using (SqlConnection cnn = new SqlConnection(strConnection))
                {
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strErrorMessage = "spUpdatePortalPayNI";
                cmd.CommandText = strErrorMessage;
                // The Update operation tells SetParameter to build the parameter set the update
                // procedure expects. That set is expected to include the key that identifies the
                // row.
                objDALPortalPayNIParameter.SetParameter(ref cmd
                                   , vdrPortalPayNI
                                   , clsEnum.enmSQLOperation.Update);
                cmd.Connection = cnn;
                cnn.Open();
                // The affected-row count shows whether a row matched. A row whose key no longer
                // exists gives 0 and a false return.
                intRowsAffected = cmd.ExecuteNonQuery();
                if (intRowsAffected == 0)
                {
                    blnSuccess = false;
                }
                cnn.Close();
                }
            }
            catch (SqlException ex)
            {
                blnSuccess = false;
                throw ex;
            }
            catch (Exception ex)
            {
                blnSuccess = false;
                throw ex;
            }

            return blnSuccess;
        }

        /// <summary>
        /// This method updates a tblPortalPayNI row.
        /// This method assumes that you already have 
        /// an open SQLConnection object.
        /// </summary>
        /// <param name="vdrPortalPayNI">tblPortalPayNI datarow</param>
        /// <returns>True = No Errors, False = There were errors.</returns>
        public bool UpdateRow(dstPortalPayNI.tblPortalPayNIRow vdrPortalPayNI
                         , ref SqlConnection rcnn
                         , ref SqlTransaction rtrn)

        {
            bool blnSuccess = true;
            string strErrorMessage = "";
            int intRowsAffected = 0;
            // The count is kept so the caller can tell from the return value whether the update
            // matched a row.
            clsDALPortalPayNIParameter objDALPortalPayNIParameter = new clsDALPortalPayNIParameter();
            try
            {

                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strErrorMessage = "spUpdatePortalPayNI";
                cmd.CommandText = strErrorMessage;
                objDALPortalPayNIParameter.SetParameter(ref cmd
                                  , vdrPortalPayNI
                                  , clsEnum.enmSQLOperation.Update);
                // The connection is used as supplied; the method expects it to be open and leaves
                // it open.
                cmd.Connection = rcnn;
                cmd.Transaction = rtrn;
                
                // This runs inside the caller's transaction, so the change is visible to other
                // connections only after the caller commits.
                intRowsAffected = cmd.ExecuteNonQuery();
                if (intRowsAffected == 0)
                {
                    blnSuccess = false;
                }
                
                
                

            }
            catch (SqlException)
            {
                blnSuccess = false;
                // A bare throw rethrows the exception with its original stack trace. The caller
                // can then roll back the shared transaction.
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
        /// This method returns all rows related to the FK
        /// </summary>
        /// <param name="vintFK">FK of tblPortalPayNI</param>
        /// <param name="rdtPortalPayNI">tblPortalPayNI data table</param>
        /// <returns>True = No Errors, False = There were errors.</returns>
        public bool SelectByFKPay(int vintFK
            , ref dstPortalPayNI.tblPortalPayNIDataTable rdtPortalPayNI)
        {
            // This has the same shape as SelectRow, except the procedure filters on a foreign key
            // instead of the primary key.
            bool blnSuccess = true;
            string strErrorMessage = "";
            string strConnection = "";
            
            try
            {
                clsConnection objCon = new clsConnection();
                blnSuccess = objCon.GetConnectionString(ref strConnection);
                using (SqlConnection cnn = new SqlConnection(strConnection))
                {
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strErrorMessage = "spSelectByFKForPortalPayNIByPay";
                cmd.CommandText = strErrorMessage;
                // The foreign key is sent as @lngFK. For example, vintFK = 42 loads every row
                // linked to 42; if three come back, the method returns true.
                cmd.Parameters.Add("@lngFK", SqlDbType.Int).Value = vintFK;
                cmd.Connection = cnn;
                cnn.Open();
                rdtPortalPayNI.Load(cmd.ExecuteReader());
                // Having no child rows for the foreign key counts as false, the same as an unknown
                // key.
                if (rdtPortalPayNI.Rows.Count == 0)
                {
                    blnSuccess = false;
                }
                cnn.Close();
                }
            }
            catch (SqlException ex)
            {
                blnSuccess = false;
                throw ex;
            }
            catch (Exception ex)
            {
                blnSuccess = false;
                throw ex;
            }

            return blnSuccess;
        }

        /// <summary>
        /// This method returns all rows related to the WFK
        /// </summary>
        /// <param name="vintWFK">WFK of tblPortalPayNI</param>
        /// <param name="rdtPortalPayNI">tblPortalPayNI data table</param>
        /// <returns>True = No Errors, False = There were errors.</returns>
        public bool SelectByWFKPay(int vintWFK
            , ref dstPortalPayNI.tblPortalPayNIDataTable rdtPortalPayNI)
        {
            bool blnSuccess = true;
            string strErrorMessage = "";
            string strConnection = "";

            try
            {
                clsConnection objCon = new clsConnection();
                blnSuccess = objCon.GetConnectionString(ref strConnection);
                using (SqlConnection cnn = new SqlConnection(strConnection))
                {
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                // This procedure filters on the WFK column rather than on the FK used by
                // SelectByFKPay.
                strErrorMessage = "spSelectByWFKForPortalPayNIByPortalPay";
                cmd.CommandText = strErrorMessage;
                // The parameter is named @lngWFK, not @lngFK, to match the procedure's signature.
                cmd.Parameters.Add("@lngWFK", SqlDbType.Int).Value = vintWFK;
                cmd.Connection = cnn;
                cnn.Open();
                rdtPortalPayNI.Load(cmd.ExecuteReader());
                if (rdtPortalPayNI.Rows.Count == 0)
                {
                    blnSuccess = false;
                }
                cnn.Close();
                }
            }
            catch (SqlException ex)
            {
                blnSuccess = false;
                throw ex;
            }
            catch (Exception ex)
            {
                blnSuccess = false;
                throw ex;
            }

            return blnSuccess;
        }

        /// <summary>
        /// This method returns all rows related to the FK of LUNICode
        /// </summary>
        /// <param name="vintFK">FK of tblPortalPayNI</param>
        /// <param name="rdtPortalPayNI">tblPortalPayNI data table</param>
        /// <returns>True = No Errors, False = There were errors.</returns>
        public bool SelectByFKLUNICode(int vintFK
            , ref dstPortalPayNI.tblPortalPayNIDataTable rdtPortalPayNI)
        {
            bool blnSuccess = true;
            string strErrorMessage = "";
            string strConnection = "";
            
            try
            {
                clsConnection objCon = new clsConnection();
                blnSuccess = objCon.GetConnectionString(ref strConnection);
                using (SqlConnection cnn = new SqlConnection(strConnection))
                {
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                // It takes the same @lngFK parameter as SelectByFKPay, but the procedure filters
                // on the LUNICode link instead.
                strErrorMessage = "spSelectByFKForPortalPayNIByLUNICode";
                cmd.CommandText = strErrorMessage;
                cmd.Parameters.Add("@lngFK", SqlDbType.Int).Value = vintFK;
                cmd.Connection = cnn;
                cnn.Open();
                rdtPortalPayNI.Load(cmd.ExecuteReader());
                if (rdtPortalPayNI.Rows.Count == 0)
                {
                    blnSuccess = false;
                }
                cnn.Close();
                }
            }
            catch (SqlException ex)
            {
                blnSuccess = false;
                throw ex;
            }
            catch (Exception ex)
            {
                blnSuccess = false;
                throw ex;
            }

            return blnSuccess;
        }

        /// <summary>
        /// This method deletes all rows related to the FK
        /// </summary>
        /// <param name="vintFK">FK of tblPortalPayNI</param>
        /// <returns>True = No Errors, False = There were errors.</returns>
        public bool DeleteByFKPay(int vintFK)
        {
            bool blnSuccess = true;
            string strErrorMessage = "";
            string strConnection = ""; 
    int intRowsAffected = 0;
            try
            {
                clsConnection objCon = new clsConnection();
                blnSuccess = objCon.GetConnectionString(ref strConnection);
                using (SqlConnection cnn = new SqlConnection(strConnection))
                {
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                // Every row linked to the given foreign key is removed in a single procedure call.
                strErrorMessage = "spDeleteByFKForPortalPayNIByPay";
                cmd.CommandText = strErrorMessage;
                cmd.Parameters.Add("@lngFK", SqlDbType.Int).Value = vintFK;
                cmd.Connection = cnn;
                cnn.Open();
                // The count covers all linked rows, so deleting three children returns 3. The
                // method returns true for any non-zero count.
                intRowsAffected = cmd.ExecuteNonQuery();
                if (intRowsAffected == 0)
                {
                    blnSuccess = false;
                }
                cnn.Close();
                }
            }
            catch (SqlException ex)
            {
                blnSuccess = false;
                throw ex;
            }
            catch (Exception ex)
            {
                blnSuccess = false;
                throw ex;
            }

            return blnSuccess;
        }

        /// <summary>
        /// This method deletes all rows related to the FK of LUNICode
        /// </summary>
        /// <param name="vintFK">FK of tblPortalPayNI</param>
        /// <returns>True = No Errors, False = There were errors.</returns>
        public bool DeleteByFKLUNICode(int vintFK)
        {
            bool blnSuccess = true;
            string strErrorMessage = "";
            string strConnection = ""; 
    int intRowsAffected = 0;
            try
            {
                clsConnection objCon = new clsConnection();
                blnSuccess = objCon.GetConnectionString(ref strConnection);
                using (SqlConnection cnn = new SqlConnection(strConnection))
                {
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                // Rows are removed by their LUNICode link; the parameter name is again @lngFK.
                strErrorMessage = "spDeleteByFKForPortalPayNIByLUNICode";
                cmd.CommandText = strErrorMessage;
                cmd.Parameters.Add("@lngFK", SqlDbType.Int).Value = vintFK;
                cmd.Connection = cnn;
                cnn.Open();
                // When no row references the given code, 0 rows are affected and the method
                // returns false without throwing.
                intRowsAffected = cmd.ExecuteNonQuery();
                if (intRowsAffected == 0)
                {
                    blnSuccess = false;
                }
                cnn.Close();
                }
            }
            catch (SqlException ex)
            {
                blnSuccess = false;
                throw ex;
            }
            catch (Exception ex)
            {
                blnSuccess = false;
                throw ex;
            }

            return blnSuccess;
        }

    }
}
