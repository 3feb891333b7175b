/*
 * Reads and writes company price list records through stored procedures, one public method per
 * procedure and result shape. Most methods get a connection string from clsConnection, open their
 * own SqlConnection, run one procedure and close that connection. The InsertRow and UpdateRow
 * overloads that take a connection and a transaction run on the caller's open connection instead,
 * inside the caller's transaction. Reads either load a typed DataTable or hand the command to
 * PopulateList, which maps each reader row into a Lists.Table.CompanyPriceList. Insert and update
 * parameters come from clsDALCompanyPriceListParameter, and every method rethrows exceptions
 * instead of turning them into a false return.
 */
using System;
using System.Data.SqlClient;
using System.Data;
using System.Collections.Generic;
using IXVENOR.Datasets.Standard;
using static IXVENOR.clsEnum;

namespace IXVENOR
{
    /// <summary>
    /// Has no fields, so an instance holds no state between calls. Each method creates its own
    /// connection, command and parameter helper, and callers can make a new instance for every
    /// call.
    /// </summary>
    public class clsDALCompanyPriceList
    {
        /// <summary>
        /// Maps the result of a command that the caller has already set up into list items, one
        /// item per row. The command's connection must already be open, because ExecuteReader is
        /// called here without opening it. Items are appended after whatever the list already
        /// holds, and the list is never cleared. The method returns true or throws, so callers do
        /// not need to check its return value.
        /// </summary>
        public bool PopulateList(ref SqlCommand rcmd,
                               ref List<Lists.Table.CompanyPriceList> rlsCompanyPriceList)
        {
            bool blnFunctionReturn = true;

            try
            {
                // ExecuteReader runs the stored procedure that the caller set as the CommandText,
                // on the caller's open connection.
                SqlDataReader rdrTemp = rcmd.ExecuteReader();

                // Read returns false once the rows run out. A procedure that returns no rows
                // leaves the list unchanged and still yields true.
                while(rdrTemp.Read())
                {
                    // A new object is created for each row, so every list entry is independent of
                    // the others.
                    Lists.Table.CompanyPriceList objCompanyPriceList = new Lists.Table.CompanyPriceList();

                    // Each column is unboxed straight to int. A NULL in the column (DBNull), a
                    // missing column name or a column of another SQL type such as bigint throws,
                    // and that exception leaves the method through the catch blocks below.
                    objCompanyPriceList.lngPKCompanyPriceList = (int)rdrTemp["lngPKCompanyPriceList"];
                    objCompanyPriceList.lngFKCompany = (int)rdrTemp["lngFKCompany"];
                    objCompanyPriceList.lngenmPriceListFrequency = (int)rdrTemp["lngenmPriceListFrequency"];
                    objCompanyPriceList.lngFKPriceList = (int)rdrTemp["lngFKPriceList"];
                    // This column goes through the same direct cast, so a row without a
                    // previous-year link must still come back with an integer here, not NULL.
                    objCompanyPriceList.lngFKCompanyPriceListPreviousYear = (int)rdrTemp["lngFKCompanyPriceListPreviousYear"];

                    // The item is appended after any existing items. With a list that already
                    // holds 3 items and a reader that yields 2 rows, the list ends with 5.
                    rlsCompanyPriceList.Add(objCompanyPriceList);
                }
            }
            catch (SqlException myException)
            {
                // The exception is rethrown on the next line, so the caller receives the exception
                // rather than a false result.
                blnFunctionReturn = false;
                throw myException;
            }
            catch (Exception myException)
            {
                blnFunctionReturn = false;
                throw myException;
            }

            return blnFunctionReturn;
        }

        /// <summary>
        /// Loads the one record whose primary key is vintPK into the caller's typed table, using
        /// spSelect1CompanyPriceList. Returns false when the table holds no rows after the load,
        /// and throws on any database or other error.
        /// </summary>
        public bool SelectRow(int vintPK, 
                              ref dstCompanyPriceList.tblCompanyPriceListDataTable rdtCompanyPriceList)
        {
            // Starts as true; later steps can only lower it to false.
            bool blnFunctionReturn = true;
            string strSQL = "";
            string strConnectionString = "";

            try
            {
                clsConnection objConn = new clsConnection();

                // The result of GetConnectionString becomes the starting return value. It stays
                // the method's result unless the empty-table check below sets false, so a false
                // from here reaches the caller even when rows were loaded.
                blnFunctionReturn = objConn.GetConnectionString(ref strConnectionString);
                    
                SqlConnection objSQLConnection = new SqlConnection(strConnectionString);
                SqlCommand objSQLCommand = new SqlCommand();
    
                // StoredProcedure makes CommandText a procedure name, and the key travels as a
                // typed parameter rather than as text inside a query.
                objSQLCommand.CommandType = CommandType.StoredProcedure;
                strSQL = "spSelect1CompanyPriceList";
                objSQLCommand.CommandText = strSQL;
                // The key is sent as a SQL int named @lngPK, which must match the parameter name
                // that the procedure declares.
                objSQLCommand.Parameters.Add("@lngPK", SqlDbType.Int).Value = vintPK;
                objSQLCommand.Connection = objSQLConnection;

                // The connection is opened just before execution and closed after the load.
                objSQLConnection.Open();

                // DataTable.Load adds the reader's rows to the rows the table already has. Under
                // its default load option, rows whose primary key matches an existing row are
                // merged into that row rather than added.
                rdtCompanyPriceList.Load(objSQLCommand.ExecuteReader());

                // The count covers the whole table, not just this load. A table passed in with 1
                // row gets true even when no record has key vintPK, so pass an empty table when
                // the return value should reflect only this lookup.
                if (rdtCompanyPriceList.Rows.Count == 0)
                {
                    blnFunctionReturn = false;
                }

                objSQLConnection.Close();
            }
            catch (SqlException myException)
            {
                blnFunctionReturn = false;
                throw myException;
            }
            catch (Exception myException)
            {
                DataRow[] dummyRows;

                blnFunctionReturn = false;
                dummyRows = rdtCompanyPriceList.GetErrors();
                throw myException;
            }

            return blnFunctionReturn;
        }

