/********************************************************************
 * Date:		27/11/2021
 * Purpose: 	This class accesses the tblPeriodMonth Table
 ********************************************************************/
using System;
using System.Data;
using System.Data.SqlClient;
using IXVENOR.Datasets.Standard;
using System.Collections.Generic;

namespace IXVENOR
{
	/// <summary>
	/// Data access for tblPeriodMonth through stored procedures. Methods without a connection
	/// parameter build, open and close their own connection. The overloads that take a connection
	/// and transaction leave opening, committing and rolling back to the caller. A false return
	/// means an empty result or no rows touched. Database and other errors are rethrown to the
	/// caller rather than turned into false.
	/// </summary>
	public class clsDALPeriodMonth
	{
        #region public bool PopulateList

        /// <summary>
        /// Appends one PeriodMonth per row returned by rcmd to rlsPeriodMonth. The command must
        /// already have an open connection, because nothing here opens it. Items already in the
        /// list are kept, so a caller that wants only this result passes an empty list.
        /// </summary>
        public bool PopulateList(ref SqlCommand rcmd, ref List<Lists.Table.PeriodMonth> rlsPeriodMonth)
        {
            bool blnRtn = true;
            try
            {
                SqlDataReader dtrPeriodMonth = rcmd.ExecuteReader();
                while (dtrPeriodMonth.Read())
                {
                    Lists.Table.PeriodMonth objPeriodMonth = new Lists.Table.PeriodMonth();
                    // Each column must exist under exactly this name and hold a non-null value. A
                    // missing column throws IndexOutOfRangeException and a DBNull throws
                    // InvalidCastException, and the rows read before that stay in the list. The
                    // (int) cast only unboxes a SQL int; a bigint column comes back as long and
                    // fails this cast.
                    objPeriodMonth.lngPKPeriodMonth = (int)dtrPeriodMonth["lngPKPeriodMonth"];
                    objPeriodMonth.lngFKLUTaxYear = (int)dtrPeriodMonth["lngFKLUTaxYear"];
                    objPeriodMonth.lngMonthNumber = (int)dtrPeriodMonth["lngMonthNumber"];
                    // The three date columns must come back as DateTime, so they need a date or
                    // datetime type in the result set.
                    objPeriodMonth.dtmMonthStartDate = (DateTime)dtrPeriodMonth["dtmMonthStartDate"];
                    objPeriodMonth.dtmMonthEndDate = (DateTime)dtrPeriodMonth["dtmMonthEndDate"];
                    objPeriodMonth.dtmPayDate = (DateTime)dtrPeriodMonth["dtmPayDate"];
                    rlsPeriodMonth.Add(objPeriodMonth);
                }
            }
            catch (SqlException Sex)
            {
                blnRtn = false;
                throw Sex;
            }
            catch (Exception Ex)
            {
                blnRtn = false;
                throw Ex;
            }
            // Always true when it returns, since every failure leaves by an exception.
            return blnRtn;
        }
        #endregion

