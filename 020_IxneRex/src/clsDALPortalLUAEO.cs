/*
 * Maps the PortalLUAEO operations onto stored procedures, each method naming one procedure and
 * reporting its outcome as a bool. Methods that own their connection take a connection string from
 * clsConnection, open a SqlConnection inside a using block and close it. The InsertRow and
 * UpdateRow overloads with rcnn and rtrn execute on the caller's open connection within its
 * transaction and leave commit, rollback and closing to the caller. Reads load into a typed
 * DataTable supplied by ref and treat an empty table as false; deletes and updates treat 0
 * affected rows as false; inserts hand back the procedure's scalar result as the new key.
 * clsDALPortalLUAEOParameter.SetParameter binds row values, and exceptions are rethrown rather
 * than turned into false.
 */
using System;
using System.Data.SqlClient;
using System.Data;
using IxneRex.Datasets.Standard;


namespace IxneRex
{
    /// <summary>
    /// The class holds no fields, so each call is independent and needs no setup beyond a working
    /// connection string.
    /// </summary>
    public class clsDALPortalLUAEO
    {
        
        /// <summary>
        /// Fills rdtPortalLUAEO with the row keyed by vlngWPK via spSelect1PortalLUAEO. The result
        /// is true only if the connection string lookup succeeded and the table is non-empty after
        /// loading, so a key matching nothing gives false on an empty table.
        /// </summary>
        public bool SelectRow(long vlngWPK, ref dstPortalLUAEO.tblPortalLUAEODataTable rdtPortalLUAEO)
        {
            bool blnSuccess = true;
            string strSQLStoredProcedure = "";
            string strConnectionString = "";

            try
            {
                clsConnection cnnLocal = new clsConnection();
                // A false lookup result survives to the return value, because later steps only
                // ever set it to false.
                blnSuccess = cnnLocal.GetConnectionString(ref strConnectionString);
                // The using block closes the connection through Dispose on every exit, including
                // an exception thrown by Open or the reader.
                using (SqlConnection cnnDB = new SqlConnection(strConnectionString))
                {
                SqlCommand cmdDB = new SqlCommand();


                cmdDB.CommandType = CommandType.StoredProcedure;
                
                strSQLStoredProcedure = "spSelect1PortalLUAEO";
                cmdDB.CommandText = strSQLStoredProcedure;

                cmdDB.Parameters.Add("@lngWPK", SqlDbType.BigInt).Value = vlngWPK;

                cmdDB.Connection = cnnDB;
                cnnDB.Open();
                // Load appends to the rows the table already has rather than replacing them, so a
                // caller wanting only this row should pass an empty table.
                rdtPortalLUAEO.Load(cmdDB.ExecuteReader());
                // The empty check sees the whole table, including rows that were present before
                // the call.
                if (rdtPortalLUAEO.Rows.Count == 0)
                {
                    blnSuccess = false;
                }
                cnnDB.Close();
                }
            }
            catch (System.Data.SqlClient.SqlException ex)
            {
               // Exceptions propagate to the caller after this catch; they never become a false
               // return.
               blnSuccess = false;
                throw ex;
            }
            catch (System.Exception ex)
            {
               blnSuccess = false;
                throw ex;
            }
            return blnSuccess;
        }
        
        /// <summary>
        /// Loads all rows that spSelectAllPortalLUAEO returns into rdtPortalLUAEO. No parameters
        /// are bound, and false means the table is still empty after loading.
        /// </summary>
        public bool SelectRows(ref dstPortalLUAEO.tblPortalLUAEODataTable rdtPortalLUAEO)
        {
            bool blnSuccess = true;
            string strSQLStoredProcedure="";
            string strConnectionString = "";

            try
            {
                clsConnection cnnLocal = new clsConnection();
                blnSuccess = cnnLocal.GetConnectionString(ref strConnectionString);
                using (SqlConnection cnnDB = new SqlConnection(strConnectionString))
                {
                SqlCommand cmdDB = new SqlCommand();

                cmdDB.CommandType = CommandType.StoredProcedure;
                strSQLStoredProcedure = "spSelectAllPortalLUAEO";
                cmdDB.CommandText = strSQLStoredProcedure;
                cmdDB.Connection = cnnDB;
                cnnDB.Open();
                rdtPortalLUAEO.Load(cmdDB.ExecuteReader());
                if (rdtPortalLUAEO.Rows.Count == 0)
                {
                    blnSuccess = false;
                }
                cnnDB.Close();
                }
            }
            catch (System.Data.SqlClient.SqlException ex)
            {
               blnSuccess = false;
                throw ex;
            }
            catch (System.Exception ex)
            {
               blnSuccess = false;
                throw ex;
            }
            return blnSuccess;
        }
        /// <summary>
        /// Deletes the row keyed by vlngWPK through spDelete1PortalLUAEO, with the key sent as a
        /// bigint.
        /// </summary>
        public bool DeleteRow(long vlngWPK)
        {
            bool blnSuccess = true;
            string strSQLStoredProcedure = "";
            string strConnectionString = "";
            int intNumRowAffected = 0;

            try
            {
                clsConnection cnnLocal = new clsConnection();
                blnSuccess = cnnLocal.GetConnectionString(ref strConnectionString);
                using (SqlConnection cnnDB = new SqlConnection(strConnectionString))
                {
                SqlCommand cmdDB = new SqlCommand();

                cmdDB.CommandType = CommandType.StoredProcedure;
                
                strSQLStoredProcedure = "spDelete1PortalLUAEO";
                cmdDB.CommandText =strSQLStoredProcedure;

                cmdDB.Parameters.Add("@lngWPK", SqlDbType.BigInt).Value = vlngWPK;

                cmdDB.Connection = cnnDB;
                cnnDB.Open();
                intNumRowAffected = cmdDB.ExecuteNonQuery();
                // Zero affected rows gives false, but a -1 count, which ADO.NET returns when the
                // procedure reports no row count, does not.
                if (intNumRowAffected == 0)
                {
                    blnSuccess = false;
                }
                
                cnnDB.Close();
                }
            }
            catch (System.Data.SqlClient.SqlException ex)
            {
               blnSuccess = false;
                throw ex;
            }
            catch (System.Exception ex)
            {
               blnSuccess = false;
                throw ex;
            }
            return blnSuccess;
        }

