using System;
using System.Data;
using System.Data.SqlClient;
using IxneRex.Datasets.Standard;

namespace IxneRex
{
    /// <summary>Portal Pay Holiday - Data Access methods for the 'tblPortalPayHoliday' table</summary>
    public class clsDALPortalPayHoliday
    {
        /// <summary>Fetches a single record from the database which matches on a 1-field primary key</summary>
        /// <param name="vintPK" type="int">Primary Key to match against</param>
        /// <param name="rdtPortalPayHoliday" type="ref dstPortalPayHoliday.tblPortalPayHolidayDataTable">Passed by REF, when the method returns, 
        /// if the method call succeeded, then this datatable will be populated with the record returned from the database, 
        /// else this datatable may not have any rows in it</param>
        /// <returns>
        /// Boolean indicating whether any data was selected from the database (even if the answer's no)
        /// Returns 'True' if the record was fetched from the database and is returned in the reference datatable parameter
        /// Returns 'False' if the record was not fetched from the database and therefore the reference datatable parameter does not 
        /// contain a record, the calling object/function must check for this
        /// </returns>
        /// <exception type="System.Data.SqlClient.SqlException">If there was a problem getting a connection to the database</exception>
        /// <exception type="System.Data.SqlClient.SqlException">If there was a problem executing the 'spSelect1PortalPayHoliday' stored procedure</exception>
        public bool SelectRow(Int32 vintPK, ref dstPortalPayHoliday.tblPortalPayHolidayDataTable rdtPortalPayHoliday)
        {
            // This method selects a single record from the database
            bool bln = true;
            // Returns false without an exception when no row comes back. Database and load
            // failures leave by exception instead of as a false result.
            string strProcName = "";
            string strConn = "";

            try
            {
                clsConnection myConnection = new clsConnection();
                // Each call builds its own connection from the string supplied here. Nothing is
                // shared with other calls or with the overloads that take the caller's connection
                // and transaction.
                bln = myConnection.GetConnectionString(ref strConn);
                SqlConnection cnn = new SqlConnection(strConn);
                SqlCommand cmd = new SqlCommand();

                // With StoredProcedure the command text is a procedure name and parameters bind by
                // name, so "@lngPK" has to match the name spSelect1PortalPayHoliday declares. It
                // is sent as Int, which limits keys to the Int32 range.
                cmd.CommandType = CommandType.StoredProcedure;
                strProcName = "spSelect1PortalPayHoliday";
                cmd.CommandText = strProcName;
                // Parameters
                // @lngPK
                cmd.Parameters.Add("@lngPK", SqlDbType.Int).Value=vintPK;
                // Associate the connection with this command
                cmd.Connection = cnn;
                // Open the connection
                try
                {
                cnn.Open();
                // Fill the datatable
                rdtPortalPayHoliday.Load(cmd.ExecuteReader());
                // Load adds to whatever the table already holds. If the typed table has a primary
                // key, an incoming row whose key is already present is merged into that row. Rows
                // left from an earlier call count here, so pass an empty table when the result is
                // meant to say whether the key was found.
                if (rdtPortalPayHoliday.Rows.Count == 0)
                {
                    bln = false; // No records found! 
                }
                }
                finally
                {
                    // Clean Up
                    cnn.Close();
                }
            }
            catch (System.Data.SqlClient.SqlException SQLex)
            {
                bln = false;
                throw SQLex;
            }
            catch (System.Exception Ex)
            {
                bln = false;
                throw Ex;
            }	

            return bln;
        }

