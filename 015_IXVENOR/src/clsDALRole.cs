using System;
using System.Collections.Generic;

using System.Data;                  //using System.Data
using System.Data.SqlClient;        //using System.Data.SqlClient




namespace IXVENOR
{
    /// <summary>
    /// Role data access through the spSelect, spInsert, spUpdate and spDelete Role stored
    /// procedures. Each operation has a typed DataTable overload and a List&lt;Role&gt; overload.
    /// The plain versions open and close their own connection; the transactional versions run on
    /// the caller's connection and transaction.
    /// </summary>
    public class clsDALRole
    {
        #region PopulateList

        #region bool PopulateList(SqlCommand, List<Role>)

        /// <summary>
        /// Maps every row of an already connected command into Role objects. The result set must
        /// expose lngPKRole, strRole, lngenmInvoicingPermissions, blnDeletable and
        /// lngFKRolePreviousYear under exactly these names, or the indexer throws
        /// IndexOutOfRangeException.
        /// </summary>
        public Boolean PopulateList(ref SqlCommand rcmd, ref List<IXVENOR.Lists.Table.Role> rlsRole)
        {
            Boolean blnIsCheck = true;

            //PopulateList
            try
            {
                SqlDataReader SQLITM;
                SQLITM = rcmd.ExecuteReader();
                while (SQLITM.Read())
                {
                    // The int and bool casts below throw InvalidCastException when a column is
                    // NULL. ToString turns a NULL strRole into an empty string instead, so strRole
                    // is the only column that tolerates NULL.
                    IXVENOR.Lists.Table.Role objRole = new IXVENOR.Lists.Table.Role();

                    //lngPKRole int
                    objRole.lngPKRole = (int)SQLITM["lngPKRole"];

                    //strRole
                    objRole.strRole = SQLITM["strRole"].ToString();

                    //lngenmInvoicingPermissions int
                    objRole.lngenmInvoicingPermissions = (int)SQLITM["lngenmInvoicingPermissions"];

                    //blnDeletable bit
                    objRole.blnDeletable = (bool)SQLITM["blnDeletable"];

                    //lngFKRolePreviousYear int
                    objRole.lngFKRolePreviousYear = (int)SQLITM["lngFKRolePreviousYear"];


                    // Rows are appended to whatever the list already holds, and nothing clears it
                    // first. The callers' Count checks therefore also count entries that were
                    // there before the call.
                    rlsRole.Add(objRole);
                }

            }

            catch (SqlException SQLex)
            {
                blnIsCheck = false;
                throw SQLex;
            }
            catch (Exception ex)
            {
                blnIsCheck = false;
                throw ex;
            }

            // Always true at this point, because every false assignment above is followed by a
            // rethrow. Failure reaches the caller only as an exception.
            return blnIsCheck;
        }

        #endregion

        #endregion


        #region SelectRow

        #region bool SelectRow(int, ref dstRole.tblRoleDataTable)

        /// <summary>
        /// Returns a reference to the Typed Dataset as well as the return value
        /// </summary>
        /// <param name="vintPK"></param>
        /// <param name="rdtRole">reference to the return Typed Dataset</param>
        public Boolean SelectRow(int vintPK, ref IXVENOR.Datasets.Standard.dstRole.tblRoleDataTable rdtRole)
        {
            #region Database Set Up

            // Return rule shared by the reads in this class: true only when GetConnectionString
            // succeeded and the table holds at least one row. Database and other errors are
            // rethrown, not turned into false.
            Boolean blnIsPass = true;
            String strSQLStatement = "";
            String strConn = "";

            //Process and Save to Database
            try
            {

                //Retrieve the connection string
                clsConnection objcls = new clsConnection();
                // This result becomes the initial return value, but the connection is opened and
                // the query run whatever it returns.
                blnIsPass = objcls.GetConnectionString(ref strConn);

                //Create the connection
                SqlConnection objConn = new SqlConnection(strConn);

                //Create the command
                SqlCommand objcmd = new SqlCommand();
                objcmd.CommandType = CommandType.StoredProcedure;
                #endregion

                #region SQL Stored Procedure

                strSQLStatement = "spSelect1Role";
                objcmd.CommandText = strSQLStatement;
                #endregion

                #region SQL Parameters

                //lngPKRole parameter
                objcmd.Parameters.Add("@lngPK", SqlDbType.Int).Value = vintPK;
                #endregion

                objcmd.Connection = objConn;

                #region Commit Changes

                //Open the connection
                objConn.Open();

                //Committing the changes to DB and reading it into the DataSet
                rdtRole.Load(objcmd.ExecuteReader());

                //Checking no any rows return
                if (rdtRole.Rows.Count == 0)
                {
                    // Load merges into rows already in rdtRole, so Rows.Count includes them. A
                    // table passed in non-empty never reaches this branch, even when vintPK
                    // matches nothing.
                    blnIsPass = false;
                }

                //Close the connection
                objConn.Close();

                #endregion

            }

            #region Exception Handling

            catch (SqlException SQLex)
            {
                blnIsPass = false;
                throw SQLex;
            }

            //Catches any other error that my occur
            catch (Exception ex)
            {
                DataRow[] LogError;
                LogError = rdtRole.GetErrors();
                blnIsPass = false;
                throw ex;
            }
            #endregion

            return blnIsPass;
        }