        #region public bool SelectRow(int vintPK, ref dstPeriodMonth.tblPeriodMonthDataTable rdtPeriodMonth)
        /// <summary>
        /// This method takes a data table for a parameter. The data table has a View of tblPeriodMonth.
        /// The method opens a connection, then loads the data table with the results of the procedure spSelect1PeriodMonth, then closes the connection.
        /// </summary>
        /// <param name="vintPK">The primary key you are interested in as an integer. This will have been obtained from the user by the GUI then passed through the BLL.</param>
        /// <param name="rdtPeriodMonth">a reference to the strongly typed data table where the PeriodMonth will be populated from the stored procedure.</param>
        /// <returns>bool - true or false depending on if the process has executed as expected.</returns>
        public bool SelectRow(int vintPK, ref dstPeriodMonth.tblPeriodMonthDataTable rdtPeriodMonth)
        {
            bool blnRtn = true;
            string strProcName = "";
            string strConnection = "";
            try
            {
                // The result of GetConnectionString becomes the starting return value. Nothing
                // below sets it back to true, so a false here is returned even when the row is
                // found.
                clsConnection objConn = new clsConnection();
                blnRtn = objConn.GetConnectionString(ref strConnection);
                SqlConnection cnn = new SqlConnection(strConnection);
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strProcName = "spSelect1PeriodMonth";
                cmd.CommandText = strProcName;
                cmd.Parameters.Add("@lngPK", SqlDbType.Int).Value = vintPK;
                cmd.Connection = cnn;
                cnn.Open();
                // Load merges the result into whatever the table already holds, and rows that were
                // there before the call stay.
                rdtPeriodMonth.Load(cmd.ExecuteReader());
                // The count includes rows that were in the table before the call. For example, a
                // table passed in with 2 rows returns true even when no row has key vintPK.
                if (rdtPeriodMonth.Rows.Count == 0)
                {
                    blnRtn = false;
                }
                cnn.Close();
            }
            catch (SqlException SQex)
            {
                blnRtn = false;
                throw SQex;
            }
            catch (Exception Ex)
            {
                DataRow[] rrRowInError = rdtPeriodMonth.GetErrors();
                blnRtn = false;
                throw Ex;
            }
            return blnRtn;
        }
        #endregion

        #region public bool SelectRow(int vintPK, ref List<rlsPeriodMonth> List)
        /// <summary>
        /// This method executes a store procedure that : selects a row of data in the database by primary key
        /// And creates a strongly typed list that holds all the row data and returns the list to the BLL.
        /// </summary>
        /// <param name="vintPK">This is the integer primary key value that is used to select the data by.</param>
        /// <param name="rlsPeriodMonth">This is the list that contains the data that was selected from the database.</param>
        /// <returns>bool depending on if it executed as expected.</returns>
         public bool SelectRow(int vintPK, ref List<Lists.Table.PeriodMonth> rlsPeriodMonth)
        {
            bool blnRtn = true;
            string strProcName = "";
            string strConnection = "";
            try
            {
                clsConnection objConn = new clsConnection();
                // As in the data table overload, a false from GetConnectionString is kept as the
                // return value.
                blnRtn = objConn.GetConnectionString(ref strConnection);
                SqlConnection cnn = new SqlConnection(strConnection);
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strProcName = "spSelect1PeriodMonth";
                cmd.CommandText = strProcName;
                cmd.Parameters.Add("@lngPK", SqlDbType.Int).Value = vintPK;
                cmd.Connection = cnn;
                cnn.Open();
                // PopulateList reads through the connection opened just above, and its own true
                // result is not used.
                PopulateList(ref cmd, ref rlsPeriodMonth);
                // The list may already hold items from the caller. A list passed in with 1 item
                // returns true even when no row matches the key.
                if (rlsPeriodMonth.Count == 0)
                {
                    blnRtn = false;
                }
                cnn.Close();
            }
            catch (SqlException SQex)
            {
                blnRtn = false;
                throw SQex;
            }
            catch (Exception Ex)
            {
                blnRtn = false;
                throw Ex;
            }
            return blnRtn;
        }
       #endregion