        /// <summary>Fetches a collection of records from the database</summary>
        /// <param name="rdtPortalPayHoliday" type="ref dstPortalPayHoliday.tblPortalPayHolidayDataTable">
        /// Passed by REF, when the method returns, 
        /// if the method call succeeded, then this datatable will be populated with all the records returned from the database, 
        /// else this datatable may not have any rows in it</param>
        /// <returns>
        /// Boolean indicating whether any data was selected from the database (even if the answer's no)
        /// Returns 'True' if a record(s) was fetched from the database and is returned in the reference datatable parameter
        /// Returns 'False' if no records were fetched from the database and therefore the reference datatable parameter is empty
        /// </returns>
        /// <exception type="System.Data.SqlClient.SqlException">
        /// If there was a problem getting a connection to the database 
        /// or executing the 'spSelectAllPortalPayHoliday' stored procedure
        /// </exception>
        public bool SelectRows(ref dstPortalPayHoliday.tblPortalPayHolidayDataTable rdtPortalPayHoliday)
        {
            // This method selects multiple records from the database
            // according to the criteria you setup in the 'select all' stored procedure
            // The stored procedure can search on criteria or bring everything back (not recommended)
            bool bln = true;
            // Loads whatever spSelectAllPortalPayHoliday returns without passing any criteria.
            // False means the procedure returned nothing and the table was also empty before the
            // call.
            string strProcName = "";
            string strConn = "";

            try
            {
                clsConnection myConnection = new clsConnection();
                bln = myConnection.GetConnectionString(ref strConn);
                SqlConnection cnn = new SqlConnection(strConn);
                SqlCommand cmd = new SqlCommand();

                cmd.CommandType = CommandType.StoredProcedure;
                strProcName = "spSelectAllPortalPayHoliday";
                cmd.CommandText = strProcName;
                // Associate the connection with this command
                cmd.Connection = cnn;
                // Open the connection
                try
                {
                cnn.Open();
                // Fill the datatable
                rdtPortalPayHoliday.Load(cmd.ExecuteReader());
                // The count includes rows the caller's table held before the load, so a reused
                // table makes this true even for an empty result.
                if (rdtPortalPayHoliday.Rows.Count == 0)
                {
                    bln = false; // No records found
                }
                }
                finally
                {
                    // Clean Up
                    cnn.Close();
                }

            }
            catch (System.Data.SqlClient.SqlException SQLex)
            {
                bln = false;
                throw SQLex;
            }
            catch (System.Exception Ex)
            {
                bln = false;
                throw Ex;
            }	

            return bln;
        }

	    /// <summary>Deletes a record from the database by the 1-field primary key</summary>
	    /// <param name="vintPK" type="int">
	    /// Primary Key of the row to delete, the row must exist in the database,
	    /// to state that we expect to succeed in deleting it
	    /// </param>
        /// <returns>Boolean indicating whether the record was successfully deleted</returns>
        /// <exception type="System.Data.SqlClient.SqlException">
        /// If there was a problem getting a connection to the database 
        /// or executing the 'spDelete1PortalPayHoliday' stored procedure
        /// </exception>
        public bool DeleteRow(Int32 vintPK)
        {
            // This method deletes a single record from the database
            bool bln = true;
            // A key that matches no row is not an error here. The delete runs, affects nothing,
            // and the method returns false.
            string strProcName = "";
            string strConn = "";
            int intRow = 0;
        
            try
            {
                clsConnection myConnection = new clsConnection();
                bln = myConnection.GetConnectionString(ref strConn);
                // get connection string, execute delete
                SqlConnection cnn = new SqlConnection(strConn);
                SqlCommand cmd = new SqlCommand();

                cmd.CommandType = CommandType.StoredProcedure;
                strProcName = "spDelete1PortalPayHoliday";
                cmd.CommandText = strProcName;
                // Parameters
                cmd.Parameters.Add("@lngPK", SqlDbType.Int).Value=vintPK;
                // Assocaite the connection with this command
                cmd.Connection = cnn;
                // Open the connection
                try
                {
                cnn.Open();
                // Execute the command
                intRow = cmd.ExecuteNonQuery();
                // ExecuteNonQuery gives the rows the procedure reported as affected, including
                // rows changed by triggers. If the procedure sets NOCOUNT ON the value is -1,
                // which passes this test as a successful delete. The false result therefore relies
                // on the procedure leaving row counts on.
                if (intRow == 0)
                {
                    bln = false; // No records has been deleted
                }
                }
                finally
                {
                    // Clean Up
                    cnn.Close();
                }
            }
            catch (System.Data.SqlClient.SqlException SQLex)
            {
                bln =false;
                throw SQLex;
            }
            catch (System.Exception Ex)
            {
                bln =false;
                throw Ex;
            }
        
            return bln;
        }