        #endregion

        #region bool SelectRow(int, ref List<Role>)

        public Boolean SelectRow(int vintPK, ref List<IXVENOR.Lists.Table.Role> rlsRole)
        {
            #region Database Set Up

            Boolean blnIsPass = true;
            String strSQLStatement = "";
            String strConn = "";

            //Process and Save to Database
            try
            {
                //Retrieve the connection string
                clsConnection objcls = new clsConnection();
                blnIsPass = objcls.GetConnectionString(ref strConn);

                //Create the connection
                SqlConnection objConn = new SqlConnection(strConn);

                //Create the command
                SqlCommand objcmd = new SqlCommand();
                objcmd.CommandType = CommandType.StoredProcedure;

                #endregion

                #region SQL Stored Procedure

                strSQLStatement = "spSelect1Role";
                objcmd.CommandText = strSQLStatement;
                #endregion

                #region SQL Parameters

                //lngPKRole parameter
                objcmd.Parameters.Add("@lngPK", SqlDbType.Int).Value = vintPK;
                #endregion

                objcmd.Connection = objConn;

                #region Commit Changes

                //Open the connection
                objConn.Open();

                // Getting the results and putting it into the List
                PopulateList(ref objcmd, ref rlsRole);

                //Checking no any rows return
                if (rlsRole.Count == 0)
                {
                    // Entries already in rlsRole also keep this branch from running.
                    blnIsPass = false;
                }

                //Close the connection
                objConn.Close();

                #endregion

            }

            #region Exception Handling

            catch (SqlException SQLex)
            {
                blnIsPass = false;
                throw SQLex;
            }

            //Catches any other error that my occur
            catch (Exception ex)
            {
                blnIsPass = false;
                throw ex;
            }
            #endregion

            return blnIsPass;
        }

        #endregion

        #endregion

        #region SelectRows

        #region bool SelectRows(ref dstRole.tblRoleDataTable)

        /// <summary>
        /// Returns a reference to the Typed Dataset as well as the return value
        /// </summary>
        public Boolean SelectRows(ref IXVENOR.Datasets.Standard.dstRole.tblRoleDataTable rdtRole)
        {
            #region Database Set Up

            // Loads every role from spSelectAllRole. An empty role table gives false, not an
            // exception.
            Boolean blnIsPass = true;
            String strSQLStatement = "";
            String strConn = "";

            //Process and Save to Database
            try
            {

                //Retrieve the connection string
                clsConnection objcls = new clsConnection();
                blnIsPass = objcls.GetConnectionString(ref strConn);

                //Create the connection
                SqlConnection objConn = new SqlConnection(strConn);

                //Create the command
                SqlCommand objcmd = new SqlCommand();
                objcmd.CommandType = CommandType.StoredProcedure;
                #endregion

                #region SQL Stored Procedure

                strSQLStatement = "spSelectAllRole";
                objcmd.CommandText = strSQLStatement;
                #endregion

                #region SQL Parameters
                #endregion

                objcmd.Connection = objConn;

                #region Commit Changes

                //Open the connection
                objConn.Open();
                //Committing the changes to DB and reading it into the DataSet
                rdtRole.Load(objcmd.ExecuteReader());

                //Checking no any rows return
                if (rdtRole.Rows.Count == 0)
                {
                    blnIsPass = false;
                }

                //Close the connection
                objConn.Close();
                #endregion

            }

            #region Exception Handling

            catch (SqlException SQLex)
            {
                blnIsPass = false;
                throw SQLex;
            }

            //Catches any other error that my occur
            catch (Exception ex)
            {
                DataRow[] LogError;
                LogError = rdtRole.GetErrors();
                blnIsPass = false;
                throw ex;
            }

            #endregion

            return blnIsPass;
        }

        #endregion

        #region bool SelectRows(ref List<IXVENOR.Lists.Table.Role>)