        /// <summary>
        /// Same lookup as the DataTable overload, but the record is appended to a list through
        /// PopulateList.
        /// </summary>
        public bool SelectRow(int vintPK,
                              ref List<Lists.Table.CompanyPriceList> rlsCompanyPriceList)
        {
            bool blnFunctionReturn = true;
            string strSQL = "";
            string strConnectionString = "";

            try
            {
                clsConnection objConn = new clsConnection();

                blnFunctionReturn = objConn.GetConnectionString(ref strConnectionString);

                SqlConnection objSQLConnection = new SqlConnection(strConnectionString);
                SqlCommand objSQLCommand = new SqlCommand();

                objSQLCommand.CommandType = CommandType.StoredProcedure;
                strSQL = "spSelect1CompanyPriceList";
                objSQLCommand.CommandText = strSQL;
                objSQLCommand.Parameters.Add("@lngPK", SqlDbType.Int).Value = vintPK;
                objSQLCommand.Connection = objSQLConnection;

                // PopulateList expects an open connection, so the connection is opened before the
                // call.
                objSQLConnection.Open();

                // The return value of PopulateList is not stored because that method returns true
                // or throws.
                PopulateList(ref objSQLCommand, ref rlsCompanyPriceList);

                // Checks the whole list count. A list passed in with 2 items and a key with no
                // match gives a count of 2, so the method returns true.
                if (rlsCompanyPriceList.Count == 0)
                {
                    blnFunctionReturn = false;
                }

                objSQLConnection.Close();
            }
            catch (SqlException myException)
            {
                blnFunctionReturn = false;
                throw myException;
            }
            catch (Exception myException)
            {
                blnFunctionReturn = false;
                throw myException;
            }

            return blnFunctionReturn;
        }

        /// <summary>
        /// Loads every record returned by spSelectAllCompanyPriceList into the caller's table.
        /// Returns false only when the table is empty afterwards.
        /// </summary>
        public bool SelectRows(ref dstCompanyPriceList.tblCompanyPriceListDataTable rdtCompanyPriceList)
        {
            bool blnFunctionReturn = true;
            string strSQL = "";
            string strConnectionString = "";

            try
            {
                clsConnection objConn = new clsConnection();

                blnFunctionReturn = objConn.GetConnectionString(ref strConnectionString);

                SqlConnection objSQLConnection = new SqlConnection(strConnectionString);
                SqlCommand objSQLCommand = new SqlCommand();

                objSQLCommand.CommandType = CommandType.StoredProcedure;
                // This procedure takes no parameters, so none are added to the command.
                strSQL = "spSelectAllCompanyPriceList";
                objSQLCommand.CommandText = strSQL;
                objSQLCommand.Connection = objSQLConnection;

                objSQLConnection.Open();

                // The table can grow by the full size of the result set, and rows that match an
                // existing primary key are merged rather than added.
                rdtCompanyPriceList.Load(objSQLCommand.ExecuteReader());

                if (rdtCompanyPriceList.Rows.Count == 0)
                {
                    blnFunctionReturn = false;
                }

                objSQLConnection.Close();
            }
            catch (SqlException myException)
            {
                blnFunctionReturn = false;
                throw myException;
            }
            catch (Exception myException)
            {
                DataRow[] dummyRows;

                blnFunctionReturn = false;
                dummyRows = rdtCompanyPriceList.GetErrors();
                throw myException;
            }

            return blnFunctionReturn;
        }

        /// <summary>
        /// List form of SelectRows. Every returned row is appended through PopulateList, and false
        /// means the list is empty after the call.
        /// </summary>
        public bool SelectRows(ref List<Lists.Table.CompanyPriceList> rlsCompanyPriceList)
        {
            bool blnFunctionReturn = true;
            string strSQL = "";
            string strConnectionString = "";

            try
            {
                clsConnection objConn = new clsConnection();

                blnFunctionReturn = objConn.GetConnectionString(ref strConnectionString);

                SqlConnection objSQLConnection = new SqlConnection(strConnectionString);
                SqlCommand objSQLCommand = new SqlCommand();

                objSQLCommand.CommandType = CommandType.StoredProcedure;
                strSQL = "spSelectAllCompanyPriceList";
                objSQLCommand.CommandText = strSQL;
                objSQLCommand.Connection = objSQLConnection;

                objSQLConnection.Open();

                // The open connection set up above is what PopulateList reads from. The list
                // passed by ref is the same list object the caller holds.
                PopulateList(ref objSQLCommand, ref rlsCompanyPriceList);

                if (rlsCompanyPriceList.Count == 0)
                {
                    blnFunctionReturn = false;
                }

                objSQLConnection.Close();
            }
            catch (SqlException myException)
            {
                blnFunctionReturn = false;
                throw myException;
            }
            catch (Exception myException)
            {
                blnFunctionReturn = false;
                throw myException;
            }

            return blnFunctionReturn;
        }

        /// <summary>
        /// Deletes the record with primary key vintPK through spDelete1CompanyPriceList, on a
        /// connection of its own. Returns false when the procedure reports zero affected rows.
        /// </summary>
        public bool DeleteRow(int vintPK)
        {
            bool blnFunctionReturn = true;
            string strSQL = "";
            string strConnectionString = "";
            int intRowsAffected = 0;

            try
            {
                clsConnection objConn = new clsConnection();

                blnFunctionReturn = objConn.GetConnectionString(ref strConnectionString);

                SqlConnection objSQLConnection = new SqlConnection(strConnectionString);
                SqlCommand objSQLCommand = new SqlCommand();

                objSQLCommand.CommandType = CommandType.StoredProcedure;
                strSQL = "spDelete1CompanyPriceList";
                objSQLCommand.CommandText = strSQL;
                objSQLCommand.Parameters.Add("@lngPK", SqlDbType.Int).Value = vintPK;
                objSQLCommand.Connection = objSQLConnection;

                objSQLConnection.Open();

                // ExecuteNonQuery returns the number of rows affected as reported by SQL Server.
                // It returns -1 when the procedure turns row counts off with SET NOCOUNT ON.
                intRowsAffected = objSQLCommand.ExecuteNonQuery();

                // Only a count of exactly 0 yields false. A count of 1 or more, or the -1 that
                // suppressed counts produce, leaves the result as true.
                if (intRowsAffected == 0)
                {
                    blnFunctionReturn = false;
                }

                objSQLConnection.Close();
            }
            catch (SqlException myException)
            {
                blnFunctionReturn = false;
                throw myException;
            }
            catch (Exception myException)
            {
                blnFunctionReturn = false;
                throw myException;
            }

            return blnFunctionReturn;
        }