        /// <summary>Deletes all rows from the database</summary>
        /// <returns>
        /// Boolean indicating whether any rows were deleted. 
        /// Returns 'False' if there were no rows in the database table to delete (the table is empty)
        /// </returns>
        /// <exception type="System.Data.SqlClient.SqlException">
        /// If there was a problem getting a connection to the database 
        /// or executing the 'spDeleteAllPortalPayHoliday' stored procedure
        /// </exception>
        public bool DeleteRows()
        {
            // This method deletes all records in table from the database
            bool bln = true;
            // Removes, in one call with no key, every row that spDeleteAllPortalPayHoliday
            // deletes. The result is false only when the procedure reports none deleted, as on an
            // already empty table.
            string strProcName = "";
            string strConn = "";
            int intRow = 0;
        
            try
            {
                clsConnection myConnection = new clsConnection();
                bln = myConnection.GetConnectionString(ref strConn);
                // get connection string, execute delete
                SqlConnection cnn = new SqlConnection(strConn);
                SqlCommand cmd = new SqlCommand();

                cmd.CommandType = CommandType.StoredProcedure;
                strProcName = "spDeleteAllPortalPayHoliday";
                cmd.CommandText = strProcName;
                // Assocaite the connection with this command
                cmd.Connection = cnn;
                // Open the connection
                try
                {
                cnn.Open();
                // Execute the command
                intRow = cmd.ExecuteNonQuery();
                if (intRow == 0)
                {
                    bln = false; // No records have been deleted
                }
                }
                finally
                {
                    // Clean Up
                    cnn.Close();
                }
            }
            catch (System.Data.SqlClient.SqlException SQLex)
            {
                bln =false;
                throw SQLex;
            }
            catch (System.Exception Ex)
            {
                bln =false;
                throw Ex;
            }

            return bln;
        }
        