        public Boolean SelectRows(ref List<IXVENOR.Lists.Table.Role> rlsRole)
        {
            #region Database Set Up

            // List overload of SelectRows. It appends to rlsRole, so calling it twice with the
            // same list duplicates every role.
            Boolean blnIsPass = true;
            String strSQLStatement = "";
            String strConn = "";

            //Process and Save to Database
            try
            {
                //Retrieve the connection string
                clsConnection objcls = new clsConnection();
                blnIsPass = objcls.GetConnectionString(ref strConn);

                //Create the connection
                SqlConnection objConn = new SqlConnection(strConn);

                //Create the command
                SqlCommand objcmd = new SqlCommand();
                objcmd.CommandType = CommandType.StoredProcedure;
                #endregion

                #region SQL Stored Procedure

                strSQLStatement = "spSelectAllRole";
                objcmd.CommandText = strSQLStatement;
                #endregion

                #region SQL Parameters
                #endregion

                objcmd.Connection = objConn;

                #region Commit Changes

                //Open the connection
                objConn.Open();

                // Getting the results and putting it into the List
                PopulateList(ref objcmd, ref rlsRole);

                //Checking no any rows return
                if (rlsRole.Count == 0)
                {
                    blnIsPass = false;
                }

                //Close the connection
                objConn.Close();

                #endregion

            }

            #region Exception Handling

            catch (SqlException SQLex)
            {
                blnIsPass = false;
                throw SQLex;
            }

            //Catches any other error that my occur
            catch (Exception ex)
            {
                blnIsPass = false;
                throw ex;
            }
            #endregion

            return blnIsPass;
        }

        #endregion

        #endregion


        #region DeleteRow

        #region bool DeleteRow(int)

        /// <summary>
        /// Deletes one role by key through spDelete1Role. Returns false when no row was affected,
        /// for example when vintPK no longer exists.
        /// </summary>
        public Boolean DeleteRow(int vintPK)
        {

            #region Database Set Up

            Boolean blnIsPass = true;
            String strSQLStatement = "";
            String strConn = "";

            // Rows affected as reported by ExecuteNonQuery. If the procedure sets NOCOUNT ON, the
            // value is -1, which the zero check below lets through as success.
            int Result = 0;

            //Process and Save to Database
            try
            {

                //Retrieve the connection string
                clsConnection objcls = new clsConnection();
                blnIsPass = objcls.GetConnectionString(ref strConn);

                //Create the connection
                SqlConnection objConn = new SqlConnection(strConn);

                //Create the command
                SqlCommand objcmd = new SqlCommand();
                objcmd.CommandType = CommandType.StoredProcedure;
                #endregion

                #region SQL Stored Procedure

                strSQLStatement = "spDelete1Role";
                objcmd.CommandText = strSQLStatement;
                #endregion

                #region SQL Parameters

                //Role PK parameter
                objcmd.Parameters.Add("@lngPK", SqlDbType.Int).Value = vintPK;

                #endregion

                objcmd.Connection = objConn;

                #region Commit Changes

                //Open the connection
                objConn.Open();

                //Committing the changes to DB
                Result = objcmd.ExecuteNonQuery();

                //Check the result validity for concurrency issues
                if (Result == 0)
                {
                    //returns function as failed
                    blnIsPass = false;
                }

                //Close the connection
                objConn.Close();
                #endregion

            }

            #region Exception Handling

            catch (SqlException SQLex)
            {
                blnIsPass = false;
                throw SQLex;
            }
            //Catches any other error that my occur
            catch (Exception ex)
            {
                blnIsPass = false;
                throw ex;
            }
            #endregion

            return blnIsPass;
        }

        #endregion

        #endregion

        #region DeleteRows

        #region bool DeleteRows()

        /// <summary>
        /// Removes every role via spDeleteAllRole. Deleting from an already empty table affects 0
        /// rows and is therefore reported as false.
        /// </summary>
        public Boolean DeleteRows()
        {

            #region Database Set Up

            Boolean blnIsPass = true;
            String strSQLStatement = "";
            String strConn = "";

            int Result = 0;

            //Process and Save to Database
            try
            {

                //Retrieve the connection string
                clsConnection objcls = new clsConnection();
                blnIsPass = objcls.GetConnectionString(ref strConn);

                //Create the connection
                SqlConnection objConn = new SqlConnection(strConn);

                //Create the command
                SqlCommand objcmd = new SqlCommand();
                objcmd.CommandType = CommandType.StoredProcedure;
                #endregion

                #region SQL Stored Procedure

                strSQLStatement = "spDeleteAllRole";
                objcmd.CommandText = strSQLStatement;
                #endregion

                #region SQL Parameters
                #endregion

                objcmd.Connection = objConn;

                #region Commit Changes

                //Open the connection
                objConn.Open();
                //Committing the changes to DB
                Result = objcmd.ExecuteNonQuery();

                //Check the result validity for concurrency issues
                if (Result == 0)
                {
                    //returns function as failed
                    blnIsPass = false;
                }

                //Close the connection
                objConn.Close();
                #endregion

            }

            #region Exception Handling

            catch (SqlException SQLex)
            {
                blnIsPass = false;
                throw SQLex;
            }

            //Catches any other error that my occur
            catch (Exception ex)
            {
                blnIsPass = false;
                throw ex;
            }

            #endregion

            return blnIsPass;
        }

        #endregion

        #endregion

        #region InsertRow (object, ref int lngPKRowJustInserted)

        #region bool InsertRow(dstRole.tblRoleRow, ref int)