        #region public bool SelectRows(ref dstPeriodMonth.tblPeriodMonthDataTable rdtPeriodMonth)
        /// <summary>
        /// This method takes a data table for a parameter. The data table has a View of tblPeriodMonth.
        /// The method opens a connection, then loads the data table with the results of the procedure spSelectAllPeriodMonth, then closes the connection.
        /// </summary>
        /// <param name="rdtPeriodMonth">a reference to the strongly typed data table where the PeriodMonth will be populated from the stored procedure.</param>
        /// <returns>bool - true or false depending on if the process has executed as expected.</returns>
       public bool SelectRows(ref dstPeriodMonth.tblPeriodMonthDataTable rdtPeriodMonth)
        {
            bool blnRtn = true;
            string strProcName = "";
            string strConnection = "";
            try
            {
                clsConnection objConn = new clsConnection();
                blnRtn = objConn.GetConnectionString(ref strConnection);
                SqlConnection cnn = new SqlConnection(strConnection);
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strProcName = "spSelectAllPeriodMonth";
                cmd.CommandText = strProcName;
                cmd.Connection = cnn;
                cnn.Open();
                // Merges every period month into the table; rows already in the table stay.
                rdtPeriodMonth.Load(cmd.ExecuteReader());
                // False only when the table is still empty after loading, that is, no period
                // months exist and none were passed in.
                if (rdtPeriodMonth.Rows.Count == 0)
                {
                    blnRtn = false;
                }
                cnn.Close();
            }
            catch (SqlException SQex)
            {
                blnRtn = false;
                throw SQex;
            }
            catch (Exception Ex)
            {
                DataRow[] rrRowInError = rdtPeriodMonth.GetErrors();
                blnRtn = false;
                throw Ex;
            }
            return blnRtn;
        }
        #endregion

        #region public bool SelectRows(ref List<rlsPeriodMonth> List)
        /// <summary>
        /// This method executes a store procedure that : selects all rows of data in the database
        /// And creates a strongly typed list that holds all the row data and returns the list to the BLL.
        /// </summary>
        /// <param name="rlsPeriodMonth">This is the list that contains the data that was selected from the database.</param>
        /// <returns>bool depending on if it executed as expected.</returns>
        public bool SelectRows(ref List<Lists.Table.PeriodMonth> rlsPeriodMonth)
        {
            bool blnRtn = true;
            string strProcName = "";
            string strConnection = "";
            try
            {
                clsConnection objConn = new clsConnection();
                blnRtn = objConn.GetConnectionString(ref strConnection);
                SqlConnection cnn = new SqlConnection(strConnection);
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strProcName = "spSelectAllPeriodMonth";
                cmd.CommandText = strProcName;
                cmd.Connection = cnn;
                cnn.Open();
                // Every row is appended to the list the caller passed in.
                PopulateList(ref cmd, ref rlsPeriodMonth);
                // False only when the list is empty after reading, so an empty table with a
                // non-empty list passed in still returns true.
                if (rlsPeriodMonth.Count == 0)
                {
                    blnRtn = false;
                }
                cnn.Close();
            }
            catch (SqlException SQex)
            {
                blnRtn = false;
                throw SQex;
            }
            catch (Exception Ex)
            {
                blnRtn = false;
                throw Ex;
            }
            return blnRtn;
        }
  
      #endregion

        #region public bool DeleteRow(int vintPK)
        /// <summary>
        /// This method takes a primary key (integer) for a parameter.
        /// The method opens a connection, then uses the command object to call the procedure spDelete1PeriodMonth, passing the primary key, then closes the connection.
        /// </summary>
        /// <param name="vintPK">The PK of the row to be deleted from the PeriodMonth table</param>
        /// <returns>bool - true or false depending on if the process has executed as expected</returns>
        public bool DeleteRow(int vintPK)
        {
            bool blnRtn = true;
            string strProcName = "";
            string strConnection = "";
            int intNoOfRowsTouched = 0;

            try
            {
                clsConnection objConn = new clsConnection();
                blnRtn = objConn.GetConnectionString(ref strConnection);
                SqlConnection cnn = new SqlConnection(strConnection);
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strProcName = "spDelete1PeriodMonth";
                cmd.CommandText = strProcName;
                cmd.Parameters.Add("@lngPK", SqlDbType.Int).Value = vintPK;
                cmd.Connection = cnn;
                cnn.Open();
                // ExecuteNonQuery returns the number of rows the procedure reports as affected,
                // and 0 means no row had this key. If the procedure sets NOCOUNT on, the count is
                // -1 and this check leaves the result true.
                intNoOfRowsTouched = cmd.ExecuteNonQuery();
                if (intNoOfRowsTouched == 0)
                {
                    blnRtn = false;
                }
                cnn.Close();
            }
            catch (SqlException SQex)
            {
                blnRtn = false;
                throw SQex;
            }
            catch (Exception Ex)
            {
                blnRtn = false;
                throw Ex;
            }
            return blnRtn;
        }
        #endregion 