        /// <summary>Creates a new row in the database</summary>
        /// <param name="vdrPortalPayHoliday" type="dstPortalPayHoliday.tblPortalPayHolidayRow">
        /// The 'Row' object holding all the column values to insert, this row should have been made by the client business object
        /// </param>
        /// <param name="rintPKRowJustInserted" type="ref int">
        /// Passed by reference variable, on successful insert, the primary key of the new row will be returned
        /// On a failure, this variable should not be expected to be set
        /// </param>
        /// <returns>
        /// Boolean value indicating if the database insert was successful
        /// Returns 'True' if the insert succeeded, on a failure an exception is thrown
        /// </returns>
        /// <exception type="System.Data.SqlClient.SqlException">
        /// If there was a problem getting a connection to the database 
        /// or executing the 'spInsertPortalPayHoliday' stored procedure
        /// </exception>
        public bool InsertRow(dstPortalPayHoliday.tblPortalPayHolidayRow vdrPortalPayHoliday, ref int rintPKRowJustInserted)
        {

            // This method saves all columns in the business object dstPortalPayHoliday.tblPortalPayHolidayRow to the database
            bool bln = true;
            // The new key comes from ExecuteScalar, so spInsertPortalPayHoliday must return it as
            // the first column of its first result row. Any row the procedure selects before that
            // would be read in its place.
            clsDALPortalPayHolidayParameter myParameter = new clsDALPortalPayHolidayParameter();
            string strProcName = "";
            string strConn = "";
            
            try
            {
                clsConnection myConnection = new clsConnection();
                bln = myConnection.GetConnectionString(ref strConn);
                SqlConnection cnn = new SqlConnection(strConn);
                SqlCommand cmd = new SqlCommand();

                cmd.CommandType = CommandType.StoredProcedure;
                strProcName = "spInsertPortalPayHoliday";
                cmd.CommandText = strProcName;

                // SetParameter decides which values go into the command for an Insert. The
                // parameters it adds must line up with those spInsertPortalPayHoliday declares, or
                // SQL Server rejects the call.
                myParameter.SetParameter(ref cmd, vdrPortalPayHoliday, clsEnum.enmSQLOperation.Insert);
                // The (int) cast below unboxes, so the first column of the first row that
                // spInsertPortalPayHoliday returns must be an SQL int. SCOPE_IDENTITY() arrives as
                // decimal and a bigint arrives as long, and either one throws InvalidCastException
                // even for a value such as 42. No result row gives null and a
                // NullReferenceException. The row may already be inserted when the cast throws,
                // and rintPKRowJustInserted then keeps its previous value.
                cmd.Connection = cnn;
                // Open the connection
                try
                {
                cnn.Open();
                // Execute the command and read the new primary key
                rintPKRowJustInserted = (int)cmd.ExecuteScalar();
                }
                finally
                {
                    // Clean Up
                    cnn.Close();
                }
            }
            catch (System.Data.SqlClient.SqlException SQLex)
            {
                bln = false;
                throw SQLex;
            }
            catch (System.Exception Ex)
            {
                bln = false;
                throw Ex;
            }

            return bln;
        }
	    /// <summary>Creates a new row in the database using an existing transaction and connection, 
	    /// typically you would use this in calling functions that process subtables of data associated 
	    /// with the row being inserted here
	    /// </summary>
	    /// <param name="vdrPortalPayHoliday" type="dstPortalPayHoliday.tblPortalPayHolidayRow">
	    /// The 'Row' object holding all the column values to insert, this row should have been made by the client business object
	    /// </param>
	    /// <param name="rintPKRowJustInserted" type="ref int">
	    /// Passed by reference variable, on successful insert, the primary key of the new row will be returned
	    /// On a failure, this variable should not be expected to be set
	    /// </param>
	    /// <param name="rcnn" type="System.Data.SqlClient.SqlConnection">
	    /// The active connection to use, this connection must already be allocated.
	    /// </param>
	    /// <param name="rtrn" type="System.Data.SqlClient.SqlTransaction">
	    /// The active transaction against the database table, this transaction must already be allocated.
	    /// </param>
        /// <returns>
        /// Boolean value indicating if the database insert was successful
        /// Returns 'True' if the insert succeeded, on a failure an exception is thrown
        /// </returns>
        /// <exception type="System.Data.SqlClient.SqlException">
        /// If there was a problem executing the 'spInsertPortalPayHoliday' stored procedure
        /// </exception>
        public bool InsertRow(dstPortalPayHoliday.tblPortalPayHolidayRow vdrPortalPayHoliday, ref int rintPKRowJustInserted, ref SqlConnection rcnn, ref SqlTransaction rtrn)
        {

            // This method saves all columns in the business object dstPortalPayHoliday.tblPortalPayHolidayRow to the database
            bool bln = true;
            // Intended for inserts that share one transaction with related rows. The key handed
            // back refers to a stored row only if the caller later commits; after a rollback it
            // names nothing.
            clsDALPortalPayHolidayParameter myParameter = new clsDALPortalPayHolidayParameter();
            string strProcName = "";
            
            try
            {
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strProcName = "spInsertPortalPayHoliday";
                cmd.CommandText = strProcName;

                myParameter.SetParameter(ref cmd, vdrPortalPayHoliday, clsEnum.enmSQLOperation.Insert);
                // The caller's connection and transaction are used as they are. This method
                // neither opens, commits, rolls back nor closes them, so rcnn must already be open
                // and any rollback after an exception is the caller's job. SqlClient refuses to
                // run a command on a connection with a pending local transaction unless
                // Transaction names that transaction, so rtrn must belong to rcnn.
                cmd.Connection = rcnn;
                // Set the transaction on the command
                cmd.Transaction = rtrn;
                // Execute the command and read the new primary key
                rintPKRowJustInserted = (int)cmd.ExecuteScalar();
            }
            catch (System.Data.SqlClient.SqlException SQLex)
            {
                bln = false;
                throw SQLex;
            }
            catch (System.Exception Ex)
            {
                bln = false;
                throw Ex;
            }
            return bln;
        }
        
