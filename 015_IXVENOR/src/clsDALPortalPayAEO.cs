using System;
using System.Linq;

using System.Data;                  //using System.Data
using System.Data.SqlClient;        //using System.Data.SqlClient


namespace IXVENOR
{
    /// <summary>
    /// Read-only access to vwPortalPayAEO rows through the spx procedures. Every method loads into
    /// the caller's typed table and returns false when that table ends up empty, rows from earlier
    /// loads included.
    /// </summary>
    public class clsDALPortalPayAEO
    {
        #region SelectRow

        #region SelectRow(Int, ref dstxPortalPayAEO.vwPortalPayAEOdataTable)
        public Boolean SelectRow(int vintPK, ref IXVENOR.Datasets.Extended.dstxPortalPayAEO.vwPortalPayAEODataTable rdtPortalPayAEO)
        {
            #region Database Set Up

            // Same return rule as the other reads: true only when the connection string was
            // obtained and at least one row is present. Errors are rethrown with their original
            // stack.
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

                strSQLStatement = "spxSelectPortalPayAEO";
                objcmd.CommandText = strSQLStatement;
                #endregion

                #region SQL Parameters

                //lngPKPayAEO parameter
                objcmd.Parameters.Add("@lngPK", SqlDbType.Int).Value = vintPK;
                #endregion

                objcmd.Connection = objConn;

                #region Commit Changes

                //Open the connection
                objConn.Open();

                //Committing the changes to DB and reading it into the DataSet
                rdtPortalPayAEO.Load(objcmd.ExecuteReader());

                //Checking no any rows return
                if (rdtPortalPayAEO.Rows.Count == 0)
                {
                    blnIsPass = false;
                }

                //Close the connection
                objConn.Close();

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


        #region SelectRows

        #region SelectRows(ref dstxPortalPayAEO.vwPortalPayAEOdataTable)
        /// <summary>
        /// Loads every row from spxSelectPortalPayAEOAll into the caller's table.
        /// </summary>
        public Boolean SelectRows(ref IXVENOR.Datasets.Extended.dstxPortalPayAEO.vwPortalPayAEODataTable rdtPortalPayAEO)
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

                strSQLStatement = "spxSelectPortalPayAEOAll";
                objcmd.CommandText = strSQLStatement;
                #endregion

                #region SQL Parameters
                #endregion

                objcmd.Connection = objConn;

                #region Commit Changes

                //Open the connection
                objConn.Open();

                //Committing the changes to DB and reading it into the DataSet
                rdtPortalPayAEO.Load(objcmd.ExecuteReader());

                //Checking no any rows return
                if (rdtPortalPayAEO.Rows.Count == 0)
                {
                    blnIsPass = false;
                }

                //Close the connection
                objConn.Close();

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


        #region SelectByFK


        #region SelectRowByPay (vintFK, ref dstxPortalPayAEO.vwPortalPayAEOdataTable)
        /// <summary>
        /// Loads the rows that spxSelectPortalPayAEOByPay returns for vintFK. A key with no rows
        /// returns false rather than throwing.
        /// </summary>
        public Boolean SelectRowByPay(int vintFK, ref IXVENOR.Datasets.Extended.dstxPortalPayAEO.vwPortalPayAEODataTable rdtPortalPayAEO)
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

                strSQLStatement = "spxSelectPortalPayAEOByPay";
                objcmd.CommandText = strSQLStatement;
                #endregion

                #region SQL Parameters

                //lngFKPay parameter
                objcmd.Parameters.Add("@lngFK", SqlDbType.Int).Value = vintFK;
                #endregion

                objcmd.Connection = objConn;

                #region Commit Changes

                //Open the connection
                objConn.Open();

                //Committing the changes to DB and reading it into the DataSet
                rdtPortalPayAEO.Load(objcmd.ExecuteReader());

                //Checking no any rows return
                if (rdtPortalPayAEO.Rows.Count == 0)
                {
                    blnIsPass = false;
                }

                //Close the connection
                objConn.Close();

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

        #region SelectRowsPendingUploadByPayWhereDoNothing (vlngFKPay, ref rdt)

        /// <summary>
        /// Loads one pay's rows for portal upload. The row status test is done by the procedure
        /// using the DoNothing value passed in, so changing which rows qualify means changing the
        /// procedure, not this method.
        /// </summary>
        public Boolean SelectRowsPendingUploadByPayWhereDoNothing(int vlngFKPay, ref IXVENOR.Datasets.Extended.dstxPortalPayAEO.vwPortalPayAEODataTable rdyPortalPayAEO)
        {
            #region Declare Objects

            Boolean blnIsPass = true;
            String strSQLStatement = "";
            String strConn = "";
            DataTable dtDelete = new DataTable();

            #endregion

            //Process and read from database
            try
            {

                #region SqlConnection & Command Objects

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

                // Parameters may be added before CommandText is set, because nothing is sent until
                // execution.
                objcmd.Parameters.Add("@lngFKPay", SqlDbType.Int).Value = vlngFKPay;
                // Sent as the enum's underlying int, so renumbering enmPortalRowStatus changes the
                // value the procedure compares against.
                objcmd.Parameters.Add("@lngenmPortalRowStatus", SqlDbType.Int).Value = (Int32)clsEnum.enmPortalRowStatus.DoNothing;
                strSQLStatement = "spxSelectPortalPayAEOByPayWhereNotDoNothing";
                objcmd.CommandText = strSQLStatement;


                #endregion


                #region SQL Parameters

                #endregion

                objcmd.Connection = objConn;

                #region Commit Changes

                //Open the connection

                objConn.Open();

                // Runs the procedure once and discards its result set. The ExecuteReader below
                // runs it a second time, so any side effects in the procedure happen twice per
                // call.
                objcmd.ExecuteNonQuery();

                //Committing the changes to DB and reading it into the DataSet
                rdyPortalPayAEO.Load(objcmd.ExecuteReader());

                //Checking no any rows return
                if (rdyPortalPayAEO.Rows.Count == 0)
                {
                    // The result is also false when the caller's table is empty after Load,
                    // because that is the only condition checked here.
                    blnIsPass = false;
                }

                //Close the connection
                objConn.Close();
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
    }
}