        /// <summary>
        /// Runs spDeleteAllCompanyPriceList, which takes no parameters. Returns false when it
        /// reports no affected rows, for example when the table was already empty and counts are
        /// reported.
        /// </summary>
        public bool DeleteRows()
        {
            bool blnFunctionReturn = true;
            string strSQL = "";
            string strConnectionString = "";
            int intRowsAffected = 0;

            try
            {
                clsConnection objConn = new clsConnection();

                blnFunctionReturn = objConn.GetConnectionString(ref strConnectionString);

                SqlConnection objSQLConnection = new SqlConnection(strConnectionString);
                SqlCommand objSQLCommand = new SqlCommand();

                objSQLCommand.CommandType = CommandType.StoredProcedure;
                strSQL = "spDeleteAllCompanyPriceList";
                objSQLCommand.CommandText = strSQL;
                objSQLCommand.Connection = objSQLConnection;

                objSQLConnection.Open();

                // When counts are reported, this is the number of records removed. A table holding
                // 40 records gives 40 and a true result.
                intRowsAffected = objSQLCommand.ExecuteNonQuery();

                if (intRowsAffected == 0)
                {
                    blnFunctionReturn = false;
                }

                objSQLConnection.Close();
            }
            catch (SqlException myException)
            {
                blnFunctionReturn = false;
                throw myException;
            }
            catch (Exception myException)
            {
                blnFunctionReturn = false;
                throw myException;
            }

            return blnFunctionReturn;
        }

        /// <summary>
        /// Inserts a record taken from a typed DataRow and writes the new key into
        /// rintPKRowJustInserted, using a connection it opens and closes itself. There is no
        /// zero-row check, so the method returns the connection-string result unless an exception
        /// is thrown.
        /// </summary>
        public bool InsertRow(dstCompanyPriceList.tblCompanyPriceListRow vdrCompanyPriceList,
                              ref int rintPKRowJustInserted)
        {
            bool blnFunctionReturn = true;
            string strSQL = "";
            string strConnectionString = "";
            // The parameter helper is created before the try block, so it exists even if building
            // the connection fails.
            clsDALCompanyPriceListParameter objclsDALCompanyPriceListParameter = new clsDALCompanyPriceListParameter();

            try
            {
                clsConnection objConn = new clsConnection();

                blnFunctionReturn = objConn.GetConnectionString(ref strConnectionString);

                SqlConnection objSQLConnection = new SqlConnection(strConnectionString);
                SqlCommand objSQLCommand = new SqlCommand();

                objSQLCommand.CommandType = CommandType.StoredProcedure;
                strSQL = "spInsertCompanyPriceList";
                objSQLCommand.CommandText = strSQL;
                // SetParameter is given the command by ref together with the row and the Insert
                // operation. The parameters must be on the command before ExecuteScalar, and the
                // command is not sent until then.
                objclsDALCompanyPriceListParameter.SetParameter(ref objSQLCommand,vdrCompanyPriceList,enmSQLOperation.Insert);
                objSQLCommand.Connection = objSQLConnection;

                objSQLConnection.Open();

                // ExecuteScalar returns the first column of the first row the procedure selects,
                // which is taken as the new key. That value must be a SQL int: a NULL or empty
                // result, or a value such as decimal or bigint, makes this unbox throw, and
                // rintPKRowJustInserted is then left unchanged.
                rintPKRowJustInserted = (System.Int32)objSQLCommand.ExecuteScalar();

                objSQLConnection.Close();
            }
            catch (SqlException myException)
            {
                blnFunctionReturn = false;
                throw myException;
            }
            catch (Exception myException)
            {
                blnFunctionReturn = false;
                throw myException;
            }

            return blnFunctionReturn;
        }

        /// <summary>
        /// Same insert as the DataRow overload, but SetParameter reads the values from a list
        /// object. The procedure and the key handling are the same.
        /// </summary>
        public bool InsertRow(Lists.Table.CompanyPriceList vobjCompanyPriceList,
                              ref int rintPKRowJustInserted)
        {
            bool blnFunctionReturn = true;
            string strSQL = "";
            string strConnectionString = "";
            clsDALCompanyPriceListParameter objclsDALCompanyPriceListParameter = new clsDALCompanyPriceListParameter();

            try
            {
                clsConnection objConn = new clsConnection();

                blnFunctionReturn = objConn.GetConnectionString(ref strConnectionString);

                SqlConnection objSQLConnection = new SqlConnection(strConnectionString);
                SqlCommand objSQLCommand = new SqlCommand();

                objSQLCommand.CommandType = CommandType.StoredProcedure;
                strSQL = "spInsertCompanyPriceList";
                objSQLCommand.CommandText = strSQL;
                objclsDALCompanyPriceListParameter.SetParameter(ref objSQLCommand, vobjCompanyPriceList, enmSQLOperation.Insert);
                objSQLCommand.Connection = objSQLConnection;

                objSQLConnection.Open();

                // The new key reaches the caller only through this ref parameter. The return value
                // says nothing about which key was assigned.
                rintPKRowJustInserted = (System.Int32)objSQLCommand.ExecuteScalar();

                objSQLConnection.Close();
            }
            catch (SqlException myException)
            {
                blnFunctionReturn = false;
                throw myException;
            }
            catch (Exception myException)
            {
                blnFunctionReturn = false;
                throw myException;
            }

            return blnFunctionReturn;
        }