        /// <summary>Updates all 'editable' columns in an existing row in the database</summary>
        /// <param name="vdrPortalPayHoliday">
        /// The 'Row' object holding all the column values to update, this row should have been made by 
        /// the client business object
        /// </param>
        /// <returns>
        /// Boolean indicating whether the update was successful or not.
        /// Returns 'True' if the update succeeded
        /// Returns 'False' if no row was updated
        /// </returns>
        /// <exception type="System.Data.SqlClient.SqlException">
        /// If there was a problem getting a connection to the database 
        /// or executing the 'spUpdatePortalPayHoliday' stored procedure
        /// </exception>
        public bool UpdateRow (dstPortalPayHoliday.tblPortalPayHolidayRow vdrPortalPayHoliday)
        {
            // This method updates a record in the database with the
            // information in the passed businessobject row
            bool bln = true;
            // Returns false when the procedure reports no row changed, for example when the row's
            // key matches nothing. That case throws nothing.
            string strProcName = "";
            string strConn = "";
            int intRow = 0;
            clsDALPortalPayHolidayParameter myParameter = new clsDALPortalPayHolidayParameter();

            try
            {
                clsConnection myConnection = new clsConnection();
                bln = myConnection.GetConnectionString(ref strConn);
                SqlConnection cnn = new SqlConnection(strConn);
                SqlCommand cmd = new SqlCommand();

                cmd.CommandType = CommandType.StoredProcedure;
                strProcName = "spUpdatePortalPayHoliday";
                cmd.CommandText = strProcName;

                // Update tells SetParameter to build the parameter set for
                // spUpdatePortalPayHoliday, and that set must stay in step with the procedure's
                // declaration.
                myParameter.SetParameter(ref cmd, vdrPortalPayHoliday, clsEnum.enmSQLOperation.Update);
                cmd.Connection = cnn;
                // Open the connection
                try
                {
                cnn.Open();
                // Execute the command
                intRow = cmd.ExecuteNonQuery();
                // As with the deletes, a procedure running with NOCOUNT ON returns -1 here, which
                // is read as a successful update.
                if (intRow == 0)
                {
                    // problem with update
                    bln = false; // nothing has been updated
                }
                }
                finally
                {
                    // Clean Up
                    cnn.Close();
                }
            }
            catch (System.Data.SqlClient.SqlException SQLex)
            {
                bln = false;
                throw SQLex;
            }
            catch (System.Exception Ex)
            {
                bln = false;
                throw Ex;
            }

            return bln;
        }
	    /// <summary>Updates all 'editable' columns in an existing row in the database using an existing transaction and connection</summary>
	    /// <param name="vdrPortalPayHoliday">
	    /// The 'Row' object holding all the column values to update, this row should have been made by 
	    /// the client business object.
	    /// </param>
	    /// <param name="rcnn" type="System.Data.SqlClient.SqlConnection">
	    /// The active connection to use, this connection must already be allocated.
	    /// </param>
	    /// <param name="rtrn" type="System.Data.SqlClient.SqlTransaction">
	    /// The active transaction against the database table, this transaction must already be allocated.
	    /// </param>
        /// <returns>
        /// Boolean indicating whether the update was successful or not.
        /// Returns 'True' if the update succeeded
        /// Returns 'False' if no row was updated
        /// </returns>
        /// <exception type="System.Data.SqlClient.SqlException">
        /// If there was a problem executing the 'spUpdatePortalPayHoliday' stored procedure
        /// </exception>
        public bool UpdateRow(dstPortalPayHoliday.tblPortalPayHolidayRow vdrPortalPayHoliday, ref SqlConnection rcnn, ref SqlTransaction rtrn)
        {

            // This method updates a record in the database with the
            // information in the passed businessobject row
            bool bln = true;
            string strProcName = "";
            int intRow = 0;
            clsDALPortalPayHolidayParameter myParameter = new clsDALPortalPayHolidayParameter();
        
            try
            {
                SqlCommand cmd = new SqlCommand();

                cmd.CommandType = CommandType.StoredProcedure;
                strProcName = "spUpdatePortalPayHoliday";
                cmd.CommandText = strProcName;

                myParameter.SetParameter(ref cmd, vdrPortalPayHoliday, clsEnum.enmSQLOperation.Update);
                // The same rules apply as for the transactional insert: rcnn must be open and rtrn
                // must be its pending transaction. A false result rolls nothing back, so the
                // caller decides whether an update that matched no row should abort the whole
                // transaction.
                cmd.Connection = rcnn;
                // Set the transaction on the command
                cmd.Transaction = rtrn;
                // Execute the command
                intRow = cmd.ExecuteNonQuery();
                if (intRow == 0)
                {
                    // problem with update
                    bln=false; // nothing has been updated
                }
            }
            catch(SqlException)
            {
                // throw; rethrows the same exception with its original stack trace.
                bln = false;
                throw;
            }
            catch(Exception)
            {
                bln = false;
                throw;
            }
            return bln;
        }
        