        /// <summary>
        /// Runs spDeleteAllPortalLUAEO with no parameters and treats a report of 0 affected rows as
        /// false.
        /// </summary>
        public bool DeleteRows()
        {
            bool blnSuccess = true;
            string strSQLStoredProcedure = "";
            string strConnectionString = "";
            int intNumRowAffected = 0;

            try
            {
                clsConnection cnnLocal = new clsConnection();
                blnSuccess = cnnLocal.GetConnectionString(ref strConnectionString);
                using (SqlConnection cnnDB = new SqlConnection(strConnectionString))
                {
                SqlCommand cmdDB = new SqlCommand();

                cmdDB.CommandType = CommandType.StoredProcedure;
                strSQLStoredProcedure = "spDeleteAllPortalLUAEO";
                cmdDB.CommandText = strSQLStoredProcedure;
                cmdDB.Connection = cnnDB;
                cnnDB.Open();
                intNumRowAffected = cmdDB.ExecuteNonQuery();
                if (intNumRowAffected == 0)
                {
                    blnSuccess = false;
                }
                
                cnnDB.Close();
                }
            }
            catch (System.Data.SqlClient.SqlException ex)
            {
               blnSuccess = false;
                throw ex;
            }
            catch (System.Exception ex)
            {
               blnSuccess = false;
                throw ex;
            }
            return blnSuccess;
        }
        
        
        /// <summary>
        /// Inserts vdrPortalLUAEO on its own connection and returns the procedure's scalar result
        /// as the new key. The bool comes only from the connection string lookup.
        /// </summary>
        public bool InsertRow(dstPortalLUAEO.tblPortalLUAEORow vdrPortalLUAEO, ref long rlngWPKRowJustInserted)
        {
            bool blnSuccess = true;
            string strSQLStoredProcedure = "";
            string strConnectionString = "";
            clsDALPortalLUAEOParameter clsParameter = new clsDALPortalLUAEOParameter();            
            
            
            try
            {
                clsConnection cnnLocal = new clsConnection();
                blnSuccess = cnnLocal.GetConnectionString(ref strConnectionString);
                using (SqlConnection cnnDB = new SqlConnection(strConnectionString))
                {
                SqlCommand cmdDB = new SqlCommand();
                
                
                cmdDB.CommandType = CommandType.StoredProcedure;
                
                strSQLStoredProcedure = "spInsertPortalLUAEO";
                cmdDB.CommandText = strSQLStoredProcedure;
                // Arguments are added to cmdDB before execution, and the Insert operation selects
                // the insert argument set.
                clsParameter.SetParameter(ref cmdDB, vdrPortalLUAEO, clsEnum.enmSQLOperation.Insert);
                cmdDB.Connection = cnnDB;
                cnnDB.Open();
                // The first column of the first returned row must be a bigint for this unboxing
                // cast; a null or any other type throws.
                rlngWPKRowJustInserted = (long)cmdDB.ExecuteScalar();
                cnnDB.Close();
                }
            }
            catch (System.Data.SqlClient.SqlException ex)
            {
               blnSuccess = false;
                throw ex;
            }
            catch (System.Exception ex)
            {
               blnSuccess = false;
                throw ex;
            }
            return blnSuccess;
        }
        