        #region public bool DeleteRows()
        /// <summary>
        /// This method takes nothing for a parameter.
        /// The method opens a connection, then uses the command object to call the procedure spDeleteAllPeriodMonth, then closes the connection.
        /// </summary>
        /// <returns>bool - true or false depending on if the process has executed as expected</returns>
        public bool DeleteRows()
        {
            bool blnRtn = true;
            string strProcName = "";
            string strConnection = "";
            int intNoOfRowsTouched = 0;

            try
            {
                clsConnection objConn = new clsConnection();
                blnRtn = objConn.GetConnectionString(ref strConnection);
                SqlConnection cnn = new SqlConnection(strConnection);
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strProcName = "spDeleteAllPeriodMonth";
                cmd.CommandText = strProcName;
                cmd.Connection = cnn;
                cnn.Open();
                intNoOfRowsTouched = cmd.ExecuteNonQuery();
                // False when the table was already empty before the call; this is not reported as
                // an error.
                if (intNoOfRowsTouched == 0)
                {
                    blnRtn = false;
                }
                cnn.Close();
            }
            catch (SqlException SQex)
            {
                blnRtn = false;
                throw SQex;
            }
            catch (Exception Ex)
            {
                blnRtn = false;
                throw Ex;
            }
            return blnRtn;
        }
        #endregion 

        #region public bool InsertRow(dstPeriodMonth.tblPeriodMonthRow vdrPeriodMonth, ref int rintPKRowJustInserted)
        /// <param name="vdrPeriodMonth">The data row containing the data that will always be inserted into the PeriodMonth table</param>
        /// <param name="rintPKRowJustInserted">Pass by reference int which is the pk of the row that was just inserted.</param>
        /// <returns>true or false</returns>
        public bool InsertRow(dstPeriodMonth.tblPeriodMonthRow vdrPeriodMonth, ref int rintPKRowJustInserted)
        {
            //By Row
            bool blnRtn = true;
            string strProcName = "";
            string strConnection = "";
            clsDALPeriodMonthParameter objPara = new clsDALPeriodMonthParameter();
            try
            {
                clsConnection objConn = new clsConnection();
                blnRtn = objConn.GetConnectionString(ref strConnection);
                SqlConnection cnn = new SqlConnection(strConnection);
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strProcName = "spInsertPeriodMonth";
                cmd.CommandText = strProcName;
                // Parameters must be added before execution. With CommandType.StoredProcedure they
                // are matched to the procedure by name, so their order does not matter.
                objPara.SetParameter(ref cmd, vdrPeriodMonth, clsEnum.enmSQLOperation.Insert);
                cmd.Connection = cnn;
                cnn.Open();
                // spInsertPeriodMonth must return the new key as an int in the first column of the
                // first row. A null result fails the unboxing with NullReferenceException. A
                // decimal, such as an unconverted SCOPE_IDENTITY(), fails with
                // InvalidCastException.
                rintPKRowJustInserted = (int)cmd.ExecuteScalar();
                cnn.Close();
            }
            catch (SqlException SQex)
            {
                blnRtn = false;
                throw SQex;
            }
            catch (Exception Ex)
            {
                blnRtn = false;
                throw Ex;
            }
            // The insert itself cannot make this false without throwing, so the value here is the
            // one GetConnectionString returned.
            return blnRtn;
        }
        #endregion