        /// <summary>
        /// Inserts a new row into the Database based on properties of the Typed Dataset and returns the PK of the new row.
        /// </summary>
        /// <param name="vdrRole"></param>
        public Boolean InsertRow(IXVENOR.Datasets.Standard.dstRole.tblRoleRow vdrRole, ref int rintPKRowJustInserted)
        {

            #region Database Set Up

            // Returns true or throws; rintPKRowJustInserted is assigned only when ExecuteScalar
            // succeeds. spInsertRole must return the new key as an int in the first column of its
            // first row. If no row comes back, ExecuteScalar yields null and the cast throws
            // NullReferenceException; any other type throws InvalidCastException.
            Boolean blnIsPass = true;
            String strSQLStatement = "";
            String strConn = "";

            // Parameter names and types come from clsDALRoleParameter and must match
            // spInsertRole's parameters, since they are bound by name.
            clsDALRoleParameter objcls = new clsDALRoleParameter();

            //Process and Save to Database
            try
            {

                //Retrieve the connection string
                clsConnection objclsCon = new clsConnection();
                blnIsPass = objclsCon.GetConnectionString(ref strConn);

                //Create the connection
                SqlConnection objConn = new SqlConnection(strConn);

                //Create the command
                SqlCommand objcmd = new SqlCommand();
                objcmd.CommandType = CommandType.StoredProcedure;
                #endregion

                #region SQL Stored Procedure

                strSQLStatement = "spInsertRole";
                objcmd.CommandText = strSQLStatement;
                #endregion

                #region SQL Parameters

                //Adding the parameters with values to the SQL Statement
                objcls.SetParameter(ref objcmd, vdrRole, IXVENOR.clsEnum.enmSQLOperation.Insert);

                objcmd.Connection = objConn;
                #endregion

                #region Commit Changes

                //Open the connection
                objConn.Open();

                // Committing the changes the DB and retrieving the new PK of the Inserted row
                rintPKRowJustInserted = (int)objcmd.ExecuteScalar();

                //Close the connection
                objConn.Close();
                #endregion

            }

            #region Exception Handling

            catch (SqlException SQLex)
            {
                blnIsPass = false;
                throw SQLex;
            }
            //Catches any other error that my occur
            catch (Exception ex)
            {
                blnIsPass = false;
                throw ex;
            }
            #endregion

            return blnIsPass;
        }

        #endregion

        #region bool InsertRow(Role, ref int)

        /// <summary>
        /// Role object overload of InsertRow. It has the same requirement that spInsertRole return
        /// the new key as an int.
        /// </summary>
        public Boolean InsertRow(IXVENOR.Lists.Table.Role vobjRole, ref int rintPKRowJustInserted)
        {

            #region Database Set Up

            Boolean blnIsPass = true;
            String strSQLStatement = "";
            String strConn = "";

            clsDALRoleParameter objcls = new clsDALRoleParameter();

            //Process and Save to Database
            try
            {

                //Retrieve the connection string
                clsConnection objclsCon = new clsConnection();
                blnIsPass = objclsCon.GetConnectionString(ref strConn);

                //Create the connection
                SqlConnection objConn = new SqlConnection(strConn);

                //Create the command
                SqlCommand objcmd = new SqlCommand();
                objcmd.CommandType = CommandType.StoredProcedure;
                #endregion

                #region SQL Stored Procedure

                strSQLStatement = "spInsertRole";
                objcmd.CommandText = strSQLStatement;
                #endregion

                #region SQL Parameters

                //Adding the parameters with values to the SQL Statement
                objcls.SetParameter(ref objcmd, vobjRole, IXVENOR.clsEnum.enmSQLOperation.Insert);

                objcmd.Connection = objConn;
                #endregion

                #region Commit Changes

                //Open the connection
                objConn.Open();

                // Committing the changes the DB and retrieving the new PK of the Inserted row
                rintPKRowJustInserted = (int)objcmd.ExecuteScalar();

                //Close the connection
                objConn.Close();
                #endregion

            }

            #region Exception Handling

            catch (SqlException SQLex)
            {
                blnIsPass = false;
                throw SQLex;
            }
            //Catches any other error that my occur
            catch (Exception ex)
            {
                blnIsPass = false;
                throw ex;
            }
            #endregion

            return blnIsPass;
        }

        #endregion

        #endregion

        #region InsertRow (With Transaction)

        #region bool InsertRow(dstRole.tblRoleRow, ref int, ref SqlConnection, ref SqlTransaction)