        /// <summary>
        /// Transactional insert: rcnn must already be open with rtrn begun on it, and the caller
        /// commits or rolls back and closes. The method returns true whenever it returns normally.
        /// </summary>
        public bool InsertRow(dstPortalLUAEO.tblPortalLUAEORow vdrPortalLUAEO, ref long rlngWPKRowJustInserted, ref SqlConnection rcnn, ref SqlTransaction rtrn)
        {       
            bool blnSuccess = true;
            string strSQLStoredProcedure = "";
            clsDALPortalLUAEOParameter clsParameter = new clsDALPortalLUAEOParameter();            

            try
            {
                SqlCommand cmdDB = new SqlCommand();
                
                
                cmdDB.CommandType = CommandType.StoredProcedure;
                strSQLStoredProcedure = "spInsertPortalLUAEO";
                cmdDB.CommandText = strSQLStoredProcedure;
                clsParameter.SetParameter(ref cmdDB, vdrPortalLUAEO, clsEnum.enmSQLOperation.Insert);
                cmdDB.Connection = rcnn;
                // SqlClient requires this whenever rcnn has a pending local transaction; without
                // it ExecuteScalar throws.
                cmdDB.Transaction = rtrn;
                rlngWPKRowJustInserted = (long)cmdDB.ExecuteScalar();
                
            }
            catch (System.Data.SqlClient.SqlException ex)
            {
               blnSuccess = false;
                throw ex;
            }
            catch (System.Exception ex)
            {
               blnSuccess = false;
                throw ex;
            }
            return blnSuccess;
        }
        
        /// <summary>
        /// Updates the stored row described by vdrPortalLUAEO through spUpdatePortalLUAEO on its
        /// own connection, and returns false on 0 affected rows.
        /// </summary>
        public bool UpdateRow(dstPortalLUAEO.tblPortalLUAEORow vdrPortalLUAEO)
        {
            bool blnSuccess = true;
            string strSQLStoredProcedure = "";
            string strConnectionString = "";
            int intNumRowAffected = 0;
            clsDALPortalLUAEOParameter clsParameter = new clsDALPortalLUAEOParameter();            

            try
            {
                clsConnection cnnLocal = new clsConnection();
                blnSuccess = cnnLocal.GetConnectionString(ref strConnectionString);
                using (SqlConnection cnnDB = new SqlConnection(strConnectionString))
                {
                SqlCommand cmdDB = new SqlCommand();

                cmdDB.CommandType = CommandType.StoredProcedure;           
                strSQLStoredProcedure = "spUpdatePortalLUAEO";
                cmdDB.CommandText = strSQLStoredProcedure;
                // The Update operation tells SetParameter to build the update argument set.
                clsParameter.SetParameter(ref cmdDB, vdrPortalLUAEO, clsEnum.enmSQLOperation.Update);
                cmdDB.Connection = cnnDB;
                cnnDB.Open();
                // The affected-row count is the only check on whether a stored row was changed.
                intNumRowAffected = cmdDB.ExecuteNonQuery();
                
                if (intNumRowAffected == 0)
                {
                    blnSuccess = false;
                }
                
                cnnDB.Close();
                }
            }
            catch (System.Data.SqlClient.SqlException ex)
            {
               blnSuccess = false;
                throw ex;
            }
            catch (System.Exception ex)
            {
               blnSuccess = false;
                throw ex;
            }
            return blnSuccess;
        }

        /// <summary>
        /// Runs the update inside the caller's rtrn on rcnn. False means the procedure reported 0
        /// affected rows, and the caller decides whether to commit or roll back.
        /// </summary>
        public bool UpdateRow(dstPortalLUAEO.tblPortalLUAEORow vdrPortalLUAEO, ref SqlConnection rcnn, ref SqlTransaction rtrn)
        {
            bool blnSuccess = true;
            string strSQLStoredProcedure = "";
            int intNumRowAffected = 0;
            clsDALPortalLUAEOParameter clsParameter = new clsDALPortalLUAEOParameter();            

            try
            {
                SqlCommand cmdDB = new SqlCommand();

                cmdDB.CommandType = CommandType.StoredProcedure;            
                strSQLStoredProcedure = "spUpdatePortalLUAEO";
                cmdDB.CommandText = strSQLStoredProcedure;
                clsParameter.SetParameter(ref cmdDB, vdrPortalLUAEO, clsEnum.enmSQLOperation.Update);
                cmdDB.Connection = rcnn;
                cmdDB.Transaction = rtrn;
                intNumRowAffected=cmdDB.ExecuteNonQuery();
                if (intNumRowAffected == 0)
                {
                    blnSuccess = false;
                }
            }
            catch (System.Data.SqlClient.SqlException)
            {
               // Rethrows the caught exception as is, leaving rtrn and rcnn for the caller to
               // handle.
               blnSuccess = false;
                throw;
            }
            catch (System.Exception)
            {
               blnSuccess = false;
                throw;
            }
            return blnSuccess;
        }
    }
}
