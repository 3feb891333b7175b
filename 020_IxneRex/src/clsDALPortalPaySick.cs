using System;

using System.Data.SqlClient;
using System.Data;
using System.Diagnostics;       //For debug purposes

//TALMEVIK Custom Libraries
using IxneRex.Datasets.Standard;

namespace IxneRex
{
    /// <summary>
    /// Public class clsDALPortalPaySick.
    /// This class deals with dtatase tables PortalPaySick and their rows.
    /// </summary>
    public class clsDALPortalPaySick
    {
        /// <summary>
        /// SelectRow
        /// This function will return a data table filled with data from a SQL Server database based on the primary key parameter.
        /// - vintPK    	                : Takes the PK of the Entitie
        /// - rdtPortalPaySick              : A data table PortalPaySick
        /// Return : True or False.             
        /// </summary>
        ///
        //~~Select Methods
        #region Select Methods

        public bool SelectRow(int vintPK, ref dstPortalPaySick.tblPortalPaySickDataTable rdtPortalPaySick)
        {
            //Declarations ------------------------------------------------------------------------------

            bool blnFound = true;

            // Each call opens its own connection and loads the result of spSelect1PortalPaySick
            // into the caller's table. It returns true only if the connection string lookup
            // succeeded and the table holds at least one row afterwards.
            string strSQLStoredProcedure = "";              // Name of the Stored Procedure
            string strConnectionString = "";                // Connection to database through connection String

            //Code --------------------------------------------------------------------------------------

            try
            {
                //Get Connection String--------------
                clsConnection clsConnection = new clsConnection();
                // The lookup result becomes the starting return value, and nothing later sets it
                // back to true. So a false here is returned even when rows are loaded.
                blnFound = clsConnection.GetConnectionString(ref strConnectionString);

                //Create Connection -----------------
                using (SqlConnection cnnSQl = new SqlConnection(strConnectionString))
                {

                //Create Command Object--------------
                SqlCommand cmdSql = new SqlCommand();
                // With CommandType.StoredProcedure the command text is a procedure name and
                // SqlClient passes each parameter by name, so "@lngPK" must match the procedure's
                // parameter name exactly.
                cmdSql.CommandType = CommandType.StoredProcedure;


                //Stored Procedure--------------------
                strSQLStoredProcedure = "spSelect1PortalPaySick";
                cmdSql.CommandText = strSQLStoredProcedure;


                //Add the VPK parameter
                cmdSql.Parameters.Add("@lngPK", SqlDbType.Int).Value = vintPK;

                //Connect cmdSql to created connection-----
                cmdSql.Connection = cnnSQl;

                //Open connection
                cnnSQl.Open();

                //Initialise the dataset with the results
                rdtPortalPaySick.Load(cmdSql.ExecuteReader());

                //If No rows found then set to false
                if (rdtPortalPaySick.Rows.Count == 0)
                {
                    // Rows.Count counts the whole table after Load. Load adds to any rows the
                    // caller already had, merging rows whose primary key matches. So a table
                    // passed in non-empty gives true even when the procedure returned nothing.
                    blnFound = false;       //Set to false if no row found
                }

                //Finished reading data, clean up ---
                cnnSQl.Close();
                }

            }

            catch (SqlException SQL_exp)
            {
                blnFound = false;
                throw SQL_exp;
            }

            catch (Exception exp)
            {
                blnFound = false;
                throw exp;
            }

            // An empty result gives false. A database or connection error never gives false; it
            // leaves the method as the rethrown exception.
            return blnFound;

        }