        #region public bool InsertRow(clsBllPeriodMonth objPeriodMonth)
        public bool InsertRow(Lists.Table.PeriodMonth vobjPeriodMonth, ref int rintPKRowJustInserted)
        {
            //By object
            bool blnRtn = true;
            string strProcName = "";
            string strConnection = "";
            clsDALPeriodMonthParameter objPara = new clsDALPeriodMonthParameter();
            try
            {
                clsConnection objConn = new clsConnection();
                blnRtn = objConn.GetConnectionString(ref strConnection);
                SqlConnection cnn = new SqlConnection(strConnection);
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strProcName = "spInsertPeriodMonth";
                cmd.CommandText = strProcName;
                objPara.SetParameter(ref cmd, vobjPeriodMonth, clsEnum.enmSQLOperation.Insert);
                cmd.Connection = cnn;
                cnn.Open();
                // Same rule as the row overload: the procedure's first value must be an int key.
                rintPKRowJustInserted = (int)cmd.ExecuteScalar();
                cnn.Close();
            }
            catch (SqlException SQex)
            {
                blnRtn = false;
                throw SQex;
            }
            catch (Exception Ex)
            {
                blnRtn = false;
                throw Ex;
            }
            return blnRtn;
        }
        #endregion

        #region public bool InsertRow(dstPeriodMonth.tblPeriodMonthRow vdrPeriodMonth, ref int rintPKRowJustInserted, ref SqlConnection rcnn, ref SqlTransaction rtrn)
        /// <param name="vdrPeriodMonth">The data row containing the data that will always be inserted into the PeriodMonth table</param>
        /// <param name="rintPKRowJustInserted">Pass by reference int which is the pk of the row that was just inserted.</param>
        /// <param name="rcnn">Connection that is shared between the COB and the childern. It allows the system to rollback transactions whole.</param>
        /// <param name="rtrn">Transaction that is shared between the COB and the childern. It allows the system to rollback transactions whole.</param>
        /// <returns>true or false</returns>
        public bool InsertRow(dstPeriodMonth.tblPeriodMonthRow vdrPeriodMonth, ref int rintPKRowJustInserted, ref SqlConnection rcnn, ref SqlTransaction rtrn)
        {
            //By Row
            bool blnRtn = true;
            string strProcName = "";
            clsDALPeriodMonthParameter objPara = new clsDALPeriodMonthParameter();
            try
            {
                // No connection is opened or closed here. rcnn must already be open and rtrn must
                // have been begun on it, and both belong to the caller.
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strProcName = "spInsertPeriodMonth";
                cmd.CommandText = strProcName;
                objPara.SetParameter(ref cmd, vdrPeriodMonth, clsEnum.enmSQLOperation.Insert);
                cmd.Connection = rcnn;
                // SqlClient refuses, with InvalidOperationException, to run a command on a
                // connection that has a pending local transaction unless the command carries it.
                // Setting the transaction also makes this insert roll back with the rest of the
                // caller's work.
                cmd.Transaction = rtrn; 
                rintPKRowJustInserted = (int)cmd.ExecuteScalar();
            }
            catch (SqlException SQex)
            {
                blnRtn = false;
                throw SQex;
            }
            catch (Exception Ex)
            {
                blnRtn = false;
                throw Ex;
            }
            // Always true when it returns; a failure leaves by an exception and leaves the
            // transaction for the caller to roll back.
            return blnRtn;
        }
        #endregion

        #region public bool InsertRow(clsBllPeriodMonth objPeriodMonth, ref int rintPKRowJustInserted, ref SqlConnection rcnn, ref SqlTransaction rtrn)
        public bool InsertRow(Lists.Table.PeriodMonth vobjPeriodMonth, ref int rintPKRowJustInserted, ref SqlConnection rcnn, ref SqlTransaction rtrn)
        {
            //By object
            bool blnRtn = true;
            string strProcName = "";
            clsDALPeriodMonthParameter objPara = new clsDALPeriodMonthParameter();
            try
            {
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strProcName = "spInsertPeriodMonth";
                cmd.CommandText = strProcName;
                objPara.SetParameter(ref cmd, vobjPeriodMonth, clsEnum.enmSQLOperation.Insert);
                cmd.Connection = rcnn;
                // Needed for the same reason as in the row overload, since rcnn is inside rtrn.
                cmd.Transaction = rtrn;
                rintPKRowJustInserted = (int)cmd.ExecuteScalar();
            }
            catch (SqlException SQex)
            {
                blnRtn = false;
                throw SQex;
            }
            catch (Exception Ex)
            {
                blnRtn = false;
                throw Ex;
            }
            return blnRtn;
        }
        #endregion
        