        /// <summary>
        /// Inserts a DataRow on the caller's connection inside the caller's transaction. rcnn must
        /// already be open and rtrn must belong to it. The method neither opens nor closes the
        /// connection and never commits or rolls back, so the insert becomes permanent only when
        /// the caller commits rtrn.
        /// </summary>
        public bool InsertRow(dstCompanyPriceList.tblCompanyPriceListRow vdrCompanyPriceList, 
                              ref int rintPKRowJustInserted, 
                              ref SqlConnection rcnn, 
                              ref SqlTransaction rtrn)
        {
            bool blnFunctionReturn = true;
            string strSQL = "";
            // No clsConnection is used here because the connection comes from the caller.
            clsDALCompanyPriceListParameter objclsDALCompanyPriceListParameter = new clsDALCompanyPriceListParameter();

            try
            {
                SqlCommand objSQLCommand = new SqlCommand();

                objSQLCommand.CommandType = CommandType.StoredProcedure;
                strSQL = "spInsertCompanyPriceList";
                objSQLCommand.CommandText = strSQL;
                objclsDALCompanyPriceListParameter.SetParameter(ref objSQLCommand, vdrCompanyPriceList, enmSQLOperation.Insert);
                objSQLCommand.Connection = rcnn;
                // Setting the command's Transaction is required. SqlClient rejects a command on a
                // connection with a pending local transaction unless the command is enlisted in
                // that transaction.
                objSQLCommand.Transaction = rtrn;

                // The key is read inside the transaction. If the caller later rolls back, the row
                // is gone, but rintPKRowJustInserted still holds the key that was returned here.
                rintPKRowJustInserted = (System.Int32)objSQLCommand.ExecuteScalar();
            }
            catch (SqlException myException)
            {
                blnFunctionReturn = false;
                throw myException;
            }
            catch (Exception myException)
            {
                blnFunctionReturn = false;
                throw myException;
            }

            return blnFunctionReturn;
        }

        /// <summary>
        /// Transactional insert for a list object. Ownership is the same as in the DataRow
        /// overload: the caller opens rcnn and commits or rolls back rtrn.
        /// </summary>
        public bool InsertRow(Lists.Table.CompanyPriceList vobjCompanyPriceList, 
                              ref int rintPKRowJustInserted, 
                              ref SqlConnection rcnn, 
                              ref SqlTransaction rtrn)
        {
            bool blnFunctionReturn = true;
            string strSQL = "";
            clsDALCompanyPriceListParameter objclsDALCompanyPriceListParameter = new clsDALCompanyPriceListParameter();

            try
            {
                SqlCommand objSQLCommand = new SqlCommand();

                objSQLCommand.CommandType = CommandType.StoredProcedure;
                strSQL = "spInsertCompanyPriceList";
                objSQLCommand.CommandText = strSQL;
                objclsDALCompanyPriceListParameter.SetParameter(ref objSQLCommand, vobjCompanyPriceList, enmSQLOperation.Insert);
                objSQLCommand.Connection = rcnn;
                // The command joins rtrn, so several inserts and updates from this class can be
                // committed or rolled back together by the caller.
                objSQLCommand.Transaction = rtrn;

                rintPKRowJustInserted = (System.Int32)objSQLCommand.ExecuteScalar();
            }
            catch (SqlException myException)
            {
                blnFunctionReturn = false;
                throw myException;
            }
            catch (Exception myException)
            {
                blnFunctionReturn = false;
                throw myException;
            }

            return blnFunctionReturn;
        }

        /// <summary>
        /// Updates one record from a typed DataRow on a connection of its own. Which record is
        /// changed is decided by the values SetParameter takes from the row. Returns false when the
        /// procedure reports no affected rows, for example when no record matches.
        /// </summary>
        public bool UpdateRow(dstCompanyPriceList.tblCompanyPriceListRow vdrCompanyPriceList)
        {
            bool blnFunctionReturn = true;
            string strSQL = "";
            string strConnectionString = "";
            int intRowsAffected = 0;
            clsDALCompanyPriceListParameter objclsDALCompanyPriceListParameter = new clsDALCompanyPriceListParameter();

            try
            {
                clsConnection objConn = new clsConnection();

                blnFunctionReturn = objConn.GetConnectionString(ref strConnectionString);

                SqlConnection objSQLConnection = new SqlConnection(strConnectionString);
                SqlCommand objSQLCommand = new SqlCommand();

                objSQLCommand.CommandType = CommandType.StoredProcedure;
                strSQL = "spUpdateCompanyPriceList";
                objSQLCommand.CommandText = strSQL;
                // Passing the Update operation lets the helper build the parameter set for
                // spUpdateCompanyPriceList rather than the insert set.
                objclsDALCompanyPriceListParameter.SetParameter(ref objSQLCommand,vdrCompanyPriceList,enmSQLOperation.Update);
                objSQLCommand.Connection = objSQLConnection;

                objSQLConnection.Open();

                intRowsAffected = objSQLCommand.ExecuteNonQuery();

                // A false result here means no rows were reported as changed. It is not an error:
                // nothing is thrown, and the caller must check the return value.
                if (intRowsAffected == 0)
                {
                    blnFunctionReturn = false;
                }

                objSQLConnection.Close();
            }
            catch (SqlException myException)
            {
                blnFunctionReturn = false;
                throw myException;
            }
            catch (Exception myException)
            {
                blnFunctionReturn = false;
                throw myException;
            }

            return blnFunctionReturn;
        }