        /// <summary>
        /// SelectRows
        /// This function will return a data table filled with all data from a SQL Server database
        /// Return a data table filled with all PortalPaySick.
        /// True or False.             
        /// </summary>
        public bool SelectRows(ref dstPortalPaySick.tblPortalPaySickDataTable rdtPortalPaySick)
        {

            //Declarations ------------------------------------------------------------------------------

            bool blnFound = true;                           // Were there matching rows in the database ?

            // Loads every row from spSelectAllPortalPaySick with no parameters, and returns under
            // the same rule as SelectRow.
            string strSQLStoredProcedure = "";              // Name of the Stored Procedure
            string strConnectionString = "";                // Connection to database through connection String


            //Code --------------------------------------------------------------------------------------
            try
            {
                //Get Connection String--------------
                clsConnection clsConnection = new clsConnection();
                // As in SelectRow, a false lookup result is returned even if rows are found.
                blnFound = clsConnection.GetConnectionString(ref strConnectionString);

                //Create Connection -----------------
                using (SqlConnection cnnSQl = new SqlConnection(strConnectionString))
                {

                //Create Command Object--------------
                SqlCommand cmdSql = new SqlCommand();
                cmdSql.CommandType = CommandType.StoredProcedure;


                //Stored Procedure--------------------
                strSQLStoredProcedure = "spSelectAllPortalPaySick";
                cmdSql.CommandText = strSQLStoredProcedure;

                //Connect cmdSql to created connection-----
                cmdSql.Connection = cnnSQl;

                //Open connection
                cnnSQl.Open();

                //Initialise the dataset with the results
                rdtPortalPaySick.Load(cmdSql.ExecuteReader());

                //If No rows found then set to false
                if (rdtPortalPaySick.Rows.Count == 0)
                {
                    // The count includes rows already in the caller's table before Load.
                    blnFound = false;       //Set to false if no row found
                }

                //Finished reading data, clean up ---
                cnnSQl.Close();
                }


            }

            catch (SqlException SQL_exp)
            {
                blnFound = false;
                throw SQL_exp;
            }

            catch (Exception exp)
            {
                blnFound = false;
                throw exp;
            }

            return blnFound;
        }


        #endregion
        //-------------------------------------------------------------------------------------------------

        //~~Delete Methods
        #region Delete Methods

        /// <summary>
        /// DeleteRow
        /// This Function deletes a record from the PortalPaySick Table.Function DeleteRow(ByVal vintPK As Integer)
        /// based on the primary key passed as a parameter.
        /// vintPK -- This is the Primary Key of PortalPaySick entity 
        /// Return True or False.            
        /// </summary>
        public bool DeleteRow(int vintPK)
        {

            //Declarations ------------------------------------------------------------------------------

            bool blnRowFound = true;                            // Were there matching rows in the database ?

            // Deletes one row by key through spDelete1PortalPaySick. It returns false when the
            // procedure reports zero rows affected.
            string strSQLStoredProcedure = "";                  // Name of the Stored Procedure Run
            string strConnectionString = "";                    // Connection to database through connection String
            int intNumberRowsAffected = 0;

            //Code --------------------------------------------------------------------------------------
            try
            {
                //Get Connection String--------------
                clsConnection clsConnection = new clsConnection();
                blnRowFound = clsConnection.GetConnectionString(ref strConnectionString);

                //Create Connection -----------------
                using (SqlConnection cnnSQL = new SqlConnection(strConnectionString))
                {

                //Create Command Object--------------
                SqlCommand cmdSql = new SqlCommand();
                cmdSql.CommandType = CommandType.StoredProcedure;


                //Stored Procedure--------------------
                strSQLStoredProcedure = "spDelete1PortalPaySick";
                cmdSql.CommandText = strSQLStoredProcedure;

                //Add parameters as required----------------------------------
                //Add the VPK parameter
                cmdSql.Parameters.Add("@lngPK", SqlDbType.Int).Value = vintPK;

                //Connect cmdSql to created connection-----
                cmdSql.Connection = cnnSQL;

                //Open connection
                cnnSQL.Open();

                // ExecuteNonQuery returns the row count the procedure's statements report,
                // including rows touched by triggers. If the procedure runs with SET NOCOUNT ON it
                // returns -1, which is not 0 and so counts as found.
                intNumberRowsAffected = cmdSql.ExecuteNonQuery();

                if (intNumberRowsAffected == 0)
                {
                    blnRowFound = false;       //No rows were deleted
                }

                //Finished reading data, clean up ---
                cnnSQL.Close();
                }

            }

            catch (SqlException SQL_exp)
            {
                blnRowFound = false;
                throw SQL_exp;
            }

            catch (Exception exp)
            {
                blnRowFound = false;
                throw exp;
            }

            return blnRowFound;

        }