        #region public bool UpdateRow(dstPeriodMonth.tblPeriodMonthRow vdrPeriodMonth)
        public bool UpdateRow(dstPeriodMonth.tblPeriodMonthRow vdrPeriodMonth)
        {
            //By Data Row
            bool blnRtn = true;
            string strProcName = "";
            string strConnection = "";
            int intNoOfRowsTouched = 0;
            clsDALPeriodMonthParameter objPara = new clsDALPeriodMonthParameter();
            try
            {
                clsConnection objConn = new clsConnection();
                blnRtn = objConn.GetConnectionString(ref strConnection);
                SqlConnection cnn = new SqlConnection(strConnection);
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strProcName = "spUpdatePeriodMonth";
                cmd.CommandText = strProcName;
                // Update is passed so the parameter set matches spUpdatePeriodMonth rather than
                // the insert procedure.
                objPara.SetParameter(ref cmd, vdrPeriodMonth, clsEnum.enmSQLOperation.Update);
                cmd.Connection = cnn;
                cnn.Open();
                intNoOfRowsTouched = cmd.ExecuteNonQuery();
                // 0 means no row matched the key, because it was deleted or never existed. A row
                // updated with identical values still counts as touched.
                if (intNoOfRowsTouched == 0)
                {
                    blnRtn = false;
                }
                cnn.Close();
            }
            catch (SqlException SQex)
            {
                blnRtn = false;
                throw SQex;
            }
            catch (Exception Ex)
            {
                blnRtn = false;
                throw Ex;
            }
            return blnRtn;
        }
        #endregion

        #region public bool UpdateRow(clsBllPeriodMonth objPeriodMonth)
        public bool UpdateRow(Lists.Table.PeriodMonth vobjPeriodMonth)
        {
            //By Object
            bool blnRtn = true;
            string strProcName = "";
            string strConnection = "";
            int intNoOfRowsTouched = 0;
            clsDALPeriodMonthParameter objPara = new clsDALPeriodMonthParameter();
            try
            {
                clsConnection objConn = new clsConnection();
                blnRtn = objConn.GetConnectionString(ref strConnection);
                SqlConnection cnn = new SqlConnection(strConnection);
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strProcName = "spUpdatePeriodMonth";
                cmd.CommandText = strProcName;
                // Same Update parameter set as the data row overload, taken from the list object.
                objPara.SetParameter(ref cmd, vobjPeriodMonth, clsEnum.enmSQLOperation.Update);
                cmd.Connection = cnn;
                cnn.Open();
                intNoOfRowsTouched = cmd.ExecuteNonQuery();
                // False only when no row matched, so unchanged values still return true.
                if (intNoOfRowsTouched == 0)
                {
                    blnRtn = false;
                }
                cnn.Close();
            }
            catch (SqlException SQex)
            {
                blnRtn = false;
                throw SQex;
            }
            catch (Exception Ex)
            {
                blnRtn = false;
                throw Ex;
            }
            return blnRtn;
        }
        #endregion