        /// <summary>
        /// List-object form of UpdateRow, with the same procedure, zero-row rule and exception
        /// behaviour as the DataRow overload.
        /// </summary>
        public bool UpdateRow(Lists.Table.CompanyPriceList vobjCompanyPriceList)
        {
            bool blnFunctionReturn = true;
            string strSQL = "";
            string strConnectionString = "";
            int intRowsAffected = 0;
            clsDALCompanyPriceListParameter objclsDALCompanyPriceListParameter = new clsDALCompanyPriceListParameter();

            try
            {
                clsConnection objConn = new clsConnection();

                blnFunctionReturn = objConn.GetConnectionString(ref strConnectionString);

                SqlConnection objSQLConnection = new SqlConnection(strConnectionString);
                SqlCommand objSQLCommand = new SqlCommand();

                objSQLCommand.CommandType = CommandType.StoredProcedure;
                strSQL = "spUpdateCompanyPriceList";
                objSQLCommand.CommandText = strSQL;
                objclsDALCompanyPriceListParameter.SetParameter(ref objSQLCommand, vobjCompanyPriceList, enmSQLOperation.Update);
                objSQLCommand.Connection = objSQLConnection;

                objSQLConnection.Open();

                intRowsAffected = objSQLCommand.ExecuteNonQuery();

                if (intRowsAffected == 0)
                {
                    blnFunctionReturn = false;
                }

                objSQLConnection.Close();
            }
            catch (SqlException myException)
            {
                blnFunctionReturn = false;
                throw myException;
            }
            catch (Exception myException)
            {
                blnFunctionReturn = false;
                throw myException;
            }

            return blnFunctionReturn;
        }

        /// <summary>
        /// Updates from a DataRow inside the caller's transaction, on the caller's already open
        /// connection. A false return, meaning no rows affected, does not roll anything back; it is
        /// up to the caller to decide whether to roll back rtrn.
        /// </summary>
        public bool UpdateRow(dstCompanyPriceList.tblCompanyPriceListRow vdrCompanyPriceList, 
                              ref SqlConnection rcnn, 
                              ref SqlTransaction rtrn)
        {
            bool blnFunctionReturn = true;
            string strSQL = "";
            int intRowsAffected = 0;
            clsDALCompanyPriceListParameter objclsDALCompanyPriceListParameter = new clsDALCompanyPriceListParameter();

            try
            {
                SqlCommand objSQLCommand = new SqlCommand();
    
                objSQLCommand.CommandType = CommandType.StoredProcedure;
                strSQL = "spUpdateCompanyPriceList";
                objSQLCommand.CommandText = strSQL;
                objclsDALCompanyPriceListParameter.SetParameter(ref objSQLCommand, vdrCompanyPriceList, enmSQLOperation.Update);
                objSQLCommand.Connection = rcnn;
                objSQLCommand.Transaction = rtrn;

                // The row count is taken within the uncommitted transaction, so it reflects what
                // the commit would apply.
                intRowsAffected = objSQLCommand.ExecuteNonQuery();

                if (intRowsAffected == 0)
                {
                    blnFunctionReturn = false;
                }
            }
            catch (SqlException)
            {
                blnFunctionReturn = false;
                // Exceptions go up to the caller, who then has to roll back or dispose of rtrn;
                // this method leaves the transaction untouched.
                throw;
            }
            catch (Exception)
            {
                blnFunctionReturn = false;
                throw;
            }

            return blnFunctionReturn;
        }

        /// <summary>
        /// Transactional update for a list object, with the same ownership of rcnn and rtrn as the
        /// other transactional overloads.
        /// </summary>
        public bool UpdateRow(Lists.Table.CompanyPriceList vobjCompanyPriceList, 
                              ref SqlConnection rcnn, 
                              ref SqlTransaction rtrn)
        {
            bool blnFunctionReturn = true;
            string strSQL = "";
            int intRowsAffected = 0;
            clsDALCompanyPriceListParameter objclsDALCompanyPriceListParameter = new clsDALCompanyPriceListParameter();

            try
            {
                SqlCommand objSQLCommand = new SqlCommand();

                objSQLCommand.CommandType = CommandType.StoredProcedure;
                strSQL = "spUpdateCompanyPriceList";
                objSQLCommand.CommandText = strSQL;
                objclsDALCompanyPriceListParameter.SetParameter(ref objSQLCommand, vobjCompanyPriceList, enmSQLOperation.Update);
                objSQLCommand.Connection = rcnn;
                objSQLCommand.Transaction = rtrn;

                // Rows changed by this call stay uncommitted until the caller commits rtrn.
                intRowsAffected = objSQLCommand.ExecuteNonQuery();

                if (intRowsAffected == 0)
                {
                    blnFunctionReturn = false;
                }
            }
            catch (SqlException)
            {
                blnFunctionReturn = false;
                throw;
            }
            catch (Exception)
            {
                blnFunctionReturn = false;
                throw;
            }

            return blnFunctionReturn;
        }

        /// <summary>
        /// Loads the rows that spSelectByFKForCompanyPriceListByCompany returns for the company key
        /// vintFK. Returns false when the table is empty afterwards.
        /// </summary>
        public bool SelectByFKCompany(int vintFK, 
                                      ref dstCompanyPriceList.tblCompanyPriceListDataTable rdtCompanyPriceList)
        {
            bool blnFunctionReturn = true;
            string strSQL = "";
            string strConnectionString = "";

            try
            {
                clsConnection objConn = new clsConnection();

                blnFunctionReturn = objConn.GetConnectionString(ref strConnectionString);
                    
                SqlConnection objSQLConnection = new SqlConnection(strConnectionString);
                SqlCommand objSQLCommand = new SqlCommand();
    
                objSQLCommand.CommandType = CommandType.StoredProcedure;
                strSQL = "spSelectByFKForCompanyPriceListByCompany";
                objSQLCommand.CommandText = strSQL;
                // The foreign key is passed as @lngFK, a different parameter name from the @lngPK
                // that the single-row select uses.
                objSQLCommand.Parameters.Add("@lngFK", SqlDbType.Int).Value = vintFK;
                objSQLCommand.Connection = objSQLConnection;

                objSQLConnection.Open();

                // Several records can share one company, so this load can add many rows, all
                // counted by the empty check below.
                rdtCompanyPriceList.Load(objSQLCommand.ExecuteReader());

                if (rdtCompanyPriceList.Rows.Count == 0)
                {
                    blnFunctionReturn = false;
                }

                objSQLConnection.Close();
            }
            catch (SqlException myException)
            {
                blnFunctionReturn = false;
                throw myException;
            }
            catch (Exception myException)
            {
                DataRow[] dummyRows;

                blnFunctionReturn = false;
                dummyRows = rdtCompanyPriceList.GetErrors();
                throw myException;
            }

            return blnFunctionReturn;
        }

