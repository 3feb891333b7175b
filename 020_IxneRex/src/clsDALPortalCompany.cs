using System;
using System.Data;
using System.Data.SqlClient;
using IxneRex.Datasets.Standard;

namespace IxneRex
{
    /// <summary>
    /// Portal Company - Data Access methods for the 'tblPortalCompany' table
    /// </summary>
    public class clsDALPortalCompany
    {

        /// <summary>
        /// Fetches a single record from the database which matches on a 1-field primary key
        /// </summary>
        /// <param name="vlngWPK" type="long">
        /// Primary Key to match against
        /// </param>
        /// <param name="rdtPortalCompany" type="ref dstPortalCompany.tblPortalCompanyDataTable">
        /// Passed by REF, when the method returns, 
        /// if the method call succeeded, then this datatable will be populated with the record returned from the database, 
        /// else this datatable may not have any rows in it
        /// </param>
        /// <returns>
        /// Boolean indicating whether any data was selected from the database (even if the answer's no)
        /// Returns 'True' if the record was fetched from the database and is returned in the reference datatable parameter
        /// Returns 'False' if the record was not fetched from the database and therefore the reference datatable parameter does not 
        /// contain a record, the calling object/function must check for this
        /// </returns>
        /// <exception type="System.Data.SqlClient.SqlException">
        /// If there was a problem getting a connection to the database 
        /// or executing the 'spSelect1PortalCompany' stored procedure
        /// </exception>
        public bool SelectRow(Int64 vlngWPK, ref dstPortalCompany.tblPortalCompanyDataTable rdtPortalCompany)
        {
            // This method selects a single record from the database
            bool bln = true;
            // Returns false without an exception when no company matches. Database and load
            // failures leave by exception instead of as a false result.
            string strProcName = "";
            string strConn = "";

            try
            {
                clsConnection myConnection = new clsConnection();
                bln = myConnection.GetConnectionString(ref strConn);
                using (SqlConnection cnn = new SqlConnection(strConn))
                {
                SqlCommand cmd = new SqlCommand();

                cmd.CommandType = CommandType.StoredProcedure;
                strProcName = "spSelect1PortalCompany";
                // @lngWPK is sent as BigInt so the full Int64 key reaches the server. A procedure
                // declaring it as int would fail on keys above 2147483647 with an overflow error
                // rather than returning false.
                cmd.CommandText = strProcName;
                // Parameters
                // @lngWPK
                cmd.Parameters.Add("@lngWPK", SqlDbType.BigInt).Value = vlngWPK;
                // Associate the connection with this command
                cmd.Connection = cnn;
                // Open the connection
                cnn.Open();
                // Fill the datatable
                rdtPortalCompany.Load(cmd.ExecuteReader());
                // Load appends to the caller's table, and with a primary key it merges a row whose
                // key is already present. Rows kept from an earlier call count here, so pass an
                // empty table if the result is meant to say whether this key was found.
                if (rdtPortalCompany.Rows.Count == 0)
                {
                    bln = false; // No records found! 
                }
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
        /// Fetches a collection of records from the database
        /// </summary>
        /// <param name="rdtPortalCompany" type="ref dstPortalCompany.tblPortalCompanyDataTable">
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
        /// or executing the 'spSelectAllPortalCompany' stored procedure
        /// </exception>
        public bool SelectRows(ref dstPortalCompany.tblPortalCompanyDataTable rdtPortalCompany)
        {
            // This method selects multiple records from the database
            // according to the criteria you setup in the 'select all' stored procedure
            // The stored procedure can search on criteria or bring everything back (not recommended)
            bool bln = true;
            // Loads whatever spSelectAllPortalCompany returns, passing no criteria. False means
            // the procedure returned nothing and the caller's table was also empty.
            string strProcName = "";
            string strConn = "";

            try
            {
                clsConnection myConnection = new clsConnection();
                bln = myConnection.GetConnectionString(ref strConn);
                using (SqlConnection cnn = new SqlConnection(strConn))
                {
                SqlCommand cmd = new SqlCommand();

                cmd.CommandType = CommandType.StoredProcedure;
                strProcName = "spSelectAllPortalCompany";
                cmd.CommandText = strProcName;
                // Associate the connection with this command
                cmd.Connection = cnn;
                // Open the connection
                cnn.Open();
                // Fill the datatable
                rdtPortalCompany.Load(cmd.ExecuteReader());
                // Rows the table held before the load count, so a reused table gives true even for
                // an empty result.
                if (rdtPortalCompany.Rows.Count == 0)
                {
                    bln = false; // No records found
                }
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
	    /// Deletes a record from the database by the 1-field primary key
	    /// </summary>
        /// <param name="vlngWPK" type="long">
        /// Primary Key of the row to delete, the row must exist in the database,
        /// to state that we expect to succeed in deleting it
        /// </param>
        /// <returns>
        /// Boolean indicating whether the record was successfully deleted
        /// </returns>
        /// <exception type="System.Data.SqlClient.SqlException">
        /// If there was a problem getting a connection to the database 
        /// or executing the 'spDelete1PortalCompany' stored procedure
        /// </exception>
        public bool DeleteRow(Int64 vlngWPK)
        {
            // This method deletes a single record from the database
            bool bln = true;
            // Deletes by the Int64 key sent as BigInt. A key that matches nothing gives false, not
            // an exception.
            string strProcName = "";
            string strConn = "";
            int intRow = 0;
        
            try
            {
                clsConnection myConnection = new clsConnection();
                bln = myConnection.GetConnectionString(ref strConn);
                // get connection string, execute delete
                using (SqlConnection cnn = new SqlConnection(strConn))
                {
                SqlCommand cmd = new SqlCommand();

                cmd.CommandType = CommandType.StoredProcedure;
                strProcName = "spDelete1PortalCompany";
                cmd.CommandText = strProcName;
                // Parameters
                cmd.Parameters.Add("@lngWPK", SqlDbType.BigInt).Value = vlngWPK;
                // Assocaite the connection with this command
                cmd.Connection = cnn;
                // Open the connection
                cnn.Open();
                // Execute the command
                intRow = cmd.ExecuteNonQuery();
                // The count is what the procedure reports, trigger rows included. Under NOCOUNT ON
                // it is -1, which this test treats as a successful delete.
                if (intRow == 0)
                {
                    bln = false; // No records has been deleted
                }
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

        /// <summary>
        /// Deletes all rows from the database
        /// </summary>
        /// <returns>
        /// Boolean indicating whether any rows were deleted. 
        /// Returns 'False' if there were no rows in the database table to delete (the table is empty)
        /// </returns>
        /// <exception type="System.Data.SqlClient.SqlException">
        /// If there was a problem getting a connection to the database 
        /// or executing the 'spDeleteAllPortalCompany' stored procedure
        /// </exception>
        public bool DeleteRows()
        {
            // This method deletes all records in table from the database
            bool bln = true;
            // Removes every company row that spDeleteAllPortalCompany deletes, without a key.
            // False only when it reports zero, as on a table that is already empty.
            string strProcName = "";
            string strConn = "";
            int intRow = 0;
        
            try
            {
                // A new connection is built for each call from the string supplied here. None is
                // shared with the overloads that take a caller's connection.
                clsConnection myConnection = new clsConnection();
                bln = myConnection.GetConnectionString(ref strConn);
                // get connection string, execute delete
                using (SqlConnection cnn = new SqlConnection(strConn))
                {
                SqlCommand cmd = new SqlCommand();

                cmd.CommandType = CommandType.StoredProcedure;
                strProcName = "spDeleteAllPortalCompany";
                cmd.CommandText = strProcName;
                // Assocaite the connection with this command
                cmd.Connection = cnn;
                // Open the connection
                cnn.Open();
                // Execute the command
                intRow = cmd.ExecuteNonQuery();
                if (intRow == 0)
                {
                    bln = false; // No records have been deleted
                }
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
        
        /// <summary>
        /// Creates a new row in the database
        /// </summary>
        /// <param name="vdrPortalCompany" type="dstPortalCompany.tblPortalCompanyRow">
        /// The 'Row' object holding all the column values to insert, this row should have been made by the client business object
        /// </param>
        /// <param name="rlngWPKRowJustInserted" type="ref long">
        /// Passed by reference variable, on successful insert, the primary key of the new row will be returned
        /// On a failure, this variable should not be expected to be set
        /// </param>
        /// <returns>
        /// Boolean value indicating if the database insert was successful
        /// Returns 'True' if the insert succeeded, on a failure an exception is thrown
        /// </returns>
        /// <exception type="System.Data.SqlClient.SqlException">
        /// If there was a problem getting a connection to the database 
        /// or executing the 'spInsertPortalCompany' stored procedure
        /// </exception>
        public bool InsertRow(dstPortalCompany.tblPortalCompanyRow vdrPortalCompany, ref Int64 rlngWPKRowJustInserted)
        {

            // This method saves all columns in the business object dstPortalCompany.tblPortalCompanyRow to the database
            bool bln = true;
            // The new key is read with ExecuteScalar from the first column of the first row
            // spInsertPortalCompany returns. Any row the procedure selects earlier would be read
            // in its place.
            clsDALPortalCompanyParameter myParameter = new clsDALPortalCompanyParameter();
            string strProcName = "";
            string strConn = "";
            
            try
            {
                clsConnection myConnection = new clsConnection();
                bln = myConnection.GetConnectionString(ref strConn);
                using (SqlConnection cnn = new SqlConnection(strConn))
                {
                SqlCommand cmd = new SqlCommand();

                cmd.CommandType = CommandType.StoredProcedure;
                strProcName = "spInsertPortalCompany";
                cmd.CommandText = strProcName;

                // SetParameter chooses the Insert parameter set from the row. It must match what
                // spInsertPortalCompany declares, or SQL Server rejects the call.
                myParameter.SetParameter(ref cmd, vdrPortalCompany, clsEnum.enmSQLOperation.Insert);
                // The (long) cast below unboxes, so the scalar from spInsertPortalCompany must be
                // an SQL bigint. An int key arrives as Int32 and throws InvalidCastException even
                // for a value such as 42 that fits a long. SCOPE_IDENTITY() arrives as decimal and
                // throws likewise, and no result row gives null and a NullReferenceException. The
                // row may already be inserted when the cast throws, and rlngWPKRowJustInserted
                // then keeps its old value.
                cmd.Connection = cnn;
                // Open the connection
                cnn.Open();
                // Execute the command and read the new primary key
                rlngWPKRowJustInserted = (long)cmd.ExecuteScalar();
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
        /// Creates a new row in the database using an existing transaction and connection, 
        /// typically you would use this in calling functions that process subtables of data associated 
        /// with the row being inserted here
        /// </summary>
        /// <param name="vdrPortalCompany" type="dstPortalCompany.tblPortalCompanyRow">
        /// The 'Row' object holding all the column values to insert, this row should have been made by the client business object
        /// </param>
        /// <param name="rlngWPKRowJustInserted" type="ref long">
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
        /// If there was a problem executing the 'spInsertPortalCompany' stored procedure
        /// </exception>
        public bool InsertRow(dstPortalCompany.tblPortalCompanyRow vdrPortalCompany, ref Int64 rlngWPKRowJustInserted, ref SqlConnection rcnn, ref SqlTransaction rtrn)
        {

            // This method saves all columns in the business object dstPortalCompany.tblPortalCompanyRow to the database
            bool bln = true;
            // For inserting a company and its related rows under one transaction. The returned key
            // names a stored company only if the caller later commits; after a rollback it refers
            // to no row.
            clsDALPortalCompanyParameter myParameter = new clsDALPortalCompanyParameter();
            string strProcName = "";
            
            try
            {
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strProcName = "spInsertPortalCompany";
                cmd.CommandText = strProcName;

                myParameter.SetParameter(ref cmd, vdrPortalCompany, clsEnum.enmSQLOperation.Insert);
                // This uses the caller's connection and transaction without opening, committing,
                // rolling back or closing them, so rcnn must already be open. SqlClient refuses a
                // command on a connection with a pending local transaction unless Transaction
                // names that transaction, so rtrn must belong to rcnn. The same bigint rule for
                // the returned key applies here as in the other InsertRow.
                cmd.Connection = rcnn;
                // Set the transaction on the command
                cmd.Transaction = rtrn;
                // Execute the command and read the new primary key
                rlngWPKRowJustInserted = (long)cmd.ExecuteScalar();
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
        /// Updates all 'editable' columns in an existing row in the database
        /// </summary>
        /// <param name="vdrPortalCompany">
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
        /// or executing the 'spUpdatePortalCompany' stored procedure
        /// </exception>
        public bool UpdateRow (dstPortalCompany.tblPortalCompanyRow vdrPortalCompany)
        {
            // This method updates a record in the database with the
            // information in the passed businessobject row
            bool bln = true;
            // Returns false when the procedure reports no row changed, for example when the row's
            // key matches no company. That case raises no exception.
            string strProcName = "";
            string strConn = "";
            int intRow = 0;
            clsDALPortalCompanyParameter myParameter = new clsDALPortalCompanyParameter();

            try
            {
                clsConnection myConnection = new clsConnection();
                bln = myConnection.GetConnectionString(ref strConn);
                using (SqlConnection cnn = new SqlConnection(strConn))
                {
                SqlCommand cmd = new SqlCommand();

                cmd.CommandType = CommandType.StoredProcedure;
                strProcName = "spUpdatePortalCompany";
                cmd.CommandText = strProcName;

                // Update selects the parameter set SetParameter builds for spUpdatePortalCompany,
                // which must match the procedure's declaration.
                myParameter.SetParameter(ref cmd, vdrPortalCompany, clsEnum.enmSQLOperation.Update);
                cmd.Connection = cnn;
                // Open the connection
                cnn.Open();
                // Execute the command
                intRow = cmd.ExecuteNonQuery();
                // A procedure running with NOCOUNT ON returns -1 here, which counts as an update
                // that succeeded.
                if (intRow == 0)
                {
                    // problem with update
                    bln = false; // nothing has been updated
                }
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
        /// Updates all 'editable' columns in an existing row in the database using an existing transaction and connection
        /// </summary>
        /// <param name="vdrPortalCompany">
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
        /// If there was a problem executing the 'spUpdatePortalCompany' stored procedure
        /// </exception>
        public bool UpdateRow(dstPortalCompany.tblPortalCompanyRow vdrPortalCompany, ref SqlConnection rcnn, ref SqlTransaction rtrn)
        {

            // This method updates a record in the database with the
            // information in the passed businessobject row
            bool bln = true;
            // Intended for updates that share one caller-owned transaction with other changes.
            // Nothing here opens, commits or closes anything.
            string strProcName = "";
            int intRow = 0;
            clsDALPortalCompanyParameter myParameter = new clsDALPortalCompanyParameter();
        
            try
            {
                SqlCommand cmd = new SqlCommand();

                cmd.CommandType = CommandType.StoredProcedure;
                strProcName = "spUpdatePortalCompany";
                cmd.CommandText = strProcName;

                myParameter.SetParameter(ref cmd, vdrPortalCompany, clsEnum.enmSQLOperation.Update);
                // The same connection and transaction rules apply as for the transactional insert.
                // A false result rolls nothing back, so the caller must decide whether an update
                // that matched no company should abort the transaction.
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
        

        /// <summary>
        /// When a foreign key value is changed, or a queried lookup is required we typically use this method to return the matching rows from the database table
        /// </summary>
	    /// <param name="vintFK" type="int">The foreign key value to match against</param>
	    /// <param name="rdtPortalCompany" type="ref dstPortalCompany.tblPortalCompanyDataTable">
	    /// Passed by REF, when the method returns, 
	    /// if the method call succeeded, then this datatable will be populated with the records returned from the database
	    /// </param>
        /// <returns>
        /// Boolean indicating whether any data was selected from the database (even if the answer's no)
        /// Returns 'True' if a record(s) was fetched from the database and is returned in the reference datatable parameter
        /// Returns 'False' if no records were fetched from the database and therefore the reference datatable parameter is empty
        /// </returns>
        /// <exception type="System.Data.SqlClient.SqlException">
        /// If there was a problem getting a connection to the database 
        /// or executing the 'spSelectByFKForPortalCompanyByTaxDistrict' stored procedure
        /// </exception>
        public bool SelectByFK(int vintFK, ref dstPortalCompany.tblPortalCompanyDataTable rdtPortalCompany)
        {
            // This method selects multiple records from the database
            // according to the criteria you setup in the 'select all' stored procedure
            // The stored procedure can search on criteria or bring everything back (not recommended)
            bool bln = true;
            // Matches vintFK through spSelectByFKForPortalCompanyByTaxDistrict. @lngFK is sent as
            // Int, so the key must fit Int32.
            string strProcName = "";
            string strConn = "";

            try
            {
                clsConnection myConnection = new clsConnection();
                bln = myConnection.GetConnectionString(ref strConn);
                using (SqlConnection cnn = new SqlConnection(strConn))
                {
                SqlCommand cmd = new SqlCommand();

                cmd.CommandType = CommandType.StoredProcedure;
                // This is the same link that DeleteByFKTaxDistrict deletes by.
                strProcName = "spSelectByFKForPortalCompanyByTaxDistrict";
                cmd.CommandText = strProcName;
                // Parameters
                cmd.Parameters.Add("@lngFK", SqlDbType.Int).Value=vintFK;
                // Associate the connection with this command
                cmd.Connection = cnn;
                // Open the connection
                cnn.Open();
                // Fill the datatable
                rdtPortalCompany.Load(cmd.ExecuteReader());
                // Rows already in the caller's table count toward this result.
                if (rdtPortalCompany.Rows.Count == 0)
                {
                    bln = false; // No records found
                }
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
        /// <param name="vintFK" type="int">
        /// Foreign key value to match against
        /// </param>
        /// <param name="rdtPortalCompany" type="ref dstPortalCompany.tblPortalCompanyDataTable">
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
        /// or executing the 'spSelectByFKForPortalCompanyByTaxDistrict' stored procedure
        /// </exception>
        public bool SelectByFKTaxDistrict(int vintFK, ref dstPortalCompany.tblPortalCompanyDataTable rdtPortalCompany)
        {
            // This method selects multiple records from the database
            // according to the criteria you setup in the 'select all' stored procedure
            // The stored procedure can search on criteria or bring everything back (not recommended)
            bool bln = true;
            // vintFK is sent as Int under @lngFK, so the key must fit Int32.
            string strProcName = "";
            string strConn = "";

            try
            {
                clsConnection myConnection = new clsConnection();
                bln = myConnection.GetConnectionString(ref strConn);
                using (SqlConnection cnn = new SqlConnection(strConn))
                {
                SqlCommand cmd = new SqlCommand();

                cmd.CommandType = CommandType.StoredProcedure;
                // The procedure run here is spSelectByFKForPortalCompanyByTaxDistrict, so
                // vintFK is matched by that procedure. It is the same TaxDistrict lookup procedure
                // SelectByFK calls.
                strProcName = "spSelectByFKForPortalCompanyByTaxDistrict";
                cmd.CommandText = strProcName;
                // Parameters
                cmd.Parameters.Add("@lngFK", SqlDbType.Int).Value=vintFK;
                // Associate the connection with this command
                cmd.Connection = cnn;
                // Open the connection
                cnn.Open();
                // Fill the datatable
                rdtPortalCompany.Load(cmd.ExecuteReader());
                // Rows already in the caller's table count toward this result.
                if (rdtPortalCompany.Rows.Count == 0)
                {
                    bln = false; // No records found
                }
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
        /// <param name="vlngWFK" type="long">
        /// Warehouse Field Value to match against
        /// </param>
        /// <param name="rdtPortalCompany" type="ref dstPortalCompany.tblPortalCompanyDataTable">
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
        /// or executing the 'spSelectByWFKForPortalCompanyByPortalRegistration' stored procedure
        /// </exception>
        public bool SelectByWFKAEPensionSchemeType(Int64 vlngWFK, ref dstPortalCompany.tblPortalCompanyDataTable rdtPortalCompany)
        {
            // This method selects multiple records from the database
            // according to the criteria you setup in the 'select all' stored procedure
            // The stored procedure can search on criteria or bring everything back (not recommended)
            bool bln = true;
            // vlngWFK is the only Int64 lookup key among these select methods apart from the
            // registration one. It is sent as BigInt so values above 2147483647 reach the
            // procedure intact.
            string strProcName = "";
            string strConn = "";

            try
            {
                clsConnection myConnection = new clsConnection();
                bln = myConnection.GetConnectionString(ref strConn);
                using (SqlConnection cnn = new SqlConnection(strConn))
                {
                SqlCommand cmd = new SqlCommand();

                cmd.CommandType = CommandType.StoredProcedure;
                // This method calls spSelectByWFKForPortalCompanyByPortalRegistration, so vlngWFK
                // is matched as a portal registration value and sent as BigInt.
                strProcName = "spSelectByWFKForPortalCompanyByPortalRegistration";
                cmd.CommandText = strProcName;
                // Parameters
                cmd.Parameters.Add("@lngWFK", SqlDbType.BigInt).Value=vlngWFK;
                // Associate the connection with this command
                cmd.Connection = cnn;
                // Open the connection
                cnn.Open();
                // Fill the datatable
                rdtPortalCompany.Load(cmd.ExecuteReader());
                // Rows already in the caller's table count toward this result.
                if (rdtPortalCompany.Rows.Count == 0)
                {
                    bln = false; // No records found
                }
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
        /// or executing the 'spDeleteByFKForPortalCompanyByTaxDistrict' stored procedure
        /// </exception>
        public bool DeleteByFKTaxDistrict(int vintFK)
        {
            // This method deletes a bunch of records from the database
            bool bln = true;
            // Removes every company linked to vintFK through
            // spDeleteByFKForPortalCompanyByTaxDistrict in one call. Any count above zero gives
            // true, and zero gives false.
            string strProcName = "";
            string strConn = "";
            int intRow = 0;
        
            try
            {
                clsConnection myConnection = new clsConnection();
                bln = myConnection.GetConnectionString(ref strConn);
                using (SqlConnection cnn = new SqlConnection(strConn))
                {
                SqlCommand cmd = new SqlCommand();

                cmd.CommandType = CommandType.StoredProcedure;
                strProcName = "spDeleteByFKForPortalCompanyByTaxDistrict";
                cmd.CommandText = strProcName;
                // Parameters
                cmd.Parameters.Add("@lngFK", SqlDbType.Int).Value=vintFK;
                // Associate the connection with this command
                cmd.Connection = cnn;
                // Open the connection
                cnn.Open();
                // Execute the command
                intRow = cmd.ExecuteNonQuery();
                // A procedure running with NOCOUNT ON returns -1 here, which counts as rows
                // deleted.
                if (intRow == 0)
                {
                    bln = false;
                }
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
        /// or executing the 'spDeleteByFKForPortalCompanyByAEPensionSchemeType' stored procedure
        /// </exception>
        public bool DeleteByFKAEPensionSchemeType(int vintFK)
        {
            // This method deletes a bunch of records from the database
            bool bln = true;
            // Removes every company linked to vintFK through
            // spDeleteByFKForPortalCompanyByAEPensionSchemeType. The key is sent as Int, and only
            // a zero count gives false.
            string strProcName = "";
            string strConn = "";
            int intRow = 0;
        
            try
            {
                clsConnection myConnection = new clsConnection();
                bln = myConnection.GetConnectionString(ref strConn);
                using (SqlConnection cnn = new SqlConnection(strConn))
                {
                SqlCommand cmd = new SqlCommand();

                cmd.CommandType = CommandType.StoredProcedure;
                strProcName = "spDeleteByFKForPortalCompanyByAEPensionSchemeType";
                cmd.CommandText = strProcName;
                // Parameters
                cmd.Parameters.Add("@lngFK", SqlDbType.Int).Value=vintFK;
                // Associate the connection with this command
                cmd.Connection = cnn;
                // Open the connection
                cnn.Open();
                // Execute the command
                intRow = cmd.ExecuteNonQuery();
                // A -1 from a procedure running with NOCOUNT ON counts as rows deleted.
                if (intRow == 0)
                {
                    bln = false;
                }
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

        /// <summary>
        /// Delete a bunch of rows from the database typically when a foreign key value is changed
        /// </summary>
	    /// <param name="vlngWFK" type="long">
	    /// Foreign Key of the rows to delete
	    /// </param>
        /// <returns>
        /// Boolean indicating whether any rows were deleted, 
        /// returns 'False' if no row matched the foreign key
        /// </returns>
        /// <exception type="System.Data.SqlClient.SqlException">
        /// If there was a problem getting a connection to the database 
        /// or executing the 'spDeleteByWFKForPortalCompanyByPortalRegistration' stored procedure
        /// </exception>
        public bool DeleteByWFKPortalRegistration(Int64 vlngWFK)
        {
            // This method deletes a bunch of records from the database
            bool bln = true;
            // Removes every company linked to one portal registration value, sent as BigInt. One
            // call can delete many companies, and false means none matched.
            string strProcName = "";
            string strConn = "";
            int intRow = 0;
        
            try
            {
                clsConnection myConnection = new clsConnection();
                bln = myConnection.GetConnectionString(ref strConn);
                using (SqlConnection cnn = new SqlConnection(strConn))
                {
                SqlCommand cmd = new SqlCommand();

                cmd.CommandType = CommandType.StoredProcedure;
                strProcName = "spDeleteByWFKForPortalCompanyByPortalRegistration";
                cmd.CommandText = strProcName;
                // Parameters
                cmd.Parameters.Add("@lngWFK", SqlDbType.BigInt).Value=vlngWFK;
                // Associate the connection with this command
                cmd.Connection = cnn;
                // Open the connection
                cnn.Open();
                // Execute the command
                intRow = cmd.ExecuteNonQuery();
                // A -1 from a procedure running with NOCOUNT ON counts as rows deleted.
                if (intRow == 0)
                {
                    bln = false;
                }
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

        /// <summary>
        /// Selects all rows for a given field from the database
        /// </summary>
        /// <param name="lngPKPortalRegistration" type="long">
        /// Portal Registration primary key value to match against
        /// </param>
        /// <param name="rdtPortalCompany" type="ref dstPortalCompany.tblPortalCompanyDataTable">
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
        /// or executing the 'spxSelectPortalCompanyByRegistrant' stored procedure
        /// </exception>
        public bool SelectRowsByFKPortalRegistration(Int64 lngPKPortalRegistration, ref dstPortalCompany.tblPortalCompanyDataTable rdtPortalCompany)
        {
            // This method selects multiple records from the database
            // according to the criteria you setup in the 'select' stored procedure
            // The stored procedure can search on criteria or bring everything back (not recommended)
            bool bln = true;
            // Loads the companies for one portal registration key, sent as BigInt. False means
            // none came back and the caller's table was empty before the call.
            string strProcName = "";
            string strConn = "";

            try
            {
                clsConnection myConnection = new clsConnection();
                bln = myConnection.GetConnectionString(ref strConn);
                using (SqlConnection cnn = new SqlConnection(strConn))
                {
                SqlCommand cmd = new SqlCommand();

                cmd.CommandType = CommandType.StoredProcedure;
                // spxSelectPortalCompanyByRegistrant receives the value under the name
                // @lngWFKPortalRegistration. Only that string has to match the procedure; the
                // argument's own name plays no part in binding.
                strProcName = "spxSelectPortalCompanyByRegistrant";
                cmd.CommandText = strProcName;
                // Parameters
                
                cmd.Parameters.Add("@lngWFKPortalRegistration", SqlDbType.BigInt).Value = lngPKPortalRegistration;
                
                // Associate the connection with this command
                cmd.Connection = cnn;
                // Open the connection
                cnn.Open();
                // Fill the datatable
                rdtPortalCompany.Load(cmd.ExecuteReader());
                // Rows the table held before the load count here, so a reused table gives true
                // even when this registration has no companies.
                if (rdtPortalCompany.Rows.Count == 0)
                {
                    bln = false; // No records found
                }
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
    }
}
