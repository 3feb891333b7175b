/*
 * Reads and writes CISMonthlyReturn records by running one named SQL Server stored procedure per
 * call. Rows come back either loaded into the typed tblCISMonthlyReturnDataTable through
 * DataTable.Load, or as CISMonthlyReturn objects built by PopulateList from a data reader. Methods
 * that are not handed a connection get a connection string from clsConnection and open their own
 * SqlConnection. The InsertRow and UpdateRow overloads that take a SqlConnection and
 * SqlTransaction run inside the caller's open transaction instead, and
 * clsDALCISMonthlyReturnParameter fills their insert and update parameters. Select, update and
 * delete methods return false when no rows are found or affected, and every caught exception is
 * rethrown.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using IXVENOR.Datasets.Standard;
using static IXVENOR.Datasets.Standard.dstCISMonthlyReturn;
using IXVENOR.Lists.Table;

namespace IXVENOR {
    /// <summary>
    /// Declares no fields. Each method builds its connection, command and parameter helper as
    /// locals, or uses the ones passed in. A method's result therefore depends only on its
    /// arguments and the database, not on earlier calls made on the same instance.
    /// </summary>
    public class clsDALCISMonthlyReturn {
        #region Methods: Populate

        /// <summary>
        /// Turns every row of the command's result set into a new CISMonthlyReturn and appends it
        /// to the caller's list. The command must already have an open connection, because
        /// ExecuteReader throws InvalidOperationException otherwise. The list is not cleared first,
        /// so items already in it stay and the new ones follow them. The method returns true
        /// whenever it returns normally, since both catch blocks rethrow. The callers in this class
        /// ignore that result and test the list's Count instead.
        /// </summary>
        public bool PopulateList(ref SqlCommand rcmd,
                                 ref List<CISMonthlyReturn> rlsCISMonthlyReturn) {
            bool tblnReturn = true;
            try {
                SqlDataReader tbldtrReader = rcmd.ExecuteReader();
                // The reader moves forward once through the rows. Read advances to the next row
                // and returns false after the last one, which ends the loop. With no rows, the
                // list is left exactly as it was passed in.
                while (tbldtrReader.Read() == true) {
                    CISMonthlyReturn tblobjCISMonthlyReturn = new CISMonthlyReturn();
                    // Columns are fetched by name, so the procedure's result must include all
                    // eight column names; a missing name throws IndexOutOfRangeException. The
                    // casts unbox directly, so values must arrive as SQL int and bit. A NULL comes
                    // back as DBNull and makes its cast throw InvalidCastException. A bigint
                    // value, which arrives boxed as long, throws the same exception when cast to
                    // int.
                    tblobjCISMonthlyReturn.lngPKCISMonthlyReturn = (int)tbldtrReader["lngPKCISMonthlyReturn"];
                    tblobjCISMonthlyReturn.lngFKCompany = (int)tbldtrReader["lngFKCompany"];
                    tblobjCISMonthlyReturn.blnNilReturnIndicator = (bool)tbldtrReader["blnNilReturnIndicator"];
                    tblobjCISMonthlyReturn.blnEmploymentStatus = (bool)tbldtrReader["blnEmploymentStatus"];
                    tblobjCISMonthlyReturn.blnSubcontractorVerification = (bool)tbldtrReader["blnSubcontractorVerification"];
                    tblobjCISMonthlyReturn.blnInformationCorrect = (bool)tbldtrReader["blnInformationCorrect"];
                    tblobjCISMonthlyReturn.blnInactivityIndicator = (bool)tbldtrReader["blnInactivityIndicator"]; 
                    // This foreign key is read with the same unboxing cast, so every returned row
                    // must carry a non-NULL value here. A NULL throws InvalidCastException partway
                    // through the loop, and the caller's list keeps the rows that were appended
                    // before the failing one.
                    tblobjCISMonthlyReturn.lngFKCISMonthlyReturnPreviousYear = (int)tbldtrReader["lngFKCISMonthlyReturnPreviousYear"];
                    rlsCISMonthlyReturn.Add(tblobjCISMonthlyReturn);
                }
            }
            catch (SqlException de) {
                // Both catch blocks rethrow, so PopulateList never reports a failure through its
                // bool; the caller sees the exception instead.
                tblnReturn = false;
                throw de;
            }
            catch (Exception err) {
                tblnReturn = false;
                throw err;
            }
            return tblnReturn;
        }
        #endregion


        #region Methods: Public Select

        public bool SelectRow(int vintPK, ref tblCISMonthlyReturnDataTable rdtCISMonthlyReturn) 
        {

            //[spSelect1CISMonthlyReturn]



            // setup the method
            bool tblnReturn = true;

            string tblstrMethod = "";
            string tblstrConnectionString = "";

            try {
                // setup connection string and connection
                clsConnection tblobjConnection = new clsConnection();
                // The result starts as whatever GetConnectionString reports, and no later line
                // sets it back to true. A false here is therefore what the method returns if the
                // rest runs without throwing, even when rows are found.
                tblnReturn = tblobjConnection.GetConnectionString(ref tblstrConnectionString);
                SqlConnection tblcnnSelect =
                    new SqlConnection(tblstrConnectionString);

                // setup command - name method and type    
                SqlCommand tblcmdSelect = new SqlCommand();
                tblcmdSelect.CommandType = CommandType.StoredProcedure;
                // The name is kept in tblstrMethod and copied to CommandText. With
                // CommandType.StoredProcedure, SqlClient calls the procedure by name and sends the
                // parameters as named arguments, so @lngPK must match the procedure's own
                // parameter name.
                tblstrMethod = "spSelect1CISMonthlyReturn";
                tblcmdSelect.CommandText = tblstrMethod;

                // setup input parameters
                tblcmdSelect.Parameters.Add("@lngPK", SqlDbType.Int).Value = vintPK;

                // open connection
                tblcmdSelect.Connection = tblcnnSelect;
                // The connection is opened only after the command and its parameter are fully set
                // up. If Open throws, the catch blocks rethrow and the caller's table is left as
                // it was.
                tblcnnSelect.Open();
                // The inner try/finally closes the connection whether Load succeeds or throws,
                // before the outer catch blocks rethrow.
                try {
                    // execute query
                    rdtCISMonthlyReturn.Load(tblcmdSelect.ExecuteReader());
                    // Load adds the procedure's rows to whatever the table already held, and
                    // Rows.Count counts both. For example, a table passed in with 3 rows and a key
                    // that matches nothing still has 3 rows, so the method returns true. False
                    // means "no match" only when an empty table was passed in.
                    if (rdtCISMonthlyReturn.Rows.Count == 0) {
                        tblnReturn = false;
                    }
                }
                finally {
                    // close connection
                    tblcnnSelect.Close();
                }
            }
            catch (SqlException de) {
                tblnReturn = false;
                throw de;
            }
            catch (Exception err) {
                DataRow[] tbldrwRows = rdtCISMonthlyReturn.GetErrors();
                tblnReturn = false;
                throw err;
            }
            // return
            return tblnReturn;
        }

        /// <summary>
        /// Runs the same single-key lookup as the DataTable overload, but PopulateList turns each
        /// returned row into a CISMonthlyReturn and appends it to the caller's list.
        /// </summary>
        public bool SelectRow(int vintPK, ref List<CISMonthlyReturn> rlsCISMonthlyReturn) {

            //[spSelect1CISMonthlyReturn]



            // setup the method
            bool tblnReturn = true;

            string tblstrMethod = "";
            string tblstrConnectionString = "";

            try {
                // setup connection string and connection
                clsConnection tblobjConnection = new clsConnection();
                tblnReturn = tblobjConnection.GetConnectionString(ref tblstrConnectionString);
                SqlConnection tblcnnSelect =
                    new SqlConnection(tblstrConnectionString);

                // setup command - name method and type    
                SqlCommand tblcmdSelect = new SqlCommand();
                tblcmdSelect.CommandType = CommandType.StoredProcedure;
                tblstrMethod = "spSelect1CISMonthlyReturn";
                tblcmdSelect.CommandText = tblstrMethod;

                // setup input parameters
                tblcmdSelect.Parameters.Add("@lngPK", SqlDbType.Int).Value = vintPK;

                // open connection
                tblcmdSelect.Connection = tblcnnSelect;
                // PopulateList needs the connection already open, because it calls ExecuteReader
                // straight on the command it is given.
                tblcnnSelect.Open();
                try {
                    // execute query
                    PopulateList(ref tblcmdSelect,
                                 ref rlsCISMonthlyReturn);
                    // The test reads the list's total Count, so items already in the list count
                    // too. A list holding 2 items plus no matching row gives Count 2 and a true
                    // result; an empty list plus no row gives 0 and false.
                    if (rlsCISMonthlyReturn.Count == 0) {
                        tblnReturn = false;
                    }
                }
                finally {
                    // close connection
                    tblcnnSelect.Close();
                }
            }
            catch (SqlException de) {
                tblnReturn = false;
                throw de;
            }
            catch (Exception err) {
                tblnReturn = false;
                throw err;
            }
            // return
            return tblnReturn;
        }
        #endregion

        #region Methods: Public Select All

        /// <summary>
        /// Loads every row returned by spSelectAllCISMonthlyReturn into the caller's typed table.
        /// The result is false when the table is empty after Load, or when GetConnectionString
        /// reported false.
        /// </summary>
        public bool SelectRows(ref tblCISMonthlyReturnDataTable rdtCISMonthlyReturn) 
        {
            // setup the method
            bool tblnReturn = true;

            string tblstrMethod = "";
            string tblstrConnectionString = "";

            try {
                // setup connection string and connection
                clsConnection tblobjConnection = new clsConnection();
                tblnReturn = tblobjConnection.GetConnectionString(ref tblstrConnectionString);
                SqlConnection tblcnnSelect =
                    new SqlConnection(tblstrConnectionString);

                // setup command - name method and type    
                SqlCommand tblcmdSelect = new SqlCommand();
                tblcmdSelect.CommandType = CommandType.StoredProcedure;
                tblstrMethod = "spSelectAllCISMonthlyReturn";
                // No parameters are added, so the procedure is called with none; if it declared a
                // required parameter, SQL Server would raise an error and the SqlException catch
                // would rethrow it.
                tblcmdSelect.CommandText = tblstrMethod; 

                // open connection
                tblcmdSelect.Connection = tblcnnSelect;
                tblcnnSelect.Open();

                // execute query
                rdtCISMonthlyReturn.Load(tblcmdSelect.ExecuteReader());
                // If an empty table is passed in and the procedure returns no rows, Rows.Count is
                // 0 and the result is false. Any rows the table held beforehand keep the result
                // true.
                if (rdtCISMonthlyReturn.Rows.Count == 0) {
                    tblnReturn = false;
                }

                // close connection
                tblcnnSelect.Close();
            }
            catch (SqlException de) {
                tblnReturn = false;
                throw de;
            }
            catch (Exception err) {
                DataRow[] tbldrwRows = rdtCISMonthlyReturn.GetErrors();
                tblnReturn = false;
                throw err;
            }
            // return
            return tblnReturn;
        }

        /// <summary>
        /// List form of SelectRows. PopulateList appends one CISMonthlyReturn per returned row, and
        /// the outcome is judged from the list's Count after the call.
        /// </summary>
        public bool SelectRows(ref List<CISMonthlyReturn> rlsCISMonthlyReturn) {
            // setup the method
            bool tblnReturn = true;

            string tblstrMethod = "";
            string tblstrConnectionString = "";

            try {
                // setup connection string and connection
                clsConnection tblobjConnection = new clsConnection();
                tblnReturn = tblobjConnection.GetConnectionString(ref tblstrConnectionString);
                SqlConnection tblcnnSelect =
                    new SqlConnection(tblstrConnectionString);

                // setup command - name method and type    
                SqlCommand tblcmdSelect = new SqlCommand();
                tblcmdSelect.CommandType = CommandType.StoredProcedure;
                tblstrMethod = "spSelectAllCISMonthlyReturn";
                tblcmdSelect.CommandText = tblstrMethod;

                // open connection
                tblcmdSelect.Connection = tblcnnSelect;
                tblcnnSelect.Open();
                try {
                    // execute query
                    PopulateList(ref tblcmdSelect,
                                 ref rlsCISMonthlyReturn);
                    // For example, a procedure returning 7 rows into an empty list gives Count 7
                    // and true. The same 7 rows appended to a list that already held 7 items give
                    // Count 14, so those items appear twice.
                    if (rlsCISMonthlyReturn.Count == 0) {
                        tblnReturn = false;
                    }
                }
                finally {
                    // close connection
                    tblcnnSelect.Close();
                }
            }
            catch (SqlException de) {
                tblnReturn = false;
                throw de;
            }
            catch (Exception err) {
                tblnReturn = false;
                throw err;
            }
            // return
            return tblnReturn;
        }
        #endregion

        #region Methods: Public Delete


        
        public bool DeleteRow(int vintPK) 
        {            

            //[spDelete1CISMonthlyReturn]



            // setup the method
            bool tblnReturn = true;

            string tblstrMethod = "";
            string tblstrConnectionString = "";
            int tblintRowsAffected = 0;

            try {
                // setup connection string and connection
                clsConnection tblobjConnection = new clsConnection();
                tblnReturn = tblobjConnection.GetConnectionString(ref tblstrConnectionString);
                SqlConnection tblcnnDelete =
                    new SqlConnection(tblstrConnectionString);

                // setup command - name method and type    
                SqlCommand tblcmdDelete = new SqlCommand();
                tblcmdDelete.CommandType = CommandType.StoredProcedure;
                tblstrMethod = "spDelete1CISMonthlyReturn";
                tblcmdDelete.CommandText = tblstrMethod;

                // setup input parameters
                tblcmdDelete.Parameters.Add("@lngPK", SqlDbType.Int).Value = vintPK;

                // open connection
                tblcmdDelete.Connection = tblcnnDelete;
                tblcnnDelete.Open();
                try {
                    // execute query
                    tblintRowsAffected = tblcmdDelete.ExecuteNonQuery();
                    // ExecuteNonQuery returns the number of rows affected by the procedure's
                    // statements, or -1 when the procedure runs with SET NOCOUNT ON. Only exactly
                    // 0 turns the result false: 1 deleted row gives true, and -1 also gives true
                    // even though no count was reported.
                    if (tblintRowsAffected == 0) {
                        tblnReturn = false;
                    }
                }
                finally {
                    // close connection
                    tblcnnDelete.Close();
                }
            }
            catch (SqlException de) {
                tblnReturn = false;
                throw de;
            }
            catch (Exception err) {
                tblnReturn = false;
                throw err;
            }
            // return
            return tblnReturn;
        }

        /// <summary>
        /// Runs spDeleteAllCISMonthlyReturn, with no parameters, on a connection of its own. The
        /// result is false when ExecuteNonQuery reports 0 affected rows and true for any other
        /// count, including -1.
        /// </summary>
        public bool DeleteRows() {            

            //[spDeleteAllCISMonthlyReturn]



            // setup the method
            bool tblnReturn = true;

            string tblstrMethod = "";
            string tblstrConnectionString = "";
            int tblintRowsAffected = 0;

            try {
                // setup connection string and connection
                clsConnection tblobjConnection = new clsConnection();
                tblnReturn = tblobjConnection.GetConnectionString(ref tblstrConnectionString);
                SqlConnection tblcnnDelete =
                    new SqlConnection(tblstrConnectionString);

                // setup command - name method and type    
                SqlCommand tblcmdDelete = new SqlCommand();
                tblcmdDelete.CommandType = CommandType.StoredProcedure;
                tblstrMethod = "spDeleteAllCISMonthlyReturn";
                tblcmdDelete.CommandText = tblstrMethod; 

                // open connection
                tblcmdDelete.Connection = tblcnnDelete;
                tblcnnDelete.Open();

                // execute query
                tblintRowsAffected = tblcmdDelete.ExecuteNonQuery();
                if (tblintRowsAffected == 0) {
                    tblnReturn = false;
                }
                
                // close connection
                tblcnnDelete.Close();
            }
            catch (SqlException de) {
                tblnReturn = false;
                throw de;
            }
            catch (Exception err) {
                tblnReturn = false;
                throw err;
            }
            // return
            return tblnReturn;
        }
        #endregion

        #region Methods: Public Insert

        /// <summary>
        /// Inserts one record from a typed tblCISMonthlyReturnRow through spInsertCISMonthlyReturn
        /// on a connection of its own, and hands back the new record's key in
        /// rintPKRowJustInserted. No row count is checked, so the bool is whatever
        /// GetConnectionString reported; any failure in the call throws instead.
        /// </summary>
        public bool InsertRow(tblCISMonthlyReturnRow vdrCISMonthlyReturn,
                              ref int rintPKRowJustInserted) {

            //[spInsertCISMonthlyReturn]



            // setup the method
            bool tblnReturn = true;

            string tblstrMethod = "";
            string tblstrConnectionString = "";
            clsDALCISMonthlyReturnParameter tblobjDALCISMonthlyReturnParameter = new clsDALCISMonthlyReturnParameter();

            try {
                // setup connection string and connection
                clsConnection tblobjConnection = new clsConnection();
                tblnReturn = tblobjConnection.GetConnectionString(ref tblstrConnectionString);
                SqlConnection tblcnnInsert =
                    new SqlConnection(tblstrConnectionString);

                // setup command - name method and type    
                SqlCommand tblcmdInsert = new SqlCommand();

                tblcmdInsert.CommandType = CommandType.StoredProcedure;
                tblstrMethod = "spInsertCISMonthlyReturn";
                // SetParameter receives the command by ref and fills its Parameters from the row,
                // with the Insert value of clsEnum.enmSQLOperation as the operation. It has to run
                // before ExecuteScalar, or the procedure is called without its arguments.
                tblcmdInsert.CommandText = tblstrMethod;

                // setup input parameters
                tblobjDALCISMonthlyReturnParameter.SetParameter(ref tblcmdInsert, vdrCISMonthlyReturn, clsEnum.enmSQLOperation.Insert);

                // open connection
                tblcmdInsert.Connection = tblcnnInsert;
                tblcnnInsert.Open();
                // ExecuteScalar returns the first column of the first row of the procedure's first
                // result set, and the cast unboxes it as int. If the procedure returns no rows,
                // the value is null and the cast throws NullReferenceException. A DBNull, or a
                // decimal such as an unconverted SCOPE_IDENTITY(), throws InvalidCastException. In
                // each case the finally still closes the connection, and rintPKRowJustInserted
                // keeps its old value.
                try {
                    // execute query
                    rintPKRowJustInserted = (int)tblcmdInsert.ExecuteScalar();
                }
                finally {
                    // close connection
                    tblcnnInsert.Close();
                }
            }
            catch (SqlException de) {
                tblnReturn = false;
                throw de;
            }
            catch (Exception err) {
                tblnReturn = false;
                throw err;
            }
            // return
            return tblnReturn;
        }

        /// <summary>
        /// Performs the same insert as the typed-row overload, with SetParameter reading from a
        /// CISMonthlyReturn object instead. The new key comes back the same way, through
        /// rintPKRowJustInserted.
        /// </summary>
        public bool InsertRow(CISMonthlyReturn vobjCISMonthlyReturn,
                              ref int rintPKRowJustInserted) {

            //[spInsertCISMonthlyReturn]



            // setup the method
            bool tblnReturn = true;

            string tblstrMethod = "";
            string tblstrConnectionString = "";
            clsDALCISMonthlyReturnParameter tblobjDALCISMonthlyReturnParameter = new clsDALCISMonthlyReturnParameter();

            try {
                // setup connection string and connection
                clsConnection tblobjConnection = new clsConnection();
                tblnReturn = tblobjConnection.GetConnectionString(ref tblstrConnectionString);
                SqlConnection tblcnnInsert =
                    new SqlConnection(tblstrConnectionString);

                // setup command - name method and type    
                SqlCommand tblcmdInsert = new SqlCommand();

                tblcmdInsert.CommandType = CommandType.StoredProcedure;
                tblstrMethod = "spInsertCISMonthlyReturn";
                tblcmdInsert.CommandText = tblstrMethod;

                // setup input parameters
                tblobjDALCISMonthlyReturnParameter.SetParameter(ref tblcmdInsert, vobjCISMonthlyReturn, clsEnum.enmSQLOperation.Insert);

                // open connection
                tblcmdInsert.Connection = tblcnnInsert;
                tblcnnInsert.Open();
                try {
                    // execute query
                    rintPKRowJustInserted = (int)tblcmdInsert.ExecuteScalar();
                }
                finally {
                    // close connection
                    tblcnnInsert.Close();
                }
            }
            catch (SqlException de) {
                tblnReturn = false;
                throw de;
            }
            catch (Exception err) {
                tblnReturn = false;
                throw err;
            }
            // return
            return tblnReturn;
        }

        /// <summary>
        /// Inserts a typed row inside the caller's transaction. The command is attached to rcnn and
        /// rtrn, and nothing here opens, closes, commits or rolls back, so the caller owns the
        /// connection's lifetime and the transaction's outcome. rcnn must already be open, or
        /// ExecuteScalar throws InvalidOperationException. The method returns true whenever it
        /// returns normally, because every failure rethrows.
        /// </summary>
        public bool InsertRow(tblCISMonthlyReturnRow vdrCISMonthlyReturn,
                              ref int rintPKRowJustInserted,
                              ref SqlConnection rcnn, 
                              ref SqlTransaction rtrn) {

            //[spInsertCISMonthlyReturn]



            // setup the method
            bool tblnReturn = true;

            string tblstrMethod = "";
            clsDALCISMonthlyReturnParameter tblobjDALCISMonthlyReturnParameter = new clsDALCISMonthlyReturnParameter();

            try {

                // setup command - name method and type    
                SqlCommand tblcmdInsert = new SqlCommand();
                tblcmdInsert.CommandType = CommandType.StoredProcedure;
                tblstrMethod = "spInsertCISMonthlyReturn";
                tblcmdInsert.CommandText = tblstrMethod;

                // setup input parameters
                tblobjDALCISMonthlyReturnParameter.SetParameter(ref tblcmdInsert, vdrCISMonthlyReturn, clsEnum.enmSQLOperation.Insert);

                // setup connection and transaction
                tblcmdInsert.Connection = rcnn;
                // SqlClient requires a command on a connection with a pending local transaction to
                // carry that transaction. Leaving Transaction unset, or passing one that belongs
                // to another connection, makes the execute throw InvalidOperationException.
                tblcmdInsert.Transaction = rtrn;

                // execute query
                rintPKRowJustInserted = (int)tblcmdInsert.ExecuteScalar();
            }
            catch (SqlException de) {
                tblnReturn = false;
                throw de;
            }
            catch (Exception err) {
                tblnReturn = false;
                throw err;
            }
            // return
            return tblnReturn;
        }

        /// <summary>
        /// Object form of the transactional insert, with the same steps as the typed-row overload
        /// and SetParameter reading from a CISMonthlyReturn. If the procedure fails, the exception
        /// propagates and the caller decides whether to roll back rtrn.
        /// </summary>
        public bool InsertRow(CISMonthlyReturn vobjCISMonthlyReturn,
                              ref int rintPKRowJustInserted,
                              ref SqlConnection rcnn,
                              ref SqlTransaction rtrn) {

            //[spInsertCISMonthlyReturn]



            // setup the method
            bool tblnReturn = true;

            string tblstrMethod = "";
            clsDALCISMonthlyReturnParameter tblobjDALCISMonthlyReturnParameter = new clsDALCISMonthlyReturnParameter();

            try {

                // setup command - name method and type    
                SqlCommand tblcmdInsert = new SqlCommand();
                tblcmdInsert.CommandType = CommandType.StoredProcedure;
                tblstrMethod = "spInsertCISMonthlyReturn";
                tblcmdInsert.CommandText = tblstrMethod;

                // setup input parameters
                tblobjDALCISMonthlyReturnParameter.SetParameter(ref tblcmdInsert, vobjCISMonthlyReturn, clsEnum.enmSQLOperation.Insert);

                // setup connection and transaction
                tblcmdInsert.Connection = rcnn;
                tblcmdInsert.Transaction = rtrn;

                // execute query
                rintPKRowJustInserted = (int)tblcmdInsert.ExecuteScalar();
            }
            catch (SqlException de) {
                tblnReturn = false;
                throw de;
            }
            catch (Exception err) {
                tblnReturn = false;
                throw err;
            }
            // return
            return tblnReturn;
        }
        #endregion

        #region Methods: Public Update

        /// <summary>
        /// Updates one record from a typed row through spUpdateCISMonthlyReturn on a connection of
        /// its own. SetParameter is called with the Update operation value rather than Insert. The
        /// result is false when ExecuteNonQuery reports 0 affected rows, or when
        /// GetConnectionString reported false.
        /// </summary>
        public bool UpdateRow(tblCISMonthlyReturnRow vdrCISMonthlyReturn) {

            //[spUpdateCISMonthlyReturn]



            // setup the method
            bool tblnReturn = true;

            string tblstrMethod = "";
            string tblstrConnectionString = "";
            int tblintRowsAffected = 0;
            clsDALCISMonthlyReturnParameter tblobjDALCISMonthlyReturnParameter = new clsDALCISMonthlyReturnParameter();

            try {
                // setup connection string and connection
                clsConnection tblobjConnection = new clsConnection();
                tblnReturn = tblobjConnection.GetConnectionString(ref tblstrConnectionString);
                SqlConnection tblcnnUpdate =
                    new SqlConnection(tblstrConnectionString);

                // setup command - name method and type    
                SqlCommand tblcmdUpdate = new SqlCommand();

                tblcmdUpdate.CommandType = CommandType.StoredProcedure;
                tblstrMethod = "spUpdateCISMonthlyReturn";
                tblcmdUpdate.CommandText = tblstrMethod;

                // setup input parameters
                tblobjDALCISMonthlyReturnParameter.SetParameter(ref tblcmdUpdate, vdrCISMonthlyReturn, clsEnum.enmSQLOperation.Update);

                // open connection
                tblcmdUpdate.Connection = tblcnnUpdate;
                tblcnnUpdate.Open();
                try {
                    // execute query
                    tblintRowsAffected = tblcmdUpdate.ExecuteNonQuery();
                    // A count of 0 turns the result false, which is how an update that touched
                    // nothing shows up without an exception. A -1 from SET NOCOUNT ON, or any
                    // positive count, leaves the result as it was.
                    if (tblintRowsAffected == 0) {
                        tblnReturn = false;
                    }
                }
                finally {
                    // close connection
                    tblcnnUpdate.Close();
                }
            }
            catch (SqlException de) {
                tblnReturn = false;
                throw de;
            }
            catch (Exception err) {
                tblnReturn = false;
                throw err;
            }
            // return
            return tblnReturn;
        }

        /// <summary>
        /// Works like the typed-row UpdateRow, but the parameters come from a CISMonthlyReturn
        /// object; the same row-count rule decides the result.
        /// </summary>
        public bool UpdateRow(CISMonthlyReturn vobjCISMonthlyReturn) {

            //[spUpdateCISMonthlyReturn]



            // setup the method
            bool tblnReturn = true;

            string tblstrMethod = "";
            string tblstrConnectionString = "";
            int tblintRowsAffected = 0;
            clsDALCISMonthlyReturnParameter tblobjDALCISMonthlyReturnParameter = new clsDALCISMonthlyReturnParameter();

            try {
                // setup connection string and connection
                clsConnection tblobjConnection = new clsConnection();
                tblnReturn = tblobjConnection.GetConnectionString(ref tblstrConnectionString);
                SqlConnection tblcnnUpdate =
                    new SqlConnection(tblstrConnectionString);

                // setup command - name method and type    
                SqlCommand tblcmdUpdate = new SqlCommand();

                tblcmdUpdate.CommandType = CommandType.StoredProcedure;
                tblstrMethod = "spUpdateCISMonthlyReturn";
                tblcmdUpdate.CommandText = tblstrMethod;

                // setup input parameters
                tblobjDALCISMonthlyReturnParameter.SetParameter(ref tblcmdUpdate, vobjCISMonthlyReturn, clsEnum.enmSQLOperation.Update);

                // open connection
                tblcmdUpdate.Connection = tblcnnUpdate;
                tblcnnUpdate.Open();
                try {
                    // execute query
                    tblintRowsAffected = tblcmdUpdate.ExecuteNonQuery();
                    if (tblintRowsAffected == 0) {
                        tblnReturn = false;
                    }
                }
                finally {
                    // close connection
                    tblcnnUpdate.Close();
                }
            }
            catch (SqlException de) {
                tblnReturn = false;
                throw de;
            }
            catch (Exception err) {
                tblnReturn = false;
                throw err;
            }
            // return
            return tblnReturn;
        }

        /// <summary>
        /// Transactional update of a typed row. It runs on the caller's open rcnn under rtrn and
        /// leaves opening, closing, commit and rollback to the caller. The row count decides the
        /// result as in the other updates. Exceptions are rethrown with a bare throw, so the caller
        /// sees the original stack trace.
        /// </summary>
        public bool UpdateRow(tblCISMonthlyReturnRow vdrCISMonthlyReturn,
                              ref SqlConnection rcnn,
                              ref SqlTransaction rtrn) {

            //[spUpdateCISMonthlyReturn]



            // setup the method
            bool tblnReturn = true;

            string tblstrMethod = "";
            int tblintRowsAffected = 0;
            clsDALCISMonthlyReturnParameter tblobjDALCISMonthlyReturnParameter = new clsDALCISMonthlyReturnParameter();

            try {

                // setup command - name method and type    
                SqlCommand tblcmdUpdate = new SqlCommand();

                tblcmdUpdate.CommandType = CommandType.StoredProcedure;
                tblstrMethod = "spUpdateCISMonthlyReturn";
                tblcmdUpdate.CommandText = tblstrMethod;

                // setup input parameters
                tblobjDALCISMonthlyReturnParameter.SetParameter(ref tblcmdUpdate, vdrCISMonthlyReturn, clsEnum.enmSQLOperation.Update);

                // setup connection and transaction
                tblcmdUpdate.Connection = rcnn;
                tblcmdUpdate.Transaction = rtrn;

                // execute query
                tblintRowsAffected = tblcmdUpdate.ExecuteNonQuery();
                // Returning false does not undo anything in rtrn. The caller receives 0 rows
                // affected as false and chooses whether to roll back or carry on with the
                // transaction.
                if (tblintRowsAffected == 0) {
                    tblnReturn = false;
                }
            }
            catch (SqlException) {
                tblnReturn = false;
                throw;
            }
            catch (Exception) {
                tblnReturn = false;
                throw;
            }
            // return
            return tblnReturn;
        }

        /// <summary>
        /// Object form of the transactional update, under the same rules: rcnn must be open, rtrn
        /// must belong to rcnn, and 0 affected rows gives a false result.
        /// </summary>
        public bool UpdateRow(CISMonthlyReturn vobjCISMonthlyReturn,
                              ref SqlConnection rcnn,
                              ref SqlTransaction rtrn) {

            //[spUpdateCISMonthlyReturn]



            // setup the method
            bool tblnReturn = true;

            string tblstrMethod = "";
            int tblintRowsAffected = 0;
            clsDALCISMonthlyReturnParameter tblobjDALCISMonthlyReturnParameter = new clsDALCISMonthlyReturnParameter();

            try {

                // setup command - name method and type    
                SqlCommand tblcmdUpdate = new SqlCommand();

                tblcmdUpdate.CommandType = CommandType.StoredProcedure;
                tblstrMethod = "spUpdateCISMonthlyReturn";
                tblcmdUpdate.CommandText = tblstrMethod;

                // setup input parameters
                tblobjDALCISMonthlyReturnParameter.SetParameter(ref tblcmdUpdate, vobjCISMonthlyReturn, clsEnum.enmSQLOperation.Update);
                // Connection and transaction are attached after the parameters are set. Both must
                // be in place before ExecuteNonQuery, which is the only statement here that
                // reaches the database.
                tblcmdUpdate.Connection = rcnn;
                tblcmdUpdate.Transaction = rtrn;

                // execute query
                tblintRowsAffected = tblcmdUpdate.ExecuteNonQuery();
                if (tblintRowsAffected == 0) {
                    tblnReturn = false;
                }
            }
            catch (SqlException) {
                tblnReturn = false;
                throw;
            }
            catch (Exception) {
                tblnReturn = false;
                throw;
            }
            // return
            return tblnReturn;
        }
        #endregion

        #region Methods: Public SelectByFK

        public bool SelectByFKCompany(int vintFK, ref tblCISMonthlyReturnDataTable rdtCISMonthlyReturn)
        {

            //[spSelectByFKForCISMonthlyReturnByCompany]



            // setup the method
            bool tblnReturn = true;

            string tblstrMethod = "";
            string tblstrConnectionString = "";

            try {
                // setup connection string and connection
                clsConnection tblobjConnection = new clsConnection();
                tblnReturn = tblobjConnection.GetConnectionString(ref tblstrConnectionString);
                SqlConnection tblcnnSelect =
                    new SqlConnection(tblstrConnectionString);

                // setup command - name method and type    
                SqlCommand tblcmdSelect = new SqlCommand();
                tblcmdSelect.CommandType = CommandType.StoredProcedure;
                tblstrMethod = "spSelectByFKForCISMonthlyReturnByCompany";
                tblcmdSelect.CommandText = tblstrMethod;

                // setup input parameters
                tblcmdSelect.Parameters.Add("@lngFK", SqlDbType.Int).Value = vintFK;

                // open connection
                tblcmdSelect.Connection = tblcnnSelect;
                tblcnnSelect.Open();

                // execute query
                rdtCISMonthlyReturn.Load(tblcmdSelect.ExecuteReader());
                if (rdtCISMonthlyReturn.Rows.Count == 0) {
                    tblnReturn = false;
                }

                // close connection
                tblcnnSelect.Close();
            }
            catch (SqlException de) {
                tblnReturn = false;
                throw de;
            }
            catch (Exception err) {
                DataRow[] tbldrwRows = rdtCISMonthlyReturn.GetErrors();
                tblnReturn = false;
                throw err;
            }
            // return
            return tblnReturn;
        }

        public bool SelectByFKCISMonthlyReturnPreviousYear(int vintFK, ref tblCISMonthlyReturnDataTable rdtCISMonthlyReturn)
        {

            //[spSelectByFKForCISMonthlyReturnByCISMonthlyReturnPreviousYear]



            // setup the method
            bool tblnReturn = true;

            string tblstrMethod = "";
            string tblstrConnectionString = "";

            try {
                // setup connection string and connection
                clsConnection tblobjConnection = new clsConnection();
                tblnReturn = tblobjConnection.GetConnectionString(ref tblstrConnectionString);
                SqlConnection tblcnnSelect =
                    new SqlConnection(tblstrConnectionString);

                // setup command - name method and type    
                SqlCommand tblcmdSelect = new SqlCommand();
                tblcmdSelect.CommandType = CommandType.StoredProcedure;
                tblstrMethod = "spSelectByFKForCISMonthlyReturnByCISMonthlyReturnPreviousYear";
                tblcmdSelect.CommandText = tblstrMethod;

                // setup input parameters
                tblcmdSelect.Parameters.Add("@lngFK", SqlDbType.Int).Value = vintFK;

                // open connection
                tblcmdSelect.Connection = tblcnnSelect;
                tblcnnSelect.Open();

                // execute query
                rdtCISMonthlyReturn.Load(tblcmdSelect.ExecuteReader());
                if (rdtCISMonthlyReturn.Rows.Count == 0) {
                    tblnReturn = false;
                }

                // close connection
                tblcnnSelect.Close();
            }
            catch (SqlException de) {
                tblnReturn = false;
                throw de;
            }
            catch (Exception err) {
                DataRow[] tbldrwRows = rdtCISMonthlyReturn.GetErrors();
                tblnReturn = false;
                throw err;
            }
            // return
            return tblnReturn;
        }

        /// <summary>
        /// List form of the company lookup. PopulateList appends one CISMonthlyReturn per returned
        /// row, and a list that already held items makes the Count test true whatever the query
        /// returned.
        /// </summary>
        public bool SelectByFKCompany(int vintFK, ref List<CISMonthlyReturn> rlsCISMonthlyReturn) {

            //[spSelectByFKForCISMonthlyReturnByCompany]



            // setup the method
            bool tblnReturn = true;

            string tblstrMethod = "";
            string tblstrConnectionString = "";

            try {
                // setup connection string and connection
                clsConnection tblobjConnection = new clsConnection();
                tblnReturn = tblobjConnection.GetConnectionString(ref tblstrConnectionString);
                SqlConnection tblcnnSelect =
                    new SqlConnection(tblstrConnectionString);

                // setup command - name method and type    
                SqlCommand tblcmdSelect = new SqlCommand();
                tblcmdSelect.CommandType = CommandType.StoredProcedure;
                tblstrMethod = "spSelectByFKForCISMonthlyReturnByCompany";
                tblcmdSelect.CommandText = tblstrMethod;

                // setup input parameters
                tblcmdSelect.Parameters.Add("@lngFK", SqlDbType.Int).Value = vintFK;

                // open connection
                tblcmdSelect.Connection = tblcnnSelect;
                tblcnnSelect.Open();

                // execute query
                PopulateList(ref tblcmdSelect,
                             ref rlsCISMonthlyReturn);
                // An empty list passed in, with no rows returned, gives Count 0 and false. Three
                // returned rows give 3 and true.
                if (rlsCISMonthlyReturn.Count == 0) {
                    tblnReturn = false;
                }

                // close connection
                tblcnnSelect.Close();
            }
            catch (SqlException de) {
                tblnReturn = false;
                throw de;
            }
            catch (Exception err) {
                tblnReturn = false;
                throw err;
            }
            // return
            return tblnReturn;
        }

        /// <summary>
        /// List form of the previous-year lookup. PopulateList reads
        /// lngFKCISMonthlyReturnPreviousYear with an int cast, so every returned row needs a
        /// non-NULL value there. Otherwise the call throws after appending the rows read so far.
        /// </summary>
        public bool SelectByFKCISMonthlyReturnPreviousYear(int vintFK, ref List<CISMonthlyReturn> rlsCISMonthlyReturn) {

            //[spSelectByFKForCISMonthlyReturnByCISMonthlyReturnPreviousYear]



            // setup the method
            bool tblnReturn = true;

            string tblstrMethod = "";
            string tblstrConnectionString = "";

            try {
                // setup connection string and connection
                clsConnection tblobjConnection = new clsConnection();
                tblnReturn = tblobjConnection.GetConnectionString(ref tblstrConnectionString);
                SqlConnection tblcnnSelect =
                    new SqlConnection(tblstrConnectionString);

                // setup command - name method and type    
                SqlCommand tblcmdSelect = new SqlCommand();
                tblcmdSelect.CommandType = CommandType.StoredProcedure;
                tblstrMethod = "spSelectByFKForCISMonthlyReturnByCISMonthlyReturnPreviousYear";
                tblcmdSelect.CommandText = tblstrMethod;

                // setup input parameters
                tblcmdSelect.Parameters.Add("@lngFK", SqlDbType.Int).Value = vintFK;

                // open connection
                tblcmdSelect.Connection = tblcnnSelect;
                tblcnnSelect.Open();

                // execute query
                PopulateList(ref tblcmdSelect,
                             ref rlsCISMonthlyReturn);
                if (rlsCISMonthlyReturn.Count == 0) {
                    tblnReturn = false;
                }

                // close connection
                tblcnnSelect.Close();
            }
            catch (SqlException de) {
                tblnReturn = false;
                throw de;
            }
            catch (Exception err) {
                tblnReturn = false;
                throw err;
            }
            // return
            return tblnReturn;
        }
        #endregion

        #region Methods: Public DeleteByFK
        public bool DeleteByFKCompany(int vintFK) {

            //[spDeleteByFKForCISMonthlyReturnByCompany]



            // setup the method
            bool tblnReturn = true;

            // connections and test variables
            string tblstrMethod = "";
            string tblstrConnectionString = "";
            int tblintRowsAffected = 0;

            try {
                // setup connection string and connection
                clsConnection tblobjConnection = new clsConnection();
                tblnReturn = tblobjConnection.GetConnectionString(ref tblstrConnectionString);
                SqlConnection tblcnnDelete =
                    new SqlConnection(tblstrConnectionString);

                // setup command - name method and type    
                SqlCommand tblcmdDelete = new SqlCommand();
                tblcmdDelete.CommandType = CommandType.StoredProcedure;
                tblstrMethod = "spDeleteByFKForCISMonthlyReturnByCompany";
                tblcmdDelete.CommandText = tblstrMethod;

                // setup input parameters
                tblcmdDelete.Parameters.Add("@lngFK", SqlDbType.Int).Value = vintFK;

                // open connection
                tblcmdDelete.Connection = tblcnnDelete;
                tblcnnDelete.Open();
                try {
                    // execute query
                    tblintRowsAffected = tblcmdDelete.ExecuteNonQuery();
                    // A SqlException raised by the procedure, such as a foreign key conflict,
                    // skips this check. The finally closes the connection, and the outer catch
                    // rethrows the exception.
                    if (tblintRowsAffected == 0) {
                        tblnReturn = false;
                    }
                }
                finally {
                    // close connection
                    tblcnnDelete.Close();
                }
            }
            catch (SqlException de) {
                tblnReturn = false;
                throw de;
            }
            catch (Exception err) {
                tblnReturn = false;
                throw err;
            }
            // return
            return tblnReturn;
        }

        public bool DeleteByFKCISMonthlyReturnPreviousYear(int vintFK) {

            //[spDeleteByFKForCISMonthlyReturnByCISMonthlyReturnPreviousYear]



            // setup the method
            bool tblnReturn = true;

            // connections and test variables
            string tblstrMethod = "";
            string tblstrConnectionString = "";
            int tblintRowsAffected = 0;

            try {
                // setup connection string and connection
                clsConnection tblobjConnection = new clsConnection();
                tblnReturn = tblobjConnection.GetConnectionString(ref tblstrConnectionString);
                SqlConnection tblcnnDelete =
                    new SqlConnection(tblstrConnectionString);

                // setup command - name method and type    
                SqlCommand tblcmdDelete = new SqlCommand();
                tblcmdDelete.CommandType = CommandType.StoredProcedure;
                tblstrMethod = "spDeleteByFKForCISMonthlyReturnByCISMonthlyReturnPreviousYear";
                tblcmdDelete.CommandText = tblstrMethod;

                // setup input parameters
                tblcmdDelete.Parameters.Add("@lngFK", SqlDbType.Int).Value = vintFK;

                // open connection
                tblcmdDelete.Connection = tblcnnDelete;
                tblcnnDelete.Open();

                // execute query
                tblintRowsAffected = tblcmdDelete.ExecuteNonQuery();
                if (tblintRowsAffected == 0) {
                    tblnReturn = false;
                }
                // close connection
                tblcnnDelete.Close();
            }
            catch (SqlException de) {
                tblnReturn = false;
                throw de;
            }
            catch (Exception err) {
                tblnReturn = false;
                throw err;
            }
            // return
            return tblnReturn;
        }
        #endregion
    }
}