        /// <summary>
        /// Loads the rows that spSelectByFKForCompanyPriceListByPriceList returns for the price
        /// list key vintFK into the caller's table.
        /// </summary>
        public bool SelectByFKPriceList(int vintFK, 
                                        ref dstCompanyPriceList.tblCompanyPriceListDataTable rdtCompanyPriceList)
        {
            bool blnFunctionReturn = true;
            string strSQL = "";
            string strConnectionString = "";

            try
            {
                clsConnection objConn = new clsConnection();

                blnFunctionReturn = objConn.GetConnectionString(ref strConnectionString);
                    
                SqlConnection objSQLConnection = new SqlConnection(strConnectionString);
                SqlCommand objSQLCommand = new SqlCommand();
    
                objSQLCommand.CommandType = CommandType.StoredProcedure;
                strSQL = "spSelectByFKForCompanyPriceListByPriceList";
                objSQLCommand.CommandText = strSQL;
                objSQLCommand.Parameters.Add("@lngFK", SqlDbType.Int).Value = vintFK;
                objSQLCommand.Connection = objSQLConnection;

                objSQLConnection.Open();

                // Existing rows in the table are kept, and rows with a matching primary key are
                // merged rather than duplicated.
                rdtCompanyPriceList.Load(objSQLCommand.ExecuteReader());

                if (rdtCompanyPriceList.Rows.Count == 0)
                {
                    blnFunctionReturn = false;
                }

                objSQLConnection.Close();
            }
            catch (SqlException myException)
            {
                blnFunctionReturn = false;
                throw myException;
            }
            catch (Exception myException)
            {
                DataRow[] dummyRows;

                blnFunctionReturn = false;
                dummyRows = rdtCompanyPriceList.GetErrors();
                throw myException;
            }

            return blnFunctionReturn;
        }

        /// <summary>
        /// Loads the rows returned for vintFK by the previous-year lookup procedure into the
        /// caller's table, with the same empty-table rule as the other loads.
        /// </summary>
        public bool SelectByFKCompanyPriceListPreviousYear(int vintFK, 
                                                           ref dstCompanyPriceList.tblCompanyPriceListDataTable rdtCompanyPriceList)
        {
            bool blnFunctionReturn = true;
            string strSQL = "";
            string strConnectionString = "";

            try
            {
                clsConnection objConn = new clsConnection();

                blnFunctionReturn = objConn.GetConnectionString(ref strConnectionString);
                    
                SqlConnection objSQLConnection = new SqlConnection(strConnectionString);
                SqlCommand objSQLCommand = new SqlCommand();
    
                objSQLCommand.CommandType = CommandType.StoredProcedure;
                strSQL = "spSelectByFKForCompanyPriceListByCompanyPriceListPreviousYear";
                objSQLCommand.CommandText = strSQL;
                // vintFK is the key of a company price list record. It is sent as @lngFK like the
                // other foreign-key lookups.
                objSQLCommand.Parameters.Add("@lngFK", SqlDbType.Int).Value = vintFK;
                objSQLCommand.Connection = objSQLConnection;

                objSQLConnection.Open();

                rdtCompanyPriceList.Load(objSQLCommand.ExecuteReader());

                if (rdtCompanyPriceList.Rows.Count == 0)
                {
                    blnFunctionReturn = false;
                }

                objSQLConnection.Close();
            }
            catch (SqlException myException)
            {
                blnFunctionReturn = false;
                throw myException;
            }
            catch (Exception myException)
            {
                DataRow[] dummyRows;

                blnFunctionReturn = false;
                dummyRows = rdtCompanyPriceList.GetErrors();
                throw myException;
            }

            return blnFunctionReturn;
        }

        /// <summary>
        /// List form of the company lookup. Matching rows are appended through PopulateList, and
        /// false means the list is empty after the call.
        /// </summary>
        public bool SelectByFKCompany(int vintFK, 
                                      ref List<Lists.Table.CompanyPriceList> rlsCompanyPriceList)
        {
            bool blnFunctionReturn = true;
            string strSQL = "";
            string strConnectionString = "";

            try
            {
                clsConnection objConn = new clsConnection();

                blnFunctionReturn = objConn.GetConnectionString(ref strConnectionString);

                SqlConnection objSQLConnection = new SqlConnection(strConnectionString);
                SqlCommand objSQLCommand = new SqlCommand();

                objSQLCommand.CommandType = CommandType.StoredProcedure;
                strSQL = "spSelectByFKForCompanyPriceListByCompany";
                objSQLCommand.CommandText = strSQL;
                objSQLCommand.Parameters.Add("@lngFK", SqlDbType.Int).Value = vintFK;
                objSQLCommand.Connection = objSQLConnection;

                objSQLConnection.Open();

                // PopulateList is called while the connection is open, because the reader it
                // creates needs that connection.
                PopulateList(ref objSQLCommand, ref rlsCompanyPriceList);

                if (rlsCompanyPriceList.Count == 0)
                {
                    blnFunctionReturn = false;
                }

                objSQLConnection.Close();
            }
            catch (SqlException myException)
            {
                blnFunctionReturn = false;
                throw myException;
            }
            catch (Exception myException)
            {
                blnFunctionReturn = false;
                throw myException;
            }

            return blnFunctionReturn;
        }