        /// <summary>
        /// DeleteRows
        /// This Function deletes all records from the PortalPaySick Table.
        /// Return True or False.             
        /// </summary>

        public bool DeleteRows()
        {

            //Declarations ------------------------------------------------------------------------------

            bool blnRowFound = true;                             // Were there matching rows in the database ?

            // Removes every row through spDeleteAllPortalPaySick, with no filter. Running it on an
            // already empty table returns false.
            string strSQLStoredProcedure = "";                  // Name of the Stored Procedure Run
            string strConnectionString = "";                    // Connection to database through connection String
            int intNumberRowsAffected = 0;                      // Number of Rows Affected

            //Code --------------------------------------------------------------------------------------

            try
            {
                //Get Connection String--------------
                clsConnection clsConnection = new clsConnection();
                blnRowFound = clsConnection.GetConnectionString(ref strConnectionString);

                //Create Connection -----------------
                using (SqlConnection cnnSQL = new SqlConnection(strConnectionString))
                {

                //Create Command Object--------------
                SqlCommand cmdSql = new SqlCommand();
                cmdSql.CommandType = CommandType.StoredProcedure;


                //Stored Procedure--------------------
                strSQLStoredProcedure = "spDeleteAllPortalPaySick";
                cmdSql.CommandText = strSQLStoredProcedure;

                //Connect cmdSql to created connection-----
                cmdSql.Connection = cnnSQL;

                //Open connection
                cnnSQL.Open();

                // Zero here means the table was already empty when the procedure ran.
                intNumberRowsAffected = cmdSql.ExecuteNonQuery();

                if (intNumberRowsAffected == 0)
                {
                    blnRowFound = false;       //No rows were deleted
                }

                //Finished reading data, clean up ---
                cnnSQL.Close();
                }


            }

            catch (SqlException SQL_exp)
            {
                blnRowFound = false;
                throw SQL_exp;
            }

            catch (Exception exp)
            {
                blnRowFound = false;
                throw exp;
            }

            return blnRowFound;
        }


        #endregion

        //-------------------------------------------------------------------------------------------------

        //~~Insert Methods
        #region Insert Methods

        /// <summary>
        /// InsertRow
        /// This Function Inserts one row into PortalPaySick table of Database based on passed paramters.
        /// Return True or False.             
        /// </summary>

        //Insert Row
        //~~~~~~~~~~

