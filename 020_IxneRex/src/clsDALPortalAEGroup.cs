/*
 * Runs each PortalAEGroup data operation as a named stored procedure: every method builds a
 * SqlCommand of type StoredProcedure, binds a key, a foreign key or a row's values, executes it
 * and turns the outcome into a bool. Methods without connection arguments get a connection string
 * from clsConnection and open and close their own SqlConnection. The InsertRow and UpdateRow
 * overloads that take rcnn and rtrn instead run on a connection and transaction the caller owns.
 * Selects fill a caller-supplied typed DataTable and report an empty table as false; deletes and
 * updates report 0 affected rows as false; inserts return the new key through a ref argument. Row
 * values for inserts and updates are bound by clsDALPortalAEGroupParameter.SetParameter, and
 * errors propagate as exceptions.
 */
using System;
using System.Data.SqlClient;
using System.Data;
using IxneRex.Datasets.Standard;


namespace IxneRex
{
    /// <summary>
    /// The class has no fields. Each call creates its own clsConnection, command and, where it owns
    /// one, connection, so an instance keeps nothing between calls and the methods can be used in
    /// any order.
    /// </summary>
    public class clsDALPortalAEGroup
    {
        
        /// <summary>
        /// Fills rdtPortalAEGroup with the row whose key is vlngWPK, using spSelect1PortalAEGroup.
        /// The result is true only when the connection string lookup succeeded and the table holds
        /// at least one row after loading. For example, a key of 99 that the procedure matches with
        /// nothing leaves a fresh table at 0 rows and returns false.
        /// </summary>
        public bool SelectRow(long vlngWPK, ref dstPortalAEGroup.tblPortalAEGroupDataTable rdtPortalAEGroup)
        {
            bool blnSuccess = true;
            string strSQLStoredProcedure = "";
            string strConnectionString = "";

            try
            {
                clsConnection cnnLocal = new clsConnection();
                // The lookup result seeds the return value and nothing later resets it to true, so
                // a false from GetConnectionString is returned even when rows are found.
                blnSuccess = cnnLocal.GetConnectionString(ref strConnectionString);
                // Disposing the connection at the end of the using block closes it even when Open
                // or the query throws before the explicit Close is reached.
                using (SqlConnection cnnDB = new SqlConnection(strConnectionString))
                {
                SqlCommand cmdDB = new SqlCommand();


                cmdDB.CommandType = CommandType.StoredProcedure;
                
                strSQLStoredProcedure = "spSelect1PortalAEGroup";
                cmdDB.CommandText = strSQLStoredProcedure;

                // The key is sent as a bigint to match the long argument, and the name must equal
                // the procedure's parameter name.
                cmdDB.Parameters.Add("@lngWPK", SqlDbType.BigInt).Value = vlngWPK;

                cmdDB.Connection = cnnDB;
                cnnDB.Open();
                // DataTable.Load adds the reader's rows to whatever the table already holds,
                // merging by primary key where the table defines one. The caller's table is
                // therefore extended rather than cleared.
                rdtPortalAEGroup.Load(cmdDB.ExecuteReader());
                // The count covers all rows in the table after Load. A table passed in with rows
                // already in it does not produce false here, even if the procedure returned none.
                if (rdtPortalAEGroup.Rows.Count == 0)
                {
                    blnSuccess = false;
                }
                cnnDB.Close();
                }
            }
            catch (System.Data.SqlClient.SqlException ex)
            {
               // Both handlers rethrow, so errors reach the caller as exceptions. A false return
               // comes only from the connection string lookup or the empty-table check.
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
        /// Works like SelectRow but with no key: spSelectAllPortalAEGroup takes no parameters and
        /// its whole result is loaded into rdtPortalAEGroup. The result is false when the table is
        /// still empty afterwards.
        /// </summary>
        public bool SelectRows(ref dstPortalAEGroup.tblPortalAEGroupDataTable rdtPortalAEGroup)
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
                strSQLStoredProcedure = "spSelectAllPortalAEGroup";
                cmdDB.CommandText = strSQLStoredProcedure;
                cmdDB.Connection = cnnDB;
                cnnDB.Open();
                rdtPortalAEGroup.Load(cmdDB.ExecuteReader());
                if (rdtPortalAEGroup.Rows.Count == 0)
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
        /// Removes the row keyed by vlngWPK through spDelete1PortalAEGroup and judges success by
        /// the affected-row count instead of by a result set.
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
                
                strSQLStoredProcedure = "spDelete1PortalAEGroup";
                cmdDB.CommandText =strSQLStoredProcedure;

                cmdDB.Parameters.Add("@lngWPK", SqlDbType.BigInt).Value = vlngWPK;

                cmdDB.Connection = cnnDB;
                cnnDB.Open();
                intNumRowAffected = cmdDB.ExecuteNonQuery();
                // Only a count of exactly 0 gives false. Any other value, including the -1 that
                // ADO.NET returns when the procedure reports no row count, leaves the result as
                // the connection string lookup set it.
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
        /// Runs spDeleteAllPortalAEGroup with no parameters; a report of 0 affected rows gives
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
                strSQLStoredProcedure = "spDeleteAllPortalAEGroup";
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
        /// Inserts vdrPortalAEGroup on a connection of its own and passes the key the procedure
        /// returns back through rlngWPKRowJustInserted. There is no row-count check, so the bool
        /// reflects only the connection string lookup.
        /// </summary>
        public bool InsertRow(dstPortalAEGroup.tblPortalAEGroupRow vdrPortalAEGroup, ref long rlngWPKRowJustInserted)
        {
            bool blnSuccess = true;
            string strSQLStoredProcedure = "";
            string strConnectionString = "";
            clsDALPortalAEGroupParameter clsParameter = new clsDALPortalAEGroupParameter();            
            
            
            try
            {
                clsConnection cnnLocal = new clsConnection();
                blnSuccess = cnnLocal.GetConnectionString(ref strConnectionString);
                using (SqlConnection cnnDB = new SqlConnection(strConnectionString))
                {
                SqlCommand cmdDB = new SqlCommand();
                
                
                cmdDB.CommandType = CommandType.StoredProcedure;
                
                strSQLStoredProcedure = "spInsertPortalAEGroup";
                cmdDB.CommandText = strSQLStoredProcedure;
                // SetParameter receives the command by ref together with the row and the Insert
                // operation. It has to run before execution so that the arguments it adds travel
                // with the call.
                clsParameter.SetParameter(ref cmdDB, vdrPortalAEGroup, clsEnum.enmSQLOperation.Insert);
                cmdDB.Connection = cnnDB;
                cnnDB.Open();
                // ExecuteScalar returns the first column of the first row the procedure produces.
                // The unboxing cast succeeds only for a bigint value; a null result or another
                // numeric type such as decimal makes it throw, and the exception propagates.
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
        /// Performs the same insert on rcnn inside rtrn, so it can be combined with other writes in
        /// one transaction. The caller must open rcnn and begin rtrn on it beforehand, and owns
        /// commit, rollback and closing; this method does none of these and does not replace either
        /// reference.
        /// </summary>
        public bool InsertRow(dstPortalAEGroup.tblPortalAEGroupRow vdrPortalAEGroup, ref long rlngWPKRowJustInserted, ref SqlConnection rcnn, ref SqlTransaction rtrn)
        {       
            bool blnSuccess = true;
            string strSQLStoredProcedure = "";
            clsDALPortalAEGroupParameter clsParameter = new clsDALPortalAEGroupParameter();            

            try
            {
                SqlCommand cmdDB = new SqlCommand();
                
                
                cmdDB.CommandType = CommandType.StoredProcedure;
                strSQLStoredProcedure = "spInsertPortalAEGroup";
                cmdDB.CommandText = strSQLStoredProcedure;
                clsParameter.SetParameter(ref cmdDB, vdrPortalAEGroup, clsEnum.enmSQLOperation.Insert);
                cmdDB.Connection = rcnn;
                // SqlClient refuses to execute a command on a connection with a pending local
                // transaction unless the command's Transaction is set to it, so this assignment is
                // required.
                cmdDB.Transaction = rtrn;
                // With no connection string lookup or row-count check, the method returns true
                // whenever it returns normally. If rtrn is later rolled back, the key already
                // written to rlngWPKRowJustInserted no longer names a stored row.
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
        /// Updates a stored row from vdrPortalAEGroup through spUpdatePortalAEGroup on its own
        /// connection. The result is false when the procedure reports 0 affected rows.
        /// </summary>
        public bool UpdateRow(dstPortalAEGroup.tblPortalAEGroupRow vdrPortalAEGroup)
        {
            bool blnSuccess = true;
            string strSQLStoredProcedure = "";
            string strConnectionString = "";
            int intNumRowAffected = 0;
            clsDALPortalAEGroupParameter clsParameter = new clsDALPortalAEGroupParameter();            

            try
            {
                clsConnection cnnLocal = new clsConnection();
                blnSuccess = cnnLocal.GetConnectionString(ref strConnectionString);
                using (SqlConnection cnnDB = new SqlConnection(strConnectionString))
                {
                SqlCommand cmdDB = new SqlCommand();

                cmdDB.CommandType = CommandType.StoredProcedure;           
                strSQLStoredProcedure = "spUpdatePortalAEGroup";
                cmdDB.CommandText = strSQLStoredProcedure;
                // Passing enmSQLOperation.Update instead of Insert is what selects the update
                // argument set inside SetParameter.
                clsParameter.SetParameter(ref cmdDB, vdrPortalAEGroup, clsEnum.enmSQLOperation.Update);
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
        /// Runs the update on the caller's rcnn and rtrn. Only the affected-row count decides the
        /// result, so false means 0 rows, and transaction handling stays with the caller.
        /// </summary>
        public bool UpdateRow(dstPortalAEGroup.tblPortalAEGroupRow vdrPortalAEGroup, ref SqlConnection rcnn, ref SqlTransaction rtrn)
        {
            bool blnSuccess = true;
            string strSQLStoredProcedure = "";
            int intNumRowAffected = 0;
            clsDALPortalAEGroupParameter clsParameter = new clsDALPortalAEGroupParameter();            

            try
            {
                SqlCommand cmdDB = new SqlCommand();

                cmdDB.CommandType = CommandType.StoredProcedure;            
                strSQLStoredProcedure = "spUpdatePortalAEGroup";
                cmdDB.CommandText = strSQLStoredProcedure;
                clsParameter.SetParameter(ref cmdDB, vdrPortalAEGroup, clsEnum.enmSQLOperation.Update);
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
               // Errors are rethrown unchanged, and any rollback of rtrn is left to the caller.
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
        /// <summary>
        /// Loads into rdtPortalAEGroup the rows that spSelectByFKForPortalAEGroupByCompany returns
        /// for the foreign key vintFK. The same empty-table rule applies as in the other selects.
        /// </summary>
        public bool SelectByFKCompany(int vintFK, ref dstPortalAEGroup.tblPortalAEGroupDataTable rdtPortalAEGroup)
        {
            bool blnSuccess = true;
            string strSQLStoredProcedure = "";
            string strConnectionString = "";

            try
            {
                clsConnection cnnLocal = new clsConnection();
                blnSuccess = cnnLocal.GetConnectionString(ref strConnectionString);
                using (SqlConnection cnnDB = new SqlConnection(strConnectionString))
                {
                SqlCommand cmdDB = new SqlCommand();


                cmdDB.CommandType = CommandType.StoredProcedure;
                
                strSQLStoredProcedure = "spSelectByFKForPortalAEGroupByCompany";
                
                cmdDB.CommandText = strSQLStoredProcedure;

                // Unlike @lngWPK, this key is sent as a 32-bit int, matching the int argument.
                cmdDB.Parameters.Add("@lngFK", SqlDbType.Int).Value = vintFK;

                cmdDB.Connection = cnnDB;
                cnnDB.Open();
                rdtPortalAEGroup.Load(cmdDB.ExecuteReader());
                if(rdtPortalAEGroup.Rows.Count==0)
                {
                    blnSuccess= false;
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
        /// Runs spDeleteByFKForPortalAEGroupByCompany for vintFK, also sent as an int. The result
        /// is false when the procedure reports 0 affected rows.
        /// </summary>
        public bool DeleteByFKCompany(int vintFK)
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
                
                strSQLStoredProcedure= "spDeleteByFKForPortalAEGroupByCompany";
                
                cmdDB.CommandText =strSQLStoredProcedure;
                        
                cmdDB.Parameters.Add("@lngFK", SqlDbType.Int).Value = vintFK;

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
    }
}