        /// <summary>
        /// List form of the price list lookup, appending one item per returned row.
        /// </summary>
        public bool SelectByFKPriceList(int vintFK, 
                                        ref List<Lists.Table.CompanyPriceList> rlsCompanyPriceList)
        {
            bool blnFunctionReturn = true;
            string strSQL = "";
            string strConnectionString = "";

            try
            {
                clsConnection objConn = new clsConnection();

                blnFunctionReturn = objConn.GetConnectionString(ref strConnectionString);

                SqlConnection objSQLConnection = new SqlConnection(strConnectionString);
                SqlCommand objSQLCommand = new SqlCommand();

                objSQLCommand.CommandType = CommandType.StoredProcedure;
                strSQL = "spSelectByFKForCompanyPriceListByPriceList";
                objSQLCommand.CommandText = strSQL;
                objSQLCommand.Parameters.Add("@lngFK", SqlDbType.Int).Value = vintFK;
                objSQLCommand.Connection = objSQLConnection;

                objSQLConnection.Open();

                PopulateList(ref objSQLCommand, ref rlsCompanyPriceList);

                // The check covers the whole list, so items already in it before the call count
                // toward a true result.
                if (rlsCompanyPriceList.Count == 0)
                {
                    blnFunctionReturn = false;
                }

                objSQLConnection.Close();
            }
            catch (SqlException myException)
            {
                blnFunctionReturn = false;
                throw myException;
            }
            catch (Exception myException)
            {
                blnFunctionReturn = false;
                throw myException;
            }

            return blnFunctionReturn;
        }

        /// <summary>
        /// List form of the previous-year lookup. Each returned row must carry integers in all five
        /// mapped columns, or PopulateList throws.
        /// </summary>
        public bool SelectByFKCompanyPriceListPreviousYear(int vintFK, 
                                                           ref List<Lists.Table.CompanyPriceList> rlsCompanyPriceList)
        {
            bool blnFunctionReturn = true;
            string strSQL = "";
            string strConnectionString = "";

            try
            {
                clsConnection objConn = new clsConnection();

                blnFunctionReturn = objConn.GetConnectionString(ref strConnectionString);

                SqlConnection objSQLConnection = new SqlConnection(strConnectionString);
                SqlCommand objSQLCommand = new SqlCommand();

                objSQLCommand.CommandType = CommandType.StoredProcedure;
                strSQL = "spSelectByFKForCompanyPriceListByCompanyPriceListPreviousYear";
                objSQLCommand.CommandText = strSQL;
                objSQLCommand.Parameters.Add("@lngFK", SqlDbType.Int).Value = vintFK;
                objSQLCommand.Connection = objSQLConnection;

                objSQLConnection.Open();

                PopulateList(ref objSQLCommand, ref rlsCompanyPriceList);

                if (rlsCompanyPriceList.Count == 0)
                {
                    blnFunctionReturn = false;
                }

                objSQLConnection.Close();
            }
            catch (SqlException myException)
            {
                blnFunctionReturn = false;
                throw myException;
            }
            catch (Exception myException)
            {
                blnFunctionReturn = false;
                throw myException;
            }

            return blnFunctionReturn;
        }

        #region Custom Procedure methods

        /// <summary>
        /// Loads the rows that spSelectByEnumForCompanyPriceListByPriceListFrequency returns for
        /// one frequency value. venm is a plain int, so a caller holding an enum value must cast it
        /// to int.
        /// </summary>
        public bool SelectByEnumPriceListFrequency(int venm,
                                              ref dstCompanyPriceList.tblCompanyPriceListDataTable rdtCompanyPriceList)
        {
            bool blnFunctionReturn = true;
            string strSQL = "";
            string strConnectionString = "";

            try
            {
                clsConnection objConn = new clsConnection();

                blnFunctionReturn = objConn.GetConnectionString(ref strConnectionString);

                SqlConnection objSQLConnection = new SqlConnection(strConnectionString);
                SqlCommand objSQLCommand = new SqlCommand();

                objSQLCommand.CommandType = CommandType.StoredProcedure;
                strSQL = "spSelectByEnumForCompanyPriceListByPriceListFrequency";
                objSQLCommand.CommandText = strSQL;
                // The value travels as @lngenm. It is not checked against any enum range here; any
                // int is sent as given.
                objSQLCommand.Parameters.Add("@lngenm", SqlDbType.Int).Value = venm;
                objSQLCommand.Connection = objSQLConnection;

                objSQLConnection.Open();

                // As with the other table loads, the empty-table check below counts rows that were
                // already in rdtCompanyPriceList.
                rdtCompanyPriceList.Load(objSQLCommand.ExecuteReader());

                if (rdtCompanyPriceList.Rows.Count == 0)
                {
                    blnFunctionReturn = false;
                }

                objSQLConnection.Close();
            }
            catch (SqlException myException)
            {
                blnFunctionReturn = false;
                throw myException;
            }
            catch (Exception myException)
            {
                DataRow[] dummyRows;

                blnFunctionReturn = false;
                dummyRows = rdtCompanyPriceList.GetErrors();
                throw myException;
            }

            return blnFunctionReturn;
        }

        #endregion

        #region Delete by Foreign key methods

        /// <summary>
        /// Deletes through spDeleteByFKForCompanyPriceListByCompany for the company key vintFK. The
        /// call can remove many rows, and it returns false when none are reported.
        /// </summary>
        public bool DeleteByFKCompany(int vintFK)
        {
            bool blnFunctionReturn = true;
            string strSQL = "";
            string strConnectionString = "";
            int intRowsAffected = 0;

            try
            {
                clsConnection objConn = new clsConnection();

                blnFunctionReturn = objConn.GetConnectionString(ref strConnectionString);
                    
                SqlConnection objSQLConnection = new SqlConnection(strConnectionString);
                SqlCommand objSQLCommand = new SqlCommand();
    
                objSQLCommand.CommandType = CommandType.StoredProcedure;
                strSQL = "spDeleteByFKForCompanyPriceListByCompany";
                objSQLCommand.CommandText = strSQL;
                objSQLCommand.Parameters.Add("@lngFK", SqlDbType.Int).Value = vintFK;
                objSQLCommand.Connection = objSQLConnection;

                objSQLConnection.Open();

                // With row counts reported, this is the total number of records removed for the
                // key. A company with 3 records gives 3 and a true result.
                intRowsAffected = objSQLCommand.ExecuteNonQuery();

                if (intRowsAffected == 0)
                {
                    blnFunctionReturn = false;
                }
                objSQLConnection.Close();
            }
            catch (SqlException myException)
            {
                blnFunctionReturn = false;
                throw myException;
            }
            catch (Exception myException)
            {
                blnFunctionReturn = false;
                throw myException;
            }

            return blnFunctionReturn;
        }