        public bool InsertRow(dstPortalPaySick.tblPortalPaySickRow vdrPortalPaySick, ref int rintPKRowJustInserted)
        {

            //Declarations ------------------------------------------------------------------------------

            bool blnRowFound = true;                            // Were there matching rows in the database ?
            // Builds the procedure's inputs from the row through clsDALPortalPaySickParameter and
            // hands back the new key through rintPKRowJustInserted.
            string strSQLStoredProcedure = "";                  // Name of the Stored Procedure Run
            string strConnectionString = "";                    // Connection to database through connection String

            //Code --------------------------------------------------------------------------------------

            clsDALPortalPaySickParameter clsDALParameter = new clsDALPortalPaySickParameter();

            try
            {
                //Get Connection String--------------
                clsConnection clsConnection = new clsConnection();
                blnRowFound = clsConnection.GetConnectionString(ref strConnectionString);

                //Create Connection -----------------
                using (SqlConnection cnnSQl = new SqlConnection(strConnectionString))
                {

                //Create Command Object--------------
                SqlCommand cmdSql = new SqlCommand();
                cmdSql.CommandType = CommandType.StoredProcedure;


                //Stored Procedure--------------------
                strSQLStoredProcedure = "spInsertPortalPaySick";
                cmdSql.CommandText = strSQLStoredProcedure;

                //Add parameters as required----------------------------------
                clsDALParameter.SetParameter(ref cmdSql, vdrPortalPaySick, clsEnum.enmSQLOperation.Insert);

                //Connect cmdSql to created connection-----
                cmdSql.Connection = cnnSQl;

                //Open connection
                cnnSQl.Open();

                // ExecuteScalar returns the first column of the first row, and the cast demands a
                // boxed int. If the procedure selects nothing, the null gives a
                // NullReferenceException. A decimal, such as an unconverted SCOPE_IDENTITY(),
                // gives an InvalidCastException. On any exception the caller's
                // rintPKRowJustInserted keeps its old value.
                rintPKRowJustInserted = (int)cmdSql.ExecuteScalar();

                //Finished reading data, clean up ---
                cnnSQl.Close();
                }

            }

            catch (SqlException SQL_exp)
            {
                blnRowFound = false;
                throw SQL_exp;
            }

            catch (Exception exp)
            {
                blnRowFound = false;
                throw exp;
            }

            // No row count is checked on insert, so the return reflects only the connection string
            // lookup. A failed insert surfaces as an exception.
            return blnRowFound;
        }


        /// <summary>
        /// This function inserts a row using the calling class's connections and transactions
        /// </summary>
        /// <param name="vdrPortalPaySick"></param>
        /// <param name="rintPKRowJustInserted"></param>
        /// <param name="rcnn"></param>
        /// <param name="rtrn"></param>
        /// <returns></returns>
        public bool InsertRow(dstPortalPaySick.tblPortalPaySickRow vdrPortalPaySick, ref int rintPKRowJustInserted, ref SqlConnection rcnn, ref SqlTransaction rtrn)
        {
            //Declarations ------------------------------------------------------------------------------
            bool blnRowFound = true;                            // Were there matching rows in the database ?
            // The caller owns rcnn and rtrn. This method never opens, closes, commits or rolls
            // back, so rcnn must already be open, and the insert is kept only if the caller
            // commits rtrn.
            string strSQLStoredProcedure = "";                  // Name of the Stored Procedure Run

            //Code --------------------------------------------------------------------------------------
            clsDALPortalPaySickParameter clsDALParameter = new clsDALPortalPaySickParameter();

            try
            {
                //Create Command Object--------------
                SqlCommand cmdSql = new SqlCommand();
                cmdSql.CommandType = CommandType.StoredProcedure;

                //Stored Procedure--------------------
                strSQLStoredProcedure = "spInsertPortalPaySick";
                cmdSql.CommandText = strSQLStoredProcedure;

                //Add parameters as required----------------------------------
                clsDALParameter.SetParameter(ref cmdSql, vdrPortalPaySick, clsEnum.enmSQLOperation.Insert);

                //Configure command to use the calling class's connection and transaction
                cmdSql.Connection = rcnn;
                // SqlClient requires the command's transaction to be the pending transaction on
                // its connection. Leaving it unset while rtrn is active on rcnn, or passing a
                // transaction from another connection, makes execution throw
                // InvalidOperationException.
                cmdSql.Transaction = rtrn;

                // The procedure must return the new key as an int in its first column, as in the
                // other overload.
                rintPKRowJustInserted = (int)cmdSql.ExecuteScalar();
            }

            catch (SqlException SQL_exp)
            {
                blnRowFound = false;
                throw SQL_exp;
            }

            catch (Exception exp)
            {
                blnRowFound = false;
                throw exp;
            }

            // Returns true whenever it returns; failures arrive only as exceptions.
            return blnRowFound;
        }
        #endregion
        //-------------------------------------------------------------------------------------------------

        //~~Update Methods
        #region Update Methods