        /// <summary>
        /// Transactional insert. rcnn must already be open and rtrn must belong to it; nothing here
        /// opens, commits, rolls back or closes either. After an exception, the inserted row stays
        /// pending until the caller ends the transaction.
        /// </summary>
        public Boolean InsertRow(IXVENOR.Datasets.Standard.dstRole.tblRoleRow vdrRole, ref int rintPKRowJustInserted, ref SqlConnection rcnn, ref SqlTransaction rtrn)
        {

            #region Database Set Up

            Boolean blnIsPass = true;
            String strSQLStatement = "";

            clsDALRoleParameter objcls = new clsDALRoleParameter();

            //Process and Save to Database
            try
            {
                //Create the command
                SqlCommand objcmd = new SqlCommand();
                objcmd.CommandType = CommandType.StoredProcedure;
                #endregion

                #region SQL Stored Procedure

                strSQLStatement = "spInsertRole";
                objcmd.CommandText = strSQLStatement;
                #endregion

                #region SQL Parameters

                //Adding the parameters with values to the SQL Statement
                objcls.SetParameter(ref objcmd, vdrRole, IXVENOR.clsEnum.enmSQLOperation.Insert);

                objcmd.Connection = rcnn;
                // SqlClient refuses to execute a command on a connection with a pending local
                // transaction unless the command carries that same transaction.
                objcmd.Transaction = rtrn;
                #endregion

                #region Commit Changes

                // Committing the changes the DB and retrieving the new PK of the Inserted row
                rintPKRowJustInserted = (int)objcmd.ExecuteScalar();

                #endregion

            }

            #region Exception Handling

            catch (SqlException SQLex)
            {
                blnIsPass = false;
                throw SQLex;
            }
            //Catches any other error that my occur
            catch (Exception ex)
            {
                blnIsPass = false;
                throw ex;
            }
            #endregion

            return blnIsPass;
        }

        #endregion

        #region bool InsertRow(Role, ref int, ref SqlConnection, ref SqlTransaction)

        /// <summary>
        /// Role object overload of the transactional insert, with the same connection and
        /// transaction rules.
        /// </summary>
        public Boolean InsertRow(IXVENOR.Lists.Table.Role vobjRole, ref int rintPKRowJustInserted, ref SqlConnection rcnn, ref SqlTransaction rtrn)
        {

            #region Database Set Up

            Boolean blnIsPass = true;
            String strSQLStatement = "";

            clsDALRoleParameter objcls = new clsDALRoleParameter();

            //Process and Save to Database
            try
            {
                //Create the command
                SqlCommand objcmd = new SqlCommand();
                objcmd.CommandType = CommandType.StoredProcedure;
                #endregion

                #region SQL Stored Procedure

                strSQLStatement = "spInsertRole";
                objcmd.CommandText = strSQLStatement;
                #endregion

                #region SQL Parameters

                //Adding the parameters with values to the SQL Statement
                objcls.SetParameter(ref objcmd, vobjRole, IXVENOR.clsEnum.enmSQLOperation.Insert);

                objcmd.Connection = rcnn;
                objcmd.Transaction = rtrn;
                #endregion

                #region Commit Changes

                // Committing the changes the DB and retrieving the new PK of the Inserted row
                rintPKRowJustInserted = (int)objcmd.ExecuteScalar();

                #endregion

            }

            #region Exception Handling

            catch (SqlException SQLex)
            {
                blnIsPass = false;
                throw SQLex;
            }
            //Catches any other error that my occur
            catch (Exception ex)
            {
                blnIsPass = false;
                throw ex;
            }
            #endregion

            return blnIsPass;
        }

        #endregion

        #endregion


        #region UpdateRow

        #region bool UpdateRow(dstRole.tblRoleRow)

        /// <summary>
        /// Updates an existing row into the Database based on properties of the Typed Dataset.
        /// </summary>
        /// <param name="vdrRole"></param>
        public Boolean UpdateRow(IXVENOR.Datasets.Standard.dstRole.tblRoleRow vdrRole)
        {

            #region Database Set Up

            // Updates one role through spUpdateRole. Zero rows affected, such as a key that no
            // longer exists, comes back as false rather than as an exception.
            Boolean blnIsPass = true;
            String strSQLStatement = "";
            String strConn = "";
            int Result = 0;

            clsDALRoleParameter objcls = new clsDALRoleParameter();

            //Process and Save to Database
            try
            {

                //Retrieve the connection string
                clsConnection objclsCon = new clsConnection();
                blnIsPass = objclsCon.GetConnectionString(ref strConn);

                //Create the connection
                SqlConnection objConn = new SqlConnection(strConn);

                //Create the command
                SqlCommand objcmd = new SqlCommand();
                objcmd.CommandType = CommandType.StoredProcedure;
                #endregion

                #region SQL Stored Procedure

                strSQLStatement = "spUpdateRole";
                objcmd.CommandText = strSQLStatement;
                #endregion

                #region SQL Parameters
                //Adding the parameters with values to the SQL Statement
                objcls.SetParameter(ref objcmd, vdrRole, IXVENOR.clsEnum.enmSQLOperation.Update);

                objcmd.Connection = objConn;
                #endregion

                #region Commit Changes

                //Open the connection
                objConn.Open();

                //Committing the changes to DB
                Result = objcmd.ExecuteNonQuery();

                //Check the result validity for concurrency issues
                if (Result == 0)
                {
                    //returns function as failed
                    blnIsPass = false;
                }

                //Close the connection
                objConn.Close();
                #endregion

            }

            #region Exception Handling

            catch (SqlException SQLex)
            {
                blnIsPass = false;
                throw SQLex;
            }
            //Catches any other error that my occur
            catch (Exception ex)
            {
                blnIsPass = false;
                throw ex;
            }
            #endregion

            return blnIsPass;
        }