        #region public bool UpdateRow(dstPeriodMonth.tblPeriodMonthRow vdrPeriodMonth, ref SqlConnection rcnn, ref SqlTransaction rtrn)
        public bool UpdateRow(dstPeriodMonth.tblPeriodMonthRow vdrPeriodMonth, ref SqlConnection rcnn, ref SqlTransaction rtrn)
        {
            //By Data Row
            bool blnRtn = true;
            string strProcName = "";
            int intNoOfRowsTouched = 0;
            clsDALPeriodMonthParameter objPara = new clsDALPeriodMonthParameter();
            try
            {
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strProcName = "spUpdatePeriodMonth";
                cmd.CommandText = strProcName;
                objPara.SetParameter(ref cmd, vdrPeriodMonth, clsEnum.enmSQLOperation.Update);
                // The caller's open connection and transaction are used; nothing here commits,
                // rolls back or closes.
                cmd.Connection = rcnn;
                cmd.Transaction = rtrn;
                intNoOfRowsTouched = cmd.ExecuteNonQuery();
                // A false return leaves the transaction open, and whether to commit or roll back
                // is the caller's choice.
                if (intNoOfRowsTouched == 0)
                {
                    blnRtn = false;
                }
            }
            catch (SqlException)
            {
                blnRtn = false;
                throw;
            }
            catch (Exception)
            {
                blnRtn = false;
                throw;
            }
            return blnRtn;
        }
        #endregion

        #region public bool UpdateRow(clsBllPeriodMonth objPeriodMonth, ref SqlConnection rcnn, ref SqlTransaction rtrn)
        public bool UpdateRow(Lists.Table.PeriodMonth vobjPeriodMonth, ref SqlConnection rcnn, ref SqlTransaction rtrn)
        {
            //By Object
            bool blnRtn = true;
            string strProcName = "";
            int intNoOfRowsTouched = 0;
            clsDALPeriodMonthParameter objPara = new clsDALPeriodMonthParameter();
            try
            {
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strProcName = "spUpdatePeriodMonth";
                cmd.CommandText = strProcName;
                objPara.SetParameter(ref cmd, vobjPeriodMonth, clsEnum.enmSQLOperation.Update);
                cmd.Connection = rcnn;
                // Required because rcnn has a pending transaction; without it the command throws
                // before running.
                cmd.Transaction = rtrn;
                intNoOfRowsTouched = cmd.ExecuteNonQuery();
                if (intNoOfRowsTouched == 0)
                {
                    blnRtn = false;
                }
            }
            catch (SqlException)
            {
                blnRtn = false;
                throw;
            }
            catch (Exception)
            {
                blnRtn = false;
                throw;
            }
            return blnRtn;
        }
        
        #endregion