        /// <summary>
        /// UpdateRow
        /// This Function Updates one row into PortalPaySick table of Database based on passed paramters. 
        /// Return True or False.             
        /// </summary>

        public bool UpdateRow(dstPortalPaySick.tblPortalPaySickRow vdrPortalPaySick)
        {

            //Declarations ------------------------------------------------------------------------------

            bool blnRowFound = true;                            // Were there matching rows in the database ?
            // Uses the same parameter helper as insert, but with Update and spUpdatePortalPaySick.
            // It returns false when no row matched.
            string strSQLStoredProcedure = "";                  // Name of the Stored Procedure Run
            string strConnectionString = "";                    // Connection to database through connection String
            int intNumberRowsAffected = 0;

            //Code --------------------------------------------------------------------------------------

            clsDALPortalPaySickParameter clsDALParameter = new clsDALPortalPaySickParameter();

            try
            {
                //Get Connection String--------------
                clsConnection clsConnection = new clsConnection();
                blnRowFound = clsConnection.GetConnectionString(ref strConnectionString);

                //Create Connection -----------------
                using (SqlConnection cnnSQl = new SqlConnection(strConnectionString))
                {

                //Create Command Object--------------
                SqlCommand cmdSql = new SqlCommand();
                cmdSql.CommandType = CommandType.StoredProcedure;


                //Stored Procedure--------------------
                strSQLStoredProcedure = "spUpdatePortalPaySick";
                cmdSql.CommandText = strSQLStoredProcedure;

                //Add parameters as required----------------------------------
                clsDALParameter.SetParameter(ref cmdSql, vdrPortalPaySick, clsEnum.enmSQLOperation.Update);


                //Connect cmdSql to created connection-----
                cmdSql.Connection = cnnSQl;

                //Open connection
                cnnSQl.Open();

                // Zero means no row matched the key carried in the supplied row. The -1 returned
                // under SET NOCOUNT ON is treated as found.
                intNumberRowsAffected = cmdSql.ExecuteNonQuery();

                // if no rows affected because not rows match
                if (intNumberRowsAffected == 0)
                {
                    // set the Found flag to false
                    blnRowFound = false;       //Nothing found
                }

                //Finished reading data, clean up ---
                cnnSQl.Close();
                }

            }

            catch (SqlException SQL_exp)
            {
                blnRowFound = false;
                throw SQL_exp;
            }

            catch (Exception exp)
            {
                blnRowFound = false;
                throw exp;
            }

            return blnRowFound;
        }
         

        /// <summary>
        /// This functions updates a row using the caller's connections and transactions
        /// </summary>
        /// <param name="vdrPortalPaySick"></param>
        /// <param name="rcnn"></param>
        /// <param name="rtrn"></param>
        /// <returns></returns>
        public bool UpdateRow(dstPortalPaySick.tblPortalPaySickRow vdrPortalPaySick, ref SqlConnection rcnn, ref SqlTransaction rtrn)
        {

            //Declarations ------------------------------------------------------------------------------
            bool blnRowFound = true;                            // Were there matching rows in the database ?
            // Runs on the caller's open connection and transaction. Nothing is committed here, so
            // the update is kept only if the caller commits rtrn.
            string strSQLStoredProcedure = "";                  // Name of the Stored Procedure Run
            int intNumberRowsAffected = 0;

            //Code --------------------------------------------------------------------------------------
            clsDALPortalPaySickParameter clsDALParameter = new clsDALPortalPaySickParameter();

            try
            {

                //Create Command Object--------------
                SqlCommand cmdSql = new SqlCommand();
                cmdSql.CommandType = CommandType.StoredProcedure;

                //Stored Procedure--------------------
                strSQLStoredProcedure = "spUpdatePortalPaySick";
                cmdSql.CommandText = strSQLStoredProcedure;

                //Add parameters as required----------------------------------
                clsDALParameter.SetParameter(ref cmdSql, vdrPortalPaySick, clsEnum.enmSQLOperation.Update);

                //Connect cmdSql to created connection-----
                cmdSql.Connection = rcnn;
                // This must be the transaction active on rcnn, as in the transactional insert.
                cmdSql.Transaction = rtrn;

                intNumberRowsAffected = cmdSql.ExecuteNonQuery();

                // if no rows affected because not rows match
                if (intNumberRowsAffected == 0)
                {
                    // set the Found flag to false
                    blnRowFound = false;       //Nothing found
                }
            }

            catch (SqlException)
            {
                blnRowFound = false;
                // A bare throw rethrows with the original stack trace kept.
                throw;
            }

            catch (Exception)
            {
                blnRowFound = false;
                throw;
            }

            // False only when zero rows were affected, never because of an error.
            return blnRowFound;
        }