        /// <summary>
        /// Deletes through spDeleteByFKForCompanyPriceListByPriceList for the price list key
        /// vintFK, on a connection of its own. Returns false when zero rows are reported.
        /// </summary>
        public bool DeleteByFKPriceList(int vintFK)
        {
            bool blnFunctionReturn = true;
            string strSQL = "";
            string strConnectionString = "";
            int intRowsAffected = 0;

            try
            {
                clsConnection objConn = new clsConnection();

                blnFunctionReturn = objConn.GetConnectionString(ref strConnectionString);
                    
                SqlConnection objSQLConnection = new SqlConnection(strConnectionString);
                SqlCommand objSQLCommand = new SqlCommand();
    
                objSQLCommand.CommandType = CommandType.StoredProcedure;
                strSQL = "spDeleteByFKForCompanyPriceListByPriceList";
                objSQLCommand.CommandText = strSQL;
                objSQLCommand.Parameters.Add("@lngFK", SqlDbType.Int).Value = vintFK;
                objSQLCommand.Connection = objSQLConnection;

                objSQLConnection.Open();

                // The delete runs in its own autocommit call, not inside a transaction from the
                // caller.
                intRowsAffected = objSQLCommand.ExecuteNonQuery();

                if (intRowsAffected == 0)
                {
                    blnFunctionReturn = false;
                }
                objSQLConnection.Close();
            }
            catch (SqlException myException)
            {
                blnFunctionReturn = false;
                throw myException;
            }
            catch (Exception myException)
            {
                blnFunctionReturn = false;
                throw myException;
            }

            return blnFunctionReturn;
        }

        /// <summary>
        /// Deletes the records that spDeleteByFKForCompanyPriceListByCompanyPriceListPreviousYear
        /// matches for vintFK. Returns false when no row is reported as deleted.
        /// </summary>
        public bool DeleteByFKCompanyPriceListPreviousYear(int vintFK)
        {
            bool blnFunctionReturn = true;
            string strSQL = "";
            string strConnectionString = "";
            int intRowsAffected = 0;

            try
            {
                clsConnection objConn = new clsConnection();

                blnFunctionReturn = objConn.GetConnectionString(ref strConnectionString);
                    
                SqlConnection objSQLConnection = new SqlConnection(strConnectionString);
                SqlCommand objSQLCommand = new SqlCommand();
    
                objSQLCommand.CommandType = CommandType.StoredProcedure;
                strSQL = "spDeleteByFKForCompanyPriceListByCompanyPriceListPreviousYear";
                objSQLCommand.CommandText = strSQL;
                objSQLCommand.Parameters.Add("@lngFK", SqlDbType.Int).Value = vintFK;
                objSQLCommand.Connection = objSQLConnection;

                objSQLConnection.Open();

                // A -1 from suppressed row counts is not 0, so in that case the method returns
                // true even if nothing was deleted.
                intRowsAffected = objSQLCommand.ExecuteNonQuery();

                if (intRowsAffected == 0)
                {
                    blnFunctionReturn = false;
                }
                objSQLConnection.Close();
            }
            catch (SqlException myException)
            {
                blnFunctionReturn = false;
                throw myException;
            }
            catch (Exception myException)
            {
                blnFunctionReturn = false;
                throw myException;
            }

            return blnFunctionReturn;
        }
        #endregion

        #region Special Select methods

        /// <summary>
        /// Loads the rows that spxSelectCompanyPriceListByCompanyAndFrequency returns for a company
        /// key together with a frequency value. Returns false when the caller's table is empty
        /// afterwards.
        /// </summary>
        public bool SelectCompanyPriceListByFKCompanyAndFrequency(int vlngFKCompany, 
                                                                  int vlngenmFrequency,
                                                                  ref dstCompanyPriceList.tblCompanyPriceListDataTable rdtCompanyPriceList)
        {
            bool blnFunctionReturn = true;
            string strSQL = "";
            string strConnectionString = "";

            try
            {
                clsConnection objConn = new clsConnection();

                blnFunctionReturn = objConn.GetConnectionString(ref strConnectionString);
                    
                SqlConnection objSQLConnection = new SqlConnection(strConnectionString);
                SqlCommand objSQLCommand = new SqlCommand();
    
                objSQLCommand.CommandType = CommandType.StoredProcedure;
                strSQL = "spxSelectCompanyPriceListByCompanyAndFrequency";
                objSQLCommand.CommandText = strSQL;
                // Two parameters are sent. Their names, @lngFKCompany and
                // @lngenmPriceListFrequency, must match the names that the procedure declares, or
                // SQL Server rejects the call.
                objSQLCommand.Parameters.Add("@lngFKCompany", SqlDbType.Int).Value = vlngFKCompany;
                objSQLCommand.Parameters.Add("@lngenmPriceListFrequency", SqlDbType.Int).Value = vlngenmFrequency;
                objSQLCommand.Connection = objSQLConnection;

                objSQLConnection.Open();

                // The rows are added to the caller's table, and rows with a matching primary key
                // are merged rather than added.
                rdtCompanyPriceList.Load(objSQLCommand.ExecuteReader());

                if (rdtCompanyPriceList.Rows.Count == 0)
                {
                    blnFunctionReturn = false;
                }

                objSQLConnection.Close();
            }
            catch (SqlException myException)
            {
                blnFunctionReturn = false;
                throw myException;
            }
            catch (Exception myException)
            {
                // Unlike the other table loads, this catch does not read row errors from the table
                // before rethrowing.
                blnFunctionReturn = false;
                throw myException;
            }

            return blnFunctionReturn;
        }
        #endregion
    }
}