        #endregion

        #region bool UpdateRow(Role)

        /// <summary>
        /// Role object overload of UpdateRow, with the same zero-row rule.
        /// </summary>
        public Boolean UpdateRow(IXVENOR.Lists.Table.Role vobjRole)
        {

            #region Database Set Up

            Boolean blnIsPass = true;
            String strSQLStatement = "";
            String strConn = "";
            int Result = 0;

            clsDALRoleParameter objcls = new clsDALRoleParameter();

            //Process and Save to Database
            try
            {

                //Retrieve the connection string
                clsConnection objclsCon = new clsConnection();
                blnIsPass = objclsCon.GetConnectionString(ref strConn);

                //Create the connection
                SqlConnection objConn = new SqlConnection(strConn);

                //Create the command
                SqlCommand objcmd = new SqlCommand();
                objcmd.CommandType = CommandType.StoredProcedure;
                #endregion

                #region SQL Stored Procedure

                strSQLStatement = "spUpdateRole";
                objcmd.CommandText = strSQLStatement;
                #endregion

                #region SQL Parameters
                //Adding the parameters with values to the SQL Statement
                objcls.SetParameter(ref objcmd, vobjRole, IXVENOR.clsEnum.enmSQLOperation.Update);

                objcmd.Connection = objConn;
                #endregion

                #region Commit Changes

                //Open the connection
                objConn.Open();

                //Committing the changes to DB
                Result = objcmd.ExecuteNonQuery();

                //Check the result validity for concurrency issues
                if (Result == 0)
                {
                    //returns function as failed
                    blnIsPass = false;
                }

                //Close the connection
                objConn.Close();
                #endregion

            }

            #region Exception Handling

            catch (SqlException SQLex)
            {
                blnIsPass = false;
                throw SQLex;
            }
            //Catches any other error that my occur
            catch (Exception ex)
            {
                blnIsPass = false;
                throw ex;
            }
            #endregion

            return blnIsPass;
        }

        #endregion

        #endregion

        #region UpdateRow (With Transaction)

        #region bool UpdateRow(dstRole.tblRoleRow, ref SqlConnection, ref SqlTransaction)

        /// <summary>
        /// Transactional update. A zero row count returns false but leaves rtrn open, so the caller
        /// decides whether to roll back. The caller also owns opening and closing rcnn.
        /// </summary>
        public Boolean UpdateRow(IXVENOR.Datasets.Standard.dstRole.tblRoleRow vdrRole, ref SqlConnection rcnn, ref SqlTransaction rtrn)
        {

            #region Database Set Up

            Boolean blnIsPass = true;
            String strSQLStatement = "";
            int Result = 0;

            clsDALRoleParameter objcls = new clsDALRoleParameter();


            //Process and Save to Database
            try
            {

                //Create the command
                SqlCommand objcmd = new SqlCommand();
                objcmd.CommandType = CommandType.StoredProcedure;
                #endregion

                #region SQL Stored Procedure

                strSQLStatement = "spUpdateRole";
                objcmd.CommandText = strSQLStatement;
                #endregion

                #region SQL Parameters
                //Adding the parameters with values to the SQL Statement
                objcls.SetParameter(ref objcmd, vdrRole, IXVENOR.clsEnum.enmSQLOperation.Update);

                objcmd.Connection = rcnn;
                objcmd.Transaction = rtrn;

                #endregion

                #region Commit Changes

                //Committing the changes to DB
                Result = objcmd.ExecuteNonQuery();

                //Check the result validity for concurrency issues
                if (Result == 0)
                {
                    //returns function as failed
                    blnIsPass = false;
                }
                #endregion

            }

            #region Exception Handling

            catch (SqlException)
            {
                blnIsPass = false;
                throw;
            }
            //Catches any other error that my occur
            catch (Exception)
            {
                blnIsPass = false;
                throw;
            }
            #endregion

            return blnIsPass;
        }

        #endregion

        #region bool UpdateRow(Role, ref SqlConnection, ref SqlTransaction)