	    /// <summary>When a foreign key value is changed, or a queried lookup is required we typically use this method to return the matching rows from the database table</summary>
	    /// <param name="vintFK" type="int">The foreign key value to match against</param>
	    /// <param name="rdtPortalPayHoliday" type="ref dstPortalPayHoliday.tblPortalPayHolidayDataTable">
	    /// Passed by REF, when the method returns, 
	    /// if the method call succeeded, then this datatable may be populated with the records returned from the database
	    /// </param>
        /// <returns>
        /// Boolean indicating whether any data was selected from the database (even if the answer's no)
        /// Returns 'True' if a record(s) was fetched from the database and is returned in the reference datatable parameter
        /// Returns 'False' if no records were fetched from the database and therefore the reference datatable parameter is empty
        /// </returns>
        /// <exception type="System.Data.SqlClient.SqlException">
        /// If there was a problem getting a connection to the database 
        /// or executing the 'spSelectByFKForPortalPayHolidayByPay' stored procedure
        /// </exception>
        public bool SelectByFKPay(Int32 vintFK, ref dstPortalPayHoliday.tblPortalPayHolidayDataTable rdtPortalPayHoliday)
        {
            // This method selects multiple records from the database
            // according to the criteria you setup in the 'select all' stored procedure
            // The stored procedure can search on criteria or bring everything back (not recommended)
            bool bln = true;
            // Loads the rows linked to vintFK through spSelectByFKForPortalPayHolidayByPay. @lngFK
            // is sent as Int, so the key must fit Int32 whatever its name suggests.
            string strProcName = "";
            string strConn = "";

            try
            {
                clsConnection myConnection = new clsConnection();
                bln = myConnection.GetConnectionString(ref strConn);
                SqlConnection cnn = new SqlConnection(strConn);
                SqlCommand cmd = new SqlCommand();

                cmd.CommandType = CommandType.StoredProcedure;
                strProcName = "spSelectByFKForPortalPayHolidayByPay";
                cmd.CommandText = strProcName;
                // Parameters
                cmd.Parameters.Add("@lngFK", SqlDbType.Int).Value=vintFK;
                // Associate the connection with this command
                cmd.Connection = cnn;
                // Open the connection
                try
                {
                cnn.Open();
                // Fill the datatable
                rdtPortalPayHoliday.Load(cmd.ExecuteReader());
                if (rdtPortalPayHoliday.Rows.Count == 0)
                {
                    bln = false; // No records found
                }
                }
                finally
                {
                    // Clean Up
                    cnn.Close();
                }
            }
            catch (System.Data.SqlClient.SqlException SQLex)
            {
                bln = false;
                throw SQLex;
            }
            catch (System.Exception Ex)
            {
                bln = false;
                throw Ex;
            }

            return bln;
        }
        