        #region public bool SelectByFKLUTaxYear(int vintFK, ref dstPeriodMonth.tblPeriodMonthDataTable rdtPeriodMonth)
        /// <summary>
        /// This method takes a foreign key (integer) for a bookmarking parameter and a data table for a parameter. The data table has a View of tblPeriodMonth.
        /// The method opens a connection, then loads the data table with the results of the procedure spSelectByFKForPeriodMonthByLUTaxYear, then closes the connection.
        /// </summary>
        /// <param name="vintFK">The parameter to pass - pk of a row in the LUTaxYear table.</param>
        /// <param name="rdtPeriodMonth">a reference to the strongly typed data table where the PeriodMonth will be populated from the stored procedure.</param>
        /// <returns>bool - true or false depending on if the process has executed as expected.</returns>
        public bool SelectByFKLUTaxYear(int vintFK, ref dstPeriodMonth.tblPeriodMonthDataTable rdtPeriodMonth)
        {
            bool blnRtn = true;
            string strProcName = "";
            string strConnection = "";
            try
            {
                clsConnection objConn = new clsConnection();
                blnRtn = objConn.GetConnectionString(ref strConnection);
                SqlConnection cnn = new SqlConnection(strConnection);
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strProcName = "spSelectByFKForPeriodMonthByLUTaxYear";
                cmd.CommandText = strProcName;
                // Selects every period month whose tax year key is vintFK; "@lngFK" must match the
                // procedure's parameter name.
                cmd.Parameters.Add("@lngFK", SqlDbType.Int).Value = vintFK;
                cmd.Connection = cnn;
                cnn.Open();
                rdtPeriodMonth.Load(cmd.ExecuteReader());
                // A tax year with no months and an unknown key both give false here and cannot be
                // told apart. As above, rows already in the table count.
                if (rdtPeriodMonth.Rows.Count == 0)
                {
                    blnRtn = false;
                }
                cnn.Close();
            }
            catch (SqlException SQex)
            {
                blnRtn = false;
                throw SQex;
            }
            catch (Exception Ex)
            {
                DataRow[] rrRowInError = rdtPeriodMonth.GetErrors();
                blnRtn = false;
                throw Ex;
            }
            return blnRtn;
        }
        #endregion
        #region public bool SelectByFKLUTaxYear(int vintPK, ref List<rlsPeriodMonth> List)
        /// <returns>bool depending on if it executed as expected.</returns>
        public bool SelectByFKLUTaxYear(int vintFK, ref List<Lists.Table.PeriodMonth> rlsPeriodMonth)
        {
            bool blnRtn = true;
            string strProcName = "";
            string strConnection = "";
            try
            {
                clsConnection objConn = new clsConnection();
                blnRtn = objConn.GetConnectionString(ref strConnection);
                SqlConnection cnn = new SqlConnection(strConnection);
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strProcName = "spSelectByFKForPeriodMonthByLUTaxYear";
                cmd.CommandText = strProcName;
                cmd.Parameters.Add("@lngFK", SqlDbType.Int).Value = vintFK;
                cmd.Connection = cnn;
                cnn.Open();
                // Rows for the tax year are appended after any items already in the list.
                PopulateList(ref cmd, ref rlsPeriodMonth);
                if (rlsPeriodMonth.Count == 0)
                {
                    blnRtn = false;
                }
                cnn.Close();
            }
            catch (SqlException SQex)
            {
                blnRtn = false;
                throw SQex;
            }
            catch (Exception Ex)
            {
                blnRtn = false;
                throw Ex;
            }
            return blnRtn;
        }
        #endregion

        #region public bool DeleteByFKLUTaxYear(int vintPK)
        /// <summary>
        /// This method takes a foreign key (integer) for a parameter.
        /// The method opens a connection, then uses the command object to call the procedure spDeleteByFKForPeriodMonthByLUTaxYear, passing the foreign key, then closes the connection.
        /// </summary>
        /// <param name="vintFK">The LUTaxYear key of the rows to be deleted from the PeriodMonth table</param>
        /// <returns>bool - true or false depending on if the process has executed as expected</returns>
        public bool DeleteByFKLUTaxYear(int vintFK)
        {
            bool blnRtn = true;
            string strProcName = "";
            string strConnection = "";
            int intNoOfRowsTouched = 0;

            try
            {
                clsConnection objConn = new clsConnection();
                blnRtn = objConn.GetConnectionString(ref strConnection);
                SqlConnection cnn = new SqlConnection(strConnection);
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strProcName = "spDeleteByFKForPeriodMonthByLUTaxYear";
                cmd.CommandText = strProcName;
                // Removes all months of the tax year vintFK in one call.
                cmd.Parameters.Add("@lngFK", SqlDbType.Int).Value = vintFK;
                cmd.Connection = cnn;
                cnn.Open();
                intNoOfRowsTouched = cmd.ExecuteNonQuery();
                // 0 means the year had no months to remove, which returns false rather than
                // throwing.
                if (intNoOfRowsTouched == 0)
                {
                    blnRtn = false;
                }
                cnn.Close();
            }
            catch (SqlException SQex)
            {
                blnRtn = false;
                throw SQex;
            }
            catch (Exception Ex)
            {
                blnRtn = false;
                throw Ex;
            }
            return blnRtn;
        }
        #endregion	
    }//End of class
}//End of namespace