        /// <summary>
        /// Role object overload of the transactional update, with the same ownership rules.
        /// </summary>
        public Boolean UpdateRow(IXVENOR.Lists.Table.Role vobjRole, ref SqlConnection rcnn, ref SqlTransaction rtrn)
        {

            #region Database Set Up

            Boolean blnIsPass = true;
            String strSQLStatement = "";
            int Result = 0;

            clsDALRoleParameter objcls = new clsDALRoleParameter();


            //Process and Save to Database
            try
            {

                //Create the command
                SqlCommand objcmd = new SqlCommand();
                objcmd.CommandType = CommandType.StoredProcedure;
                #endregion

                #region SQL Stored Procedure

                strSQLStatement = "spUpdateRole";
                objcmd.CommandText = strSQLStatement;
                #endregion

                #region SQL Parameters
                //Adding the parameters with values to the SQL Statement
                objcls.SetParameter(ref objcmd, vobjRole, IXVENOR.clsEnum.enmSQLOperation.Update);

                objcmd.Connection = rcnn;
                objcmd.Transaction = rtrn;

                #endregion

                #region Commit Changes

                //Committing the changes to DB
                Result = objcmd.ExecuteNonQuery();

                //Check the result validity for concurrency issues
                if (Result == 0)
                {
                    //returns function as failed
                    blnIsPass = false;
                }
                #endregion

            }

            #region Exception Handling

            catch (SqlException)
            {
                blnIsPass = false;
                throw;
            }
            //Catches any other error that my occur
            catch (Exception)
            {
                blnIsPass = false;
                throw;
            }
            #endregion

            return blnIsPass;
        }

        #endregion

        #endregion



        #region SelectByRolePreviousYear (vintFK, ref rls/rdt)

        #region bool SelectByFKRolePreviousYear(int, ref dstRole.tblRoleDataTable)

        /// <summary>
        ///  Returns a reference to the Typed Dataset as well as the return value
        /// </summary>
        /// <param name="vintFK"></param>
        /// <param name="rdtRole"></param>
        /// <returns></returns>
        public Boolean SelectByFKRolePreviousYear(int vintFK, ref IXVENOR.Datasets.Standard.dstRole.tblRoleDataTable rdtRole)
        {
            #region Database Set Up

            // Loads the roles that spSelectByFKForRoleByRolePreviousYear returns for vintFK. Rows
            // merge into rdtRole, so results from earlier calls stay in the table and count toward
            // the empty check.
            Boolean blnIsPass = true;
            String strSQLStatement = "";
            String strConn = "";

            //Process and Save to Database
            try
            {

                //Retrieve the connection string
                clsConnection objcls = new clsConnection();
                blnIsPass = objcls.GetConnectionString(ref strConn);

                //Create the connection
                SqlConnection objConn = new SqlConnection(strConn);

                //Create the command
                SqlCommand objcmd = new SqlCommand();
                objcmd.CommandType = CommandType.StoredProcedure;
                #endregion

                #region SQL Stored Procedure

                strSQLStatement = "spSelectByFKForRoleByRolePreviousYear";
                objcmd.CommandText = strSQLStatement;
                #endregion

                #region SQL Parameters

                //RolePreviousYear PK parameter
                objcmd.Parameters.Add("@lngFK", SqlDbType.Int).Value = vintFK;
                #endregion

                objcmd.Connection = objConn;

                #region Commit Changes

                //Open the connection
                objConn.Open();

                //Committing the changes to DB and reading it into the DataSet
                rdtRole.Load(objcmd.ExecuteReader());

                //Checking no any rows return
                if (rdtRole.Rows.Count == 0)
                {
                    blnIsPass = false;
                }

                //Close the connection
                objConn.Close();

                #endregion

            }

            #region Exception Handling

            catch (SqlException SQLex)
            {
                blnIsPass = false;
                throw SQLex;
            }

            //Catches any other error that my occur
            catch (Exception ex)
            {
                DataRow[] LogError;
                LogError = rdtRole.GetErrors();
                blnIsPass = false;
                throw ex;
            }
            #endregion

            return blnIsPass;
        }

        #endregion

        #region bool SelectByFKRolePreviousYear(int, ref List<Role>)

        /// <summary>
        ///  Returns a reference to the List as well as the return value
        /// </summary>
        /// <param name="vintFK"></param>
        /// <param name="rlsRole"></param>
        /// <returns></returns>
        public Boolean SelectByFKRolePreviousYear(int vintFK, ref List<IXVENOR.Lists.Table.Role> rlsRole)
        {
            #region Database Set Up

            // List overload. It appends to rlsRole, so a list that already has entries never
            // reports false.
            Boolean blnIsPass = true;
            String strSQLStatement = "";
            String strConn = "";

            //Process and Save to Database
            try
            {

                //Retrieve the connection string
                clsConnection objcls = new clsConnection();
                blnIsPass = objcls.GetConnectionString(ref strConn);

                //Create the connection
                SqlConnection objConn = new SqlConnection(strConn);

                //Create the command
                SqlCommand objcmd = new SqlCommand();
                objcmd.CommandType = CommandType.StoredProcedure;
                #endregion

                #region SQL Stored Procedure

                strSQLStatement = "spSelectByFKForRoleByRolePreviousYear";
                objcmd.CommandText = strSQLStatement;
                #endregion

                #region SQL Parameters

                //RolePreviousYear PK parameter
                objcmd.Parameters.Add("@lngFK", SqlDbType.Int).Value = vintFK;
                #endregion

                objcmd.Connection = objConn;

                #region Commit Changes

                //Open the connection
                objConn.Open();

                // Getting the results and putting it into the List
                PopulateList(ref objcmd, ref rlsRole);

                //Checking no any rows return
                if (rlsRole.Count == 0)
                {
                    blnIsPass = false;
                }

                //Close the connection
                objConn.Close();

                #endregion

            }

            #region Exception Handling

            catch (SqlException SQLex)
            {
                blnIsPass = false;
                throw SQLex;
            }

            //Catches any other error that my occur
            catch (Exception ex)
            {
                blnIsPass = false;
                throw ex;
            }
            #endregion

            return blnIsPass;
        }