        /// <summary>
        /// Selects all rows for a given field from the database
        /// </summary>
        /// <param name="vintWFK" type="int">
        /// Warehouse Field Value to match against
        /// </param>
        /// <param name="rdtPortalPayHoliday" type="ref dstPortalPayHoliday.tblPortalPayHolidayDataTable">
        /// Passed by REF, when the method returns, 
        /// if the method call succeeded, then this datatable will be populated with all the records returned from the database, 
        /// else this datatable may not have any rows in it
        /// </param>
        /// <returns>
        /// Boolean indicating whether any data was selected from the database (even if the answer's no)
        /// Returns 'True' if a record(s) was fetched from the database and is returned in the reference datatable parameter
        /// Returns 'False' if no records were fetched from the database and therefore the reference datatable parameter is empty
        /// </returns>
        /// <exception type="System.Data.SqlClient.SqlException">
        /// If there was a problem getting a connection to the database 
        /// or executing the 'spSelectByWFKForPortalPayHolidayByPortalPay' stored procedure
        /// </exception>
        public bool SelectByWFKPay(Int32 vintWFK, ref dstPortalPayHoliday.tblPortalPayHolidayDataTable rdtPortalPayHoliday)
        {
            // This method selects multiple records from the database
            // according to the criteria you setup in the 'select all' stored procedure
            // The stored procedure can search on criteria or bring everything back (not recommended)
            bool bln = true;
            // Works like SelectByFKPay but matches vintWFK through
            // spSelectByWFKForPortalPayHolidayByPortalPay, also sent as Int.
            string strProcName = "";
            string strConn = "";

            try
            {
                clsConnection myConnection = new clsConnection();
                bln = myConnection.GetConnectionString(ref strConn);
                SqlConnection cnn = new SqlConnection(strConn);
                SqlCommand cmd = new SqlCommand();

                cmd.CommandType = CommandType.StoredProcedure;
                strProcName = "spSelectByWFKForPortalPayHolidayByPortalPay";
                cmd.CommandText = strProcName;
                // Parameters
                cmd.Parameters.Add("@lngWFK", SqlDbType.Int).Value=vintWFK;
                // Associate the connection with this command
                cmd.Connection = cnn;
                // Open the connection
                try
                {
                cnn.Open();
                // Fill the datatable
                rdtPortalPayHoliday.Load(cmd.ExecuteReader());
                // Rows already in the caller's table count here, as in SelectRow.
                if (rdtPortalPayHoliday.Rows.Count == 0)
                {
                    bln = false; // No records found
                }
                }
                finally
                {
                    // Clean Up
                    cnn.Close();
                }
            }
            catch (System.Data.SqlClient.SqlException SQLex)
            {
                bln = false;
                throw SQLex;
            }
            catch (System.Exception Ex)
            {
                bln = false;
                throw Ex;
            }

            return bln;
        }

	    /// <summary>
	    /// Delete a bunch of rows from the database typically when a foreign key value is changed
	    /// </summary>
	    /// <param name="vintFK" type="int">
	    /// Foreign Key of the rows to delete
	    /// </param>
        /// <returns>
        /// Boolean indicating whether any rows were deleted, 
        /// returns 'False' if no row matched the foreign key
        /// </returns>
        /// <exception type="System.Data.SqlClient.SqlException">
        /// If there was a problem getting a connection to the database 
        /// or executing the 'spDeleteByFKForPortalPayHolidayByPay' stored procedure
        /// </exception>
        public bool DeleteByFKPay(Int32 vintFK)
        {
            // This method deletes a bunch of records from the database
            bool bln = true;
            // Removes every row linked to vintFK in one call. The count may be any number, and
            // only zero gives false.
            string strProcName = "";
            string strConn = "";
            int intRow = 0;
        
            try
            {
                clsConnection myConnection = new clsConnection();
                bln = myConnection.GetConnectionString(ref strConn);
                SqlConnection cnn = new SqlConnection(strConn);
                SqlCommand cmd = new SqlCommand();

                cmd.CommandType = CommandType.StoredProcedure;
                strProcName = "spDeleteByFKForPortalPayHolidayByPay";
                cmd.CommandText = strProcName;
                // Parameters
                cmd.Parameters.Add("@lngFK", SqlDbType.Int).Value=vintFK;
                // Associate the connection with this command
                cmd.Connection = cnn;
                // Open the connection
                try
                {
                cnn.Open();
                // Execute the command
                intRow = cmd.ExecuteNonQuery();
                if (intRow == 0)
                {
                    bln = false;
                }
                }
                finally
                {
                    // clean up
                    cnn.Close();
                }
            }
            catch (System.Data.SqlClient.SqlException SQLex)
            {
                bln =false;
                throw SQLex;
            }
            catch (System.Exception Ex)
            {
                bln =false;
                throw Ex;
            }
        
            return bln;
        }
    }
}