        #endregion
        //-------------------------------------------------------------------------------------------------

        //~~Select By Methods
        #region Select By Methods

        /// <summary>
        /// SelectByFKPay
        /// This function will return a data table filled with data from a SQL Server database based on the foreign key parameter.
        /// - vintFK    	                : Takes the FK of the Entitie
        /// - rdtPortalPaySick              : A data table PortalPaySick
        /// Return : True or False.             
        /// </summary>

        public bool SelectByFKPay(int vintFK, ref dstPortalPaySick.tblPortalPaySickDataTable rdtPortalPaySick)
        {
            //Declarations ------------------------------------------------------------------------------

            bool blnFound = true;

            // Loads all rows whose pay foreign key equals vintFK, passed as @lngFK. The rows are
            // added to whatever the caller's table already holds.
            string strSQLStoredProcedure = "";              // Name of the Stored Procedure
            string strConnectionString = "";                // Connection to database through connection String

            //Code --------------------------------------------------------------------------------------

            try
            {
                //Get Connection String--------------
                clsConnection clsConnection = new clsConnection();
                blnFound = clsConnection.GetConnectionString(ref strConnectionString);

                //Create Connection -----------------
                using (SqlConnection cnnSQl = new SqlConnection(strConnectionString))
                {

                //Create Command Object--------------
                SqlCommand cmdSql = new SqlCommand();
                cmdSql.CommandType = CommandType.StoredProcedure;


                //Stored Procedure--------------------
                strSQLStoredProcedure = "spSelectByFKForPortalPaySickByPay";
                cmdSql.CommandText = strSQLStoredProcedure;


                //Add the VPK parameter
                cmdSql.Parameters.Add("@lngFK", SqlDbType.Int).Value = vintFK;

                //Connect cmdSql to created connection-----
                cmdSql.Connection = cnnSQl;

                //Open connection
                cnnSQl.Open();

                //Initialise the dataset with the results
                rdtPortalPaySick.Load(cmdSql.ExecuteReader());

                //If No rows found then set to false
                if (rdtPortalPaySick.Rows.Count == 0)
                {
                    // The count covers rows already in the table, as in SelectRow.
                    blnFound = false;       //Set to false if no row found
                }

                //Finished reading data, clean up ---
                cnnSQl.Close();
                }

            }

            catch (SqlException SQL_exp)
            {
                blnFound = false;
                throw SQL_exp;
            }

            catch (Exception exp)
            {
                blnFound = false;
                throw exp;
            }

            return blnFound;
        }
        /// <summary>
        /// SelectByWFKPay
        /// This function wil return a datatable filled with portal pay sick based on the portalwage fk
        /// </summary>
        /// <param name="vintWFK"></param>
        /// <param name="rdtPortalPaySick"></param>
        /// <returns></returns>
        public bool SelectByWFKPay(int vintWFK, ref dstPortalPaySick.tblPortalPaySickDataTable rdtPortalPaySick)
        {
            //Declarations ------------------------------------------------------------------------------

            bool blnFound = true;

            // Filters by the portal pay key, passed as @lngWFK rather than @lngFK. Otherwise it
            // behaves like SelectByFKPay.
            string strSQLStoredProcedure = "";              // Name of the Stored Procedure
            string strConnectionString = "";                // Connection to database through connection String

            //Code --------------------------------------------------------------------------------------

            try
            {
                //Get Connection String--------------
                clsConnection clsConnection = new clsConnection();
                blnFound = clsConnection.GetConnectionString(ref strConnectionString);

                //Create Connection -----------------
                using (SqlConnection cnnSQl = new SqlConnection(strConnectionString))
                {

                //Create Command Object--------------
                SqlCommand cmdSql = new SqlCommand();
                cmdSql.CommandType = CommandType.StoredProcedure;


                //Stored Procedure--------------------
                strSQLStoredProcedure = "spSelectByWFKForPortalPaySickByPortalPay";
                cmdSql.CommandText = strSQLStoredProcedure;


                //Add the VPK parameter
                cmdSql.Parameters.Add("@lngWFK", SqlDbType.Int).Value = vintWFK;

                //Connect cmdSql to created connection-----
                cmdSql.Connection = cnnSQl;

                //Open connection
                cnnSQl.Open();

                //Initialise the dataset with the results
                rdtPortalPaySick.Load(cmdSql.ExecuteReader());

                //If No rows found then set to false
                if (rdtPortalPaySick.Rows.Count == 0)
                {
                    blnFound = false;       //Set to false if no row found
                }

                //Finished reading data, clean up ---
                cnnSQl.Close();
                }

            }

            catch (SqlException SQL_exp)
            {
                blnFound = false;
                throw SQL_exp;
            }

            catch (Exception exp)
            {
                blnFound = false;
                throw exp;
            }

            return blnFound;
        }