        #endregion

        #endregion


        #region SelectByEnum (venm, ref rdt)

        #region bool SelectByEnumInvoicingPermissions(int, ref dstRole.tblRoleDataTable)

        /// <summary>
        ///  Returns a reference to the Typed Dataset as well as the return value
        /// </summary>
        /// <param name="venm"></param>
        /// <param name="rdtRole"></param>
        /// <returns></returns>
        public Boolean SelectByEnumInvoicingPermissions(int venm, ref IXVENOR.Datasets.Standard.dstRole.tblRoleDataTable rdtRole)
        {
            #region Database Set Up

            // venm is sent to the procedure as a plain int. Nothing here checks that it is a
            // defined InvoicingPermissions value; the only signal of no match is a false return.
            Boolean blnIsPass = true;
            String strSQLStatement = "";
            String strConn = "";

            //Process and Save to Database
            try
            {

                //Retrieve the connection string
                clsConnection objcls = new clsConnection();
                blnIsPass = objcls.GetConnectionString(ref strConn);

                //Create the connection
                SqlConnection objConn = new SqlConnection(strConn);

                //Create the command
                SqlCommand objcmd = new SqlCommand();
                objcmd.CommandType = CommandType.StoredProcedure;
                #endregion

                #region SQL Stored Procedure

                strSQLStatement = "spSelectByEnumForRoleByInvoicingPermissions";
                objcmd.CommandText = strSQLStatement;
                #endregion

                #region SQL Parameters

                //InvoicingPermissions enum parameter
                objcmd.Parameters.Add("@lngenm", SqlDbType.Int).Value = venm;
                #endregion

                objcmd.Connection = objConn;

                #region Commit Changes

                //Open the connection
                objConn.Open();

                //Committing the changes to DB and reading it into the DataSet
                rdtRole.Load(objcmd.ExecuteReader());

                //Checking no any rows return
                if (rdtRole.Rows.Count == 0)
                {
                    blnIsPass = false;
                }

                //Close the connection
                objConn.Close();

                #endregion

            }

            #region Exception Handling

            catch (SqlException SQLex)
            {
                blnIsPass = false;
                throw SQLex;
            }

            //Catches any other error that my occur
            catch (Exception ex)
            {
                DataRow[] LogError;
                LogError = rdtRole.GetErrors();
                blnIsPass = false;
                throw ex;
            }
            #endregion

            return blnIsPass;
        }

        #endregion

        #endregion


        #region DeleteByRolePreviousYear (vintFK)

        #region bool DeleteByFKRolePreviousYear(int)

        /// <summary>
        /// Intended for developer use only.  DO NOT expose to UI.
        /// </summary>
        public Boolean DeleteByFKRolePreviousYear(int vintFK)
        {

            #region Database Set Up

            // The procedure may affect any number of rows for vintFK. Only zero counts as failure,
            // and a NOCOUNT result of -1 passes as success.
            Boolean blnIsPass = true;
            String strSQLStatement = "";
            String strConn = "";

            int Result = 0;

            //Process and Save to Database
            try
            {

                //Retrieve the connection string
                clsConnection objcls = new clsConnection();
                blnIsPass = objcls.GetConnectionString(ref strConn);

                //Create the connection
                SqlConnection objConn = new SqlConnection(strConn);

                //Create the command
                SqlCommand objcmd = new SqlCommand();
                objcmd.CommandType = CommandType.StoredProcedure;
                #endregion

                #region SQL Stored Procedure

                strSQLStatement = "spDeleteByFKForRoleByRolePreviousYear";
                objcmd.CommandText = strSQLStatement;
                #endregion

                #region SQL Parameters

                //RolePreviousYear PK parameter
                objcmd.Parameters.Add("@lngFK", SqlDbType.Int).Value = vintFK;

                #endregion

                objcmd.Connection = objConn;

                #region Commit Changes

                //Open the connection
                objConn.Open();

                //Committing the changes to DB
                Result = objcmd.ExecuteNonQuery();

                //Check the result validity for concurrency issues
                if (Result == 0)
                {
                    //returns function as failed
                    blnIsPass = false;
                }

                //Close the connection
                objConn.Close();
                #endregion

            }

            #region Exception Handling

            catch (SqlException SQLex)
            {
                blnIsPass = false;
                throw SQLex;
            }
            //Catches any other error that my occur
            catch (Exception ex)
            {
                blnIsPass = false;
                throw ex;
            }
            #endregion

            return blnIsPass;
        }

        #endregion

        #endregion
    }
}