        #endregion
        //-------------------------------------------------------------------------------------------------

        //~~Delete By Methods
        #region Delete By Methods

        // DeleteByFKPay
        //~~~~~~~~~~~~
        /// <summary>
        /// This function deletes portal pay sick values according to the pay id
        /// </summary>
        /// <param name="vintFK"></param>
        /// <returns></returns>
        public bool DeleteByFKPay(int vintFK)
        {
            //Declarations ------------------------------------------------------------------------------

            bool blnRowFound = true;                            // Were there matching rows in the database ?
            // Removes every row with that pay key in one call, so one call may delete many rows.
            // It returns false only when none matched.
            string strSQLStoredProcedure = "";                  // Name of the Stored Procedure Run
            string strConnectionString = "";                    // Connection to database through connection String

            //Code --------------------------------------------------------------------------------------
            int intNumberRowsAffected = 0;

            try
            {
                //Get Connection String--------------
                clsConnection clsConnection = new clsConnection();
                blnRowFound = clsConnection.GetConnectionString(ref strConnectionString);

                //Create Connection -----------------
                using (SqlConnection cnnSQl = new SqlConnection(strConnectionString))
                {

                //Create Command Object--------------
                SqlCommand cmdSql = new SqlCommand();
                cmdSql.CommandType = CommandType.StoredProcedure;


                //Stored Procedure--------------------
                strSQLStoredProcedure = "spDeleteByFKForPortalPaySickByPay";
                cmdSql.CommandText = strSQLStoredProcedure;

                //Add the VPK parameter
                cmdSql.Parameters.Add("@lngFK", SqlDbType.Int).Value = vintFK;

                //Connect cmdSql to created connection-----
                cmdSql.Connection = cnnSQl;

                //Open connection
                cnnSQl.Open();

                intNumberRowsAffected = cmdSql.ExecuteNonQuery();

                if (intNumberRowsAffected == 0)
                {
                    blnRowFound = false;       //No rows were deleted
                }

                //Finished reading data, clean up ---
                cnnSQl.Close();
                }

            }

            catch (SqlException SQL_exp)
            {
                blnRowFound = false;
                throw SQL_exp;
            }

            catch (Exception exp)
            {
                blnRowFound = false;
                throw exp;
            }

            return blnRowFound;
        }

        #endregion
    }
}
